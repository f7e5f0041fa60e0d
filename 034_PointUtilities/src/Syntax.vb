' Loads one syntax definition from the database into a DataSet: its elements, designations,
' synonyms and standard descriptions. It mirrors that data as object lists and uses them to
' normalise free-text descriptions. Load calls LoadData, which fills the tables and links them by
' named relations, then walks the single Syntaxes row's child rows to build the lists.
' FormatDescription splits a description into blocks, matches each block through FindSynonym, and
' rebuilds the text while collecting lithology ids and symbol numbers. GenerateDescription instead
' reshapes a description to match a given designation list. Update, Copy and Save work on the row
' and tables that Load and LoadData leave behind, so they need a successful load first.
Option Compare Text
Imports Utilities
Imports LogUtilities
Imports DBUtilities
Imports MetaDataUtilities2
''' <summary>
''' Holds one syntax record with its tables and lists; the constructors and most methods catch
''' exceptions and show them with MsgBox rather than throwing, so callers get default or partial
''' results instead of errors.
''' </summary>
Public Class Syntax
    Public RowState As DataRowState = DataRowState.Unchanged
    Public Property SyntaxId As Guid
    Public Property Syntax As String
    Public Property Description As String
    Public Property CaseDependent As Boolean
    Public Property Separators As String
    Public Property RemChars As String
    Public Property Format As String
    Public Property UFormat As String
    Public Property UFont As String
    ''' <summary>
    ''' Filled by Load; SyntaxDesignations and SyntaxSynonyms are flattened from each element and
    ''' designation, so FindDesignation and FindSynonym scan a single list.
    ''' </summary>
    Public SyntaxElements As New List(Of SyntaxElement)
    Public SyntaxDesignations As New List(Of SyntaxDesignation)
    Public SyntaxSynonyms As New List(Of SyntaxSynonym)
    Public StandardDescriptions As New List(Of StandardDescription)
    ''' <summary>
    ''' LoadData creates each dbTable/DataTable pair; the DataTable is added to DSet and linked by
    ''' relations, and the dbTable is what Save writes back.
    ''' </summary>
    Public DSet As DataSet
    Public SyntaxesTable As dbTable
    Public SyntaxesTab As DataTable
    Public SyntaxElementsTable As dbTable
    Public SyntaxElementsTab As DataTable
    Public SyntaxDesignationsTable As dbTable
    Public SyntaxDesignationsTab As DataTable
    Public SyntaxToDesignationsTable As dbTable
    Public SyntaxToDesignationsTab As DataTable
    Public SyntaxSynonymsTable As dbTable
    Public SyntaxSynonymsTab As DataTable
    Public StandardDescriptionsTable As dbTable
    Public StandardDescriptionsTab As DataTable
    Public WordSeparators As New List(Of String)
    Private ConnectData As String
    ''' <summary>
    ''' Optional; when set, LoadData passes the loaded tables, except StandardDescriptions, to its
    ''' RepairDataTable.
    ''' </summary>
    Private MetaDatabase As metaDB = Nothing
    ''' <summary>
    ''' The Syntaxes row read by Load; Update writes into it and Copy clones from it, so both need
    ''' Load to have found a row.
    ''' </summary>
    Private DataRow As DataRow
    ''' <summary>
    ''' Guid.Empty means no target syntax; otherwise LoadData loads that syntax's designations and
    ''' FormatDescription swaps their text in.
    ''' </summary>
    Public SyntaxToId As Guid = Guid.Empty
    ''' <summary>
    ''' Stores the connection text and id and loads at once; a failure is shown in a message box and
    ''' the object is still returned, possibly half filled.
    ''' </summary>
    Public Sub New(ConnectData As String, SyntaxId As Guid, Optional MetaDB As metaDB = Nothing)
        Try
            Me.ConnectData = ConnectData
            Me.MetaDatabase = MetaDB
            Me.SyntaxId = SyntaxId
            Load()
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Like the first constructor, but sets SyntaxToId before Load so LoadData also builds the
    ''' target designation table and the ToDesignations relation.
    ''' </summary>
    Public Sub New(ConnectData As String, SyntaxId As Guid, SyntaxToId As Guid, MetaDB As metaDB)
        Try
            Me.ConnectData = ConnectData
            Me.MetaDatabase = MetaDB
            Me.SyntaxId = SyntaxId
            Me.SyntaxToId = SyntaxToId
            Load()
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' LoadData filters by SyntaxId, so at most one row is expected; if none matches, the loop
    ''' never runs, properties keep their values and DataRow stays Nothing. The lists are appended
    ''' to, not cleared, so a second Load repeats their entries.
    ''' </summary>
    Public Sub Load()
        Try
            LoadData()
            For Each Row As DataRow In DSet.Tables("Syntaxes").Rows
                Me.DataRow = Row
                ' Each column passes through nz with a default of the property's type (Guid.Empty,
                ' "", False); Update writes back through nulv with the same defaults.
                SyntaxId = nz(DataRow("SyntaxId"), Guid.Empty)
                Syntax = nz(DataRow("Syntax"), "")
                Description = nz(DataRow("Description"), "")
                CaseDependent = nz(DataRow("CaseDependent"), False)
                Separators = nz(DataRow("Separators"), "")
                RemChars = nz(DataRow("RemChars"), "")
                Format = nz(DataRow("Format"), "")
                UFormat = nz(DataRow("UFormat"), "")
                UFont = nz(DataRow("UFont"), "")
                ' Walks the SyntaxElements relation built in LoadData; the designations and
                ' synonyms come from the element created on the first line, while a second
                ' SyntaxElement from the same row goes into SyntaxElements.
                For Each DR As DataRow In DataRow.GetChildRows("SyntaxElements")
                    Dim Element As New SyntaxElement(Me, DR)
                    SyntaxElements.Add(New SyntaxElement(Me, DR))
                    For Each Designation As SyntaxDesignation In Element.SyntaxDesignations
                        SyntaxDesignations.Add(Designation)
                        For Each Synonym As SyntaxSynonym In Designation.SyntaxSynonyms
                            SyntaxSynonyms.Add(Synonym)
                        Next
                    Next
                Next
                ' Follows the SyntaxStandardDescriptions relation, which links on SyntaxId.
                For Each DR As DataRow In Row.GetChildRows("SyntaxStandardDescriptions")
                    StandardDescriptions.Add(New StandardDescription(Me, DR))
                Next
                ' Six connector words are added per Syntaxes row; FormatDescription splits each
                ' into its own block and restores plain spacing around it at the end.
                WordSeparators.Add("og")
                WordSeparators.Add("eller")
                WordSeparators.Add("til")
                WordSeparators.Add("and")
                WordSeparators.Add("or")
                WordSeparators.Add("to")
            Next
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Copies the properties into the in-memory row only; nothing reaches the database until Save.
    ''' If Load found no row, the first assignment fails and a message is shown.
    ''' </summary>
    Public Sub Update()
        Try
            DataRow("SyntaxId") = nulv(SyntaxId, Guid.Empty)
            DataRow("Syntax") = nulv(Syntax, "")
            DataRow("Description") = nulv(Description, "")
            DataRow("CaseDependent") = CaseDependent
            DataRow("Separators") = nulv(Separators, "")
            DataRow("RemChars") = nulv(RemChars, "")
            DataRow("Format") = nulv(Format, "")
            DataRow("UFormat") = nulv(UFormat, "")
            DataRow("UFont") = nulv(UFont, "")
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Builds one dbTable per table, each query filtered on the SyntaxId text wrapped in braces,
    ''' then adds the DataTables to a fresh DSet and links them under the relation names that Load
    ''' and Copy walk. Elements are ordered by Element, and designations by Element, Group and
    ''' Sequence.
    ''' </summary>
    Public Sub LoadData()
        Dim ErrMsg As String = ""
        Try
            DSet = New DataSet
            SyntaxesTable = New dbTable(ConnectData, "SELECT Syntaxes.* From Syntaxes WHERE Syntaxes.SyntaxId = {" & SyntaxId.ToString & "}", "Syntaxes", True, False, ErrMsg)
            SyntaxesTab = SyntaxesTable.DataTable
            SyntaxElementsTable = New dbTable(ConnectData, "SELECT SyntaxElements.* From SyntaxElements WHERE SyntaxElements.SyntaxId = {" & SyntaxId.ToString & "} ORDER BY SyntaxElements.Element", "SyntaxElements", True, False, ErrMsg)
            SyntaxElementsTab = SyntaxElementsTable.DataTable
            ' The join adds Element to each designation row; the synonym query likewise adds
            ' ElementId, Element and Group, joining synonyms to designations on LithologyId.
            SyntaxDesignationsTable = New dbTable(ConnectData, "SELECT SyntaxElements.Element, SyntaxDesignations.* FROM SyntaxElements INNER JOIN SyntaxDesignations ON SyntaxElements.ElementId = SyntaxDesignations.ElementId WHERE SyntaxElements.SyntaxId = {" & SyntaxId.ToString & "}  ORDER BY SyntaxElements.Element, SyntaxDesignations.[Group], SyntaxDesignations.Sequence", "SyntaxDesignations", True, False, ErrMsg)
            SyntaxDesignationsTab = SyntaxDesignationsTable.DataTable
            ' Built only when a target syntax was given; it uses the same query with SyntaxToId,
            ' so both designation tables have the same columns, including CommonId.
            If SyntaxToId <> Guid.Empty Then
                SyntaxToDesignationsTable = New dbTable(ConnectData, "SELECT SyntaxElements.Element, SyntaxDesignations.* FROM SyntaxElements INNER JOIN SyntaxDesignations ON SyntaxElements.ElementId = SyntaxDesignations.ElementId WHERE SyntaxElements.SyntaxId = {" & SyntaxToId.ToString & "} ORDER BY SyntaxElements.Element, SyntaxDesignations.[Group], SyntaxDesignations.Sequence", "SyntaxToDesignations", True, False, ErrMsg)
                SyntaxToDesignationsTab = SyntaxToDesignationsTable.DataTable
            End If
            SyntaxSynonymsTable = New dbTable(ConnectData, "SELECT SyntaxElements.ElementId, SyntaxElements.Element, SyntaxDesignations.[Group], SyntaxSynonyms.* FROM (SyntaxElements INNER JOIN SyntaxDesignations ON SyntaxElements.ElementId = SyntaxDesignations.ElementId) INNER JOIN SyntaxSynonyms ON SyntaxDesignations.LithologyId = SyntaxSynonyms.LithologyId WHERE SyntaxElements.SyntaxId = {" & SyntaxId.ToString & "}", "SyntaxSynonyms", True, False, ErrMsg)
            SyntaxSynonymsTab = SyntaxSynonymsTable.DataTable
            StandardDescriptionsTable = New dbTable(ConnectData, "SELECT StandardDescriptions.* From StandardDescriptions WHERE StandardDescriptions.SyntaxId = {" & SyntaxId.ToString & "}", "StandardDescriptions", True, False, ErrMsg)
            StandardDescriptionsTab = StandardDescriptionsTable.DataTable
            If Not IsNothing(MetaDatabase) Then
                If Not IsNothing(SyntaxesTab) Then MetaDatabase.RepairDataTable(SyntaxesTab, "")
                If Not IsNothing(SyntaxElementsTab) Then MetaDatabase.RepairDataTable(SyntaxElementsTab, "")
                If Not IsNothing(SyntaxDesignationsTab) Then MetaDatabase.RepairDataTable(SyntaxDesignationsTab, "")
                If Not IsNothing(SyntaxToDesignationsTab) Then MetaDatabase.RepairDataTable(SyntaxToDesignationsTab, "")
                If Not IsNothing(SyntaxSynonymsTab) Then MetaDatabase.RepairDataTable(SyntaxSynonymsTab, "")
            End If
            ' Tables must belong to DSet before relations between them can be added.
            DSet.Tables.Add(SyntaxesTab)
            DSet.Tables.Add(SyntaxElementsTab)
            DSet.Tables.Add(SyntaxDesignationsTab)
            DSet.Tables.Add(SyntaxSynonymsTab)
            DSet.Tables.Add(StandardDescriptionsTab)
            ' Each relation passes False for createConstraints, so no unique or foreign-key
            ' constraints are made: parent key columns need not be unique, and child rows without
            ' a parent stay loaded.
            DSet.Relations.Add("SyntaxElements", SyntaxesTab.Columns("SyntaxId"), SyntaxElementsTab.Columns("SyntaxId"), False)
            DSet.Relations.Add("ElementDesignations", SyntaxElementsTab.Columns("ElementId"), SyntaxDesignationsTab.Columns("ElementId"), False)
            DSet.Relations.Add("DesignationSynonyms", SyntaxDesignationsTab.Columns("LithologyId"), SyntaxSynonymsTab.Columns("LithologyId"), False)
            DSet.Relations.Add("SyntaxStandardDescriptions", SyntaxesTab.Columns("SyntaxId"), StandardDescriptionsTab.Columns("SyntaxId"), False)
            ' Target designations are matched to this syntax's designations through CommonId, not
            ' by their ids.
            If Not IsNothing(SyntaxToDesignationsTab) Then
                DSet.Tables.Add(SyntaxToDesignationsTab)
                DSet.Relations.Add("ToDesignations", SyntaxDesignationsTab.Columns("CommonId"), SyntaxToDesignationsTab.Columns("CommonId"), False)
            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Clones the loaded syntax and all its child rows into the same DataTables under new ids, then
    ''' saves. This object goes on describing the original. Needs DataRow from Load.
    ''' </summary>
    Public Sub Copy()
        Try
            Dim NewSyntaxId As Guid = Guid.NewGuid
            Dim NewRow As DataRow = SyntaxesTab.NewRow
            NewRow.ItemArray = DataRow.ItemArray
            NewRow.ItemArray = DataRow.ItemArray
            NewRow("SyntaxId") = NewSyntaxId
            ' E.g. a syntax named "X" is copied as "X Copy".
            NewRow("Syntax") = Syntax & " Copy"
            SyntaxesTab.Rows.Add(NewRow)
            ' The new rows carry new keys, so they never show up among the children of the
            ' original rows being walked here.
            For Each Element As DataRow In DataRow.GetChildRows("SyntaxElements")
                NewRow = SyntaxElementsTab.NewRow
                Dim NewElementId As Guid = Guid.NewGuid
                NewRow.ItemArray = Element.ItemArray
                NewRow("SyntaxId") = NewSyntaxId
                NewRow("ElementId") = NewElementId
                SyntaxElementsTab.Rows.Add(NewRow)
                For Each Designation As DataRow In Element.GetChildRows("ElementDesignations")
                    Dim NewRow2 As DataRow = SyntaxDesignationsTab.NewRow
                    ' Designations get a new LithologyId because synonyms hang off LithologyId;
                    ' the copied synonyms are pointed at it and get their own SynonymId, while
                    ' other columns such as CommonId are copied as they are.
                    Dim NewLithologyId As Guid = Guid.NewGuid
                    NewRow2.ItemArray = Designation.ItemArray
                    NewRow2("ElementId") = NewElementId
                    NewRow2("LithologyId") = NewLithologyId
                    SyntaxDesignationsTab.Rows.Add(NewRow2)
                    For Each Synonym As DataRow In Designation.GetChildRows("DesignationSynonyms")
                        Dim NewRow3 As DataRow = SyntaxSynonymsTab.NewRow
                        NewRow3.ItemArray = Synonym.ItemArray
                        NewRow3("LithologyId") = NewLithologyId
                        NewRow3("SynonymId") = Guid.NewGuid
                        SyntaxSynonymsTab.Rows.Add(NewRow3)
                    Next
                Next
            Next
            ' Standard descriptions move to the new SyntaxId and get new DescriptionIds.
            For Each StandardDescription As DataRow In DataRow.GetChildRows("SyntaxStandardDescriptions")
                Dim NewRow4 As DataRow = StandardDescriptionsTab.NewRow
                NewRow4.ItemArray = StandardDescription.ItemArray
                NewRow4("SyntaxId") = NewSyntaxId
                NewRow4("DescriptionId") = Guid.NewGuid
                StandardDescriptionsTab.Rows.Add(NewRow4)
            Next
            Save()
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Writes the five main tables from parent to child. When a form is given, progress goes
    ''' through its Message method; ParentForm is typed Object, so Message is bound at run time, and
    ''' a form without it ends the save in the Catch. The target designation table is not written
    ''' here.
    ''' </summary>
    Public Sub Save(Optional ByVal ParentForm As Object = Nothing)
        Dim ErrMsg As String = ""
        Try
            If Not IsNothing(ParentForm) Then ParentForm.Message("Saving Syntaxes ...")
            ErrMsg = ""
            If Not IsNothing(SyntaxesTable) Then SyntaxesTable.Save(ErrMsg)
            If Not IsNothing(ParentForm) Then ParentForm.Message("Saving Syntax Elements ...")
            ErrMsg = ""
            If Not IsNothing(SyntaxElementsTable) Then SyntaxElementsTable.Save(ErrMsg)
            If Not IsNothing(ParentForm) Then ParentForm.Message("Saving Syntax Designations ...")
            ErrMsg = ""
            If Not IsNothing(SyntaxDesignationsTable) Then SyntaxDesignationsTable.Save(ErrMsg)
            If Not IsNothing(ParentForm) Then ParentForm.Message("Saving Syntax Synonyms ...")
            ErrMsg = ""
            If Not IsNothing(SyntaxSynonymsTable) Then SyntaxSynonymsTable.Save(ErrMsg)
            If Not IsNothing(ParentForm) Then ParentForm.Message("Saving Standard Descriptions ...")
            ErrMsg = ""
            If Not IsNothing(StandardDescriptionsTable) Then StandardDescriptionsTable.Save(ErrMsg)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Linear search that returns the first designation with the given LithologyId, or Nothing. The
    ''' argument is converted with CType, so a value that is not a Guid raises inside the Try and
    ''' also yields Nothing after a message.
    ''' </summary>
    Public Function FindDesignation(LithologyId As Object) As SyntaxDesignation
        Try
            For Each Designation As SyntaxDesignation In SyntaxDesignations
                If Designation.LithologyId = CType(LithologyId, Guid) Then
                    Return Designation
                End If
            Next
            Return Nothing
        Catch ex As Exception
            MsgBox(ex.ToString)
            Return Nothing
        End Try
    End Function
    ''' <summary>
    ''' Empty text returns Nothing, and ". " is tightened to "." before comparing. Under Option
    ''' Compare Text the = comparisons ignore case. A case-dependent syntax first looks for an exact
    ''' culture-sensitive match and only then takes any case-insensitive match, so "Sand" prefers a
    ''' synonym stored as "Sand" over "sand". Other syntaxes take the first case-insensitive match.
    ''' </summary>
    Public Function FindSynonym(Expression As String) As SyntaxSynonym
        Try
            If Expression = "" Then
                Return Nothing
            End If
            change(Expression, ". ", ".")
            If Me.CaseDependent Then
                For Each Synonym As SyntaxSynonym In SyntaxSynonyms
                    If String.Equals(Synonym.Synonym, Expression, StringComparison.CurrentCulture) Then
                        Return Synonym
                    End If
                Next
                For Each Synonym As SyntaxSynonym In SyntaxSynonyms
                    If Synonym.Synonym = Expression Then
                        Return Synonym
                    End If
                Next
            Else
                For Each Synonym As SyntaxSynonym In SyntaxSynonyms
                    If Synonym.Synonym = Expression Then
                        Return Synonym
                    End If
                Next
            End If
            Return Nothing
        Catch ex As Exception
            MsgBox(ex.ToString)
            Return Nothing
        End Try
    End Function
    ''' <summary>
    ''' If the whole text equals an abbreviation (ignoring case), that description is returned at
    ''' once. Otherwise every "#" plus abbreviation is replaced by its description and the expanded
    ''' text is returned. Replacements run in list order on the already changed text. E.g. with
    ''' abbreviation "G1" for "grey sand", "#G1, wet" becomes "grey sand, wet", and "G1" alone
    ''' returns "grey sand".
    ''' </summary>
    Public Function FindStandardDescription(Expression As String) As String
        Try
            If Expression = "" Then Return ""
            change(Expression, ". ", ".")
            For Each StandardDescription As StandardDescription In StandardDescriptions
                If StandardDescription.Abbreviation = Expression Then
                    Return StandardDescription.Description
                Else
                    change(Expression, "#" & StandardDescription.Abbreviation, StandardDescription.Description)
                End If
            Next
            Return Expression
        Catch ex As Exception
            MsgBox(ex.ToString)
            Return Nothing
        End Try
    End Function
    ''' <summary>
    ''' Normalises a free-text description against this syntax and returns the rebuilt text in
    ''' Description. Liths gets comma-separated LithologyIds; Symbols, MainSymbols and MinorSymbols
    ''' get symbol numbers; Errors gets unknown and out-of-order blocks. Text before the first "!"
    ''' is kept as a fixed prefix and not parsed.
    ''' </summary>
    Public Sub FormatDescription(ByRef Description As String, ByRef Liths As String, ByRef Symbols As String, ByRef MainSymbols As String, ByRef MinorSymbols As String, ByRef Errors As String)
        Dim NewBlock As String = ""
        Dim Block As String = ""
        Dim WithParenthesis As String = ""
        Dim ExtractedBlock As String = ""
        Dim Product As String = ""
        Dim SearchString As String = ""
        Dim NewString As String = ""
        Dim PreviousSearchString As String = ""
        Dim Separator As String = ""
        Dim BeforeText As String = ""
        Dim MainSeparator As String = ""
        Dim MainText As String = ""
        Dim SubSeparator As String = ""
        Dim SubText As String = ""
        Dim Level As Integer = 0
        Dim i, Open, Close As Integer
        ' Holds block boundaries from sfield; block i reads CommaPos(i) and CommaPos(i+1), so the
        ' 101 slots allow at most 100 blocks.
        Dim CommaPos(100) As Integer
        Dim CommaPtr As Integer
        Dim PreviousElement As String = ""
        Dim PreviousGroup As Integer = -1
        Dim IsDominant As Boolean = False
        Dim IsWithParenthesis As Boolean
        Dim StandardDescription As String = ""
        Try
            ' Empty input clears the symbol outputs and leaves Errors as the caller passed it.
            If Description = "" Then
                Liths = ""
                Symbols = ""
                MainSymbols = ""
                MinorSymbols = ""
                Exit Sub
            End If
            ' Abbreviations are expanded first, so their text is parsed like typed text.
            Description = FindStandardDescription(Description)
            i = InStr(Description, "!", CompareMethod.Text)
            ' If only a prefix remains, the result is the prefix plus " !" (or stays empty), Liths
            ' is cleared, and Symbols and Errors are left untouched.
            If i > 0 Then
                StandardDescription = Trim(Mid(Description, 1, i - 1))
                Description = Mid(Description, i + 1)
                If Description = "" Then
                    If StandardDescription <> "" Then Description = StandardDescription & " !"
                    Liths = ""
                    Exit Sub
                End If
            End If
            ' The defaults are written into the properties themselves, so they persist for later
            ' calls and Update would store them.
            If Separators = "" Then
                Separators = ":;/$£#"
            End If
            If RemChars = "" Then
                RemChars = "$£"
            End If

            ' Characters the parser relies on can't act as separators: the literal run is removed
            ' from the list first, then every comma.
            change(Separators, ",;-.\[]<>", "")
            change(Separators, ",", "")

            ' Each separator character becomes a comma; with the default list, "sand:grey/wet"
            ' becomes "sand,grey,wet".
            For i = 1 To Len(Separators)
                change(Description, Mid(Separators, i, 1), ",")
            Next
            ' A closing bracket always ends a block.
            change(Description, "]", "],")
            ' Each span from "\<" through "\>" is replaced by one comma, e.g. "a\<note\>b" becomes
            ' "a,b", repeated while both markers remain.
            Open = InStr(Description, "\<", CompareMethod.Text)
            Close = InStr(Description, "\>", CompareMethod.Text)
            While Open > 0 And Close > 0
                BeforeText = Mid(Description, 1, Open - 1)
                MainText = Mid(Description, Close + 2)
                Description = BeforeText & "," & MainText
                Open = InStr(Description, "\<", CompareMethod.Text)
                Close = InStr(Description, "\>", CompareMethod.Text)
            End While
            ' Spaces next to commas, dots, dashes and brackets are dropped and line breaks become
            ' spaces, so lookups see bare terms.
            change(Description, ", ", ",")
            change(Description, ". ", ".")
            change(Description, "- ", "-")
            change(Description, "[ ", "[")
            change(Description, "] ", "]")
            change(Description, " ,", ",")
            change(Description, " .", ".")
            change(Description, " -", "-")
            change(Description, " [", "[")
            change(Description, " ]", "]")
            change(Description, vbCr, " ")
            change(Description, vbLf, " ")
            ' Records whether the input already had a comma before "(" or after ")"; the end of
            ' the method uses this to decide whether those commas survive once the parentheses are
            ' split out.
            Dim IsWithStartParenthesis As Boolean = InStr(Description, ",(", CompareMethod.Text) > 0
            Dim IsWithEndParenthesis As Boolean = InStr(Description, "),", CompareMethod.Text) > 0
            ' Parentheses are forced to block edges: "(" gets a comma before it and ")" gets one
            ' after it.
            change(Description, "(", ",(")
            change(Description, ")", "),")
            change(Description, ",,", ",")
            change(Description, "--", "-")
            change(Description, "  ", " ")
            Description = Trim(Description)
            ' Without designations nothing can match, so only the normalised text is returned and
            ' the other outputs keep their incoming values.
            If SyntaxDesignations.Count = 0 Then
                Exit Sub
            End If
            ' For syntaxes named "A" or "B" (any case), " & " is written as the matching connector
            ' word, so it splits like the others.
            If Me.Syntax = "A" Then
                change(Description, " & ", " og ")
            ElseIf Me.Syntax = "B" Then
                change(Description, " & ", " and ")
            End If
            ' A connector word bounded by commas or spaces is wrapped in tildes, e.g. "sand og
            ' clay" becomes "sand~og~clay", so that sfield below splits it into its own block.
            For Each Seppy As String In WordSeparators
                SearchString = "~" & Seppy & "~"
                NewString = "," & Seppy & ","
                change(Description, NewString, SearchString)
                NewString = " " & Seppy & ","
                change(Description, NewString, SearchString)
                NewString = "," & Seppy & " "
                change(Description, NewString, SearchString)
                NewString = " " & Seppy & " "
                change(Description, NewString, SearchString)
            Next
            NewBlock = ""
            Level = 0
            ' sfield is given comma, tilde, dash and both brackets. The loop treats CommaPtr as
            ' the number of blocks, and the character at CommaPos(i+1) as the one that ended block
            ' i.
            CommaPtr = sfield(Description, ",~-[]", CommaPos)
            Product = ""
            ExtractedBlock = ""
            Liths = ""
            Symbols = ""
            MainSymbols = ""
            MinorSymbols = ""
            Errors = ""
            IsDominant = False
            ' SymbolCount enforces MaxSymbols within a single call, so it starts at zero each
            ' time.
            For Each Element As SyntaxElement In SyntaxElements
                Element.SymbolCount = 0
            Next
            Dim IsWord As Boolean = False
            For i = 0 To CommaPtr - 1
                gstr(Description, CommaPos(i), CommaPos(i + 1), Block)
                If Block = "" Then
                    Continue For
                End If
                Separator = Mid(Description, CommaPos(i + 1), 1)
                Block = Trim(Block)
                ' List.Contains compares case-sensitively, unlike the = comparisons elsewhere in
                ' this file.
                If WordSeparators.Contains(Block) Then
                    IsWord = True
                Else
                    IsWord = False
                    ' Bracketed text is looked up together with the word before the bracket. In
                    ' "sand[grey,fine]", "sand" is held back, "grey" is searched as "sand grey"
                    ' (Level 1) and "fine" as "sand fine" (Level 100). The output later becomes
                    ' "sand [grey" and "fine]".
                    If Separator = "[" Then
                        WithParenthesis = Block & " "
                        Level = 0
                        Block = ""
                        Continue For
                    ElseIf Separator = "]" Then
                        ExtractedBlock = Block
                        Block = WithParenthesis & Block
                        WithParenthesis = ""
                        Level = 100
                    ElseIf WithParenthesis <> "" Then
                        ExtractedBlock = Block
                        Block = WithParenthesis & Block
                        ' Level counts blocks inside the bracket; only the first one gets the held
                        ' word and "[" back.
                        Level = Level + 1
                    Else
                        Level = 0
                    End If
                    SearchString = Block
                    'Determine if the text item is with parenthesis
                    IsWithParenthesis = (SearchString.Contains("?") OrElse SearchString.Contains("(")) OrElse SearchString.Contains(")")
                    ' "?" and parentheses are removed only for the lookup; SearchString keeps the
                    ' block as typed.
                    If IsWithParenthesis Then
                        'Replace parenthesis so they do not interfere with the searching for a synonym
                        change(Block, "?", "")
                        change(Block, "(", "")
                        change(Block, ")", "")
                        Block = Trim(Block)
                    End If
                End If
                Dim CurrentSynonym As SyntaxSynonym
                Dim CurrentDesignation As SyntaxDesignation
                Dim CurrentElement As SyntaxElement
                ' A block starting with an apostrophe is literal text: it is not looked up, not
                ' reported as an error, and is copied as written.
                If Mid(Block, 1, 1) = "'" Then
                    CurrentSynonym = Nothing
                    CurrentElement = Nothing
                Else
                    CurrentSynonym = FindSynonym(Block)
                End If
                'Test to check if the text item is a standard term
                If IsNothing(CurrentSynonym) Then
                    If Mid(Block, 1, 1) <> "'" Then
                        ' Unknown blocks are listed as "Unknown: text ", with "; " between
                        ' entries.
                        If Errors <> "" Then Errors = Errors & "; "
                        Errors = Errors & "Unknown: " & Block & " "
                        CurrentDesignation = Nothing
                        CurrentElement = Nothing
                    Else
                    End If
                Else
                    CurrentDesignation = CurrentSynonym.SyntaxDesignation
                    ' Takes the instance in SyntaxElements with the same ElementId, so the
                    ' SymbolCount reset above applies; the synonym's own element is used only if
                    ' none is found.
                    CurrentElement = SyntaxElements.Find(SyntaxElement.FindByElementId(CurrentSynonym.SyntaxElement.ElementId))
                    If IsNothing(CurrentElement) Then CurrentElement = CurrentSynonym.SyntaxElement

                    ' Element codes must not decrease through the text. They are compared as text
                    ' ignoring case, so element "B" followed by "A" adds an "Order:" entry.
                    If PreviousElement > CurrentSynonym.SyntaxElement.Element Then
                        Errors = Errors & "Order: " & Block & "< "
                    End If
                    ' Only elements flagged Store contribute, and each LithologyId enters Liths
                    ' once, checked by a text search of the list.
                    If CurrentElement.Store Then
                        If InStr(Liths, CurrentDesignation.LithologyId.ToString, CompareMethod.Text) = 0 Then
                            If Liths <> "" Then Liths = Liths & ","
                            Liths = Liths & CurrentDesignation.LithologyId.ToString
                            ' A symbol needs a positive SymbolNo and is skipped when a dominant
                            ' designation appeared earlier and this one is Yielding. IsDominant is
                            ' set only after this check, so a designation never suppresses itself.
                            If Not (IsDominant And CurrentDesignation.Yielding) And CurrentDesignation.SymbolNo > 0 Then
                                CurrentElement.SymbolCount += 1
                                ' MaxSymbols below zero means no limit. With MaxSymbols 1, the
                                ' element's first symbol is kept, and later ones are counted but
                                ' dropped; their LithologyIds still reach Liths.
                                If CurrentElement.MaxSymbols < 0 Or CurrentElement.SymbolCount <= CurrentElement.MaxSymbols Then
                                    If Symbols <> "" Then Symbols = Symbols & ","
                                    Symbols = Symbols & CurrentDesignation.SymbolNo.ToString
                                    ' Symbols kept above are also sorted into MainSymbols or
                                    ' MinorSymbols by the element's flags; an element with neither
                                    ' flag adds only to Symbols.
                                    If CurrentElement.MainSoilType Then
                                        If MainSymbols <> "" Then MainSymbols = MainSymbols & ","
                                        MainSymbols = MainSymbols & CurrentDesignation.SymbolNo.ToString
                                    ElseIf CurrentElement.MinorSoilType Then
                                        If MinorSymbols <> "" Then MinorSymbols = MinorSymbols & ","
                                        MinorSymbols = MinorSymbols & CurrentDesignation.SymbolNo.ToString
                                    End If
                                End If
                            End If
                        End If
                    End If
                    ' The block becomes the linked target designation's text, which the LO, UP, IU
                    ' and default formats then act on; US, SY and MA replace it again with source
                    ' text.
                    If Not Me.SyntaxToId = Guid.Empty Then
                        If Not IsNothing(CurrentDesignation.SyntaxToDesignation) Then Block = CurrentDesignation.SyntaxToDesignation.Designation
                    End If
                    ' Marks that later Yielding designations lose their symbols.
                    If CurrentDesignation.Dominant Then IsDominant = True
                    'Apply Format defined for the synonym corresponding to the text item
                    If CurrentSynonym.Format = "LO" Then
                        '*** Lowercase
                        Block = LCase(Block)
                    ElseIf CurrentSynonym.Format = "UP" Then
                        '*** Uppercase
                        Block = UCase(Block)
                    ElseIf CurrentSynonym.Format = "IU" Then
                        '*** Initial Uppercase
                        Block = UCase(Mid(Block, 1, 1)) & LCase(Mid(Block, 2))
                    ElseIf CurrentSynonym.Format = "US" Then
                        '*** Synonym Unformatted
                        Block = CurrentSynonym.Synonym
                    ElseIf CurrentSynonym.Format = "SY" Then
                        '*** Synonym Unformatted
                        Block = CurrentSynonym.Synonym
                    ElseIf CurrentSynonym.Format = "MA" Then
                        '*** Standard Term Unformatted
                        Block = CurrentDesignation.Designation
                        ' MA takes the designation's own format code: US leaves the stored term as
                        ' is, and an unknown or empty code means lowercase.
                        If CurrentDesignation.Format = "LO" Then
                            '*** Lowercase
                            Block = LCase(Block)
                        ElseIf CurrentDesignation.Format = "UP" Then
                            '*** Uppercase
                            Block = UCase(Block)
                        ElseIf CurrentDesignation.Format = "IU" Then
                            '*** Initial Uppercase
                            Block = UCase(Mid(Block, 1, 1)) & LCase(Mid(Block, 2))
                        ElseIf CurrentDesignation.Format = "US" Then
                            '*** Synonym Unformatted
                        Else
                            '*** LowerCase - Default
                            Block = LCase(Block)
                        End If
                    Else
                        '*** LowerCase
                        Block = LCase(Block)
                    End If
                    ' S1 joins consecutive blocks of the same element, S2 joins blocks of
                    ' different elements, and S3 joins blocks of the same element and the same
                    ' positive group.
                    BeforeText = SeparatorFormat(CurrentElement.S1)
                    MainText = SeparatorFormat(CurrentElement.S2)
                    SubText = SeparatorFormat(CurrentElement.S3)
                End If
                ' Text that had "?" or parentheses is output as typed, so the formatting above
                ' only affected lookup and symbols.
                If IsWithParenthesis Then
                    If Not IsNothing(CurrentSynonym) Then change(SearchString, Block, Block)
                    Block = SearchString
                End If
                ' Bracketed blocks are output from their own text rather than the prefixed lookup
                ' text: the first one gets the held word and "[", and the closing one gets "]".
                If IsWord Then
                ElseIf Level = 1 Then
                    Block = WithParenthesis & "[" & ExtractedBlock
                ElseIf Level = 100 Then
                    Block = ExtractedBlock & "]"
                ElseIf Level > 1 Then
                    Block = ExtractedBlock
                End If
                ' The first block starts Product and keeps its element's S2 as SubSeparator. An
                ' unknown block joins with " - " after a dash, or ", " otherwise. E.g. "sand"
                ' followed by "grey" of a different element whose S2 is ":" gives "sand: grey".
                If Product = "" Then
                    Product = Block
                    SubSeparator = MainText
                ElseIf IsNothing(CurrentSynonym) And Mid(Description, CommaPos(i), 1) = "-" Then
                    Product = Product & " - " & Block
                ElseIf IsNothing(CurrentSynonym) Then
                    Product = Product & ", " & Block
                ElseIf CurrentElement.Element = PreviousElement And CurrentDesignation.Group > 0 And PreviousGroup > 0 And (CurrentDesignation.Group = PreviousGroup) Then
                    Product = Product & SubText & Block
                ElseIf CurrentSynonym.SyntaxElement.Element = PreviousElement Then
                    Product = Product & BeforeText & Block
                ElseIf PreviousElement = "N" Then
                    Product = Product & SubSeparator & Block
                Else
                    Product = Product & MainText & Block
                End If

                ' An unknown block clears the previous element, so the next known block joins with
                ' its own S2 and skips the order check.
                If IsNothing(CurrentSynonym) Then
                    PreviousElement = ""
                    PreviousGroup = -1
                Else
                    PreviousElement = CurrentElement.Element
                    PreviousGroup = CurrentDesignation.Group
                End If
            Next
            ' If no block produced text, the normalised input is returned instead.
            If Product = "" And Description <> "" Then
                Product = Description
            End If
            i = 0
            Dim Length As Integer = Len(Product)
            ' Inserts a space after a dot unless it is followed by a space, comma, colon, $, £ or
            ' digit, so "approx.grey" becomes "approx. grey" while "2.5" is kept.
            For i = 1 To Length - 1
                If Mid(Product, i, 1) = "." And InStr(" ,:$£0123456789", Mid(Product, i + 1, 1), CompareMethod.Text) = 0 Then
                    Product = Mid(Product, 1, i) & " " & Mid(Product, i + 1)
                    Length = Length + 1
                End If
            Next

            ' Connector words left between a separator and a comma or space are reset to " word ",
            ' e.g. ", og," becomes " og ".
            For Each SearchString In WordSeparators
                PreviousSearchString = " " & SearchString & " "
                NewString = ", " & SearchString & ","
                change(Product, NewString, PreviousSearchString)
                NewString = ": " & SearchString & ","
                change(Product, NewString, PreviousSearchString)
                NewString = "$ " & SearchString & " "
                change(Product, NewString, PreviousSearchString)
                NewString = "£ " & SearchString & " "
                change(Product, NewString, PreviousSearchString)
            Next
            ' A comma before "(" is kept only if the input had one; otherwise ",(" becomes " (".
            ' Commas after ")" follow the same rule.
            If IsWithStartParenthesis Then
                change(Product, ",(", ", (")
            Else
                change(Product, ", (", " (")
                change(Product, ",(", " (")
            End If
            If IsWithEndParenthesis Then
                change(Product, ") ,", "),")
            Else
                change(Product, "),", ") ")
                change(Product, ") ,", ") ")
            End If
            change(Product, "  ", " ")
            ' The prefix is put back in front: it is joined by " !", or followed by "!" alone when
            ' nothing else remains.
            If Not StandardDescription = "" Then
                If Product = "" Then
                    Description = StandardDescription & "!"
                Else
                    Description = StandardDescription & " !" & Product
                End If
            Else
                Description = Product
            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Rebuilds a description so that it holds exactly the designations in Designations. Known
    ''' blocks whose designation is not listed are dropped, missing designations are appended, and
    ''' designated blocks are reordered while other blocks keep their places. Text before "!" is
    ''' discarded, Symbols is cleared, and Errors is not touched.
    ''' </summary>
    Public Sub GenerateDescription(ByRef Description As String, Designations As List(Of SyntaxDesignation), ByRef Symbols As String, ByRef Errors As String)
        Try
            Dim SyntaxDesignation As SyntaxDesignation = Nothing
            Dim StandardDescription As String
            Dim i As Integer = InStr(Description, "!", CompareMethod.Text)
            If i > 0 Then
                StandardDescription = Trim(Mid(Description, 1, i - 1))
                Description = Mid(Description, i + 1)
            End If
            ' Separators and dashes become commas, spaces around commas go, and the six connector
            ' words are isolated as blocks, e.g. "sand og clay" becomes "sand,og,clay".
            change(Description, ":", ",")
            change(Description, "/", ",")
            change(Description, "$", ",")
            change(Description, "£", ",")
            change(Description, "#", ",")
            change(Description, "-", ",")
            change(Description, " ,", ",")
            change(Description, ", ", ",")
            change(Description, "  ", " ")

            change(Description, " og ", ",og,")
            change(Description, ",og ", ",og,")
            change(Description, " og,", ",og,")
            change(Description, " eller ", ",eller,")
            change(Description, ",eller ", ",eller,")
            change(Description, " eller,", ",eller,")
            change(Description, " til ", ",til,")
            change(Description, ",til ", ",til,")
            change(Description, " til,", ",til,")

            change(Description, " and ", ",and,")
            change(Description, ",and ", ",and,")
            change(Description, " and,", ",and,")
            change(Description, " or ", ",or,")
            change(Description, ",or ", ",or,")
            change(Description, " or,", ",or,")
            change(Description, " to ", ",to,")
            change(Description, ",to ", ",to,")
            change(Description, " to,", ",to,")
            Dim Blocks() As String = Description.Split(","c)
            Description = ""
            Symbols = ""
            Dim Cnt As Integer = 0
            Dim DescriptionBlocks As New List(Of DescriptionBlock)
            Dim DescriptionBlock As DescriptionBlock
            Dim Block As String
            ' Non-empty blocks are numbered 10, 20, 30 in text order, and Cnt carries on from
            ' there, so appended designations sort after the text.
            For Each Block In Blocks
                If Not Block = "" Then
                    Cnt = Cnt + 10
                    DescriptionBlocks.Add(New DescriptionBlock(Me, Cnt, Block))
                End If
            Next
' Removing from a list inside For Each breaks the enumeration, so the scan restarts from the label
' after each removal; blocks with no designation are kept.
RMUnusedDesignation:
            For Each DescriptionBlock In DescriptionBlocks
                If IsNothing(DescriptionBlock.Designation) Then
                Else
                    If Not Designations.Contains(DescriptionBlock.Designation) Then
                        DescriptionBlocks.Remove(DescriptionBlock)
                        GoTo RMUnusedDesignation
                    End If
                End If
            Next
            ' A designation already present (matched by LithologyId) is skipped through the label;
            ' otherwise it is appended with the next sequence number.
            For Each SyntaxDesignation In Designations
                For Each DescriptionBlock In DescriptionBlocks
                    If IsNothing(DescriptionBlock.Designation) Then
                    ElseIf DescriptionBlock.Designation.LithologyId = SyntaxDesignation.LithologyId Then
                        GoTo NextDesignation
                    End If
                Next
                Cnt = Cnt + 10
                DescriptionBlocks.Add(New DescriptionBlock(Me, Cnt, SyntaxDesignation))
NextDesignation:
            Next
' Each designated, non-separator block is compared only with the next such block in sequence
' order. If its Element is greater, or the Group is greater within the same Element, or the
' Sequence is greater within the same Group, the two swap sequence numbers and the scan starts
' over. E.g. blocks 10 (Element "B") and 20 (Element "A") swap, so "A" takes 10.
RESeq:
            For Each DB1 In From DB In DescriptionBlocks Order By DB.Sequence
                If IsNothing(DB1.Designation) OrElse DB1.IsSeparator Then
                Else
                    For Each DB2 In From DB In DescriptionBlocks Where DB.Sequence > DB1.Sequence Order By DB.Sequence
                        If IsNothing(DB2.Designation) OrElse DB2.IsSeparator Then
                        Else
                            Dim Switch As Boolean = False
                            If DB1.Designation.SyntaxElement.Element > DB2.Designation.SyntaxElement.Element Then
                                Switch = True
                            ElseIf DB1.Designation.SyntaxElement.Element = DB2.Designation.SyntaxElement.Element And DB1.Designation.Group > DB2.Designation.Group Then
                                Switch = True
                            ElseIf DB1.Designation.SyntaxElement.Element = DB2.Designation.SyntaxElement.Element And DB1.Designation.Group = DB2.Designation.Group And DB1.Designation.Sequence > DB2.Designation.Sequence Then
                                Switch = True
                            End If
                            If Switch Then
                                Dim I2 As Integer = DB1.Sequence
                                DB1.Sequence = DB2.Sequence
                                DB2.Sequence = I2
                                GoTo RESeq
                            End If
                            Exit For
                        End If
                    Next
                End If
            Next
            ' Output follows sequence order, with a comma after every block including the last.
            Description = ""
            For Each SortedBlock In From DB In DescriptionBlocks Order By DB.Sequence
                Description = Description & SortedBlock.Block & ","
            Next
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Maps a separator code to the text placed between blocks: empty gives ", ", ":" gives ": ",
    ''' "-" gives " - ", and any value not listed is returned unchanged.
    ''' </summary>
    Public Shared Function SeparatorFormat(Separator As String) As String
        Try
            If IsDBNull(Separator) Or Separator = "" Then Return ", "
            If Separator = ":" Then Return ": "
            If Separator = "-" Then Return " - "
            If Separator = "/" Then Return "/"
            If Separator = "$" Then Return " $"
            If Separator = "£" Then Return " £"
            If Asc(Separator) = 156 Then Return " £"
            If Separator = "#" Then Return " #"
            If Separator = "*" Then Return " *"
            If Separator = ";" Then Return "; "
            If Separator = "," Then Return ", "
            If Separator = "+" Then Return " + "
            If Separator = "&" Then Return " & "
            Return Separator
        Catch ex As Exception
            MsgBox(ex.ToString)
            Return ", "
        End Try
    End Function
    ''' <summary>
    ''' Returns an empty string for every syntax.
    ''' </summary>
    Public Function Image() As String
        Return ""
    End Function
End Class
