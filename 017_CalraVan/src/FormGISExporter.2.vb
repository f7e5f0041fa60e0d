' Edits and loads the export settings for the current data form and shows the category schema
' grid. The constructor finds or creates the GIS record keyed by the form id while bLoading is
' set, so the selection handlers do nothing during setup. The Load handler then makes sure the
' record has at least one definition and copies that first definition into the controls through
' GISId_SelectedValueChanged. Choosing a schema rebinds the categories grid, sets its headers in
' Danish or English, and sizes its stretch column with RadGridViewResize. With Option Compare
' Text, string comparisons such as Sys.Setup = "DK" ignore case.
Option Compare Text
Imports System.ComponentModel
Imports Telerik.Windows.Documents.Model
Imports Telerik.WinControls.UI
Imports DBUtilities
Imports GISUtilities2
Imports ImportUtilities2.ImportUtilities2
Imports ImportUtilities2.ImportUtilities2.ImportUtilities2
Imports MapUtilities2.MapUtilities2
Imports MapUtilities2.MapUtilities2.MapStructures
Imports MetaDataUtilities2.MetaDataUtilities2
Imports MetaDataUtilities2.MetaDataUtilities2.MetaDataUtilities2.GraphGrid.MetaDataSys
Imports MetaDataUtilities2.MetaDataUtilities2.MetaDataUtilities2.MetaDBTableUtilities.MetaDBTable
Imports SystemUtilities2
Imports QuickImportUtilities
Imports SqlUtilities
Imports Telerik.Windows.Documents.Model.Styles
Imports Utilities
Imports TelerikData

