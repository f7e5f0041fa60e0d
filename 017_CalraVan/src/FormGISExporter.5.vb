' Backs the GIS exporter form: it switches style controls on or off to suit the chosen geometry,
' switches between a short and a tall floating layout, copies every setting into a GIS and
' GISDefinition and saves them, and closes the form. The WKT-type handler works out a geometry
' filter from the shape type and then uses it to pick which label and control pairs are enabled.
' Toggling the view resizes the floating dock window and then runs the resize handler again so the
' text boxes and the category grid fit. Saving reads numbers through GetValue, which falls back to
' a default when the input is blank or invalid, and can also rename the chosen schema.
Option Compare Text
#Region "Imports directives"
Imports System.ComponentModel
Imports GISUtilities2
Imports GISUtilities2.GIS
Imports MetaDataUtilities2.MetaData
Imports PivotUtilities.Pivot
Imports Telerik.WinControls.UI
Imports Telerik.WinControls.UI.Docking
Imports UTF = Utilities.Strings
#End Region ' Imports directives

Partial Public Class FormGISExporter
    Inherits RadForm


    ''' <summary>
    ''' Call back handling changing selection of shapetype
    ''' </summary>
    Private Sub WKTType_SelectedIndexChanged(sender As Object, e As EventArgs) Handles WKTType.SelectedIndexChanged
        ' Stays empty when the shape type is unset or has no WKT, such as values 7 and 8; an empty
        ' filter enables every style control below.
        Dim GeometryFilter As String = ""
        ' Any exception is swallowed without a message, so the controls keep whatever enabled
        ' state they had already reached.
        Try
            If IsNothing(ShapeType.SelectedValue) Then
            ElseIf ShapeType.SelectedValue = GIS.ShapeTypeDef.Area Then
                ' For areas the filter is whatever the WKTType combo holds, so the enabled set
                ' follows that selection directly.
                GeometryFilter = UTF.nz(WKTType.SelectedValue, "")

            ElseIf ShapeType.SelectedValue = GIS.ShapeTypeDef.Polyline Then
                ' nz turns a null LineType into 1, so only an explicit 0 gives LineString; a null
                ' or any other value gives Polygon.
                If UTF.nz(LineType.SelectedValue, 1) = 0 Then
                    GeometryFilter = "LineString"
                Else
                    GeometryFilter = "Polygon"
                End If

            ElseIf ShapeType.SelectedValue = GIS.ShapeTypeDef.Point Then
                GeometryFilter = "Polygon"

            ElseIf ShapeType.SelectedValue = GIS.ShapeTypeDef.GridPoint Then
                GeometryFilter = "LineString"

            ElseIf ShapeType.SelectedValue = GIS.ShapeTypeDef.GridArea Then
                GeometryFilter = "Polygon"


                'Point Level - no WKT

            ElseIf ShapeType.SelectedValue = 7 Then

            ElseIf ShapeType.SelectedValue = 8 Then

            ElseIf ShapeType.SelectedValue = GIS.ShapeTypeDef.LineValue Then
                GeometryFilter = "Polygon"

            ElseIf ShapeType.SelectedValue = GIS.ShapeTypeDef.PolylineValue Then
                GeometryFilter = "Polygon"

            ElseIf ShapeType.SelectedValue = 20 Then
                GeometryFilter = "Polygon"
            End If

            ' Option Compare Text makes these tests ignore case, so "Polygon" takes the POLYGON
            ' branch. A filter that matches none of the four branches, such as "LineString",
            ' leaves every control as it was.
            If GeometryFilter = "" Then
                lMarker.Enabled = True : Marker.Enabled = True
                lPointColor.Enabled = True : PointColor.Enabled = True
                lPointSize.Enabled = True : PointSize.Enabled = True
                lLineColor.Enabled = True : LineColor.Enabled = True
                lLineWidth.Enabled = True : LineWidth.Enabled = True
                lFillColor.Enabled = True : FillColor.Enabled = True
                lEnableOutline.Enabled = True : EnableOutline.Enabled = True
                lOutlineColor.Enabled = True : OutlineColor.Enabled = True
                lOutlineWidth.Enabled = True : OutlineWidth.Enabled = True
                lPointStat1Column.Enabled = True : PointStat1Column.Enabled = True
                lPointStat2Column.Enabled = True : PointStat2Column.Enabled = True
                lPointCFactorColumn.Enabled = True : PointCFactorColumn.Enabled = True
                lPointTotalLengthColumn.Enabled = True : PointTotalLengthColumn.Enabled = True
                lPointAccuracyDistance.Enabled = True : PointAccuracyDistance.Enabled = True
                lPointAccuracyAngle.Enabled = True : PointAccuracyAngle.Enabled = True
            ElseIf GeometryFilter = "POINT" Then
                ' Points get marker, colour, size and outline settings, and only the first
                ' statistic column.
                lMarker.Enabled = True : Marker.Enabled = True
                lPointColor.Enabled = True : PointColor.Enabled = True
                lPointSize.Enabled = True : PointSize.Enabled = True
                lLineColor.Enabled = False : LineColor.Enabled = False
                lLineWidth.Enabled = False : LineWidth.Enabled = False
                lFillColor.Enabled = False : FillColor.Enabled = False
                lEnableOutline.Enabled = True : EnableOutline.Enabled = True
                lOutlineColor.Enabled = True : OutlineColor.Enabled = True
                lOutlineWidth.Enabled = True : OutlineWidth.Enabled = True
                lPointStat1Column.Enabled = True : PointStat1Column.Enabled = True
                lPointStat2Column.Enabled = False : PointStat2Column.Enabled = False
                lPointCFactorColumn.Enabled = False : PointCFactorColumn.Enabled = False
                lPointTotalLengthColumn.Enabled = False : PointTotalLengthColumn.Enabled = False
                lPointAccuracyDistance.Enabled = False : PointAccuracyDistance.Enabled = False
                lPointAccuracyAngle.Enabled = False : PointAccuracyAngle.Enabled = False

            ElseIf GeometryFilter = "POLYLINE" Then
                ' Lines get colour and width plus every point statistic and accuracy field, but no
                ' marker, fill or outline.
                lMarker.Enabled = False : Marker.Enabled = False
                lPointColor.Enabled = False : PointColor.Enabled = False
                lPointSize.Enabled = False : PointSize.Enabled = False
                lLineColor.Enabled = True : LineColor.Enabled = True
                lLineWidth.Enabled = True : LineWidth.Enabled = True
                lFillColor.Enabled = False : FillColor.Enabled = False
                lEnableOutline.Enabled = False : EnableOutline.Enabled = False
                lOutlineColor.Enabled = False : OutlineColor.Enabled = False
                lOutlineWidth.Enabled = False : OutlineWidth.Enabled = False
                lPointStat1Column.Enabled = True : PointStat1Column.Enabled = True
                lPointStat2Column.Enabled = True : PointStat2Column.Enabled = True
                lPointCFactorColumn.Enabled = True : PointCFactorColumn.Enabled = True
                lPointTotalLengthColumn.Enabled = True : PointTotalLengthColumn.Enabled = True
                lPointAccuracyDistance.Enabled = True : PointAccuracyDistance.Enabled = True
                lPointAccuracyAngle.Enabled = True : PointAccuracyAngle.Enabled = True

            ElseIf GeometryFilter = "POLYGON" Then
                ' Polygons get only fill and outline styling; all point statistic and accuracy
                ' fields are turned off.
                lMarker.Enabled = False : Marker.Enabled = False
                lPointColor.Enabled = False : PointColor.Enabled = False
                lPointSize.Enabled = False : PointSize.Enabled = False
                lLineColor.Enabled = False : LineColor.Enabled = False
                lLineWidth.Enabled = False : LineWidth.Enabled = False
                lFillColor.Enabled = True : FillColor.Enabled = True
                lEnableOutline.Enabled = True : EnableOutline.Enabled = True
                lOutlineColor.Enabled = True : OutlineColor.Enabled = True
                lOutlineWidth.Enabled = True : OutlineWidth.Enabled = True
                lPointStat1Column.Enabled = False : PointStat1Column.Enabled = False
                lPointStat2Column.Enabled = False : PointStat2Column.Enabled = False
                lPointCFactorColumn.Enabled = False : PointCFactorColumn.Enabled = False
                lPointTotalLengthColumn.Enabled = False : PointTotalLengthColumn.Enabled = False
                lPointAccuracyDistance.Enabled = False : PointAccuracyDistance.Enabled = False
                lPointAccuracyAngle.Enabled = False : PointAccuracyAngle.Enabled = False
            End If ' GeometryFilter = ""
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Flips between the two layouts each time it is clicked.
    ''' </summary>
    Private Sub bToggleView_Click(sender As Object, e As EventArgs) Handles bToggleView.Click
        If DisplayType = GISExporterDisplayType.Simple Then
            SetDisplayType(GISExporterDisplayType.Advanced)
        Else
            SetDisplayType(GISExporterDisplayType.Simple)
        End If
        ' Runs the resize logic straight away so the grid and text boxes fit the new window
        ' height.
        FormGISExporter_Resize(sender, e)

    End Sub
    ''' <summary>
    ''' Floats the host dock window at a fixed size for the layout and sets the toggle caption:
    ''' "&gt;&gt;" offers the advanced view and "&lt;&lt;" offers the simple one.
    ''' </summary>
    Public Sub SetDisplayType(DisplayType As GISExporterDisplayType)
        Dim Window As DockWindow
        Dim Rect As Rectangle
        Try
            ' The dock window is found by the name of the form's parent. If there is no parent,
            ' the exception is swallowed, and because DisplayType is set only after this lookup it
            ' keeps its old value.
            Window = GlobalSettings.cFormMain.DockMain.DockWindows(Me.Parent.Name)
            Me.DisplayType = DisplayType

            If DisplayType = GISExporterDisplayType.Simple Then
                bToggleView.Text = ">>"
                ' The window keeps its current top-left corner and a width of 578; only the height
                ' changes, 305 for simple and 732 for advanced.
                Rect = New Rectangle(Window.ParentForm.Left, Window.ParentForm.Top, 578, 305)
            ElseIf DisplayType = GISExporterDisplayType.Advanced Then
                bToggleView.Text = "<<"
                Rect = New Rectangle(Window.ParentForm.Left, Window.ParentForm.Top, 578, 732)
            End If
            ' Refloats the window at the new rectangle, which raises Resize on this form.
            GlobalSettings.cFormMain.DockMain.FloatWindow(Window, Rect)

        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Runs on every resize and page change to tidy text selections and refit the category grid.
    ''' </summary>
    Private Sub FormGISExporter_Resize(sender As Object, e As EventArgs) Handles Me.Resize
        Try
            ' Select(0, 0) moves the caret to the start and clears any highlighted text in the
            ' Table and GISFile boxes.
            Table.Select(0, 0)
            GISFile.Select(0, 0)
            RadGridViewResize(CategoriesGrid)
        Catch ex As Exception
            ' Unlike the WKT and layout handlers, errors here are shown to the user in full.
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' A newly shown page gets the same layout fix-up as a resize.
    ''' </summary>
    Private Sub RadPageView_SelectedPageChanged(sender As Object, e As EventArgs) Handles RadPageView.SelectedPageChanged
        FormGISExporter_Resize(sender, e)
    End Sub


    ''' <summary>
    ''' Copies every control value onto the selected GIS and its definition, saves both, and renames
    ''' the schema if its text was edited.
    ''' </summary>
    Private Sub bSave_Click(sender As Object, e As EventArgs) Handles bSave.Click
        Dim GIS As GIS
        Dim GISDefinition As GISDefinition
        Dim Extension As String = ""
        Try

            ' The local GIS is the item bound to the GISId combo, while Me.GIS and
            ' Me.GISDefinition are form fields used to find or hold the definition.
            GIS = GISId.SelectedItem.DataBoundItem
            GIS.DBName = DB.DBShort
            GIS.DB = DB
            GIS.GISFormat = GISFormat.SelectedValue
            GIS.GISApplication = GISApplication.SelectedValue

            ' On the first save no definition exists yet, so one is built from the selected GIS
            ' item and added to the form's GIS before its fields are filled in.
            If Me.GIS.GISDefinitions.Count = 0 Then
                Me.GISDefinition = New GISUtilities2.GISDefinition(GISId.SelectedItem.DataBoundItem)
                Me.GIS.GISDefinitions.Add(Me.GISDefinition)
            End If

            ' Every setting below goes into the form's current definition, whether it was just
            ' created or loaded earlier.
            GISDefinition = Me.GISDefinition
            GISDefinition.DTab = DTab
            GISDefinition.ShapeType = ShapeType.SelectedValue

            GISDefinition.GISFile = GISFile.Text
            GISDefinition.FormRelationId = Me.FormData.metaFormRelation.FormRelationId
            GISDefinition.SQL = Me.FormData.SQLSelect

            GISDefinition.MetaTable = Me.FormData.metaDBTable


            GISDefinition.Title = Title.Text
            GISDefinition.Description = Description.Text
            GISDefinition.Table = Table.Text
            GISDefinition.Overwrite = Overwrite.Checked
            GISDefinition.InEpsgColumn = InProjectionColumn.SelectedValue
            GISDefinition.InEpsg = InEpsg.SelectedValue

            GISDefinition.XColumn = XColumn.SelectedValue
            GISDefinition.YColumn = YColumn.SelectedValue
            GISDefinition.ZColumn = ZColumn.SelectedValue

            GISDefinition.WKTColumn = WKTColumn.SelectedValue
            GISDefinition.WKTPreference = WKTPreference.Checked
            GISDefinition.ADRColumn = ADRColumn.SelectedValue
            GISDefinition.PostalCodeColumn = PostalCodeColumn.SelectedValue

            GISDefinition.OutEpsg = OutEpsg.SelectedValue
            ' Scale fields fall back to 1 when blank or not numeric, so an empty box leaves
            ' coordinates unscaled.
            GISDefinition.XScale = GetValue(XScale.Text, 1)
            GISDefinition.YScale = GetValue(YScale.Text, 1)
            GISDefinition.ZScale = GetValue(ZScale.Text, 1)

            GISDefinition.StartTimeColumn = StartTimeColumn.SelectedValue
            GISDefinition.EndTimeColumn = EndTimeColumn.SelectedValue
            GISDefinition.DataList = DataList.Text

            GISDefinition.Label = Label.Text
            GISDefinition.LabelsInFolder = LabelsInFolder.Checked
            GISDefinition.BalloonStyle = BalloonStyle.Text

            GISDefinition.Marker = Marker.SelectedValue
            GISDefinition.PointColor = PointColor.Value
            ' Size and width values are assigned straight from the text, without GetValue.
            GISDefinition.PointSize = PointSize.Text
            GISDefinition.LineColor = LineColor.Value
            GISDefinition.LineWidth = LineWidth.Text
            GISDefinition.FillColor = FillColor.Value
            GISDefinition.EnableOutline = EnableOutline.Checked
            GISDefinition.OutlineColor = OutlineColor.Value
            GISDefinition.OutlineWidth = OutlineWidth.Text

            GISDefinition.LabelFont = UTF.GetFont(LabelFont.Text)
            GISDefinition.LabelForeColor = LabelFontColor.Value
            GISDefinition.LabelPosition = LabelPosition.SelectedValue
            GISDefinition.LabelAllowOverlab = LabelAllowOverLap.Checked

            GISDefinition.CategoryColumn = CategoryColumn.SelectedValue
            GISDefinition.CategoryType = CategoryType.SelectedValue
            ' A blank or invalid maximum gives 5 categories.
            GISDefinition.CategoryMaxItems = GetValue(CategoryMaxItems.Text, 5)

            GISDefinition.SchemaId = SchemaId.SelectedValue
            GISDefinition.WKTType = WKTType.SelectedValue
            GISDefinition.PointLevelType = PointLevelType.SelectedValue
            ' Level and accuracy fields have no explicit default, so blank input stores 0.
            GISDefinition.PointLevel = GetValue(PointLevel.Text)
            GISDefinition.PointValueColumn = PointValueColumn.SelectedValue
            GISDefinition.PointValueScale = GetValue(PointValueScale.Text, 1)
            GISDefinition.PointStat1Column = PointStat1Column.SelectedValue
            GISDefinition.PointStat2Column = PointStat2Column.SelectedValue
            GISDefinition.PointCFactorColumn = PointCFactorColumn.SelectedValue
            GISDefinition.PointTotalLengthColumn = PointTotalLengthColumn.SelectedValue
            GISDefinition.PointAccuracyDistance = GetValue(PointAccuracyDistance.Text)
            GISDefinition.PointAccuracyAngle = GetValue(PointAccuracyAngle.Text)
            GISDefinition.LineX1Column = LineX1Column.SelectedValue
            GISDefinition.LineY1Column = LineY1Column.SelectedValue
            GISDefinition.LineX2Column = LineX2Column.SelectedValue
            GISDefinition.LineY2Column = LineY2Column.SelectedValue
            GISDefinition.LineLevelType = LineLevelType.SelectedValue
            GISDefinition.LineLevel = GetValue(LineLevel.Text)

            GISDefinition.LineType = LineType.SelectedValue
            GISDefinition.PolylineValueColumn = PolylineValueColumn.SelectedValue
            GISDefinition.PolylineLevelType = PolylineLevelType.SelectedValue
            GISDefinition.PolylineLevel = GetValue(PolylineLevel.Text)
            GISDefinition.PolylineBreakColumn1 = PolylineBreakColumn1.SelectedValue
            GISDefinition.PolylineBreakColumn2 = PolylineBreakColumn2.SelectedValue
            GISDefinition.PolylineOffsetColumn1 = PolylineOffsetColumn1.SelectedValue
            GISDefinition.PolylineOffsetColumn2 = PolylineOffsetColumn2.SelectedValue
            GISDefinition.CircleLevelType = CircleLevelType.SelectedValue
            GISDefinition.CircleLevel = GetValue(CircleLevel.Text)

            GISDefinition.CircleValueColumnRadius = CircleValueColumnRadius.SelectedValue
            GISDefinition.CircleValueScaleRadius = GetValue(CircleValueScaleRadius.Text, 1)

            GISDefinition.CircleValueColumnHeight = CircleValueColumnHeight.SelectedValue
            GISDefinition.CircleValueScaleHeight = GetValue(CircleValueScaleHeight.Text, 1)
            GISDefinition.CylinderLevelColumn1 = CylinderLevelColumn1.SelectedValue
            GISDefinition.CylinderLevelColumn2 = CylinderLevelColumn2.SelectedValue
            GISDefinition.CylinderValueColumn1 = CylinderValueColumn1.SelectedValue
            GISDefinition.CylinderValueColumn2 = CylinderValueColumn2.SelectedValue
            GISDefinition.CylinderValueScale = GetValue(CylinderValueScale.Text, 1)
            GISDefinition.SphereLevelColumn = SphereLevelColumn.SelectedValue
            GISDefinition.SphereValueColumn = SphereValueColumn.SelectedValue
            GISDefinition.SphereValueScale = GetValue(SphereValueScale.Text, 1)


            ' The GIS record is saved first and its definition second.
            GIS.Save()
            GISDefinition.Save()


            'Update Schema Name
            If Not IsNothing(SchemaId.SelectedValue) Then
                ' The schema combo's typed text is compared with the bound schema's name; only
                ' when they differ is the row updated and the dataset saved.
                Dim Schema As GISSchema
                Schema = SchemaId.SelectedItem.DataBoundItem
                If Schema.Schema <> SchemaId.Text Then
                    Schema.Schema = SchemaId.Text
                    Schema.UpdateRow()
                    GISList.GISDataSet.Save(Nothing)
                    ' The data source is cleared and then reassigned so the combo rebuilds its
                    ' items and shows the new name.
                    SchemaId.DataSource = Nothing
                    SchemaId.ValueMember = "SchemaId"
                    SchemaId.DisplayMember = "Schema"
                    SchemaId.DataSource = GISList.GISSchemas
                    ' The schema is selected again by id, because rebinding would otherwise lose
                    ' the user's choice.
                    SchemaId.SelectedValue = Schema.SchemaId

                End If
            End If

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub
    ''' <summary>
    ''' Turns text or a boxed value into a Single. Nothing or DBNull gives DefaultValue, and a
    ''' string that IsNumeric rejects, such as an empty string or "abc", also gives DefaultValue.
    ''' </summary>
    Private Function GetValue(ByVal Value As Object, Optional ByVal DefaultValue As Single = 0) As Single
        If IsDBNull(Value) OrElse IsNothing(Value) Then
            Return DefaultValue
        ElseIf TypeOf (Value) Is String Then
            ' UTF.change is called with "," and "." before parsing, because Val accepts only a
            ' period as the decimal point: Val("2,5") gives 2, while Val("2.5") gives 2.5.
            UTF.change(Value, ",", ".")
            If IsNumeric(Value) Then
                ' Val reads the string from its start, and the result is narrowed to Single when
                ' it is returned.
                Return Val(Value)
            Else
                Return DefaultValue
            End If
        ElseIf IsNumeric(Value) Then
            ' Values that are numeric but not strings, such as a Double, are converted to Single
            ' as they are returned.
            Return Value
        Else
            Return Value
        End If
    End Function
    Private Sub bExit_Click(sender As Object, e As EventArgs) Handles bExit.Click
        ' A form with no parent is closed directly; a docked form closes its HostWindow instead.
        If IsNothing(Me.Parent) Then
            Me.Close()
        Else
            CType(Me.Parent, HostWindow).Close()

        End If
    End Sub

End Class
