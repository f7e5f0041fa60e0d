' Event handlers for a surface import form keep the shared fields Surface, SurfaceDataSource,
' Model, Block and Alignment in step with the on-screen controls. Choosing a data source copies
' its stored settings into the controls, and choosing a model, block or alignment fills in
' coordinate or station boxes. The search mode and the Filter check box decide which input groups
' are enabled. GetData copies the controls back into SurfaceDataSource, and bUpdate_Click writes
' the result. Most selection handlers return at once while Loading is True, so lists can be filled
' without one handler overwriting another's values.
Imports Telerik.WinControls.UI
Imports Telerik.WinControls.UI.Data
Imports LogUtilities
Imports DBUtilities
Imports MetaDataUtilities2
Imports MapUtilities2
Imports GeoAPI.Geometries
Imports GISUtilities2
Imports DrawUtilities2
Imports ImportUtilities2
Imports PointUtilities

Partial Public Class FormMBuilderImportSurface
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' Turns groups of inputs on or off according to the integer search mode. Mode 1 disables every
    ''' location input, 2 enables area, model, block and the X1/Y1/X2/Y2 box, 3 enables alignment,
    ''' both stations and search distance, and 4 enables section and both stations. Any other
    ''' integer leaves every control as it was. Neither sender nor e is read, so other handlers call
    ''' this with Nothing to bring the enabled states up to date.
    ''' </summary>
    Private Sub SurfacePointSearchMethodList_SelectedIndexChanged(sender As System.Object, e As PositionChangedEventArgs)
        Try
            If Not IsNothing(SearchModeList.SelectedValue) Then
                ' SelectedValue is an Object, so this check guards the narrowing assignment below.
                ' A non-integer value, or no selection, changes nothing.
                If TypeOf (SearchModeList.SelectedValue) Is Integer Then
                    Dim SearchMode As Integer = SearchModeList.SelectedValue
                    If SearchMode = 1 Then
                        LblAlignment.Enabled = False
                        AlignmentList.Enabled = False
                        LblSection.Enabled = False
                        SectionList.Enabled = False
                        LblStation1.Enabled = False
                        Station1.Enabled = False
                        LblStation2.Enabled = False
                        Station2.Enabled = False
                        LblSearchDistance.Enabled = False
                        DistanceList.Enabled = False
                        LblArea.Enabled = False
                        AreaList.Enabled = False
                        LblModel.Enabled = False
                        ModelList.Enabled = False
                        LblBlock.Enabled = False
                        BlockList.Enabled = False
                        LblX1.Enabled = False
                        X1.Enabled = False
                        LblY1.Enabled = False
                        Y1.Enabled = False
                        LblX2.Enabled = False
                        X2.Enabled = False
                        LblY2.Enabled = False
                        Y2.Enabled = False
                    ElseIf SearchMode = 2 Then
                        LblAlignment.Enabled = False
                        AlignmentList.Enabled = False
                        LblSection.Enabled = False
                        SectionList.Enabled = False
                        LblStation1.Enabled = False
                        Station1.Enabled = False
                        LblStation2.Enabled = False
                        Station2.Enabled = False
                        LblSearchDistance.Enabled = False
                        DistanceList.Enabled = False
                        LblArea.Enabled = True
                        AreaList.Enabled = True
                        LblModel.Enabled = True
                        ModelList.Enabled = True
                        LblBlock.Enabled = True
                        BlockList.Enabled = True
                        LblX1.Enabled = True
                        X1.Enabled = True
                        LblY1.Enabled = True
                        Y1.Enabled = True
                        LblX2.Enabled = True
                        X2.Enabled = True
                        LblY2.Enabled = True
                        Y2.Enabled = True
                    ElseIf SearchMode = 3 Then
                        LblAlignment.Enabled = True
                        AlignmentList.Enabled = True
                        LblSection.Enabled = False
                        SectionList.Enabled = False
                        LblStation1.Enabled = True
                        Station1.Enabled = True
                        LblStation2.Enabled = True
                        Station2.Enabled = True
                        LblSearchDistance.Enabled = True
                        DistanceList.Enabled = True
                        LblArea.Enabled = False
                        AreaList.Enabled = False
                        LblModel.Enabled = False
                        ModelList.Enabled = False
                        LblBlock.Enabled = False
                        BlockList.Enabled = False
                        LblX1.Enabled = False
                        X1.Enabled = False
                        LblY1.Enabled = False
                        Y1.Enabled = False
                        LblX2.Enabled = False
                        X2.Enabled = False
                        LblY2.Enabled = False
                        Y2.Enabled = False
                    ElseIf SearchMode = 4 Then
                        LblAlignment.Enabled = False
                        AlignmentList.Enabled = False
                        LblSection.Enabled = True
                        SectionList.Enabled = True
                        LblStation1.Enabled = True
                        Station1.Enabled = True
                        LblStation2.Enabled = True
                        Station2.Enabled = True
                        LblSearchDistance.Enabled = False
                        DistanceList.Enabled = False
                        LblArea.Enabled = False
                        AreaList.Enabled = False
                        LblModel.Enabled = False
                        ModelList.Enabled = False
                        LblBlock.Enabled = False
                        BlockList.Enabled = False
                        LblX1.Enabled = False
                        X1.Enabled = False
                        LblY1.Enabled = False
                        Y1.Enabled = False
                        LblX2.Enabled = False
                        X2.Enabled = False
                        LblY2.Enabled = False
                        Y2.Enabled = False
                    ElseIf SearchMode = 10 Then
                        LblAlignment.Enabled = False
                        AlignmentList.Enabled = False
                        LblStation1.Enabled = False
                        Station1.Enabled = False
                        LblStation2.Enabled = False
                        Station2.Enabled = False
                        LblSearchDistance.Enabled = False
                        DistanceList.Enabled = False
                        LblArea.Enabled = False
                        AreaList.Enabled = False
                        LblModel.Enabled = False
                        ModelList.Enabled = False
                        LblBlock.Enabled = False
                        BlockList.Enabled = False
                        LblX1.Enabled = False
                        X1.Enabled = False
                        LblY1.Enabled = False
                        Y1.Enabled = False
                        LblX2.Enabled = False
                        X2.Enabled = False
                        LblY2.Enabled = False
                        Y2.Enabled = False
                    End If
                End If
            End If
        Catch ex As Exception
            ' Every handler here shows the exception text, including its stack trace, in a message
            ' box and then returns without rethrowing.
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Copies the selected block's corner coordinates into the X1..Y2 boxes. It uses plain ToString
    ''' rather than the "0.00" PutVal formatting that BlockList_SelectedIndexChanged applies.
    ''' </summary>
    Private Sub BCopyFromBlock_Click(sender As Object, e As EventArgs)
        Try
            If Not IsNothing(BlockList.SelectedItem) Then
                If Not IsNothing(BlockList.SelectedItem.DataBoundItem) Then
                    Dim ModelBlock As PointUtilities.ModelBlock = BlockList.SelectedItem.DataBoundItem
                    X1.Text = ModelBlock.xi1.ToString
                    Y1.Text = ModelBlock.yi1.ToString
                    X2.Text = ModelBlock.xi2.ToString
                    Y2.Text = ModelBlock.yi2.ToString
                End If
            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Reloads the project's lists and then restores the surface and data source that were
    ''' selected. Both IDs are read before ProjectList_SelectedValueChanged runs, so they still
    ''' describe the old selection. If either field is Nothing, its Guid stays Guid.Empty, and that
    ''' empty value is what gets selected.
    ''' </summary>
    Private Sub bRefresh_Click(sender As Object, e As EventArgs)
        Try
            Dim SurfaceGUID As Guid = Nothing
            Dim DataSourceGuid As Guid = Nothing
            If Not IsNothing(Surface) Then
                SurfaceGUID = Surface.SurfaceId
            End If
            If Not IsNothing(SurfaceDataSource) Then
                DataSourceGuid = SurfaceDataSource.DataSourceId
            End If
            ProjectList_SelectedValueChanged(sender, e)
            SurfaceList.SelectedValue = SurfaceGUID
            DataSourceList.SelectedValue = DataSourceGuid
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub

    ''' <summary>
    ''' Stores the chosen model, shows its extent in the coordinate boxes and rebinds BlockList to
    ''' that model's blocks, ordered by BlockNo.
    ''' </summary>
    Private Sub ModelList_SelectedIndexChanged(sender As Object, e As PositionChangedEventArgs)
        Try
            If Loading Then
                Exit Sub
            End If
            If Not IsNothing(ModelList.SelectedItem) Then
                Model = ModelList.SelectedItem.DataBoundItem
                ' These assignments convert the model values to text implicitly, with no "0.00"
                ' format.
                X1.Text = Model.X1
                X2.Text = Model.X2
                Y1.Text = Model.Y1
                Y2.Text = Model.Y2
                ' Items are keyed by BlockId and labelled by Title, so BlockId is what
                ' SelectedValue holds afterwards.
                BlockList.DataSource = Model.ModelBlocks.OrderBy(Function(ModelBlock) ModelBlock.BlockNo)
                BlockList.ValueMember = "BlockId"
                BlockList.DisplayMember = "Title"
                ' Runs the block handler straight after rebinding. If a block ends up selected,
                ' its extent replaces the model extent just written, so the boxes show the block
                ' rather than the whole model.
                BlockList_SelectedIndexChanged(sender, e)
            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Stores the chosen block and writes its corner coordinates into X1..Y2 with the pattern
    ''' "0.00".
    ''' </summary>
    Private Sub BlockList_SelectedIndexChanged(sender As Object, e As PositionChangedEventArgs)
        Try
            If Loading Then
                Exit Sub
            End If
            If Not IsNothing(BlockList.SelectedItem) Then
                Block = BlockList.SelectedItem.DataBoundItem
                X1.Text = PutVal(Block.xi1, "0.00")
                X2.Text = PutVal(Block.xi2, "0.00")
                Y1.Text = PutVal(Block.yi1, "0.00")
                Y2.Text = PutVal(Block.yi2, "0.00")
            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Stores the chosen alignment and copies its start and end stations into Station1 and
    ''' Station2, formatted "0.00".
    ''' </summary>
    Private Sub AlignmentList_SelectedIndexChanged(sender As Object, e As PositionChangedEventArgs)
        Try
            If Loading Then
                Exit Sub
            End If
            If Not IsNothing(AlignmentList.SelectedItem) Then
                Alignment = AlignmentList.SelectedItem.DataBoundItem
                Station1.Text = PutVal(Alignment.Station1, "0.00")
                Station2.Text = PutVal(Alignment.Station2, "0.00")
            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Sets the starting values of the search distance and filter inputs: distance 50, minimum cell
    ''' width 5, maximum cell width 100 and accuracy 1. Each box gets both SelectedValue and Text,
    ''' and the integer is converted to a string for Text. Choosing a data source later replaces the
    ''' Text of all four with the stored values.
    ''' </summary>
    Private Sub FormMBuilderImportSurface_Load(sender As Object, e As EventArgs)
        Try
            DistanceList.SelectedValue = 50
            DistanceList.Text = 50
            CellWidthMin.SelectedValue = 5
            CellWidthMin.Text = 5
            CellWidthMax.SelectedValue = 100
            CellWidthMax.Text = 100
            Accuracy.SelectedValue = 1
            Accuracy.Text = 1
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Loads every stored setting of the chosen data source into the form. It is the counterpart of
    ''' GetData, which writes the same fields back.
    ''' </summary>
    Private Sub DataSourceList_SelectedIndexChanged(sender As Object, e As PositionChangedEventArgs)
        Try
            If Loading Then
                Exit Sub
            End If
            If Not IsNothing(DataSourceList.SelectedItem) Then

                SurfaceDataSource = DataSourceList.SelectedItem.DataBoundItem
                ImportFile.Text = SurfaceDataSource.Filename
                SearchModeList.SelectedValue = SurfaceDataSource.SearchMode
                SectionList.SelectedValue = SurfaceDataSource.SectionId
                AlignmentList.SelectedValue = SurfaceDataSource.AlignmentId
                Station1.Text = PutVal(SurfaceDataSource.Station1, "0.00")
                Station2.Text = PutVal(SurfaceDataSource.Station2, "0.00")
                ' The stored distance goes into the box's Text, not SelectedValue, so values that
                ' are not list items still display.
                DistanceList.Text = PutVal(SurfaceDataSource.Distance, "0.00")
                X1.Text = PutVal(SurfaceDataSource.X1, "0.00")
                Y1.Text = PutVal(SurfaceDataSource.Y1, "0.00")
                X2.Text = PutVal(SurfaceDataSource.X2, "0.00")
                Y2.Text = PutVal(SurfaceDataSource.Y2, "0.00")
                Filter.Checked = SurfaceDataSource.Filter
                CellWidthMin.Text = PutVal(SurfaceDataSource.CellWidthMin, "0.00")
                CellWidthMax.Text = PutVal(SurfaceDataSource.CellWidthMax, "0.00")
                Accuracy.Text = PutVal(SurfaceDataSource.Accuracy, "0.00")
                Overwrite.Checked = SurfaceDataSource.Overwrite
                ' Values uses the pattern "0", so it shows no decimals, unlike the other numeric
                ' fields.
                Values.Text = PutVal(SurfaceDataSource.Values, "0")
                ' Called directly after loading so that the enabled states match the loaded search
                ' mode and filter flag. Both handlers ignore their arguments, so Nothing is
                ' accepted.
                SurfacePointSearchMethodList_SelectedIndexChanged(Nothing, Nothing)
                Filter_ToggleStateChanged(Nothing, Nothing)
            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    Private Sub LblBlock_Click(sender As Object, e As EventArgs)

    End Sub

    ''' <summary>
    ''' Creates a data source for the current Surface with the placeholder name "New DataSource".
    ''' Save runs before Rebind so the list can include the new record. The record is then selected
    ''' by its DataSourceId, which happens only after Save and Rebind.
    ''' </summary>
    Private Sub bNew_Click(sender As Object, e As EventArgs)
        Dim ErrorMessage As String = ""
        Try
            SurfaceDataSource = New PointUtilities.SurfaceDataSource(Surface) With {.DataSource = "New DataSource"}
            SurfaceDataSource.Save()
            DataSourceList.Rebind()
            DataSourceList.SelectedValue = SurfaceDataSource.DataSourceId
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Takes the current data source out of the surface's in-memory collection, then calls Delete
    ''' and Save on the object itself before refreshing the list. With no data source selected, the
    ''' first line throws and the message box reports it.
    ''' </summary>
    Private Sub bDelete_Click(sender As Object, e As EventArgs)
        Dim ErrorMessage As String = ""
        Try
            Surface.SurfaceDataSources.Remove(SurfaceDataSource)
            SurfaceDataSource.Delete()
            SurfaceDataSource.Save()
            DataSourceList.Rebind()
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Copies the form controls into SurfaceDataSource, field by field, mirroring
    ''' DataSourceList_SelectedIndexChanged. It does nothing unless a list item is selected and
    ''' SurfaceDataSource is not Nothing. Numeric boxes go through GetVal, and the file type comes
    ''' from FileTypeList.
    ''' </summary>
    Private Sub GetData()
        Try
            If Not IsNothing(DataSourceList.SelectedItem) Then
                If Not IsNothing(SurfaceDataSource) Then
                    SurfaceDataSource.Filename = ImportFile.Text
                    SurfaceDataSource.Filetype = FileTypeList.SelectedValue
                    SurfaceDataSource.SearchMode = SearchModeList.SelectedValue  'Search Method
                    SurfaceDataSource.SectionId = SectionList.SelectedValue 'Section
                    SurfaceDataSource.AlignmentId = AlignmentList.SelectedValue 'Alignment
                    SurfaceDataSource.Station1 = GetVal(Station1.Text) 'Station 1
                    SurfaceDataSource.Station2 = GetVal(Station2.Text) 'Station 2
                    SurfaceDataSource.Distance = GetVal(DistanceList.Text) 'Distance
                    SurfaceDataSource.X1 = GetVal(X1.Text) 'X1
                    SurfaceDataSource.Y1 = GetVal(Y1.Text) 'Y1
                    SurfaceDataSource.X2 = GetVal(X2.Text) 'X2
                    SurfaceDataSource.Y2 = GetVal(Y2.Text) 'Y2
                    SurfaceDataSource.Filter = Filter.Checked
                    SurfaceDataSource.CellWidthMin = GetVal(CellWidthMin.Text) 'Cellwidthmin
                    SurfaceDataSource.CellWidthMax = GetVal(CellWidthMax.Text) 'CellwidthMax
                    SurfaceDataSource.Accuracy = GetVal(Accuracy.Text) 'Accuracy
                    SurfaceDataSource.Overwrite = Overwrite.Checked
                    SurfaceDataSource.Values = GetVal(Values.Text)
                End If
            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub


    ''' <summary>
    ''' GetData catches its own exceptions. If it fails partway, a message appears and UpdateRow
    ''' still runs with only the fields copied before the failure. Project.Save then runs after the
    ''' row update.
    ''' </summary>
    Private Sub bUpdate_Click(sender As Object, e As EventArgs)
        Try
            GetData()
            SurfaceDataSource.UpdateRow()
            Project.Save()
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Enables the minimum cell width, maximum cell width and accuracy inputs only while Filter is
    ''' checked. Their values are still stored by GetData even when they are disabled.
    ''' </summary>
    Private Sub Filter_ToggleStateChanged(sender As Object, args As StateChangedEventArgs)
        Try
            If Filter.Checked = True Then
                CellWidthMin.Enabled = True
                CellWidthMax.Enabled = True
                Accuracy.Enabled = True
            Else
                CellWidthMin.Enabled = False
                CellWidthMax.Enabled = False
                Accuracy.Enabled = False
            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
End Class
