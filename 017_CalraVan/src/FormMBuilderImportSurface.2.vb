' Imports elevation point files into a surface's SurfaceValues table from a Telerik form. The
' import button finds or creates a SurfaceDataSource for the chosen file, built from the form's
' bounds and grid settings. It then picks a reader by file type, reports the point count and, on
' confirmation, bulk-saves the points in batches. Batch mode only registers one data source per
' matching file and refreshes the list. Surface, SurfaceId, SurfaceDataSource and Loading are
' form-level state: the list handlers set them and the import reads them. Option Compare Text
' makes the = tests on file types and extensions below case-insensitive.
Option Compare Text
Imports devDept.Geometry
Imports PointUtilities
Imports MBuilderUtilities
Imports DBUtilities
Imports System.IO
Imports Telerik.WinControls
Partial Public Class FormMBuilderImportSurface
    Inherits Telerik.WinControls.UI.RadForm


    ''' <summary>
    ''' Shows a file picker seeded with the current path; only a confirmed choice overwrites the
    ''' text box, so cancelling keeps the previous path.
    ''' </summary>
    Private Sub bGetFile_Click(sender As Object, e As EventArgs)
        Try
            OpenFileDialog.Filter = "Ascii (*.asc)|*.asc|CSV (*.csv)|*.csv|XYZ (*.xyz)|*.xyz|GeoTiff (*.tif)|*.tif"
            OpenFileDialog.FileName = ImportFile.Text
            If OpenFileDialog.ShowDialog = DialogResult.OK Then
                ImportFile.Text = OpenFileDialog.FileName
            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Modes 1 to 4 resolve one data source and fall through to the point reader. Mode 10 registers
    ''' data sources and returns without reading points. Any other mode value leaves
    ''' SurfaceDataSource as it was and goes straight to the reader.
    ''' </summary>
    Private Sub bImport_Click(sender As Object, e As EventArgs)
        Dim Message As String = ""


        Dim path As String = ""
        Dim baseName As String = ""
        Dim fileextension As String = ""
        ' Every reader is passed islog, and only search mode 2 sets it to True.
        Dim islog As Boolean = False
        Try
            Dim pointList As New List(Of Point4D)

            Dim searchMode As Integer = CInt(SearchModeList.SelectedValue)


            Dim files, fullfilename, filetype As String
            files = ImportFile.Text

            filetype = CStr(FileTypeList.SelectedValue)

            ' The data source is looked up by the file's base name. When one already exists, its
            ' stored bounds and settings are used and the form values are ignored.
            If searchMode = 1 Then ' express
                baseName = Utilities.Strings.FindName(files)
                fileextension = Utilities.Strings.FindExtension(files)

                SurfaceDataSource = Surface.SurfaceDataSources.Find(PointUtilities.SurfaceDataSource.FindByDataSource(baseName))
                If IsNothing(SurfaceDataSource) Then
                    SurfaceDataSource = New PointUtilities.SurfaceDataSource(Surface)
                    SurfaceDataSource.Filename = files
                    SurfaceDataSource.Filetype = filetype
                    SurfaceDataSource.SearchMode = 1
                    SurfaceDataSource.DataSource = baseName
                    ' GetVal turns a blank or non-numeric box into -999, so an empty bound is
                    ' stored as -999 rather than zero.
                    SurfaceDataSource.X1 = GetVal(X1.Text)
                    SurfaceDataSource.X2 = GetVal(X2.Text)
                    SurfaceDataSource.Y1 = GetVal(Y1.Text)
                    SurfaceDataSource.Y2 = GetVal(Y2.Text)
                    SurfaceDataSource.Filter = Filter.Checked
                    SurfaceDataSource.CellWidthMin = GetVal(CellWidthMin.Text)
                    SurfaceDataSource.CellWidthMax = GetVal(CellWidthMax.Text)
                    SurfaceDataSource.Accuracy = GetVal(Accuracy.Text)
                    SurfaceDataSource.Overwrite = Overwrite.Checked
                    SurfaceDataSource.Active = True
                    SurfaceDataSource.UpdateRow()
                End If

                ' GetData runs after the data source is settled and before any points are read.
                GetData()

            ElseIf searchMode = 2 Then   ' Express border
                baseName = Utilities.Strings.FindName(files)
                fileextension = Utilities.Strings.FindExtension(files)

                SurfaceDataSource = Surface.SurfaceDataSources.Find(PointUtilities.SurfaceDataSource.FindByDataSource(baseName))
                If IsNothing(SurfaceDataSource) Then
                    SurfaceDataSource = New PointUtilities.SurfaceDataSource(Surface)
                    SurfaceDataSource.Filename = files
                    SurfaceDataSource.Filetype = filetype
                    SurfaceDataSource.SearchMode = 2
                    SurfaceDataSource.DataSource = baseName
                    SurfaceDataSource.X1 = GetVal(X1.Text)
                    SurfaceDataSource.X2 = GetVal(X2.Text)
                    SurfaceDataSource.Y1 = GetVal(Y1.Text)
                    SurfaceDataSource.Y2 = GetVal(Y2.Text)
                    SurfaceDataSource.Filter = Filter.Checked
                    SurfaceDataSource.CellWidthMin = GetVal(CellWidthMin.Text)
                    SurfaceDataSource.CellWidthMax = GetVal(CellWidthMax.Text)
                    SurfaceDataSource.Accuracy = GetVal(Accuracy.Text)
                    SurfaceDataSource.Overwrite = Overwrite.Checked
                    SurfaceDataSource.Active = True
                    SurfaceDataSource.UpdateRow()
                End If

                GetData()

                islog = True
            ElseIf searchMode = 3 Then ' Alignment
                baseName = Utilities.Strings.FindName(files)
                fileextension = Utilities.Strings.FindExtension(files)

                SurfaceDataSource = Surface.SurfaceDataSources.Find(PointUtilities.SurfaceDataSource.FindByDataSource(baseName))
                If IsNothing(SurfaceDataSource) Then
                    SurfaceDataSource = New PointUtilities.SurfaceDataSource(Surface)
                    SurfaceDataSource.Filename = files
                    SurfaceDataSource.Filetype = filetype
                    SurfaceDataSource.SearchMode = 3
                    SurfaceDataSource.DataSource = baseName
                    ' Alignment mode also records the Guid of the alignment chosen in
                    ' AlignmentList.
                    SurfaceDataSource.AlignmentId = CType(AlignmentList.SelectedValue, Guid)
                    SurfaceDataSource.X1 = GetVal(X1.Text)
                    SurfaceDataSource.X2 = GetVal(X2.Text)
                    SurfaceDataSource.Y1 = GetVal(Y1.Text)
                    SurfaceDataSource.Y2 = GetVal(Y2.Text)
                    SurfaceDataSource.Filter = Filter.Checked
                    SurfaceDataSource.CellWidthMin = GetVal(CellWidthMin.Text)
                    SurfaceDataSource.CellWidthMax = GetVal(CellWidthMax.Text)
                    SurfaceDataSource.Accuracy = GetVal(Accuracy.Text)
                    SurfaceDataSource.Overwrite = Overwrite.Checked
                    SurfaceDataSource.Active = True
                    SurfaceDataSource.UpdateRow()
                End If

                GetData()

            ElseIf searchMode = 4 Then ' Section
                baseName = Utilities.Strings.FindName(files)
                fileextension = Utilities.Strings.FindExtension(files)

                SurfaceDataSource = Surface.SurfaceDataSources.Find(PointUtilities.SurfaceDataSource.FindByDataSource(baseName))
                If IsNothing(SurfaceDataSource) Then
                    SurfaceDataSource = New PointUtilities.SurfaceDataSource(Surface)
                    SurfaceDataSource.Filename = files
                    SurfaceDataSource.Filetype = filetype
                    SurfaceDataSource.SearchMode = 3
                    SurfaceDataSource.DataSource = baseName
                    SurfaceDataSource.SectionId = CType(SectionList.SelectedValue, Guid)
                    SurfaceDataSource.X1 = GetVal(X1.Text)
                    SurfaceDataSource.X2 = GetVal(X2.Text)
                    SurfaceDataSource.Y1 = GetVal(Y1.Text)
                    SurfaceDataSource.Y2 = GetVal(Y2.Text)
                    SurfaceDataSource.Filter = Filter.Checked
                    SurfaceDataSource.CellWidthMin = GetVal(CellWidthMin.Text)
                    SurfaceDataSource.CellWidthMax = GetVal(CellWidthMax.Text)
                    SurfaceDataSource.Accuracy = GetVal(Accuracy.Text)
                    SurfaceDataSource.Overwrite = Overwrite.Checked
                    SurfaceDataSource.Active = True
                    SurfaceDataSource.UpdateRow()
                End If

                GetData()

            ElseIf searchMode = 10 Then 'Batch
                ' The file name acts as a search pattern: GetFiles matches baseName.extension
                ' inside the folder, so a name such as "*.asc" picks up every matching file there.
                path = Utilities.Strings.FindPath(files)
                baseName = Utilities.Strings.FindName(files)
                fileextension = Utilities.Strings.FindExtension(files)

                fullfilename = ImportFile.Text

                Dim di As New IO.DirectoryInfo(path)
                Dim aryFi As IO.FileInfo() = di.GetFiles(baseName & "." & fileextension)
                Dim fi As IO.FileInfo

                For Each fi In aryFi

                    ' Only files without an existing data source are added, each with search mode
                    ' 1. No points are read in this loop.
                    SurfaceDataSource = Surface.SurfaceDataSources.Find(PointUtilities.SurfaceDataSource.FindByDataSource(fi.Name))
                    If IsNothing(SurfaceDataSource) Then
                        baseName = Utilities.Strings.FindName(fi.Name)
                        SurfaceDataSource = New PointUtilities.SurfaceDataSource(Surface)
                        SurfaceDataSource.Filename = fi.FullName
                        SurfaceDataSource.Filetype = filetype
                        SurfaceDataSource.SearchMode = 1
                        SurfaceDataSource.DataSource = baseName

                        '------------ Add Denmark starter
                        Dim pos As Integer
                        ' Tile bounds are cut from fixed positions after the match. For baseName
                        ' "DTM_1km_6100_520", pos is 1, y = Mid(…, 9, 4) = "6100" and x = Mid(…,
                        ' 14, 3) = "520". That gives X1 520000, X2 521000, Y1 6100000 and Y2
                        ' 6101000.
                        pos = InStr(baseName, "DTM_1km", CompareMethod.Text)
                        If pos > 0 Then
                            Try
                                Dim y, x As String
                                y = Mid(baseName, pos + 8, 4)
                                x = Mid(baseName, pos + 13, 3)
                                ' Val reads leading digits and gives 0 for non-numeric text, so a
                                ' name that is too short or malformed yields a tile at zero rather
                                ' than an exception.
                                SurfaceDataSource.X1 = Val(x) * 1000
                                SurfaceDataSource.X2 = SurfaceDataSource.X1 + 1000
                                SurfaceDataSource.Y1 = Val(y) * 1000
                                SurfaceDataSource.Y2 = SurfaceDataSource.Y1 + 1000
                            Catch ex As Exception
                            End Try
                        End If
                        '--------------

                        SurfaceDataSource.Filter = Filter.Checked
                        SurfaceDataSource.CellWidthMin = GetVal(CellWidthMin.Text)
                        SurfaceDataSource.CellWidthMax = GetVal(CellWidthMax.Text)
                        SurfaceDataSource.Accuracy = GetVal(Accuracy.Text)
                        SurfaceDataSource.Overwrite = Overwrite.Checked
                        SurfaceDataSource.Active = True
                        SurfaceDataSource.UpdateRow()

                    End If
                Next

                ' The project is saved and the list rebound while Loading is True, so handlers
                ' that test Loading return early on the change events the rebinding raises.
                Project.Save()
                Loading = True
                DataSourceList.DataSource = (From SurfaceDataSource In Surface.SurfaceDataSources Where SurfaceDataSource.Active Order By SurfaceDataSource.DataSource)
                DataSourceList.ValueMember = "DataSourceId"
                DataSourceList.DisplayMember = "DataSource"
                Loading = False

                ' The selection handler is called directly with no sender, then the method returns
                ' so the reader below is skipped.
                Call DataSourceList_SelectedIndexChanged(Nothing, Nothing)

                Return

            End If

            GlobalSettings.cFormMain.Message("Loading data ...")

            ' When FileTypeList gives an empty type, the extension decides. Option Compare Text
            ' lets "Asc" match "asc" and "XYZ" match "xyz". A file matching no branch leaves
            ' pointList empty, so the prompt reports 0 points.
            If filetype = "xyz" OrElse (filetype = "" And fileextension = "XYZ") Then
                ' Each reader gets the data source's own file name and X1/Y1/X2/Y2 bounds, not the
                ' form boxes. Only the GeoTiff reader also receives the cell width range and
                ' accuracy.
                Dim import As New mImportXYZ(SurfaceDataSource.Filename, SurfaceDataSource.X1, SurfaceDataSource.Y1, SurfaceDataSource.X2, SurfaceDataSource.Y2, islog)
                pointList = import.PointList


            ElseIf filetype = "asc" OrElse (filetype = "" And (fileextension = "Asc" Or fileextension = "Txt" Or fileextension = "Dat")) Then
                Dim import As New mImportAsc(SurfaceDataSource.Filename, SurfaceDataSource.X1, SurfaceDataSource.Y1, SurfaceDataSource.X2, SurfaceDataSource.Y2, islog)
                pointList = import.PointList

            ElseIf filetype = "GeoTiff" OrElse (filetype = "" And (fileextension = "tif" Or fileextension = "tiff" Or fileextension = "GeoTif" Or fileextension = "GeoTiff")) Then
                Dim import As New mImportGeoTiff(SurfaceDataSource.Filename, SurfaceDataSource.X1, SurfaceDataSource.Y1, SurfaceDataSource.X2, SurfaceDataSource.Y2, islog, SurfaceDataSource.CellWidthMin, SurfaceDataSource.CellWidthMax, SurfaceDataSource.Accuracy)
                pointList = import.PointList

            End If

            ' Nothing is deleted or written unless the user answers Yes.
            If MsgBox("Found " & pointList.Count & " points. Add to database?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                Application.DoEvents()
                GlobalSettings.cFormMain.Message("Clearing data ...")
                ' With Overwrite set, earlier values from this same data source on this surface
                ' are deleted first, so a re-import replaces them instead of adding duplicates.
                ' Values from other data sources stay.
                If SurfaceDataSource.Overwrite Then
                    DBUtilities.dbExecuteSQL.ExecuteSQL(ConnectData, "DELETE FROM SurfaceValues WHERE SurfaceId = '{" & SurfaceDataSource.SurfaceId.ToString & "}' AND DataSourceId = '{" & SurfaceDataSource.DataSourceId.ToString & "}'", Message, Nothing)
                End If
                GlobalSettings.cFormMain.Message("Saving data ...")

                Dim cTable As dbTable
                ' TOP 0 returns the SurfaceValues schema with no rows, giving an empty DataTable
                ' with the right columns to fill and bulk-save.
                cTable = New dbTable(ConnectData, "SELECT TOP 0 SurfaceValues.* FROM SurfaceValues", "SurfaceValues", False, False, Message, Nothing)

                With cTable
                    Dim tab As DataTable = .DataTable

                    Dim dr As DataRow

                    Dim Station, Offset As Double

                    For Each p As Point4D In pointList

                        ' In alignment mode each point is converted to station and offset. It is
                        ' skipped when its absolute offset exceeds the data source's Distance.
                        If SurfaceDataSource.SearchMode = 3 Then
                            Alignment.GetStationOffset(p.X, p.Y, Station, Offset)
                            If Math.Abs(Offset) > SurfaceDataSource.Distance Then Continue For
                        End If

                        ' The check runs before each add, so a flush happens once the table holds
                        ' 10001 rows, and clearing it keeps memory bounded. For example, 25,000
                        ' unfiltered points are saved as 10,001, then 10,001, then the final 4,998
                        ' after the loop.
                        If tab.Rows.Count > 10000 Then
                            .BulkSave(Message)
                            If Message <> "" Then
                                MsgBox(Message)
                            End If

                            tab.Rows.Clear()
                        End If
                        dr = tab.NewRow
                        ' SurfaceId is the form-level id set when a surface is picked in
                        ' SurfaceList.
                        dr.Item("SurfaceId") = SurfaceId
                        dr.Item("ValueId") = Guid.NewGuid()
                        dr.Item("X") = p.X
                        dr.Item("Y") = p.Y
                        dr.Item("Z") = p.Z
                        ' The point's W component is stored in the Lod column.
                        dr.Item("Lod") = p.W
                        dr.Item("DataSourceId") = SurfaceDataSource.DataSourceId
                        tab.Rows.Add(dr)


                    Next
                    ' The final BulkSave writes whatever remains after the last in-loop flush.
                    .BulkSave(Message)

                    SurfaceDataSource.ImportDate = Now
                    ' Values records the count the reader returned, which includes any points the
                    ' alignment filter skipped.
                    SurfaceDataSource.Values = pointList.Count
                    SurfaceDataSource.UpdateRow()
                    SurfaceDataSource.Project.Save()

                    pointList = Nothing
                    tab = Nothing
                    cTable = Nothing

                End With

            End If

        Catch ex As Exception
            MsgBox(ex.ToString)
        Finally
            ' Finally resets the status line after success, an exception or a No answer alike.
            GlobalSettings.cFormMain.Message("Finished")
        End Try

    End Sub

    ''' <summary>
    ''' Trims the text and returns -999 for empty, non-numeric or failing input. Otherwise it calls
    ''' change to swap commas for dots before Val, since Val reads only a dot as decimal separator.
    ''' </summary>
    Private Function GetVal(ByVal s As String) As Double
        Try
            s = Trim(s)
            If s = "" Then
                Return -999
            ElseIf IsNumeric(s) Then
                Call Utilities.Strings.change(s, ",", ".")
                Return Val(s)
            Else
                Return -999
            End If
        Catch ex As Exception
            Return -999
        End Try
    End Function

    ''' <summary>
    ''' Undoes GetVal's sentinel: -999 becomes an empty box, and any other value is formatted with
    ''' Mask, two decimals by default.
    ''' </summary>
    Private Function PutVal(ByVal v As Double, Optional ByVal Mask As String = "0.00") As String
        Try
            If v = -999 Then
                Return ""
            Else
                Return Format(v, Mask)
            End If
        Catch ex As Exception
            Return ""
        End Try
    End Function

    Private Sub SurfaceList_SelectedIndexChanged(sender As Object, e As EventArgs)
        Dim Message As String = ""
        Try
            ' Loading guards against re-entry while lists are being rebound elsewhere in the form.
            If Loading = True Then Return
            If Not IsNothing(SurfaceList.SelectedItem) Then
                Surface = CType(SurfaceList.SelectedItem.DataBoundItem, PointUtilities.Surface)
                ' Choosing a surface sets both Surface and SurfaceId, which the import uses for
                ' lookups and for every saved row.
                SurfaceId = Surface.SurfaceId

                DataSourceList.Text = ""
                Loading = True
                ' Only active data sources of the chosen surface are listed, sorted by name. The
                ' id is bound as the value and the name as the display text.
                DataSourceList.DataSource = (From SurfaceDataSource In Surface.SurfaceDataSources Where SurfaceDataSource.Active Order By SurfaceDataSource.DataSource)
                DataSourceList.ValueMember = "DataSourceId"
                DataSourceList.DisplayMember = "DataSource"
                Loading = False

            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    Private Sub bCopyFromArea_Click(sender As Object, e As EventArgs)
        Try
            If Not IsNothing(AreaList.SelectedItem) AndAlso Not IsNothing(AreaList.SelectedItem.DataBoundItem) Then
                Dim _Area As PointUtilities.Area = CType(AreaList.SelectedItem.DataBoundItem, PointUtilities.Area)
                ' The extent is copied as text via ToString. GetVal parses it back later, and its
                ' comma swap covers cultures that print a decimal comma.
                X1.Text = _Area.XMin.ToString
                Y1.Text = _Area.YMin.ToString
                X2.Text = _Area.XMax.ToString
                Y2.Text = _Area.YMax.ToString
            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub


    Private Sub bCopyFromModel_Click(sender As Object, e As EventArgs)
        Try
            If Not IsNothing(ModelList.SelectedItem) AndAlso Not IsNothing(ModelList.SelectedItem.DataBoundItem) Then
                Dim _Model As PointUtilities.Model = CType(ModelList.SelectedItem.DataBoundItem, PointUtilities.Model)
                ' Copies the selected model's X1/Y1/X2/Y2 into the bound boxes the same way as the
                ' area copy above.
                X1.Text = _Model.X1.ToString
                Y1.Text = _Model.Y1.ToString
                X2.Text = _Model.X2.ToString
                Y2.Text = _Model.Y2.ToString
            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub

End Class