Partial Public Class FormGISExporter
    Inherits Telerik.WinControls.UI.RadForm
    Private GISTypeTab As New DataTable
    Private TTab As New DataTable
    Private WidthTab As New DataTable
    Private ScaleTab As New DataTable
    Private CategoryTypeTab As New DataTable
    Private FillModeTab As New DataTable
    Private SymbolTab As New DataTable
    Private SymbolScaleTab As New DataTable
    Private LabelScaleTab As New DataTable
    Private LabelPlacementTab As New DataTable
    Private LineTypeTab As New DataTable
    Private WKTTypeTab As New DataTable
    Private LevelTypeTab As New DataTable
    Private DataListTab As New DataTable
    ''' <summary>
    ''' Every new form instance starts in the Simple display mode.
    ''' </summary>
    Private DisplayType As GISExporterDisplayType = GISExporterDisplayType.Simple

    ''' <summary>
    ''' Any exception during construction is shown in a message box, and the form is still created,
    ''' possibly only partly set up.
    ''' </summary>
    Public Sub New(ByVal Sys As sysDefinition)
        Try
            ' This call is required by the designer.
            InitializeComponent()
            ' While bLoading is True, the GISId and SchemaId change handlers exit at once, so
            ' filling lists and setting selections here does not copy half-built values into
            ' controls.
            bLoading = True
            FormMain = cFormMain
            FormData = cFormData

            DB = FormData.DB
            MetaDBTable = FormData.metaDBTable
            ' DataTable.Copy gives this form its own table, so the definition can work on the rows
            ' without changing FormData's table.
            DTab = FormData.DTab.Copy
            Me.Sys = Sys

            GISList = New GISList(Sys, DB.DBFormat.DBFormat)



            ' Looks for a stored GIS whose id equals the form id. If there is none, a new one is
            ' created with the form id and form name. In both cases the name is refreshed from the
            ' current form name.
            GIS = GISList.GISList.Find(GIS.FindByGISId(FormData.metaForm.FormId))
            If IsNothing(GIS) Then
                GIS = New GIS(GISList, DB.DBFormat.DBFormat)
                GIS.GISId = FormData.metaForm.FormId
                GIS.GIS = FormData.metaForm.FormName
            Else
                GIS.GIS = FormData.metaForm.FormName
            End If


            GISExporterLoad()
            ' This fires GISId.SelectedValueChanged, but the handler exits because bLoading is
            ' still True. The controls are filled later from the Load handler.
            GISId.SelectedValue = FormData.metaForm.FormId
            bLoading = False

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub


    ''' <summary>
    ''' Runs after construction, once bLoading is False. A GIS with no definitions gets one new
    ''' definition, is saved and added to the list before its controls are filled, and only then are
    ''' defaults applied. The format handler is called last so that its effect matches the starting
    ''' format.
    ''' </summary>
    Private Sub FormGISExporter_Load(sender As Object, e As EventArgs) Handles Me.Load
        RadPageView.SelectedPage = pgGeneral
        If GIS.GISDefinitions.Count = 0 Then
            GISDefinition = New GISDefinition(GIS)
            GIS.GISDefinitions.Add(GISDefinition)
            GIS.Save()
            GISList.GISList.Add(GIS)
            ' Must run before SetDefaults, because it copies the fresh definition's empty values
            ' into the controls, which SetDefaults then sets.
            GISId_SelectedValueChanged(sender, e)
            SetDefaults()
        Else
            GISId_SelectedValueChanged(sender, e)
        End If

        GISFormat_SelectedIndexChanged(sender, e)
    End Sub

    ''' <summary>
    ''' Copies the selected GIS and its first definition into every control. Only GISDefinitions(0)
    ''' is read, so the list must not be empty; FormGISExporter_Load ensures this for a new record.
    ''' Errors are shown in a message box, not thrown.
    ''' </summary>
    Private Sub GISId_SelectedValueChanged(sender As Object, e As EventArgs) Handles GISId.SelectedValueChanged
        Try
            If bLoading Then Exit Sub

            ' The combo is data-bound, so the GIS object itself comes from DataBoundItem and no
            ' lookup by id is needed.
            GIS = DirectCast(GISId.SelectedItem.DataBoundItem, GIS)
            If IsNothing(GIS) Then Exit Sub
            GISFormat.SelectedValue = GIS.GISFormat

            GISDefinition = GIS.GISDefinitions(0)
            With GISDefinition
                ' The definition is given this form's copied table, not the one held by FormData.
                .DTab = DTab
                ' The shape type is reset to NotSet on every selection, whatever was stored.
                ShapeType.SelectedValue = GIS.ShapeTypeDef.NotSet
                GISFile.Text = .GISFile
                GISApplication.SelectedValue = GIS.GISApplication
                Title.Text = .Title
                Description.Text = .Description

                Table.Text = .Table
                Overwrite.Checked = .Overwrite
                InProjectionColumn.SelectedValue = .InEpsgColumn
                InEpsg.SelectedValue = .InEpsg
                XColumn.SelectedValue = .XColumn
                YColumn.SelectedValue = .YColumn
                ZColumn.SelectedValue = .ZColumn
                WKTColumn.SelectedValue = .WKTColumn
                WKTPreference.Checked = .WKTPreference

                ADRColumn.SelectedValue = .ADRColumn
                PostalCodeColumn.SelectedValue = .PostalCodeColumn

                OutEpsg.SelectedValue = .OutEpsg
                XScale.Text = .XScale
                YScale.Text = .YScale
                ZScale.Text = .ZScale
                StartTimeColumn.SelectedValue = .StartTimeColumn
                EndTimeColumn.SelectedValue = .EndTimeColumn

                DataList.Text = .DataList

                Label.Text = .Label
                LabelsInFolder.Checked = .LabelsInFolder
                BalloonStyle.Text = .BalloonStyle

                Marker.SelectedValue = .Marker
                PointColor.Value = .PointColor
                PointSize.Text = .PointSize
                ' The integer from ToArgb is compared with the string "0". A colour whose ARGB
                ' value is zero is shown as pure red; any other stored colour is shown as it is.
                If .LineColor.ToArgb = "0" Then LineColor.Value = Color.FromArgb(255, 0, 0) Else LineColor.Value = .LineColor

                LineWidth.Text = .LineWidth
                FillColor.Value = .FillColor
                EnableOutline.Checked = .EnableOutline
                OutlineColor.Value = .OutlineColor
                OutlineWidth.Text = .OutlineWidth
                LabelFont.Text = SetFont(.LabelFont)
                LabelFontColor.Value = .LabelForeColor
                LabelPosition.SelectedValue = .LabelPosition
                LabelAllowOverLap.Checked = .LabelAllowOverlab

                CategoryColumn.SelectedValue = .CategoryColumn
                CategoryType.SelectedValue = .CategoryType
                CategoryMaxItems.Text = .CategoryMaxItems
                ' Setting SchemaId here can raise SchemaId_SelectedValueChanged, which rebinds the
                ' categories grid to the chosen schema.
                SchemaId.SelectedValue = .SchemaId
                WKTType.SelectedValue = .WKTType
                PointLevelType.SelectedValue = .PointLevelType
                PointLevel.Text = .PointLevel
                PointValueColumn.SelectedValue = .PointValueColumn
                PointValueScale.Text = .PointValueScale
                PointStat1Column.SelectedValue = .PointStat1Column
                PointStat2Column.SelectedValue = .PointStat2Column
                PointCFactorColumn.SelectedValue = .PointCFactorColumn
                PointTotalLengthColumn.SelectedValue = .PointTotalLengthColumn
                PointAccuracyDistance.Text = .PointAccuracyDistance
                PointAccuracyAngle.Text = .PointAccuracyAngle

                LineX1Column.SelectedValue = .LineX1Column
                LineY1Column.SelectedValue = .LineY1Column
                LineX2Column.SelectedValue = .LineX2Column
                LineY2Column.SelectedValue = .LineY2Column
                LineLevelType.SelectedValue = .LineLevelType
                LineLevel.Text = .LineLevel
                LineType.SelectedValue = .LineType

                PolylineValueColumn.SelectedValue = .PolylineValueColumn
                PolylineLevelType.SelectedValue = .PolylineLevelType
                PolylineLevel.Text = .PolylineLevel
                PolylineBreakColumn1.SelectedValue = .PolylineBreakColumn1
                PolylineBreakColumn2.SelectedValue = .PolylineBreakColumn2
                PolylineOffsetColumn1.SelectedValue = .PolylineOffsetColumn1
                PolylineOffsetColumn2.SelectedValue = .PolylineOffsetColumn2

                CircleValueColumnRadius.SelectedValue = .CircleValueColumnRadius
                CircleValueScaleRadius.SelectedValue = .CircleValueScaleRadius
                CircleValueColumnHeight.SelectedValue = .CircleValueColumnHeight
                CircleValueScaleHeight.Text = .CircleValueScaleHeight
                CircleLevelType.SelectedValue = .CircleLevelType
                CircleLevel.Text = .CircleLevel

                CylinderLevelColumn1.SelectedValue = .CylinderLevelColumn1
                CylinderLevelColumn2.SelectedValue = .CylinderLevelColumn2
                CylinderValueColumn1.SelectedValue = .CylinderValueColumn1
                CylinderValueColumn2.SelectedValue = .CylinderValueColumn2
                CylinderValueScale.Text = .CylinderValueScale

                SphereLevelColumn.SelectedValue = .SphereLevelColumn
                SphereValueColumn.SelectedValue = .SphereValueColumn
                SphereValueScale.Text = .SphereValueScale

            End With
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub

    ''' <summary>
    ''' Binds the categories grid to the selected schema's GISCategories and lays out its columns.
    ''' With no selected item the grid is cleared. The named column lookups rely on
    ''' AutoGenerateColumns having created columns named after the category properties.
    ''' </summary>
    Private Sub SchemaId_SelectedValueChanged(sender As Object, e As EventArgs) Handles SchemaId.SelectedValueChanged
        Try
            If bLoading Then Exit Sub
            If IsNothing(SchemaId.SelectedItem) Then
                CategoriesGrid.DataSource = Nothing
                Exit Sub
            End If
            With CategoriesGrid
                .AllowAddNewRow = False
                .AllowDeleteRow = True
                .AllowEditRow = True
                .AutoGenerateColumns = True
                .AllowColumnReorder = False
                .EnableGrouping = False
                .AutoSize = True
                .AutoScroll = True
            End With
            ' The chosen schema is stored on the current definition, so it stays linked to what
            ' the grid edits.
            GISDefinition.GISSchema = DirectCast(SchemaId.SelectedItem.DataBoundItem, GISSchema)
            ' Clearing DataSource first makes the grid regenerate its columns for the new list,
            ' rather than keeping the previous layout.
            CategoriesGrid.DataSource = Nothing
            If Not IsNothing(GISDefinition.GISSchema) Then
                CategoriesGrid.DataSource = GISDefinition.GISSchema.GISCategories
            End If
            CategoriesGrid.Columns("SchemaId").IsVisible = False
            CategoriesGrid.Columns("CategoryId").IsVisible = False
            ' Headers are Danish when Sys.Setup is "DK" in any letter case, and English otherwise.
            If Sys.Setup = "DK" Then CategoriesGrid.Columns("Sequence").HeaderText = "Nr." Else CategoriesGrid.Columns("Sequence").HeaderText = "Seq."

            CategoriesGrid.Columns("Sequence").MinWidth = 30
            CategoriesGrid.Columns("Sequence").MaxWidth = 40
            If Sys.Setup = "DK" Then CategoriesGrid.Columns("Category").HeaderText = "Kategori" Else CategoriesGrid.Columns("Category").HeaderText = "Category"
            CategoriesGrid.Columns("Category").MinWidth = 60
            CategoriesGrid.Columns("Category").MaxWidth = 200
            If Sys.Setup = "DK" Then CategoriesGrid.Columns("Description").HeaderText = "Beskrivelse" Else CategoriesGrid.Columns("Description").HeaderText = "Description"
            CategoriesGrid.Columns("Description").MinWidth = 65
            CategoriesGrid.Columns("Description").MaxWidth = 800
            ' Marking Description with DisplayedCells makes it the column that RadGridViewResize
            ' stretches to fill the free width.
            CategoriesGrid.Columns("Description").AutoSizeMode = Telerik.WinControls.UI.BestFitColumnMode.DisplayedCells
            CategoriesGrid.Columns("v").IsVisible = False
            ' When CategoryType is Values, v1 and v2 are hidden; any other type, including none
            ' selected, shows them. Column v is always hidden.
            If nz(CategoryType.SelectedValue, GISUtilities2.GIS.CategoryTypeDef.None) = GISUtilities2.GIS.CategoryTypeDef.Values Then
                CategoriesGrid.Columns("v1").IsVisible = False
                CategoriesGrid.Columns("v2").IsVisible = False
            Else
                CategoriesGrid.Columns("v1").IsVisible = True
                CategoriesGrid.Columns("v2").IsVisible = True
            End If

            CategoriesGrid.Columns("v1").MinWidth = 40
            CategoriesGrid.Columns("v2").MinWidth = 40

            CategoriesGrid.Columns("Symbol").HeaderText = "Symbol"
            CategoriesGrid.Columns("Symbol").MinWidth = 40
            If Sys.Setup = "DK" Then CategoriesGrid.Columns("PointColor").HeaderText = "Punkt" Else CategoriesGrid.Columns("PointColor").HeaderText = "Point"
            CategoriesGrid.Columns("PointColor").MinWidth = 40
            CategoriesGrid.Columns("PointColor").MaxWidth = 200
            If Sys.Setup = "DK" Then CategoriesGrid.Columns("PointSize").HeaderText = "- Størrelse" Else CategoriesGrid.Columns("PointSize").HeaderText = "- Size"
            CategoriesGrid.Columns("PointSize").MinWidth = 40
            CategoriesGrid.Columns("PointSize").MaxWidth = 80

            If Sys.Setup = "DK" Then CategoriesGrid.Columns("LineColor").HeaderText = "Linie" Else CategoriesGrid.Columns("LineColor").HeaderText = "Line"
            CategoriesGrid.Columns("LineColor").MinWidth = 40
            CategoriesGrid.Columns("LineColor").MaxWidth = 200
            If Sys.Setup = "DK" Then CategoriesGrid.Columns("LineWidth").HeaderText = "- Bredde" Else CategoriesGrid.Columns("LineWidth").HeaderText = "- Width"
            CategoriesGrid.Columns("LineWidth").MinWidth = 40
            CategoriesGrid.Columns("LineWidth").MaxWidth = 80

            If Sys.Setup = "DK" Then CategoriesGrid.Columns("FillColor").HeaderText = "Udfyldning" Else CategoriesGrid.Columns("FillColor").HeaderText = "Fill"
            CategoriesGrid.Columns("FillColor").MinWidth = 40
            CategoriesGrid.Columns("FillColor").MaxWidth = 200

            If Sys.Setup = "DK" Then CategoriesGrid.Columns("OutlineColor").HeaderText = "Rand" Else CategoriesGrid.Columns("OutlineColor").HeaderText = "Outline"
            CategoriesGrid.Columns("OutlineColor").MinWidth = 40
            CategoriesGrid.Columns("OutlineColor").MaxWidth = 200
            If Sys.Setup = "DK" Then CategoriesGrid.Columns("OutlineWidth").HeaderText = "- Bredde" Else CategoriesGrid.Columns("OutlineWidth").HeaderText = "- Width"
            CategoriesGrid.Columns("OutlineWidth").MinWidth = 40
            CategoriesGrid.Columns("OutlineWidth").MaxWidth = 80

            If Sys.Setup = "DK" Then CategoriesGrid.Columns("Count").HeaderText = "Antal" Else CategoriesGrid.Columns("Count").HeaderText = "Count"
            CategoriesGrid.Columns("Count").MinWidth = 40
            CategoriesGrid.Columns("Count").MaxWidth = 40

            If Sys.Setup = "DK" Then CategoriesGrid.Columns("Active").HeaderText = "Aktiv?" Else CategoriesGrid.Columns("Active").HeaderText = "Active?"
            CategoriesGrid.Columns("Active").MinWidth = 50
            CategoriesGrid.Columns("Active").MaxWidth = 50

            ' Sizing runs after all visibility and width settings, because it sums the widths of
            ' the visible columns.
            RadGridViewResize(CategoriesGrid)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try


    End Sub

    ''' <summary>
    ''' Gives the DisplayedCells column whatever width the parent leaves after the other visible
    ''' columns, with a floor of 60. It does nothing when the grid has no parent, and any error is
    ''' silently ignored.
    ''' </summary>
    Private Sub RadGridViewResize(ByVal RadGridView As RadGridView)
        Dim C As GridViewColumn
        Dim Cd As GridViewColumn = Nothing

        If IsNothing(RadGridView.Parent) Then Exit Sub
        Dim W As Integer = CInt(RadGridView.Parent.Width)
        Dim WD As Integer = 0
        Try
            WD = 0
            ' Fixed columns add their widths to WD. If more than one visible column uses
            ' DisplayedCells, the last one becomes Cd.
            For Each C In RadGridView.Columns
                If C.IsVisible Then
                    If C.AutoSizeMode = BestFitColumnMode.DisplayedCells Then
                        Cd = C
                    Else
                        WD += C.Width
                    End If
                End If
            Next C
            ' The allowance taken off W is 38 when the vertical scrollbar is visible and 16
            ' otherwise. For example, a parent 800 wide with a visible scrollbar gives W = 762.
            If RadGridView.GridViewElement.TableElement.VScrollBar.Visibility = Telerik.WinControls.ElementVisibility.Visible Then
                W -= 38
            Else
                W -= 16
            End If
            If Not IsNothing(Cd) Then
                ' With W = 762 and WD = 500, the stretch column gets 262. With WD = 750, the
                ' result would be 12, which is raised to 60. With WD of 762 or more, it is set
                ' straight to 60.
                If WD < W Then
                    Cd.Width = W - WD
                    If Cd.Width < 60 Then Cd.Width = 60
                Else
                    Cd.Width = 60
                End If
            End If

        Catch ex As Exception

        End Try

    End Sub


End Class
