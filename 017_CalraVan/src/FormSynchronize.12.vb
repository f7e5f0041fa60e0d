' Configures the synchronization form for each run mode and compares databases row by row. The
' integer RunMode value drives it: the change handler enables or disables the option check boxes
' and binds the two database pickers to lists built by DBList, and Test branches on the same
' values to walk DBTree1 and DBTree2 with the Testing flag raised. RowUpdated decides whether two
' DataRows differ in a way that matters, skipping bookkeeping columns and treating blank values
' like nulls. Option Compare Text makes the string comparisons here case-insensitive, including
' column names, picker tags and late-bound value comparisons.
Option Compare Text

Imports MetaDataUtilities2
Imports Telerik.WinControls
Imports Telerik.WinControls.UI
Imports Telerik.WinControls.Data
Imports Telerik.WinControls.Primitives
Imports SystemUtilities2
Imports Utilities
Imports Telerik.WinControls.Themes
Imports System.Data.SqlClient
Imports ChartUtilities2.Charts
Imports PointUtilities

Partial Public Class FormSynchronize
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' Runs the check routines for the current RunMode with Testing set to True. Values not handled
    ''' here, such as 5, only clear the status message.
    ''' </summary>
    Private Sub Test()
        Try
            ' Modes 1 and 2 check updates on every top-level node of DBTree1 with Testing on, then
            ' check deletes on DBTree2's top-level nodes after Testing has been switched back to
            ' False.
            If RunMode.SelectedValue = 1 Or RunMode.SelectedValue = 2 Then
                Testing = True
                For Each Node As RadTreeNode In DBTree1.Nodes
                    CheckUpdates(Node)
                Next
                Testing = False
                For Each Node As RadTreeNode In DBTree2.Nodes
                    CheckDeletes(Node)
                Next
            ElseIf RunMode.SelectedValue = 9 Then
                ' Mode 9 compares many source points against one target. The target node is found
                ' in DBTree2 by TargetPointId, and each point in DBTree1 is checked against it.
                Dim TargetNode = FindNode(DBTree2, TargetPointId)
                Testing = True
                ' Only nodes exactly four levels deep whose Tag is a Point are checked. Points at
                ' any other depth are never reached by these nested loops.
                For Each Node As RadTreeNode In DBTree1.Nodes
                    For Each Node2 As RadTreeNode In Node.Nodes
                        For Each Node3 As RadTreeNode In Node2.Nodes
                            For Each Node4 As RadTreeNode In Node3.Nodes
                                If TypeOf Node4.Tag Is PointUtilities.Point Then CheckUpdates(TargetNode, Node4)
                            Next
                        Next
                    Next
                Next
                Testing = False
            ElseIf RunMode.SelectedValue = 3 Then
                Testing = True
                For Each Node As RadTreeNode In DBTree1.Nodes
                    CheckGeoGISJupiterUpdates(Node)
                Next
                Testing = False
            ElseIf RunMode.SelectedValue = 4 Then
                Testing = True
                For Each Node As RadTreeNode In DBTree1.Nodes
                    CheckJupiterGeoGISUpdates(Node)
                Next
                Testing = False
            End If
            ' The status text on the main form is cleared after every branch, including when no
            ' branch matched.
            cFormMain.Msg.Text = ""
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Returns True as soon as one shared column holds a meaningful difference, and False if none
    ''' does. Columns are matched by name, so the two tables may have different layouts. Columns
    ''' found only in the first table are ignored, and columns found only in the second table are
    ''' never visited.
    ''' </summary>
    Private Function RowUpdated(DRow1 As DataRow, DRow2 As DataRow) As Boolean
        Try
            If IsNothing(DRow1) OrElse IsNothing(DRow2) Then Return False
            Dim Table1 As DataTable = DRow1.Table
            Dim Table2 As DataTable = DRow2.Table

            Dim index As Integer
            Dim index2 As Integer
            For index = 0 To Table1.Columns.Count - 1
                index2 = Table2.Columns.IndexOf(Table1.Columns(index).ColumnName)
                If index2 < 0 Then Continue For
                ' Geometry columns are skipped by type name because they are not compared by value
                ' here.
                If Table1.Columns(index).DataType.Name = "SqlGeometry" Then Continue For
                ' Link, status, geometry and insert/update audit columns never count as changes.
                ' The names are compared case-insensitively under Option Compare Text.
                If Table1.Columns(index).ColumnName <> "LinkId" AndAlso
                Table1.Columns(index).ColumnName <> "Status" AndAlso
                Table1.Columns(index).ColumnName <> "Geom" AndAlso
                Table1.Columns(index).ColumnName <> "InsertUserId" AndAlso
                Table1.Columns(index).ColumnName <> "InsertDate" AndAlso
                Table1.Columns(index).ColumnName <> "UpdateUserId" AndAlso
                Table1.Columns(index).ColumnName <> "UpdateDate" Then
                    ' When only one side is null, an empty string, the date 1900-01-01 or False on
                    ' the other side counts as blank, so no change is reported.
                    If IsDBNull(DRow1(index)) And IsDBNull(DRow2(index2)) Then 'Both sides are nothing
                        Continue For
                    ElseIf IsDBNull(DRow1(index)) And Not IsDBNull(DRow2(index2)) Then
                        ' A value that exists only in the second row is reported only when
                        ' OverwriteIfNull is set. With it off, the second row's value is kept and
                        ' the column is skipped.
                        If OverwriteIfNull = False Then
                            Continue For
                        Else
                            If TypeOf DRow2(index2) Is String Then
                                If DRow2(index2) <> "" Then
                                    Return True
                                End If
                            ElseIf TypeOf DRow2(index2) Is DateTime Then
                                If DRow2(index2) <> New Date(1900, 1, 1) Then
                                    Return True
                                End If
                            ElseIf TypeOf DRow2(index2) Is Boolean Then
                                If DRow2(index2) Then
                                    Return True
                                End If
                            Else
                                Return True
                            End If
                        End If
                    ElseIf Not IsDBNull(DRow1(index)) And IsDBNull(DRow2(index2)) Then
                        If TypeOf DRow1(index) Is String Then
                            If DRow1(index) <> "" Then
                                Return True
                            End If
                        ElseIf TypeOf DRow1(index) Is DateTime Then
                            If DRow1(index) <> New Date(1900, 1, 1) Then
                                Return True
                            End If
                        ElseIf TypeOf DRow1(index) Is Boolean Then
                            If DRow1(index) Then
                                Return True
                            End If
                        Else
                            Return True
                        End If
                    ElseIf Table1.Columns(index).DataType.Name = "DateTime" Then
                        If DRow1(index) < New Date(1900, 1, 1) And DRow2(index2) > New Date(1900, 1, 1) Then
                            Return True
                        ElseIf DRow1(index) > New Date(1900, 1, 1) And DRow2(index2) < New Date(1900, 1, 1) Then
                            Return True
                        End If
                    Else
                        If index2 > -1 Then
                            ' This is a late-bound comparison, so under Option Compare Text,
                            ' strings that differ only in case are treated as equal.
                            If DRow1(index) <> DRow2(index2) Then
                                If Table1.Columns(index).ColumnName = "Status" Then 'GeoGIS StatusCodes and Jupiter Statuscodes Are not the same : If you want to See which codes are used. There is a filter in class - PointSamples, that displays unknown statuscodes
                                    Continue For
                                ElseIf TypeOf DRow1(index) Is Single OrElse TypeOf DRow1(index) Is Double Then 'The problem with numbers of type single is that they are imprecisely represented. Therefore, we must compare if the difference between them more than somethingelse
                                    ' Floating-point values differ only beyond a tolerance of
                                    ' 0.0011. For example, 1.000 against 1.001 gives 0.001 and is
                                    ' not reported, while 1.000 against 1.002 gives 0.002 and
                                    ' returns True.
                                    If Math.Abs(DRow2(index2) - DRow1(index)) > 0.0011 Then
                                        Return True
                                    End If
                                Else 'However--If they are not number, just return true. 
                                    Return True
                                End If
                            End If
                        End If
                    End If
                End If
            Next

            Return False
        Catch ex As Exception
            ' Any exception is shown to the user and the rows are reported as unchanged.
            MsgBox(ex.ToString)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Sets up the form for the chosen run mode. Each mode decides which options the user may
    ''' change, forces some check states, and points the two database pickers at the matching
    ''' database format.
    ''' </summary>
    Private Sub RunMode_SelectedValueChanged(sender As Object, e As EventArgs) Handles RunMode.SelectedValueChanged
        Try
            ' Ignores values that are not integers, such as a value that is not yet bound. The
            ' numeric comparisons below need an integer.
            If Not TypeOf RunMode.SelectedValue Is Integer Then
                Exit Sub
            End If
            If RunMode.SelectedValue = 1 Then
                CompareUsingProjectNo.Enabled = False
                CheckAllowInserts.Enabled = False
                CheckAllowUpdates.Enabled = False
                CheckOverwriteIfNull.Enabled = False
                CheckPointsOnly.Enabled = False
                CheckActivePointsOnly.Enabled = False
                CheckIncludeAnalysisSamples.Enabled = False
                CheckActiveSamplesOnly.Enabled = False
                CheckIncludeWaterLevels.Enabled = False
                CheckIncludeDocuments.Enabled = False

                ' Each picker's Tag records which format list it was last bound to. The list is
                ' rebuilt only when the picker has no data source or is bound to a different
                ' format, so switching between modes that share a format keeps the current
                ' selection.
                If IsNothing(DBName1.DataSource) OrElse DBName1.Tag <> "Jar" Then
                    Try
                        DBName1.DataSource = DBList("Jar")
                        DBName1.ValueMember = "DBShort"
                        DBName1.DisplayMember = "DBShort"
                        DBName1.Tag = "Jar"
                    Catch ex As Exception

                    End Try
                End If
                If IsNothing(DB2) OrElse DBName2.Tag <> "CalraVan" Then
                    Try
                        DBName2.DataSource = DBList("CalraVan")
                        DBName2.ValueMember = "DBShort"
                        DBName2.DisplayMember = "DBShort"
                        DBName2.Tag = "CalraVan"
                    Catch ex As Exception

                    End Try
                End If
            ElseIf RunMode.SelectedValue = 2 Then 'If two GeoGIS

                CompareUsingProjectNo.Enabled = True
                CheckAllowInserts.Enabled = True
                CheckAllowUpdates.Enabled = True
                CheckOverwriteIfNull.Enabled = True
                CheckPointsOnly.Enabled = True
                CheckPointsOnly.Checked = False
                CheckActivePointsOnly.Enabled = True
                CheckIncludeAnalysisSamples.Enabled = True
                CheckActiveSamplesOnly.Enabled = True
                CheckIncludeWaterLevels.Enabled = True
                CheckIncludeDocuments.Enabled = False
                ' In mode 2, Include Documents is forced on and locked, so documents are always
                ' part of a two-database comparison.
                CheckIncludeDocuments.Checked = True

                If IsNothing(DBName1.DataSource) OrElse DBName1.Tag <> "CalraVan" Then
                    Try
                        DBName1.DataSource = DBList("CalraVan")
                        DBName1.ValueMember = "DBShort"
                        DBName1.DisplayMember = "DBShort"
                        DBName1.Tag = "CalraVan"
                    Catch ex As Exception

                    End Try
                End If
                If IsNothing(DBName2.DataSource) OrElse DBName2.Tag <> "CalraVan" Then
                    Try
                        DBName2.DataSource = DBList("CalraVan")
                        DBName2.ValueMember = "DBShort"
                        DBName2.DisplayMember = "DBShort"
                        DBName2.Tag = "CalraVan"
                    Catch ex As Exception

                    End Try
                End If

            ElseIf RunMode.SelectedValue = 9 Then 'If To Same Points in GeoGIS or Jupiter
                CompareUsingProjectNo.Enabled = True
                CheckAllowInserts.Enabled = True
                CheckAllowUpdates.Enabled = True
                CheckOverwriteIfNull.Enabled = True
                CheckPointsOnly.Enabled = False
                CheckPointsOnly.Checked = False 'Analysessamples is stil included so
                CheckActivePointsOnly.Enabled = True
                CheckIncludeAnalysisSamples.Enabled = True
                CheckActiveSamplesOnly.Enabled = True
                CheckIncludeWaterLevels.Enabled = True
                CheckIncludeDocuments.Enabled = False

                If IsNothing(DBName1.DataSource) OrElse DBName1.Tag <> "CalraVan" Then
                    Try
                        DBName1.DataSource = DBList("CalraVan")
                        DBName1.ValueMember = "DBShort"
                        DBName1.DisplayMember = "DBShort"
                        DBName1.Tag = "CalraVan"
                    Catch ex As Exception

                    End Try
                End If
                If IsNothing(DBName2.DataSource) OrElse DBName2.Tag <> "CalraVan" Then
                    Try
                        DBName2.DataSource = DBList("CalraVan")
                        DBName2.ValueMember = "DBShort"
                        DBName2.DisplayMember = "DBShort"
                        DBName2.Tag = "CalraVan"
                    Catch ex As Exception

                    End Try
                End If

                ' Mode 9 refreshes right away through the first picker's change handler once both
                ' pickers are bound to the same format.
                DBName1_SelectedValueChanged(sender, e)

            ElseIf RunMode.SelectedValue = 3 Then
                CompareUsingProjectNo.Enabled = False
                CheckAllowInserts.Enabled = False
                CheckAllowUpdates.Enabled = False
                CheckOverwriteIfNull.Enabled = False
                CheckPointsOnly.Enabled = True
                CheckPointsOnly.Checked = True
                CheckActivePointsOnly.Enabled = True
                CheckIncludeAnalysisSamples.Enabled = True
                CheckActiveSamplesOnly.Enabled = True
                CheckIncludeWaterLevels.Enabled = True
                CheckIncludeDocuments.Enabled = True
                CheckIncludeDocuments.Checked = False

                If IsNothing(DBName1.DataSource) OrElse DBName1.Tag <> "CalraVan" Then
                    Try
                        DBName1.DataSource = DBList("CalraVan")
                        DBName1.ValueMember = "DBShort"
                        DBName1.DisplayMember = "DBShort"
                        DBName1.Tag = "CalraVan"
                    Catch ex As Exception

                    End Try
                End If
                ' The tag JupiterXL12 only marks the picker as holding the JupiterXL list. It must
                ' match the string written when the list is bound, or the list is rebuilt on every
                ' change.
                If IsNothing(DBName2.DataSource) OrElse DBName2.Tag <> "JupiterXL12" Then
                    Try
                        DBName2.DataSource = DBList("JupiterXL")
                        DBName2.ValueMember = "DBShort"
                        DBName2.DisplayMember = "DBShort"
                        DBName2.Tag = "JupiterXL12"
                    Catch ex As Exception

                    End Try
                End If


            ElseIf RunMode.SelectedValue = 4 Then
                CompareUsingProjectNo.Enabled = False
                CheckAllowInserts.Enabled = False
                CheckAllowUpdates.Enabled = False
                CheckOverwriteIfNull.Enabled = False
                CheckPointsOnly.Enabled = True
                CheckPointsOnly.Checked = False
                CheckActivePointsOnly.Enabled = False
                CheckIncludeAnalysisSamples.Enabled = True
                CheckActiveSamplesOnly.Enabled = True
                CheckIncludeWaterLevels.Enabled = True
                CheckIncludeDocuments.Enabled = True
                CheckIncludeDocuments.Checked = False

                If IsNothing(DBName1.DataSource) OrElse DBName1.Tag <> "JupiterXL12" Then
                    Try
                        DBName1.DataSource = DBList("JupiterXL")
                        DBName1.ValueMember = "DBShort"
                        DBName1.DisplayMember = "DBShort"
                        DBName1.Tag = "JupiterXL12"
                    Catch ex As Exception

                    End Try
                End If
                If IsNothing(DBName2.DataSource) OrElse DBName2.Tag <> "CalraVan" Then
                    Try
                        DBName2.DataSource = DBList("CalraVan")
                        DBName2.ValueMember = "DBShort"
                        DBName2.DisplayMember = "DBShort"
                        DBName2.Tag = "CalraVan"
                    Catch ex As Exception

                    End Try
                End If
            ElseIf RunMode.SelectedValue = 5 Then

                If IsNothing(DBName1.DataSource) OrElse DBName1.Tag <> "CalraVan" Then
                    Try
                        DBName1.DataSource = DBList("CalraVan")
                        DBName1.ValueMember = "DBShort"
                        DBName1.DisplayMember = "DBShort"
                        DBName1.Tag = "CalraVan"
                    Catch ex As Exception

                    End Try
                End If
                If IsNothing(DBName2.DataSource) OrElse DBName2.Tag <> "Jar" Then
                    Try
                        DBName2.DataSource = DBList("Jar")
                        DBName2.ValueMember = "DBShort"
                        DBName2.DisplayMember = "DBShort"
                        DBName2.Tag = "Jar"
                    Catch ex As Exception

                    End Try
                End If
            End If
            ' Always runs the Points Only handler last, so settings that depend on that check box
            ' follow the state just set for the mode.
            CheckPointsOnly_CheckedChanged(sender, e)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Builds the picker list for one database format, sorted by DBShort, keeping only active
    ''' databases. For JupiterXL, a database must also be of the Point type. Any other format name,
    ''' or a format not found in GlobalSettings, gives an empty list.
    ''' </summary>
    Friend Shared Function DBList(DBFormatName As String) As List(Of DB)
        Try
            Dim DBs As New List(Of DB)

            ' The format is looked up again on the next line rather than kept in a variable. Both
            ' lookups use the same predicate.
            If Not IsNothing(GlobalSettings.DBFormats.Find(DBFormat.FindByDBFormat(DBFormatName))) Then
                For Each DB As DB In GlobalSettings.DBFormats.Find(DBFormat.FindByDBFormat(DBFormatName)).DBList.OrderBy(Function(x) x.DBShort)
                    ' These comparisons are case-insensitive, so "calravan" selects the same
                    ' entries as "CalraVan".
                    If DBFormatName = "CalraVan" And DB.DBActive Then
                        ' Adds the result of DB.Clone, not the entry held in GlobalSettings.
                        DBs.Add(DB.Clone)
                    ElseIf DBFormatName = "JupiterXL" And DB.DBType = DB.DatabaseType.Point And DB.DBActive Then
                        DBs.Add(DB.Clone)
                    ElseIf DBFormatName = "Jar" And DB.DBActive Then
                        DBs.Add(DB.Clone)
                    End If
                Next
            End If
            Return DBs
        Catch ex As Exception
            MsgBox(ex.ToString)
            ' After an error the caller gets Nothing rather than an empty list, so a picker bound
            ' to it ends up with no data source.
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' The button runs the synchronization with the RunMode and option states the form currently
    ''' shows.
    ''' </summary>
    Private Sub bSynchronize_Click(sender As Object, e As EventArgs) Handles bSynchronize.Click
        Synchronize()
    End Sub

End Class
