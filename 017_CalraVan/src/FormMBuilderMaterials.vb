' Lets the user maintain the materials of the blocks in an mBuilder. A material can be edited by
' hand, given an image from a file, or generated from the symbol definitions of a layer series or
' of a single layer. Two connections are used: ConnectData comes from the database picked in
' DBList and serves LayerSeries and Layers, while ConnectDraw comes from global settings and
' serves drawing modes and symbol definitions. The constructor binds the lists while Loading is
' True and then clears it. It loads the layer series and preselects from the design tree node, and
' from then on each list's change handler fills the next list or the editors. Option Compare Text
' makes every "=" string test here case-insensitive, including "CalraVan", "DK" and "ML".
Option Compare Text

Imports DBUtilities
Imports MBuilderUtilities
Imports MetaDataUtilities2
Imports System.Drawing.Imaging
Imports Telerik.WinControls.UI.Data
Imports Telerik.WinControls.UI
Imports Telerik.WinControls.UI.Docking
Imports Utilities
Imports LogUtilities

Public Class FormMBuilderMaterials
    Public FormMBuilder As FormMBuilder
    Public MBuilder As mBuilder
    Public DB As DB
    ''' <summary>
    ''' Set from the selected DB's Connect string each time DBList changes, so it must be set before
    ''' LoadData or the Layers query runs.
    ''' </summary>
    Public ConnectData As String
    ''' <summary>
    ''' Read once in the constructor and used for drawing modes and symbol definitions, independent
    ''' of the database chosen in DBList.
    ''' </summary>
    Public ConnectDraw As String
    ''' <summary>
    ''' While True, the DBList and MBlockList handlers return at once, so the bindings made in the
    ''' constructor do not load series or materials before a DB is chosen.
    ''' </summary>
    Public Loading As Boolean = True
    Public DSet As DataSet
    ''' <summary>
    ''' Each dbTable is kept with its DataTable, so the table bound to the list stays referenced by
    ''' the form.
    ''' </summary>
    Public LayerSeriesDataTable As dbTable
    Public LayerSeriesDataTab As DataTable
    Public LayersDataTable As dbTable
    Public LayersDataTab As DataTable
    Public DrawingModeTab As DataTable

    ''' <summary>
    ''' The preselection runs only after Loading is cleared, because it relies on the change
    ''' handlers to fill the material and layer lists.
    ''' </summary>
    Public Sub New(ByVal FormMBuilder As FormMBuilder)
        Dim s As String = ""
        Dim Code As String = ""
        Try
            InitializeComponent()
            Me.FormMBuilder = FormMBuilder
            Me.MBuilder = FormMBuilder.MBuilder
            Me.ConnectDraw = GlobalSettings.sys.ConnectDraw
            Language()

            ' When no "CalraVan" format is configured, the constructor returns early with Loading
            ' still True, so the DB and block handlers stay inert and no drawing modes are loaded.
            Dim f As DBFormat = GlobalSettings.DBFormats.Find(Function(DBFormat As DBFormat) DBFormat.DBFormat = "CalraVan")
            If IsNothing(f) Then Return

            DBList.DataSource = f.DBList.Where(Function(DB As DB) DB.DBActive).OrderBy(Function(DB As DB) DB.DBShort)
            DBList.ValueMember = "DBShort"
            DBList.DisplayMember = "DBShort"
            ' The database comes from the builder form when it has one, and otherwise from the
            ' global form data; if neither exists, nothing is selected.
            If Not IsNothing(Me.FormMBuilder) AndAlso Not IsNothing(Me.FormMBuilder.DB) Then
                Me.DB = Me.FormMBuilder.DB
                DBList.SelectedValue = DB.DBShort
            ElseIf Not IsNothing(GlobalSettings.cFormData) Then
                Me.DB = GlobalSettings.cFormData.DB
                DBList.SelectedValue = DB.DBShort
            End If

            MBlockList.DataSource = Me.MBuilder.MBlocks
            MBlockList.ValueMember = "BlockId"
            MBlockList.DisplayMember = "BlockName"

            ' Drawing modes are ordered by id, and the list's value (DrawingModeId) is the number
            ' used in both symbol queries below.
            DrawingModeTab = New dbTable(ConnectDraw, "Select drDrawingModes.* FROM drDrawingModes ORDER BY drDrawingModes.DrawingModeId", "drDrawingModes", True, False, Code).DataTable
            DrawingModeList.DataSource = DrawingModeTab
            DrawingModeList.ValueMember = "DrawingModeId"
            DrawingModeList.DisplayMember = "DrawingMode"

            ' Loading is cleared before the handler is called directly; otherwise it would return
            ' without loading the layer series for the preselected DB.
            Loading = False
            DBList_SelectedValueChanged(Nothing, Nothing)

            ' A block node, a child of a block node, or a material node decides the preselection.
            ' Setting MBlockList.SelectedValue raises MBlockList_SelectedIndexChanged, which binds
            ' that block's materials.
            If Not IsNothing(GlobalSettings.cFormMBuilder.DesignTreeView.SelectedNode) Then
                With GlobalSettings.cFormMBuilder.DesignTreeView.SelectedNode
                    If TypeOf (.Tag) Is mBlock Then
                        With CType(.Tag, mBlock)
                            MBlockList.SelectedValue = .BlockId
                        End With
                    ElseIf TypeOf (.Parent.Tag) Is mBlock Then
                        With CType(.Parent.Tag, mBlock)
                            MBlockList.SelectedValue = .BlockId
                        End With
                    ElseIf TypeOf (.Tag) Is mMaterial Then
                        With CType(.Tag, mMaterial)
                            MBlockList.SelectedValue = .BlockId
                            ' Setting the series first raises
                            ' LayerSeriesList_SelectedValueChanged, which loads that series'
                            ' layers, so that LayerId can then be matched. A failure here is
                            ' ignored and leaves only the block selected.
                            Try
                                LayerSeriesList.SelectedValue = .SeriesId
                                LayersList.SelectedValue = .LayerId
                            Catch ex As Exception
                            End Try
                        End With
                    End If
                End With
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' A Setup of "DK" (any case) gives Danish captions, and every other value gives English.
    ''' </summary>
    Private Sub Language()
        Try
            If GlobalSettings.sys.Setup = "DK" Then
                lblBlock.Text = "Blok:"
                lblMaterials.Text = "Materiale:"
                lblDescription.Text = "Beskrivelse:"
                lblImage.Text = "Image:"
                lblWidth.Text = "Bredde:"
                lblHeight.Text = "Højde:"
                lblScaleX.Text = "Skala - X:"
                lblScaleY.Text = "Skala - Y:"
                lblDB.Text = "Database:"
                lblLayerSeries.Text = "Lag Serie:"
                lblDrawingMode.Text = "Tegnemode:"
                bLoadFromFile.Text = "Indlæs Fra Fil"
                bUpdate.Text = "Opdater"
                bSaveToFile.Text = "Gem Til Fil"
                bDelete.Text = "Slet"
                bLoadAllLayersInSeries.Text = "Indlæs Fra Lagserie"
                bExit.Text = "Exit"
            Else
                lblBlock.Text = "Block:"
                lblMaterials.Text = "Materials:"
                lblDescription.Text = "Description:"
                lblImage.Text = "Image:"
                lblWidth.Text = "Width:"
                lblHeight.Text = "Height:"
                lblScaleX.Text = "Scale - X:"
                lblScaleY.Text = "Scale - Y:"
                lblDB.Text = "Database:"
                lblLayerSeries.Text = "Layer Series:"
                lblDrawingMode.Text = "Drawing Mode:"
                bLoadFromFile.Text = "Load From File"
                bUpdate.Text = "Update"
                bSaveToFile.Text = "Save To File"
                bDelete.Text = "Delete"
                bLoadAllLayersInSeries.Text = "Load From Layer Series"
                bExit.Text = "Exit"
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' When the form is docked, its parent is treated as the HostWindow and closed instead of the
    ''' form itself.
    ''' </summary>
    Private Sub bExit_Click(sender As Object, e As EventArgs) Handles bExit.Click
        If IsNothing(Me.Parent) Then
            Close()
        Else
            CType(Me.Parent, HostWindow).Close()
        End If
    End Sub

    ''' <summary>
    ''' Reads all layer series through ConnectData, sorted by Series, so it must run after
    ''' ConnectData is set. Any error is shown and leaves the previous table in place.
    ''' </summary>
    Private Sub LoadData()
        Dim s As String = ""
        Dim Code As String = ""
        Dim sql As String
        Try
            'Load LayerSeries
            sql = "SELECT LayerSeries.* From LayerSeries ORDER BY LayerSeries.Series"
            LayerSeriesDataTable = New dbTable(ConnectData, sql, "LayerSeries", True, False, s)
            LayerSeriesDataTab = LayerSeriesDataTable.DataTable
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Each new database selection replaces DB and ConnectData, reloads the series and rebinds
    ''' LayerSeriesList.
    ''' </summary>
    Private Sub DBList_SelectedValueChanged(sender As Object, e As EventArgs) Handles DBList.SelectedValueChanged
        Try
            If Loading Then Return
            DB = CType(DBList.SelectedItem.DataBoundItem, DB)
            ConnectData = DB.Connect
            LoadData()
            LayerSeriesList.DataSource = LayerSeriesDataTab
            LayerSeriesList.ValueMember = "SeriesId"
            LayerSeriesList.DisplayMember = "Series"
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Clears only the image and size editors before binding the block's materials. Description and
    ''' scale keep their old text until a material is selected.
    ''' </summary>
    Private Sub MBlockList_SelectedIndexChanged(sender As Object, e As PositionChangedEventArgs) Handles MBlockList.SelectedIndexChanged
        Try
            If Loading Then Return
            Dim mBlock As mBlock = CType(MBlockList.SelectedItem.DataBoundItem, mBlock)
            Image.Image = Nothing
            Width.Text = ""
            Height.Text = ""
            MMaterialList.DataSource = mBlock.MMaterials
            MMaterialList.ValueMember = "MaterialId"
            MMaterialList.DisplayMember = "Material"
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' When the bound list is empty or cleared, SelectedItem is Nothing and the editors keep their
    ''' current values.
    ''' </summary>
    Private Sub MMaterialList_SelectedItemChanged(sender As Object, e As PositionChangedEventArgs) Handles MMaterialList.SelectedIndexChanged
        Try
            If IsNothing(MMaterialList.SelectedItem) Then Return    ' Dont show any if nothing is selected.
            Dim mMaterial As mMaterial = CType(MMaterialList.SelectedItem.DataBoundItem, mMaterial)
            Description.Text = mMaterial.Description
            Image.Image = mMaterial.Image
            Width.Text = mMaterial.Width
            Height.Text = mMaterial.Height
            ScaleX.Text = mMaterial.ScaleX
            ScaleY.Text = mMaterial.ScaleY
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Writes the editors back through GetValue, so blank or non-numeric text becomes 0. The image
    ''' and Base64 are left as they were before the material is saved.
    ''' </summary>
    Private Sub bUpdate_Click(sender As Object, e As EventArgs) Handles bUpdate.Click
        Try
            Dim mMaterial As mMaterial = CType(MMaterialList.SelectedItem.DataBoundItem, mMaterial)
            mMaterial.Description = Description.Text
            mMaterial.Width = GetValue(Width.Text)
            mMaterial.Height = GetValue(Height.Text)
            mMaterial.ScaleX = GetValue(ScaleX.Text)
            mMaterial.ScaleY = GetValue(ScaleY.Text)
            mMaterial.Save()
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Converts editor text to a Single. Nothing or DBNull gives DefaultValue, and a string is
    ''' passed to change with a comma and a period before the numeric test. Val reads only a period
    ''' as the decimal point, so "2,5" must become "2.5" to give 2.5. "abc" gives DefaultValue (0),
    ''' and non-string numbers go through CSng.
    ''' </summary>
    Private Function GetValue(ByVal Value As Object, Optional DefaultValue As Single = 0) As Single
        If IsDBNull(Value) OrElse IsNothing(Value) Then Return DefaultValue
        If TypeOf (Value) Is String Then
            change(Value, ",", ".")
            If IsNumeric(Value) Then
                Return Val(Value)
            Else
                Return DefaultValue
            End If
        ElseIf IsNumeric(Value) Then
            Return CSng(Value)
        Else : Return Value
        End If
    End Function

    ''' <summary>
    ''' Defaults to PNG but allows any file, and the chosen path is handed to LoadImage.
    ''' </summary>
    Private Sub bLoadFromFile_Click(sender As Object, e As EventArgs) Handles bLoadFromFile.Click
        Try
            Dim ofd As New OpenFileDialog
            ofd.DefaultExt = "png"
            ofd.Filter = ("*.png|*.png|All files (*.*)|*.*")
            ofd.FilterIndex = 1
            ofd.Multiselect = False
            ofd.RestoreDirectory = True
            ofd.CheckFileExists = True
            If ofd.ShowDialog() = DialogResult.OK Then
                LoadImage(ofd.FileName)
            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    Private Sub bSaveToFile_Click(sender As Object, e As EventArgs) Handles bSaveToFile.Click
        Try
            Dim ofd As New SaveFileDialog
            ofd.DefaultExt = "png"
            ofd.Filter = ("*.png|*.png|All files (*.*)|*.*")
            ofd.FilterIndex = 1
            ofd.RestoreDirectory = True
            If ofd.ShowDialog() = DialogResult.OK Then
                SaveImage(ofd.FileName)
            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Stores the file as Base64 in its own raw format and takes Width and Height from the image's
    ''' pixel size, overwriting any typed values. The editors are not refreshed afterwards.
    ''' </summary>
    Private Sub LoadImage(ByVal Filename As String)
        Dim s As String = ""
        Dim Code As String = ""

        Try
            Dim mMaterial As mMaterial = CType(MMaterialList.SelectedItem.DataBoundItem, mMaterial)
            Dim Image As Image = Image.FromFile(Filename)
            mMaterial.Base64 = Images.ImageToBase64String(Image, Image.RawFormat)
            mMaterial.Width = Image.Width
            mMaterial.Height = Image.Height
            mMaterial.Save()
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Writes the selected material's image, as returned by mMaterial.Image(), to the chosen path.
    ''' </summary>
    Private Sub SaveImage(ByVal Filename As String)
        Dim s As String = ""
        Dim Code As String = ""

        Try
            Dim mMaterial As mMaterial = CType(MMaterialList.SelectedItem.DataBoundItem, mMaterial)
            Dim Image As Image = mMaterial.Image()
            Image.Save(Filename)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    Private Sub bLoadFromLayerSeries_Click(sender As Object, e As EventArgs) Handles bLoadAllLayersInSeries.Click
        LoadFromLayerSeries()
    End Sub

    ''' <summary>
    ''' Builds materials for every active layer of the selected series that has a SymbolNo. The
    ''' layers are read through the "LayerSeriesLayers" relation, so the series row must belong to a
    ''' DataSet defining it. Each run adds new materials and never reuses existing ones with the
    ''' same name, unlike bLoadLayer_Click.
    ''' </summary>
    Private Sub LoadFromLayerSeries()
        Dim s As String = ""
        Dim Code As String = ""
        Dim DrawingModeId As Integer
        Dim SQL As String
        Dim ZoneNo As Integer
        Dim LayerSeries As DataRow
        Dim LayerSeriesLayers() As DataRow
        Dim LayerSeriesLayer As DataRow
        Dim SymbolDrawingModeTab As DataTable
        Dim SymbolDefR As DataRow
        Dim i As Integer
        Dim mBlock As mBlock
        Dim mMaterial As mMaterial
        Try
            DrawingModeId = DrawingModeList.SelectedValue
            mBlock = CType(MBlockList.SelectedItem.DataBoundItem, mBlock)
            LayerSeries = CType(LayerSeriesList.SelectedItem.DataBoundItem, DataRowView).Row
            LayerSeriesLayers = LayerSeries.GetChildRows("LayerSeriesLayers")
            For i = 0 To LayerSeriesLayers.Length - 1 ' load component layers to temp table
                LayerSeriesLayer = LayerSeriesLayers(i)
                ' Layers that are inactive or have no SymbolNo are skipped, because the symbol
                ' query needs a number.
                If CBool(LayerSeriesLayer("Active")) AndAlso Not IsDBNull(LayerSeriesLayer("SymbolNo")) Then
                    If LayerSeriesLayer("Layer") = "ML" Then
                        ZoneNo = 0
                    End If
                    ' Retrieve component layer to temp table(s)
                    SQL = "Select drSymbolList.DrawingModeId, drSymbolList.SymbolNo, drSymbolDefs.Type, drSymbolDefs.Base64, drSymbolDefs.X, drSymbolDefs.Y, drSymbolDefs.Width, drSymbolDefs.Height FROM drSymbolDefs" &
                    " INNER JOIN drSymbolList On drSymbolDefs.Def = drSymbolList.Defs" &
                    " WHERE drSymbolList.DrawingModeId = " & DrawingModeId & " And drSymbolList.SymbolNo = " & LayerSeriesLayer("SymbolNo")
                    ' One layer can match several symbol definitions for the drawing mode, and
                    ' each matching row becomes its own material.
                    SymbolDrawingModeTab = New dbTable(ConnectDraw, SQL, "drSymbolDefs", True, False, s).DataTable
                    For Each SymbolDefR In SymbolDrawingModeTab.Rows
                        mMaterial = New mMaterial(mBlock)
                        ' nz takes ZoneNo when present and falls back to Sequence, so zoned layers
                        ' are ordered by zone.
                        mMaterial.Sequence = nz(LayerSeriesLayer("ZoneNo"), LayerSeriesLayer("Sequence"))
                        mMaterial.Material = LayerSeriesLayer("Layer")
                        mMaterial.Description = LayerSeriesLayer("Description")
                        mMaterial.Width = CType(SymbolDefR("Width"), Double)
                        mMaterial.Height = CType(SymbolDefR("Height"), Double)
                        mMaterial.Base64 = CType(SymbolDefR("Base64"), String)
                        Dim Image As Image
                        If nz(LayerSeriesLayer("Color"), -1) > 0 Then
                            Image = mMaterial.Image(Color.White)
                        Else
                            Dim Color As Color = Color.FromArgb(CType(LayerSeriesLayer("Color"), Integer))
                            Image = mMaterial.Image(Color)
                        End If
                        ' The rendered image is re-encoded as PNG, replacing the symbol's original
                        ' Base64. UpdateRow then runs before the material joins the block's list.
                        mMaterial.Base64 = Images.ImageToBase64String(Image, ImageFormat.Png)
                        mMaterial.UpdateRow()
                        mBlock.MMaterials.Add(mMaterial)
                    Next
                End If
            Next
            ' The builder is saved once after all layers. Rebinding via Nothing forces the list to
            ' re-read the grown collection.
            MBuilder.Save()
            Image.Image = Nothing
            Width.Text = ""
            Height.Text = ""
            MMaterialList.DataSource = Nothing
            MMaterialList.DataSource = mBlock.MMaterials
            MMaterialList.ValueMember = "MaterialId"
            MMaterialList.DisplayMember = "Material"
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' The material's own Delete runs first, then it is removed from the block and the builder is
    ''' saved. The list is not rebound here.
    ''' </summary>
    Private Sub bDelete_Click(sender As Object, e As EventArgs) Handles bDelete.Click
        Try
            Dim mBlock As mBlock = CType(MBlockList.SelectedItem.DataBoundItem, mBlock)
            Dim mMaterial As mMaterial = CType(MMaterialList.SelectedItem.DataBoundItem, mMaterial)
            mMaterial.Delete()
            mBlock.MMaterials.Remove(mMaterial)
            MBuilder.Save()
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    Private Sub LayerSeriesList_SelectedValueChanged(sender As Object, e As EventArgs) Handles LayerSeriesList.SelectedValueChanged
        Dim s As String = ""
        Dim Code As String = ""
        Dim sql As String
        Dim LayerSeriesR As DataRow

        Try
            'Load Layers to list of selected layerseries
            LayerSeriesR = CType(LayerSeriesList.SelectedItem.DataBoundItem, DataRowView).Row
            ' SeriesId is quoted and wrapped in braces as a GUID literal, with single quotes
            ' doubled. Layers come back sorted by layer name.
            sql = "SELECT Layers.* FROM Layers WHERE SeriesId = '{" & LayerSeriesR.Item("SeriesId").ToString.Replace("'", "''") & "}' ORDER BY Layers.SeriesId, Layers.Layer"
            LayersDataTable = New dbTable(ConnectData, sql, "Layers", True, False, s)
            LayersDataTab = LayersDataTable.DataTable
            LayersList.DataSource = LayersDataTab
            LayersList.ValueMember = "LayerId"
            LayersList.DisplayMember = "Layer"
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Loads the single selected layer into the block. It updates the material with the same Layer
    ''' name when one exists, and otherwise creates and adds one. With several matching symbol
    ''' definitions, each row overwrites the same material, so the last row wins.
    ''' </summary>
    Private Sub bLoadLayer_Click(sender As Object, e As EventArgs) Handles bLoadLayer.Click
        Dim s As String = ""
        Dim Code As String = ""
        Dim DrawingModeId As Integer
        Dim SQL As String
        Dim LayerSeriesLayer As DataRow
        Dim SymbolDrawingModeTab As DataTable
        Dim SymbolDefR As DataRow
        Dim mBlock As mBlock
        Dim mMaterial As mMaterial
        Try
            DrawingModeId = DrawingModeList.SelectedValue
            mBlock = CType(MBlockList.SelectedItem.DataBoundItem, mBlock)

            LayerSeriesLayer = CType(LayersList.SelectedItem.DataBoundItem, DataRowView).Row
            If CBool(LayerSeriesLayer("Active")) AndAlso Not IsDBNull(LayerSeriesLayer("SymbolNo")) Then
                ' Retrieve component layer to temp table(s)
                SQL = "Select drSymbolList.DrawingModeId, drSymbolList.SymbolNo, drSymbolDefs.Type, drSymbolDefs.Base64, drSymbolDefs.X, drSymbolDefs.Y, drSymbolDefs.Width, drSymbolDefs.Height FROM drSymbolDefs" &
                " INNER JOIN drSymbolList On drSymbolDefs.Def = drSymbolList.Defs" &
                " WHERE drSymbolList.DrawingModeId = " & DrawingModeId & " And drSymbolList.SymbolNo = " & LayerSeriesLayer("SymbolNo")
                SymbolDrawingModeTab = New dbTable(ConnectDraw, SQL, "drSymbolDefs", True, False, s).DataTable
                For Each SymbolDefR In SymbolDrawingModeTab.Rows
                    ' The lookup goes by material name, so repeated loads of a layer refresh one
                    ' material instead of adding duplicates.
                    mMaterial = mBlock.MMaterials.Find(mMaterial.FindByMaterial(LayerSeriesLayer("Layer")))
                    If IsNothing(mMaterial) Then
                        mMaterial = New mMaterial(mBlock)
                        mMaterial.Sequence = nz(LayerSeriesLayer("ZoneNo"), LayerSeriesLayer("Sequence"))
                        mMaterial.Material = LayerSeriesLayer("Layer")
                        mBlock.MMaterials.Add(mMaterial)
                    End If
                    ' Sequence and Material are set again, so an existing material picks up
                    ' changed layer values as well.
                    mMaterial.Sequence = nz(LayerSeriesLayer("ZoneNo"), LayerSeriesLayer("Sequence"))
                    mMaterial.Material = LayerSeriesLayer("Layer")
                    mMaterial.Description = LayerSeriesLayer("Description")
                    mMaterial.Width = CType(SymbolDefR("Width"), Double)
                    mMaterial.Height = CType(SymbolDefR("Height"), Double)
                    mMaterial.Base64 = CType(SymbolDefR("Base64"), String)
                    Dim Image As Image
                    If nz(LayerSeriesLayer("Color"), -1) > 0 Then
                        Image = mMaterial.Image(Color.White)
                    Else
                        Dim Color As Color = Color.FromArgb(CType(LayerSeriesLayer("Color"), Integer))
                        Image = mMaterial.Image(Color)
                    End If
                    mMaterial.Base64 = Images.ImageToBase64String(Image, ImageFormat.Png)
                    mMaterial.UpdateRow()
                    ' Saving and rebinding happen inside the loop, so each symbol row is persisted
                    ' before the next one overwrites the material.
                    MBuilder.Save()
                    Me.Image.Image = Nothing
                    Width.Text = ""
                    Height.Text = ""
                    MMaterialList.DataSource = Nothing
                    MMaterialList.DataSource = mBlock.MMaterials
                    MMaterialList.ValueMember = "MaterialId"
                    MMaterialList.DisplayMember = "Material"
                    ' Reselecting the updated material raises MMaterialList_SelectedItemChanged,
                    ' which shows its new image and sizes.
                    MMaterialList.SelectedValue = mMaterial.MaterialId
                Next
            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

End Class
