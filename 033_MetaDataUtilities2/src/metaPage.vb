' Holds one page's settings as they are loaded from or written back to the Pages table, along with
' the form relations attached to it. A page is built either fresh from a metaDB, with a new PageId
' and built-in colours, or from a Pages row. In the second case its FormRelationId picks matching
' rows out of metaDB.FormRelationTab and turns them into metaFormRelation objects. Save queries
' Pages by PageId over ConnectSystem, inserting a row when none comes back and overwriting the
' returned rows otherwise. FormRelationById walks the loaded relations and their nested relations
' depth first, and each method reports exceptions in a message box instead of passing them on.
Imports Microsoft.Data.ConnectionUI
Imports Microsoft.Data.Schema.ScriptDom.Sql
Imports Utilities
Imports DBUtilities
Imports System.Drawing

Public Class metaPage
    '--- filled from table
    Public ConnectSystem As String
    ''' <summary>
    ''' Key of the Pages row. Save selects on this value to choose between insert and update, so
    ''' changing it after loading makes Save insert a new row rather than update the old one.
    ''' </summary>
    Public PageId As Guid
    Public PageNo As Integer
    Public sPageId As Guid
    Public Name As String
    Public Title As String
    Public Description As String
    Public DBFormat As String
    Public DBPath As String
    Public Url As String
    ''' <summary>
    ''' Relations whose FormRelationId equals this value are loaded by the row constructor into
    ''' metaFormRelations.
    ''' </summary>
    Public FormRelationId As Guid
    Public FormRelationSearchId As Guid
    Public DefaultFont As String
    Public DefaultFontSize As Single
    Public Left As Integer
    Public Top As Integer
    Public Width As Integer
    Public Height As Integer
    Public SplitView As Boolean
    Public SplitDistance As Integer
    '--- defaults for forms ot use
    Public KeyColumnsColor As Object
    ''' <summary>
    ''' The colour fields are typed Object because the constructors store either a Color or the
    ''' integer 0 in them, and Save writes whatever they hold straight into the row.
    ''' </summary>
    Public AutonumberColumnsColor As Object
    Public MandatoryColumnsColor As Object
    Public RequiredColumnsColor As Object
    Public LockedColumnsColor As Object
    Public InternalColumnsColor As Object
    Public InActiveRowsColor As Object
    Public UpdatedFieldsColor As Object
    '--- license
    Public LicenseNeeded As Boolean
    Public LicenseNo As String
    Public LicenseStart As Date
    Public LicenseEnd As Date
    Public LicenseWanted As Boolean
    '--- references
    Public metaDB As metaDB
    Public metaForms As New List(Of metaForm)
    ''' <summary>
    ''' Top-level relations only; each may hold its own nested metaFormRelations, which
    ''' FormRelationById searches as well.
    ''' </summary>
    Public metaFormRelations As New List(Of metaFormRelation)
    Public FormRelationTable As DataTable


    '--- others
    Public FileName As String

    ''' <summary>
    ''' Builds a page that is not stored yet: the fresh Guid means a later Save finds no Pages row
    ''' and inserts one. Neither constructor sets ConnectSystem, so the caller assigns it before
    ''' calling Save.
    ''' </summary>
    Sub New(
        ByVal metaDB As metaDB,
        Optional ByVal Name As String = ""
    )
        Dim Prompt As String = ""

        Try

            Me.metaDB = metaDB
            Me.PageId = Guid.NewGuid
            PageNo = -1
            Me.Name = nz(Name, "New Page")

            '--- default color
            Me.DefaultFont = ""
            Me.DefaultFontSize = 9
            ' Color.FromArgb with three arguments gives fully opaque colours (alpha 255); Key and
            ' Mandatory share the same light yellow here.
            KeyColumnsColor = Color.FromArgb(255, 255, 150)
            AutonumberColumnsColor = Color.FromArgb(255, 220, 150)
            MandatoryColumnsColor = Color.FromArgb(255, 255, 150)
            RequiredColumnsColor = Color.FromArgb(153, 255, 153)
            LockedColumnsColor = Color.FromArgb(230, 230, 230)  'Light gray
            InternalColumnsColor = Color.FromArgb(230, 230, 230)  'Light gray
            InActiveRowsColor = 0
            UpdatedFieldsColor = 0

        Catch ex As Exception
            ' A failure only shows a message; the object is still handed back with whatever fields
            ' were set before the error.
            MsgBox(ex.ToString)
        End Try
    End Sub
    '
    Sub New(
        ByVal metaDB As metaDB,
        ByVal PRow As DataRow
    )
        Dim Prompt As String = ""

        Try

            ' Every column named below must exist in PRow, since indexing a DataRow by an unknown
            ' column name throws. That exception lands in the Catch, leaving the later fields at
            ' their type defaults and no relations loaded.
            Me.metaDB = metaDB

            '--- fill from table
            Me.PageId = CType(PRow("PageId"), System.Guid)
            PageNo = nz(PRow("PageNo"), -1)
            sPageId = CType(nz(PRow("sPageId"), Guid.Empty), System.Guid)
            ' Both PRow("PageName") and PRow("Name") are evaluated before nz is called, so the row
            ' needs both columns even when the first is filled; the same holds for Title and
            ' Description.
            Me.Name = nz(PRow("PageName"), nz(PRow("Name"), ""))
            Title = nz(PRow("PageTitle"), nz(PRow("Title"), ""))
            Description = nz(PRow("PageDescription"), nz(PRow("Description"), ""))
            Me.DBFormat = nz(PRow("DBFormat"), "")
            DBPath = nz(PRow("DBPath"), "")
            Url = nz(PRow("Url"), "")
            FormRelationId = CType(nz(PRow("FormRelationId"), Guid.Empty), System.Guid)
            FormRelationSearchId = CType(nz(PRow("FormRelationSearchId"), Guid.Empty), System.Guid)
            DefaultFont = nz(PRow("DefaultFont"), "")
            DefaultFontSize = nz(PRow("DefaultFontSize"), 9)
            Left = nz(PRow("Left"), 0)
            Top = nz(PRow("Top"), 0)
            Width = nz(PRow("Width"), 800)
            Height = nz(PRow("Height"), 600)
            SplitView = nz(PRow("SplitView"), 0)
            SplitDistance = nz(PRow("SplitDistance"), 0)
            '--- Default colors
            KeyColumnsColor = nz(PRow("KeyColumnsColor"), Color.FromArgb(255, 255, 150)) 'light yellow
            AutonumberColumnsColor = nz(PRow("AutonumberColumnsColor"), Color.FromArgb(255, 220, 150)) 'dark yellow
            MandatoryColumnsColor = nz(PRow("MandatoryColumnsColor"), Color.FromArgb(255, 255, 150)) 'light yellow
            RequiredColumnsColor = nz(PRow("RequiredColumnsColor"), Color.FromArgb(230, 255, 200)) 'light green
            LockedColumnsColor = nz(PRow("LockedColumnsColor"), Color.FromArgb(230, 230, 230))  'Light gray
            InternalColumnsColor = nz(PRow("InternalColumnsColor"), Color.FromArgb(230, 230, 230))  'Light gray
            InActiveRowsColor = nz(PRow("InActiveRowsColor"), 0)
            UpdatedFieldsColor = nz(PRow("UpdatedFieldsColor"), 0)

            '--- fill relations
            LoadFormRelation(Me.FormRelationId)

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    Sub Save()
        Dim DataRow As DataRow
        Dim DataTable As DataTable
        Dim dbTable As dbTable
        Dim Prompt As String = ""

        Try

            '--- save table record
            dbTable = New dbTable(ConnectSystem, "Select * From Pages Where PageId = '" & PageId.ToString & "'", "Pages", True, False, Prompt, Nothing)
            DataTable = dbTable.DataTable
            ' Zero rows means no record with this PageId exists yet, so a new row is filled and
            ' added. Otherwise the branch below overwrites the rows that came back.
            If dbTable.RowCount = 0 Then
                DataRow = DataTable.NewRow
                DataRow("PageId") = PageId
                DataRow("PageNo") = PageNo
                DataRow("sPageId") = sPageId
                DataRow("Name") = nulv(Name, "")
                DataRow("Title") = nulv(Title, "")
                DataRow("Description") = nulv(Description, "")
                DataRow("DBFormat") = nulv(DBFormat, "")
                DataRow("DBPath") = nulv(DBPath, "")
                DataRow("Url") = nulv(Url, "")
                DataRow("FormRelationId") = FormRelationId
                DataRow("FormRelationSearchId") = FormRelationSearchId
                DataRow("DefaultFont") = nulv(DefaultFont, "")
                DataRow("DefaultFontSize") = DefaultFontSize
                DataRow("Left") = Left
                DataRow("Top") = Top
                DataRow("Width") = Width
                DataRow("Height") = Height
                DataRow("SplitView") = SplitView
                DataRow("SplitDistance") = SplitDistance
                DataRow("KeyColumnsColor") = KeyColumnsColor
                DataRow("AutonumberColumnsColor") = AutonumberColumnsColor
                DataRow("MandatoryColumnsColor") = MandatoryColumnsColor
                DataRow("LockedColumnsColor") = LockedColumnsColor
                DataRow("InternalColumnsColor") = InternalColumnsColor
                DataRow("InActiveRowsColor") = InActiveRowsColor
                DataRow("UpdatedFieldsColor") = UpdatedFieldsColor
                DataRow("LicenseNeeded") = LicenseNeeded
                DataRow("LicenseNo") = nulv(LicenseNo, "")
                DataRow("LicenseStart") = LicenseStart
                DataRow("LicenseEnd") = LicenseEnd
                DataRow("LicenseWanted") = LicenseWanted
                DataTable.Rows.Add(DataRow)

            Else
                ' Each row returned by the PageId query gets identical values, including the
                ' unchanged PageId itself.
                For Each DataRow In DataTable.Rows
                    DataRow("PageId") = PageId
                    DataRow("PageNo") = PageNo
                    DataRow("sPageId") = sPageId
                    DataRow("Name") = nulv(Name, "")
                    DataRow("Title") = nulv(Title, "")
                    DataRow("Description") = nulv(Description, "")
                    DataRow("DBFormat") = nulv(DBFormat, "")
                    DataRow("DBPath") = nulv(DBPath, "")
                    DataRow("Url") = nulv(Url, "")
                    DataRow("FormRelationId") = FormRelationId
                    DataRow("FormRelationSearchId") = FormRelationSearchId
                    DataRow("DefaultFont") = nulv(DefaultFont, "")
                    DataRow("DefaultFontSize") = DefaultFontSize
                    DataRow("Left") = Left
                    DataRow("Top") = Top
                    DataRow("Width") = Width
                    DataRow("Height") = Height
                    DataRow("SplitView") = SplitView
                    DataRow("SplitDistance") = SplitDistance
                    DataRow("KeyColumnsColor") = KeyColumnsColor
                    DataRow("AutonumberColumnsColor") = AutonumberColumnsColor
                    DataRow("MandatoryColumnsColor") = MandatoryColumnsColor
                    DataRow("LockedColumnsColor") = LockedColumnsColor
                    DataRow("InternalColumnsColor") = InternalColumnsColor
                    DataRow("InActiveRowsColor") = InActiveRowsColor
                    DataRow("UpdatedFieldsColor") = UpdatedFieldsColor
                    DataRow("LicenseNeeded") = LicenseNeeded
                    DataRow("LicenseNo") = nulv(LicenseNo, "")
                    DataRow("LicenseStart") = LicenseStart
                    DataRow("LicenseEnd") = LicenseEnd
                    DataRow("LicenseWanted") = LicenseWanted
                Next
            End If
            ' Errors here or above only show a message, so the caller cannot tell whether the page
            ' was stored.
            dbTable.Save(Prompt)

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Private and called once, from the row constructor, after FormRelationId is set;
    ''' metaDB.FormRelationTab must not be Nothing or Select throws into the Catch. Each matching
    ''' row becomes a metaFormRelation built with this page and Nothing, appended to
    ''' metaFormRelations.
    ''' </summary>
    Private Sub LoadFormRelation(ByVal FormRelationId As Guid)
        Dim Prompt As String = ""
        Dim FormRelationRow As DataRow
        Dim FormRelationRows() As DataRow

        Try

            '--- form relation table
            FormRelationRows = metaDB.FormRelationTab.Select("FormRelationId='" & FormRelationId.ToString & "'")
            For Each FormRelationRow In FormRelationRows
                metaFormRelations.Add(New metaFormRelation(Me, Nothing, FormRelationRow))
            Next

            ' Cleared after each load, so FormRelationTable holds nothing once a page has been
            ' built from a row.
            FormRelationTable = Nothing

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Depth-first search by id. Each top-level relation is checked, and on a miss its nested
    ''' relations are searched through the overload below before the next top-level one. For
    ''' example, with A (children A1, A2) and B, looking up B visits A, A1, A2 and their children,
    ''' then B. Guid.Empty or no match gives Nothing.
    ''' </summary>
    Function FormRelationById(ByVal FormRelationId As Guid) As metaFormRelation
        Dim metaFormRelation As metaFormRelation

        Try

            If FormRelationId = Guid.Empty Then Return Nothing
            For Each metaFormRelation In metaFormRelations
                If metaFormRelation.FormRelationId = FormRelationId Then
                    Return metaFormRelation
                Else
                    ' Reusing the loop variable for the result does not disturb the loop, because
                    ' For Each assigns the next element on each pass.
                    metaFormRelation = FormRelationById(FormRelationId, metaFormRelation)
                    If Not IsNothing(metaFormRelation) Then Return metaFormRelation
                End If
            Next
            Return Nothing

        Catch ex As Exception
            MsgBox(ex.ToString)
            Return Nothing
        End Try
    End Function
    ''' <summary>
    ''' Recursive half of the search: it scans one relation's metaFormRelations and descends into
    ''' each child before moving to that child's next sibling.
    ''' </summary>
    Function FormRelationById(ByVal FormRelationId As Guid, ByVal metaFormRelation As metaFormRelation) As metaFormRelation
        Dim ChildFormRelation As metaFormRelation

        Try

            For Each ChildFormRelation In metaFormRelation.metaFormRelations
                If ChildFormRelation.FormRelationId = FormRelationId Then
                    Return ChildFormRelation
                Else
                    ' The child list is read once when the For Each starts, so overwriting the
                    ' metaFormRelation parameter here changes only the value returned.
                    metaFormRelation = FormRelationById(FormRelationId, ChildFormRelation)
                    If Not IsNothing(metaFormRelation) Then Return metaFormRelation
                End If
            Next
            Return Nothing

        Catch ex As Exception
            ' A failure at any depth is shown and turned into Nothing at that level, so the caller
            ' one level up carries on with the next sibling.
            MsgBox(ex.ToString)
            Return Nothing
        End Try
    End Function

End Class
