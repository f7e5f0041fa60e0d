' Compares two database trees held in the form and flags records that differ. Test picks a pass
' from RunMode, walks nodes of DBTree1 or DBTree2 and hands each to the check routines, keeping
' the shared Testing flag True around the update checks. RowUpdated is the row-level test: it
' compares two DataRows column by column. Option Compare Text makes every string comparison here
' case-insensitive, including Tag and column-name checks.
Option Compare Text

Imports Telerik.WinControls.UI.Docking
Imports System.Security.Cryptography
Imports Telerik.WinControls
Imports Telerik.WinForms.Documents.Spreadsheet.FormatProviders.OpenXml.Xlsx
Imports Telerik.WinForms.Documents.Spreadsheet.Model
Imports Utilities
Imports PointUtilities
Imports MapUtilities2
Imports Telerik.Data.Core
Imports DrawUtilities2
Imports DBUtilities
Imports GeoAPI.Geometries
Imports TelerikDataExport

Partial Public Class FormSynchronize2
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' Climbs from Node to the root, checking each ancestor; for a node three levels deep its
    ''' parent, grandparent and root all end up checked.
    ''' </summary>
    Private Sub CheckParent(Node As Telerik.WinControls.UI.RadTreeNode)
        If IsNothing(Node.Parent) Then Exit Sub
        Node.Parent.Checked = True
        CheckParent(Node.Parent)
    End Sub

    Private Sub Test()

        Try


            ' Values 1 or 2 run update then delete checks, 9 checks one target point, 3 runs
            ' CheckGeoGISJupiterUpdates, and 4 and 5 take the same CheckJupiterGeoGISUpdates path;
            ' any other value only clears the message text.
            If RunMode.SelectedValue = 1 Or RunMode.SelectedValue = 2 Then
                Testing = True
                For Each N2 In DBTree1.Nodes
                    ' Root nodes tagged with the string "TableChecker" are skipped; other tags go
                    ' to CheckUpdates.
                    If TypeOf N2.Tag Is String AndAlso N2.Tag = "TableChecker" Then
                    Else
                        CheckUpdates(N2)
                    End If

                Next
                ' Testing is already False again before CheckDeletes walks DBTree2.
                Testing = False
                For Each N2 In DBTree2.Nodes
                    CheckDeletes(N2)
                Next
            ElseIf RunMode.SelectedValue = 9 Then
                ' The node for TargetPointId in DBTree2 serves as the single parent each point is
                ' checked against; only nodes exactly four levels deep whose Tag is a Point are
                ' passed.
                Dim TheParentNode As Telerik.WinControls.UI.RadTreeNode = FindNode(DBTree2, TargetPointId)
                Testing = True
                For Each N1 In DBTree1.Nodes
                    For Each N2 In N1.Nodes
                        For Each N3 In N2.Nodes
                            For Each N4 In N3.Nodes
                                If TypeOf N4.Tag Is PointUtilities.Point Then
                                    CheckUpdates(TheParentNode, N4)
                                End If
                            Next
                        Next
                    Next
                Next
                Testing = False
            ElseIf RunMode.SelectedValue = 3 Then
                Testing = True
                For Each N2 In DBTree1.Nodes
                    If TypeOf N2.Tag Is String AndAlso N2.Tag = "TableChecker" Then
                    Else
                        CheckGeoGISJupiterUpdates(Nothing, N2)
                    End If

                Next
                Testing = False
            ElseIf RunMode.SelectedValue = 4 Then
                Testing = True
                For Each N2 In DBTree1.Nodes
                    ' Needs DBTree2 to have at least one root node, otherwise the index throws and
                    ' the message box shows it.
                    CheckJupiterGeoGISUpdates(DBTree2.Nodes(0), N2)
                Next
                Testing = False
            ElseIf RunMode.SelectedValue = 5 Then
                Testing = True
                For Each N2 In DBTree1.Nodes
                    CheckJupiterGeoGISUpdates(DBTree2.Nodes(0), N2)
                Next
                Testing = False
            End If

            GlobalSettings.cFormMain.Msg.Text = ""
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub

    ''' <summary>
    ''' Returns True at the first relevant difference, matching DRow1's columns to DRow2's by name;
    ''' returns False when either row is Nothing, nothing differs, or an error occurs.
    ''' </summary>
    Private Function RowUpdated(DRow1 As DataRow, DRow2 As DataRow) As Boolean
        Try

            If IsNothing(DRow1) OrElse IsNothing(DRow2) Then Return False

            Dim DTab1 As DataTable = DRow1.Table
            Dim DTab2 As DataTable = DRow2.Table
            Dim I1 As Integer

            For I = 0 To DTab1.Columns.Count - 1
                I1 = DTab2.Columns.IndexOf(DTab1.Columns(I).ColumnName)

                ' Columns missing from the second table are not compared.
                If I1 < 0 Then Continue For
                If DTab1.Columns(I).DataType.Name = "SqlGeometry" Then Continue For
                ' Link, status, geometry, audit and DataSourceId columns never count as changes.
                If Not (DTab1.Columns(I).ColumnName <> "LinkId" AndAlso DTab1.Columns(I).ColumnName <> "Status" AndAlso DTab1.Columns(I).ColumnName <> "Geom" AndAlso DTab1.Columns(I).ColumnName <> "InsertUserId" AndAlso DTab1.Columns(I).ColumnName <> "InsertDate" AndAlso DTab1.Columns(I).ColumnName <> "UpdateUserId" AndAlso DTab1.Columns(I).ColumnName <> "UpdateDate") OrElse
                      DTab1.Columns(I).ColumnName = "DataSourceId" Then Continue For

                If IsDBNull(DRow1.Item(I)) And IsDBNull(DRow2.Item(I1)) Then
                    Continue For
                    ' Nothing to do here ignore
                ElseIf IsDBNull(DRow1(I)) And Not (IsDBNull(DRow2(I1))) Then
                    ' A null in DRow1 against a value in DRow2 counts only when OverwriteIfNull is
                    ' set, and even then an empty string, the 1900-01-01 date or False is treated
                    ' as null, so null against "" is no change.
                    If Not (OverwriteIfNull) Then
                        ' Nothing to do here ignore
                    Else
                        If TypeOf DRow2(I1) Is String Then
                            If DRow2(I1) <> "" Then Return True
                        ElseIf TypeOf DRow2(I1) Is DateTime Then
                            If DRow2(I1) <> New Date(1900, 1, 1) Then Return True
                        ElseIf TypeOf DRow2(I1) Is Boolean Then
                            If DRow2(I1) Then Return True
                        Else
                            Return True
                        End If
                    End If
                ElseIf Not (IsDBNull(DRow1(I))) And IsDBNull(DRow2(I1)) Then
                    ' A value in DRow1 against a null in DRow2 always counts, using the same blank
                    ' equivalents.
                    If TypeOf DRow1(I) Is String Then
                        If DRow1(I) <> "" Then Return True
                    ElseIf TypeOf DRow1(I) Is DateTime Then
                        If DRow1(I) <> New Date(1900, 1, 1) Then Return True
                    ElseIf TypeOf DRow1(I) Is Boolean Then
                        If DRow1(I) Then Return True
                    Else
                        Return True
                    End If
                ElseIf DTab1.Columns(I).DataType.Name = "DateTime" Then
                    ' Two non-null dates count as different only when they fall on opposite sides
                    ' of 1900-01-01, so any two later dates compare as equal.
                    If DRow1(I) < New Date(1900, 1, 1) And DRow2(I1) > New Date(1900, 1, 1) Then Return True
                    If DRow1(I) > New Date(1900, 1, 1) And DRow2(I1) < New Date(1900, 1, 1) Then Return True
                ElseIf I1 > -1 AndAlso DRow1(I) <> DRow2(I1) Then
                    If DTab1.Columns(I).ColumnName = "Status" Then
                        ' Nothing to do here ignore
                    Else
                        If TypeOf DRow1(I) Is Single OrElse TypeOf DRow1(I) Is Double Then
                            ' Floating values need a gap above 0.0011: 1.000 against 1.001 is
                            ' ignored, 1.000 against 1.002 is reported.
                            If Math.Abs(DRow2(I1) - DRow1(I)) > 0.0011 Then Return True
                        Else
                            Return True
                        End If
                    End If
                End If
            Next

            Return False

        Catch ex As Exception
            ' Any error is shown and treated as no change.
            MsgBox(ex.ToString)
            Return False
        End Try


    End Function

End Class
