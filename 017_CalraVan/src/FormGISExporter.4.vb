' Sets which tab pages and input controls of the GIS export form can be used, and which symbols
' the marker picker offers, from the selected output format, target application and shape type. A
' single routine reads GISFormat, GISApplication and ShapeType. It then sets Enabled on each page
' and on each label/control pair, and rebuilds the Marker list from SymbolTab. SymbolTab is
' cleared and refilled on every call, and Marker keeps its previous selection across the rebuild
' when the new list still holds that value. The enabled state reflects the selections only as they
' were when the routine last ran, so it has to run again after any of them changes. Option Compare
' Text makes every string comparison with = in this file case-insensitive.
Option Compare Text

Imports DBUtilities.dbMisc
Imports GISUtilities2
Imports GISUtilities2.GIS
Imports Utilities.Strings

Partial Public Class FormGISExporter
    Inherits Telerik.WinControls.UI.RadForm

#Region "Toogle"
    ''' <summary>
    ''' Each block below writes Enabled for a fixed set of controls and reads only the current
    ''' selections. Calling it twice with the same selections gives the same result, except that the
    ''' marker list is rebuilt each time. A format value that none of the branches match leaves the
    ''' pages as they were, along with the ShapeType-dependent column controls.
    ''' </summary>
    Private Sub ToogleFields()
        Try
            ' Shape combined with the JUPITER application is tested before plain Shape, so this
            ' pair gets the Style and Category pages while any other Shape export has them
            ' disabled. Both conditions are evaluated here, because the operator is And rather
            ' than AndAlso.
            If GISFormat.SelectedValue = GISUtilities2.GIS.FormatTypeDef.Shape And GISApplication.SelectedValue = GISUtilities2.GIS.ApplicationTypeDef.JUPITER Then
                pgData.Enabled = True
                pgStyle.Enabled = True
                pgCategory.Enabled = True
                pgPoint.Enabled = True
                pgLine.Enabled = True
                pgPolyline.Enabled = True
                pgCircle.Enabled = True
                pgCylinder.Enabled = False
                pgSphere.Enabled = False
            ElseIf GISFormat.SelectedValue = GIS.FormatTypeDef.Shape Then
                pgData.Enabled = True
                pgStyle.Enabled = False
                pgCategory.Enabled = False
                pgPoint.Enabled = True
                pgLine.Enabled = True
                pgPolyline.Enabled = True
                pgCircle.Enabled = True
                pgCylinder.Enabled = False
                pgSphere.Enabled = False
            ElseIf GISFormat.SelectedValue = GIS.FormatTypeDef.Kml Then
                pgData.Enabled = True
                pgStyle.Enabled = True
                pgCategory.Enabled = True
                pgPoint.Enabled = True
                pgLine.Enabled = True
                pgPolyline.Enabled = True
                pgCircle.Enabled = True
                pgCylinder.Enabled = True
                pgSphere.Enabled = True
            ElseIf GISFormat.SelectedValue = GIS.FormatTypeDef.Geojson Then
                pgData.Enabled = True
                pgStyle.Enabled = True
                pgCategory.Enabled = True
                pgPoint.Enabled = True
                pgLine.Enabled = True
                pgPolyline.Enabled = True
                pgCircle.Enabled = True
                pgCylinder.Enabled = False
                pgSphere.Enabled = False
            End If

            ' The symbol table is emptied on every call and refilled only for Kml and Geojson, so
            ' it stays empty for Shape and for any other format.
            SymbolTab.Clear()
            ' The current marker value is captured before the data source is replaced, so it can
            ' be put back at 116. A null selection becomes an empty string through nz.
            Dim s As String = CStr(nz(Marker.SelectedValue, ""))
            ' For Kml, each row stores an icon address as the value and a readable name as the
            ' display text. The address is what Marker.SelectedValue returns.
            If GISFormat.SelectedValue = GISUtilities2.GIS.FormatTypeDef.Kml Then
                Marker.Font = New System.Drawing.Font("Segoe UI", 8, FontStyle.Regular)
                ' The first of the 41 Kml rows has an empty value and the name "None". A blank
                ' previous selection therefore maps back to this row.
                AddDataRow(SymbolTab, "", "None")
                AddDataRow(SymbolTab, "http://maps.google.com/mapfiles/kml/pushpin/ylw-pushpin.png", "Pushpin")
                AddDataRow(SymbolTab, "http://maps.google.com/mapfiles/kml/shapes/placemark_square.png", "Square")
                AddDataRow(SymbolTab, "http://maps.google.com/mapfiles/kml/shapes/placemark_circle.png", "Circle")
                AddDataRow(SymbolTab, "http://maps.google.com/mapfiles/kml/shapes/donut.png", "Donut")
                AddDataRow(SymbolTab, "http://maps.google.com/mapfiles/kml/shapes/shaded_dot.png", "Dot")
                AddDataRow(SymbolTab, "http://maps.google.com/mapfiles/kml/shapes/camera.png", "Camera")
                AddDataRow(SymbolTab, "http://maps.google.com/mapfiles/kml/shapes/cabs.png", "Car")
                AddDataRow(SymbolTab, "http://maps.google.com/mapfiles/kml/paddle/A.png", "Paddle A")
                AddDataRow(SymbolTab, "http://maps.google.com/mapfiles/kml/paddle/B.png", "Paddle B")
                AddDataRow(SymbolTab, "http://maps.google.com/mapfiles/kml/paddle/C.png", "Paddle C")
                AddDataRow(SymbolTab, "http://maps.google.com/mapfiles/kml/paddle/D.png", "Paddle D")
                AddDataRow(SymbolTab, "http://maps.google.com/mapfiles/kml/paddle/E.png", "Paddle E")
                AddDataRow(SymbolTab, "http://maps.google.com/mapfiles/kml/paddle/F.png", "Paddle F")
                AddDataRow(SymbolTab, "http://maps.google.com/mapfiles/kml/paddle/G.png", "Paddle G")
                AddDataRow(SymbolTab, "http://maps.google.com/mapfiles/kml/paddle/H.png", "Paddle H")
                AddDataRow(SymbolTab, "http://maps.google.com/mapfiles/kml/paddle/I.png", "Paddle I")
                AddDataRow(SymbolTab, "http://maps.google.com/mapfiles/kml/paddle/J.png", "Paddle J")
                AddDataRow(SymbolTab, "http://maps.google.com/mapfiles/kml/paddle/K.png", "Paddle K")
                AddDataRow(SymbolTab, "http://maps.google.com/mapfiles/kml/paddle/L.png", "Paddle L")
                AddDataRow(SymbolTab, "http://maps.google.com/mapfiles/kml/paddle/M.png", "Paddle M")
                AddDataRow(SymbolTab, "http://maps.google.com/mapfiles/kml/paddle/N.png", "Paddle N")
                AddDataRow(SymbolTab, "http://maps.google.com/mapfiles/kml/paddle/O.png", "Paddle O")
                AddDataRow(SymbolTab, "http://maps.google.com/mapfiles/kml/paddle/P.png", "Paddle P")
                AddDataRow(SymbolTab, "http://maps.google.com/mapfiles/kml/paddle/Q.png", "Paddle Q")
                AddDataRow(SymbolTab, "http://maps.google.com/mapfiles/kml/paddle/R.png", "Paddle R")
                AddDataRow(SymbolTab, "http://maps.google.com/mapfiles/kml/paddle/S.png", "Paddle S")
                AddDataRow(SymbolTab, "http://maps.google.com/mapfiles/kml/paddle/T.png", "Paddle T")
                AddDataRow(SymbolTab, "http://maps.google.com/mapfiles/kml/paddle/U.png", "Paddle U")
                AddDataRow(SymbolTab, "http://maps.google.com/mapfiles/kml/paddle/V.png", "Paddle V")
                AddDataRow(SymbolTab, "http://maps.google.com/mapfiles/kml/paddle/X.png", "Paddle X")
                AddDataRow(SymbolTab, "http://maps.google.com/mapfiles/kml/paddle/Y.png", "Paddle Y")
                AddDataRow(SymbolTab, "http://maps.google.com/mapfiles/kml/paddle/1.png", "Paddle 1")
                AddDataRow(SymbolTab, "http://maps.google.com/mapfiles/kml/paddle/2.png", "Paddle 2")
                AddDataRow(SymbolTab, "http://maps.google.com/mapfiles/kml/paddle/3.png", "Paddle 3")
                AddDataRow(SymbolTab, "http://maps.google.com/mapfiles/kml/paddle/4.png", "Paddle 4")
                AddDataRow(SymbolTab, "http://maps.google.com/mapfiles/kml/paddle/5.png", "Paddle 5")
                AddDataRow(SymbolTab, "http://maps.google.com/mapfiles/kml/paddle/6.png", "Paddle 6")
                AddDataRow(SymbolTab, "http://maps.google.com/mapfiles/kml/paddle/7.png", "Paddle 7")
                AddDataRow(SymbolTab, "http://maps.google.com/mapfiles/kml/paddle/8.png", "Paddle 8")
                AddDataRow(SymbolTab, "http://maps.google.com/mapfiles/kml/paddle/9.png", "Paddle 9")
            ElseIf GISFormat.SelectedValue = GISUtilities2.GIS.FormatTypeDef.Geojson Then
                ' For Geojson, the marker list is drawn in a symbol font, and its dropdown element
                ' gets the same font so that the open list shows glyphs instead of plain letters.
                Marker.Font = New System.Drawing.Font("MapInfo Symbols", 12, FontStyle.Regular)
                Marker.DropDownListElement.Font = Marker.Font
                Dim markerId As Integer
                ' The codes 32 to 68 give 37 rows, each holding the code as text for the value and
                ' the matching character for the display. For example, 40 is stored as "40" and
                ' shown as Chr(40) rendered in the symbol font.
                For markerId = 32 To 68
                    AddDataRow(SymbolTab, CStr(markerId), Chr(markerId).ToString)
                Next
            ElseIf GISFormat.SelectedValue = GISUtilities2.GIS.FormatTypeDef.Shape Then
                ' Shape exports get no symbol rows. The text is cleared so that no stale marker
                ' name stays visible over the empty list.
                Marker.Font = New System.Drawing.Font("Segoe UI", 8, FontStyle.Regular)
                Marker.Text = ""
            End If
            ' Marker is bound to the result of Copy() and not to SymbolTab itself, so the Clear at
            ' the start of the next call works on the shared table rather than on the list
            ' currently bound.
            Marker.DataSource = SymbolTab.Copy()
            ' Url and Name must match the column names used by AddDataRow for SymbolTab.
            ' ValueMember and DisplayMember are set after DataSource, so the binding resolves
            ' against the new rows.
            Marker.ValueMember = "Url"
            Marker.DisplayMember = "Name"
            ' The earlier selection is restored only when its value exists in the new list. For
            ' example, a Kml icon address kept after switching to Geojson matches none of the
            ' codes "32" to "68".
            Marker.SelectedValue = s

            ' These line-level controls are enabled up front, and the line block from 362 sets
            ' their final state. In the non-Kml branch that block does not touch LineLevel, so
            ' this line is what leaves LineLevel enabled for Shape and Geojson.
            lLineLevel.Enabled = True
            LineLevel.Enabled = True
            lLineLevelType.Enabled = True
            LineLevelType.Enabled = True
            lLineType.Enabled = True
            LineType.Enabled = True
            ' Kml branch. It enables the time, description, balloon and link controls, keeps the
            ' output EPSG disabled, and turns off label position and overlap. The non-Kml branch
            ' at 227 does roughly the opposite.
            If GISFormat.SelectedValue = GIS.FormatTypeDef.Kml Then
                lInProjectionColumn.Enabled = True
                InProjectionColumn.Enabled = True
                lInEpsg.Enabled = True
                InEpsg.Enabled = True
                lLabelsInFolder.Enabled = True
                LabelsInFolder.Enabled = True
                ' With an unknown shape type, every source column is offered, including the
                ' address and postal code columns. Only the Kml branch enables those two.
                If ShapeType.SelectedValue = ShapeTypeDef.unknown Then
                    lXColumn.Enabled = True
                    XColumn.Enabled = True
                    lYColumn.Enabled = True
                    YColumn.Enabled = True
                    lZColumn.Enabled = True
                    ZColumn.Enabled = True
                    lWKTColumn.Enabled = True
                    WKTColumn.Enabled = True
                    lADRColumn.Enabled = True
                    ADRColumn.Enabled = True
                    lPostalCodeColumn.Enabled = True
                    PostalCodeColumn.Enabled = True
                ElseIf ShapeType.SelectedValue = ShapeTypeDef.point Or ShapeType.SelectedValue = ShapeTypeDef.pointz Then
                    lXColumn.Enabled = False
                    XColumn.Enabled = False
                    lYColumn.Enabled = False
                    YColumn.Enabled = False
                    lZColumn.Enabled = False
                    ZColumn.Enabled = False
                    lWKTColumn.Enabled = False
                    WKTColumn.Enabled = False
                    lADRColumn.Enabled = False
                    ADRColumn.Enabled = False
                    lPostalCodeColumn.Enabled = False
                    PostalCodeColumn.Enabled = False
                ElseIf ShapeType.SelectedValue = ShapeTypeDef.line Or ShapeType.SelectedValue = GIS.ShapeTypeDef.pointm Then
                    lXColumn.Enabled = True
                    XColumn.Enabled = True
                    lYColumn.Enabled = True
                    YColumn.Enabled = True
                    lZColumn.Enabled = True
                    ZColumn.Enabled = True
                    lWKTColumn.Enabled = False
                    WKTColumn.Enabled = False
                    lADRColumn.Enabled = False
                    ADRColumn.Enabled = False
                    lPostalCodeColumn.Enabled = False
                    PostalCodeColumn.Enabled = False
                End If
                ' The output EPSG stays disabled for Kml, while the input projection controls
                ' above stay enabled.
                lOutEpsg.Enabled = False
                OutEpsg.Enabled = False
                lXScale.Enabled = True
                XScale.Enabled = True
                lYScale.Enabled = True
                YScale.Enabled = True
                lZScale.Enabled = True
                ZScale.Enabled = True
                ' Start and end time columns can be chosen only in this Kml branch; the other
                ' branch disables them at 281.
                lStartTimeColumn.Enabled = True
                StartTimeColumn.Enabled = True
                lEndTimeColumn.Enabled = True
                EndTimeColumn.Enabled = True
                lTitle.Enabled = True
                Title.Enabled = True
                lDescription.Enabled = True
                Description.Enabled = True
                bUpdateDescription.Enabled = True
                lLabelsInFolder.Enabled = True
                LabelsInFolder.Enabled = True
                lBalloonStyle.Enabled = True
                BalloonStyle.Enabled = True
                bClearBallonStyle.Enabled = True
                bHTMLSample.Enabled = True
                lLinkFields.Enabled = True
                LinkFields.Enabled = True
                lTable.Enabled = True
                Table.Enabled = True
                lLabel.Enabled = True
                Label.Enabled = True
                bClearLabel.Enabled = True
                lLabelFields.Enabled = True
                LabelFields.Enabled = True
                lMarker.Enabled = True
                Marker.Enabled = True
                lPointColor.Enabled = True
                PointColor.Enabled = True
                lPointSize.Enabled = True
                PointSize.Enabled = True
                lLineColor.Enabled = True
                LineColor.Enabled = True
                lLineWidth.Enabled = True
                LineWidth.Enabled = True
                lFillColor.Enabled = True
                FillColor.Enabled = True
                lEnableOutline.Enabled = True
                EnableOutline.Enabled = True
                lOutlineColor.Enabled = True
                OutlineColor.Enabled = True
                lOutlineWidth.Enabled = True
                OutlineWidth.Enabled = True
                lLabelFont.Enabled = True
                LabelFont.Enabled = True
                ' Label position and overlap are disabled for Kml and enabled for the other
                ' formats at 335.
                lLabelPosition.Enabled = False
                LabelPosition.Enabled = False
                lLabelAllowOverlap.Enabled = False
                LabelAllowOverLap.Enabled = False
            Else
                lInProjectionColumn.Enabled = True
                InProjectionColumn.Enabled = True
                lInEpsg.Enabled = True
                InEpsg.Enabled = True

                ' Unlike Kml, an unknown shape type here offers X/Y/Z and WKT, but the address and
                ' postal code columns stay disabled.
                If ShapeType.SelectedValue = ShapeTypeDef.unknown Then
                    lXColumn.Enabled = True
                    XColumn.Enabled = True
                    lYColumn.Enabled = True
                    YColumn.Enabled = True
                    lZColumn.Enabled = True
                    ZColumn.Enabled = True
                    lWKTColumn.Enabled = True
                    WKTColumn.Enabled = True
                    lADRColumn.Enabled = False
                    ADRColumn.Enabled = False
                    lPostalCodeColumn.Enabled = False
                    PostalCodeColumn.Enabled = False
                ElseIf ShapeType.SelectedValue = ShapeTypeDef.point Or ShapeType.SelectedValue = ShapeTypeDef.pointz Then
                    lXColumn.Enabled = False
                    XColumn.Enabled = False
                    lYColumn.Enabled = False
                    YColumn.Enabled = False
                    lZColumn.Enabled = False
                    ZColumn.Enabled = False
                    lWKTColumn.Enabled = False
                    WKTColumn.Enabled = False
                    lADRColumn.Enabled = False
                    ADRColumn.Enabled = False
                    lPostalCodeColumn.Enabled = False
                    PostalCodeColumn.Enabled = False
                ElseIf ShapeType.SelectedValue = ShapeTypeDef.line Or ShapeType.SelectedValue = ShapeTypeDef.pointm Or ShapeType.SelectedValue = ShapeTypeDef.polygon Or ShapeType.SelectedValue = ShapeTypeDef.tin Then
                    lXColumn.Enabled = True
                    XColumn.Enabled = True
                    lYColumn.Enabled = True
                    YColumn.Enabled = True
                    lZColumn.Enabled = True
                    ZColumn.Enabled = True
                    lWKTColumn.Enabled = False
                    WKTColumn.Enabled = False
                    lADRColumn.Enabled = False
                    ADRColumn.Enabled = False
                    lPostalCodeColumn.Enabled = False
                    PostalCodeColumn.Enabled = False
                End If
                ' Non-Kml formats enable the output EPSG alongside the input projection.
                lOutEpsg.Enabled = True
                OutEpsg.Enabled = True
                lXScale.Enabled = True
                XScale.Enabled = True
                lYScale.Enabled = True
                YScale.Enabled = True
                lZScale.Enabled = True
                ZScale.Enabled = True
                ' Time columns, description, balloon style, folder labels and link fields are
                ' disabled for every non-Kml format.
                lStartTimeColumn.Enabled = False
                StartTimeColumn.Enabled = False
                lEndTimeColumn.Enabled = False
                EndTimeColumn.Enabled = False
                lTitle.Enabled = True
                Title.Enabled = True
                lDescription.Enabled = False
                Description.Enabled = False
                bUpdateDescription.Enabled = False
                lLabelsInFolder.Enabled = False
                LabelsInFolder.Enabled = False
                lBalloonStyle.Enabled = False
                BalloonStyle.Enabled = False
                bClearBallonStyle.Enabled = False
                bHTMLSample.Enabled = False
                lLinkFields.Enabled = False
                LinkFields.Enabled = False
                ' Shape is the only format that disables the Table control in this branch. Geojson
                ' and any other non-Kml format keep it enabled, and the label controls are enabled
                ' either way.
                If GISFormat.SelectedValue = GISUtilities2.GIS.FormatTypeDef.Shape Then
                    lTable.Enabled = False
                    Table.Enabled = False
                    lLabel.Enabled = True
                    Label.Enabled = True
                    bClearLabel.Enabled = True
                    lLabelFields.Enabled = True
                    LabelFields.Enabled = True
                Else
                    lTable.Enabled = True
                    Table.Enabled = True
                    lLabel.Enabled = True
                    Label.Enabled = True
                    bClearLabel.Enabled = True
                    lLabelFields.Enabled = True
                    LabelFields.Enabled = True
                End If
                lMarker.Enabled = True
                Marker.Enabled = True
                lPointColor.Enabled = True
                PointColor.Enabled = True
                lPointSize.Enabled = True
                PointSize.Enabled = True
                lLineColor.Enabled = True
                LineColor.Enabled = True
                lLineWidth.Enabled = True
                LineWidth.Enabled = True
                lFillColor.Enabled = True
                FillColor.Enabled = True
                lEnableOutline.Enabled = True
                EnableOutline.Enabled = True
                lOutlineColor.Enabled = True
                OutlineColor.Enabled = True
                lOutlineWidth.Enabled = True
                OutlineWidth.Enabled = True
                lLabelFont.Enabled = True
                LabelFont.Enabled = True
                ' Label placement and overlap options are available only outside Kml.
                lLabelPosition.Enabled = True
                LabelPosition.Enabled = True
                lLabelAllowOverlap.Enabled = True
                LabelAllowOverLap.Enabled = True
            End If


            ' The point-page level and value controls are enabled only for Kml. Other formats keep
            ' only the general point style controls set above.
            If GISFormat.SelectedValue = GIS.FormatTypeDef.Kml Then
                lPointLevelType.Enabled = True
                PointLevelType.Enabled = True
                lPointLevel.Enabled = True
                PointLevel.Enabled = True
                lPointValueField.Enabled = True
                PointValueColumn.Enabled = True
                lPointValueScale.Enabled = True
                PointValueScale.Enabled = True
            Else
                lPointLevelType.Enabled = False
                PointLevelType.Enabled = False
                lPointLevel.Enabled = False
                PointLevel.Enabled = False
                lPointValueField.Enabled = False
                PointValueColumn.Enabled = False
                lPointValueScale.Enabled = False
                PointValueScale.Enabled = False
            End If

            ' Both branches enable the X1/Y1/X2/Y2 endpoint columns and LineType. The Kml test
            ' affects only LineLevelType here, along with LineLevel through the earlier step at
            ' 118.
            If GISFormat.SelectedValue = GIS.FormatTypeDef.Kml Then
                lLineX1Column.Enabled = True
                LineX1Column.Enabled = True
                lLineY1Column.Enabled = True
                LineY1Column.Enabled = True
                lLineX2Column.Enabled = True
                LineX2Column.Enabled = True
                lLineY2Column.Enabled = True
                LineY2Column.Enabled = True
                lLineLevelType.Enabled = True
                LineLevelType.Enabled = True
                lLineLevel.Enabled = True
                LineLevel.Enabled = True
                lLineType.Enabled = True
                LineType.Enabled = True
            Else
                lLineX1Column.Enabled = True
                LineX1Column.Enabled = True
                lLineY1Column.Enabled = True
                LineY1Column.Enabled = True
                lLineX2Column.Enabled = True
                LineX2Column.Enabled = True
                lLineY2Column.Enabled = True
                LineY2Column.Enabled = True
                ' LineLevelType is disabled for non-Kml, while LineLevel keeps the Enabled value
                ' set at 119.
                lLineLevelType.Enabled = False
                LineLevelType.Enabled = False
                lLineType.Enabled = True
                LineType.Enabled = True
            End If

            ' The polyline value column and level controls are enabled only for Kml.
            If GISFormat.SelectedValue = GIS.FormatTypeDef.Kml Then
                lPolylineValueColumn.Enabled = True
                PolylineValueColumn.Enabled = True
                lPolylineLevelType.Enabled = True
                PolylineLevelType.Enabled = True
                lPolylineLevel.Enabled = True
                PolylineLevel.Enabled = True
            Else
                lPolylineValueColumn.Enabled = False
                PolylineValueColumn.Enabled = False
                lPolylineLevelType.Enabled = False
                PolylineLevelType.Enabled = False
                lPolylineLevel.Enabled = False
                PolylineLevel.Enabled = False
            End If


            ' The circle radius column and scale are enabled for every format. The height column,
            ' height scale and level controls follow the Kml test.
            If GISFormat.SelectedValue = GIS.FormatTypeDef.Kml Then
                lCircleValueColumnRadius.Enabled = True
                CircleValueColumnRadius.Enabled = True
                lCircleValueScaleRadius.Enabled = True
                CircleValueScaleRadius.Enabled = True
                lCircleValueColumnHeight.Enabled = True
                CircleValueColumnHeight.Enabled = True
                lCircleValueScaleHeight.Enabled = True
                CircleValueScaleHeight.Enabled = True
                lCircleLevelType.Enabled = True
                CircleLevelType.Enabled = True
                lCircleLevel.Enabled = True
                CircleLevel.Enabled = True
            Else
                ' Outside Kml, circles keep only the radius inputs. Height and level are disabled.
                lCircleValueColumnRadius.Enabled = True
                CircleValueColumnRadius.Enabled = True
                lCircleValueScaleRadius.Enabled = True
                CircleValueScaleRadius.Enabled = True
                lCircleValueColumnHeight.Enabled = False
                CircleValueColumnHeight.Enabled = False
                lCircleValueScaleHeight.Enabled = False
                CircleValueScaleHeight.Enabled = False
                lCircleLevelType.Enabled = False
                CircleLevelType.Enabled = False
                lCircleLevel.Enabled = False
                CircleLevel.Enabled = False
            End If

            ' The cylinder level columns, value columns and value scale are enabled only for Kml,
            ' which is also the only format that enables the Cylinder page.
            If GISFormat.SelectedValue = GIS.FormatTypeDef.Kml Then
                lCylinderLevelColumn1.Enabled = True
                CylinderLevelColumn1.Enabled = True
                lCylinderLevelColumn2.Enabled = True
                CylinderLevelColumn2.Enabled = True
                lCylinderValueColumn1.Enabled = True
                CylinderValueColumn1.Enabled = True
                lCylinderValueColumn2.Enabled = True
                CylinderValueColumn2.Enabled = True
                lCylinderValueScale.Enabled = True
                CylinderValueScale.Enabled = True
            Else
                lCylinderLevelColumn1.Enabled = False
                CylinderLevelColumn1.Enabled = False
                lCylinderLevelColumn2.Enabled = False
                CylinderLevelColumn2.Enabled = False
                lCylinderValueColumn1.Enabled = False
                CylinderValueColumn1.Enabled = False
                lCylinderValueColumn2.Enabled = False
                CylinderValueColumn2.Enabled = False
                lCylinderValueScale.Enabled = False
                CylinderValueScale.Enabled = False
            End If

            ' The Sphere page is hidden on every call, whatever the format. This happens after its
            ' Enabled flag is set at the top, so even Kml, which enables it, ends with the page
            ' hidden.
            pgSphere.Hide()

        Catch ex As Exception
            ' Any exception is shown as its full text in a message box. The controls that come
            ' after the failing step keep their previous Enabled state, and the marker list may be
            ' left partly rebuilt.
            MessageBox.Show(ex.ToString)
        End Try
    End Sub
#End Region

End Class
