' Each instance holds one table definition of a block, mirrored column for column in a row of the
' builder dataset's MTablesTab. Load copies that row into the properties and UpdateRow writes them
' back, so property edits reach the dataset only after UpdateRow; Save and Copy call it. LoadData
' runs the definition's SQL against a chosen DB, after substituting parameters and the builder's
' X/Y bounds, and stores the result in the builder's shared DSet under the Table name. It loads a
' named parent table first and then links it to this one with a relation. Option Compare Text
' makes the string "=" tests here case-insensitive.
Option Compare Text

Imports devDept.Eyeshot
Imports devDept.Geometry
Imports Utilities
Imports MetaDataUtilities2

Public Class mTable
    Public Property BlockId As Guid
    Public Property TableId As Guid
    Public Property Table As String
    Public Property Sequence As Integer
    Public Property Description As String
    Public Property DBTable As String
    Public Property KeyColumn As String
    Public Property DBId As Guid
    Public Property Connect As String
    Public Property FormRelationId As Guid
    Public Property SQL As String
    Public Property ParentTable As String
    Public Property RefColumn As String
    Public Property ParentRefColumn As String
    Public Property Active As Boolean

    Public MBuilder As mBuilder
    Public MBlock As mBlock
    Public MTables As List(Of mTable) = New List(Of mTable)

    Public DataRow As DataRow
    Public DB As MetaDataUtilities2.DB
    Public DTab As DataTable

    Public MetaDBTable As MetaDataUtilities2.metaDBTable

    ''' <summary>
    ''' Declared without a type, so it is an Object; only LoadData sets it, to True, after a query
    ''' succeeds.
    ''' </summary>
    Public IsLoaded

    Public Sub New()
    End Sub

    ''' <summary>
    ''' Creates a fresh definition with a new TableId and the name "New Table". UpdateRow fills the
    ''' new row before it is added to MTablesTab. This constructor does not add the object to
    ''' MBuilder.MTables, which the row constructor does.
    ''' </summary>
    Public Sub New(MBlock As mBlock)
        Try
            Me.MBlock = MBlock
            MBuilder = MBlock.MBuilder
            BlockId = MBlock.BlockId
            TableId = Guid.NewGuid
            Table = "New Table"
            DataRow = MBuilder.MBuilderDataSet.MTablesTab.NewRow
            UpdateRow()
            MBuilder.MBuilderDataSet.MTablesTab.Rows.Add(DataRow)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Wraps an existing MTablesTab row and registers the object in MBuilder.MTables, the list
    ''' LoadData searches for parent tables.
    ''' </summary>
    Public Sub New(MBlock As mBlock, DataRow As DataRow)
        Try
            Me.MBlock = MBlock
            MBuilder = MBlock.MBuilder
            Load(DataRow)
            MBuilder.MTables.Add(Me)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    Public Sub Load(DataRow As DataRow)
        Try
            ' Keeps a reference to the row, so later UpdateRow and Delete act on this same row.
            Me.DataRow = DataRow
            BlockId = Strings.nz(DataRow("BlockId"), Guid.Empty)
            TableId = Strings.nz(DataRow("TableId"), Guid.Empty)
            Table = Strings.nz(DataRow("Table"), "")
            Sequence = Strings.nz(DataRow("Sequence"), -999)
            Description = Strings.nz(DataRow("Description"), "")
            DBTable = Strings.nz(DataRow("DBTable"), "")
            KeyColumn = Strings.nz(DataRow("KeyColumn"), "")
            ParentTable = Strings.nz(DataRow("ParentTable"), "")
            RefColumn = Strings.nz(DataRow("RefColumn"), "")
            ParentRefColumn = Strings.nz(DataRow("ParentRefColumn"), "")
            DBId = Strings.nz(DataRow("DBId"), Guid.Empty)
            Connect = Strings.nz(DataRow("Connect"), "")
            FormRelationId = Strings.nz(DataRow("FormRelationId"), Guid.Empty)
            SQL = Strings.nz(DataRow("SQL"), "")
            Active = Strings.nz(DataRow("Active"), False)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Requires DataRow to be set, either by Load or by the block constructor.
    ''' </summary>
    Public Sub UpdateRow()
        Try
            DataRow("BlockId") = Strings.nulv(BlockId, Guid.Empty)
            DataRow("TableId") = Strings.nulv(TableId, Guid.Empty)
            DataRow("Table") = Strings.nulv(Table, "")
            DataRow("Sequence") = Strings.nulv(Sequence, -999)
            DataRow("Description") = Strings.nulv(Description, "")
            DataRow("DBTable") = Strings.nulv(DBTable, "")
            DataRow("KeyColumn") = Strings.nulv(KeyColumn, "")
            DataRow("ParentTable") = Strings.nulv(ParentTable, "")
            DataRow("RefColumn") = Strings.nulv(RefColumn, "")
            DataRow("ParentRefColumn") = Strings.nulv(ParentRefColumn, "")
            DataRow("DBId") = Strings.nulv(DBId, Guid.Empty)
            DataRow("Connect") = Strings.nulv(Connect, "")
            DataRow("FormRelationId") = Strings.nulv(FormRelationId, Guid.Empty)
            DataRow("SQL") = Strings.nulv(SQL, "")
            DataRow("Active") = Active
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    Public Function Copy() As mTable
        Dim Msg As String = ""
        Try
            ' The constructor has already added a new row. Copying ItemArray overwrites every
            ' column in it, including TableId and Table, so the fresh id and the name are assigned
            ' again after Load. For example, "Parcels" becomes "Parcels Copy".
            Dim MTable As mTable = New mTable(MBlock)
            MTable.DataRow.ItemArray = Me.DataRow.ItemArray
            MTable.Load(MTable.DataRow)
            MTable.TableId = Guid.NewGuid
            MTable.Table = Table & " Copy"
            MTable.UpdateRow()
            Return MTable
        Catch ex As Exception
            MsgBox(ex.ToString)
            Return Nothing
        End Try
    End Function

    Public Sub Delete()
        Try
            ' Standard DataRow.Delete removes a row still in the Added state; otherwise it marks
            ' the row Deleted until changes are accepted. The object itself stays in any lists
            ' that hold it.
            DataRow.Delete()
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    Public Sub Save()
        UpdateRow()
        MBuilder.MBuilderDataSet.Save(Nothing)
    End Sub

    ''' <summary>
    ''' Reload forces a new query even when DSet already has a table of this name; without Reload an
    ''' existing table is kept.
    ''' </summary>
    Public Sub LoadData(Optional Reload As Boolean = False)
        Dim Msg As String = ""
        Try
            If IsNothing(MBuilder.DSet) Then MBuilder.DSet = New DataSet
            Dim DSet As DataSet = MBuilder.DSet

            ' DataTableCollection's string indexer returns Nothing for an absent table. The first
            ' active definition with the parent's name, in Sequence order, is loaded. That load
            ' can in turn load its own parent.
            If ParentTable <> "" AndAlso IsNothing(MBuilder.DSet.Tables(ParentTable)) Then
                For Each MTable As MBuilderUtilities.mTable In (From MT In MBuilder.MTables Where MT.Active = True Order By MT.Sequence)
                    If MTable.Table = ParentTable Then
                        MTable.LoadData(Reload)
                        Exit For
                    End If
                Next
            End If

            If Not MBuilder.DSet.Tables.Contains(Table) Or Reload Then
                If Not IsNothing(MBuilder.FormMain) Then
                    MBuilder.FormMain.Msg.Text = "Loading MBuilder"
                    ' Abort stops before any query runs, so the table is left unloaded.
                    If MBuilder.FormMain.Abort Then Exit Sub
                End If

                ' The DB is found in DBList by the table's DBId, with the block's DBId and
                ' Guid.Empty as alternatives; MBuilder.DB is the alternative to that lookup.
                DB = Strings.nz(MBuilder.DBList.Find(MetaDataUtilities2.DB.FindByDBID(Strings.nz(DBId, MBlock.DBId, Guid.Empty))), MBuilder.DB)
                If Not IsNothing(DB) Then
                    Dim StrSQL As String = SQL
                    metaMisc.ParameterSubstitute(DB.Connect(), StrSQL, MBuilder.Parameters, False)
                    ' Str puts a leading space before non-negative numbers and always uses "." as
                    ' the decimal separator. For example, X1G = 100.5 replaces "@MinX" with "
                    ' 100.5". Both the "&" and "@" token forms are replaced.
                    Strings.change(StrSQL, "&MinX", Str(MBuilder.X1G))
                    Strings.change(StrSQL, "@MinX", Str(MBuilder.X1G))
                    Strings.change(StrSQL, "&MinY", Str(MBuilder.Y1G))
                    Strings.change(StrSQL, "@MinY", Str(MBuilder.Y1G))
                    Strings.change(StrSQL, "&MaxX", Str(MBuilder.X2G))
                    Strings.change(StrSQL, "@MaxX", Str(MBuilder.X2G))
                    Strings.change(StrSQL, "&MaxY", Str(MBuilder.Y2G))
                    Strings.change(StrSQL, "@MaxY", Str(MBuilder.Y2G))

                    DTab = New DBUtilities.dbTable(DB.Connect(), StrSQL, Table, False, False, Msg, Nothing).DataTable
                    ' On a query message the existing table in DSet, if any, is left in place and
                    ' IsLoaded is not set.
                    If Msg <> "" Then
                        MsgBox("Table: " & Table & ControlChars.NewLine & ControlChars.NewLine & Msg)
                        Exit Sub
                    End If
                    If DTab.Columns.Contains("Geom") Then DTab.Columns.Remove("Geom")
                    ' Table names must be unique in a DataSet, so an earlier copy is removed
                    ' before the new result is added.
                    If DSet.Tables.Contains(Table) Then DSet.Tables.Remove(Table)
                    DSet.Tables.Add(DTab)
                    IsLoaded = True
                    ' MetaDBTable is only reassigned when DBTable is named; otherwise it keeps its
                    ' earlier value.
                    If DBTable <> "" Then MetaDBTable = DB.DBFormat.MetaDB.metaDBTables.Find(MetaDataUtilities2.metaDBTable.FindByDBTable(DBTable))
                    If ParentTable <> "" And ParentRefColumn <> "" And RefColumn <> "" Then
                        Dim PTab As DataTable = DSet.Tables(ParentTable)
                        ' The relation is named "Parent - Child". Passing False creates no
                        ' constraints, so child rows need no matching parent key.
                        MBuilder.DSet.Relations.Add(ParentTable & " - " & Table, PTab.Columns(ParentRefColumn), DTab.Columns(RefColumn), False)
                    End If
                End If
            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Both factories build predicates for List.Find. Under Option Compare Text the name match
    ''' ignores case.
    ''' </summary>
    Public Shared Function FindByTableId(TableId As Guid) As Predicate(Of mTable)
        Return Function(Table2 As mTable) TableId = Table2.TableId
    End Function

    Public Shared Function FindByTable(Table As String) As Predicate(Of mTable)
        Return Function(Table2 As mTable) Table = Table2.Table
    End Function

End Class
