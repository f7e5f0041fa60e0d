' Writes a definition's fields back to its row, copies, deletes and saves definitions, and runs
' one definition's export. CreateLayer decides whether rows carry WKT geometry, builds the
' transformation to OutEpsg, then opens a layer for the parent's GISFormat with its styles and
' folders. It resets running totals, calls GISExport once per row of DTab with DRow as the current
' row, and derives Center from the totals. Its Finally block closes whatever the chosen format
' opened, whether the export succeeded or not.
Option Compare Text

Imports System.ComponentModel
Imports System.Data.OleDb
Imports System.IO
Imports System.Text
Imports OSGeo.OGR
Imports OSGeo.OSR
Imports Shape

Imports Utilities
Imports DBUtilities
Imports ProjectionUtilities
Imports MetaDataUtilities2

Partial Public Class GISDefinition

    '=======================================================================
    '=======================================================================

    '-----------------------------------------------------------------------
    Sub UpdateRow()
        ' Every column name must exist in the row's table, otherwise the indexer throws, the
        ' message box shows and the remaining columns stay unwritten. Values go through nulv with
        ' -999 for numbers, an empty string for text and Guid.Empty for ids; booleans go in
        ' directly.
        Try
            DataRow("GISId") = nulv(Me.GISId, System.Guid.Empty)
            DataRow("DefinitionId") = nulv(Me.DefinitionId, System.Guid.Empty)
            DataRow("Sequence") = nulv(Me.Sequence, -999)
            DataRow("Title") = nulv(Me.Title, "")
            DataRow("Description") = nulv(Me.Description, "")
            DataRow("ShapeType") = nulv(Me.ShapeType, "")
            DataRow("FormRelationId") = nulv(Me.FormRelationId, System.Guid.Empty)
            DataRow("SQL") = nulv(Me.SQL, "")
            DataRow("Table") = nulv(Me.Table, "")
            DataRow("GISFile") = nulv(Me.GISFile, "")
            DataRow("Overwrite") = Me.Overwrite
            DataRow("InEpsgColumn") = nulv(Me.InEpsgColumn, "")
            DataRow("InEpsg") = nulv(Me.InEpsg, -999)
            DataRow("XColumn") = nulv(Me.XColumn, "")
            DataRow("YColumn") = nulv(Me.YColumn, "")
            DataRow("ZColumn") = nulv(Me.ZColumn, "")
            DataRow("WKTColumn") = nulv(Me.WKTColumn, "")
            DataRow("WKTPreference") = Me.WKTPreference
            DataRow("ADRColumn") = nulv(Me.ADRColumn, "")
            DataRow("PostalCodeColumn") = nulv(Me.PostalCodeColumn, "")
            DataRow("OutEpsg") = nulv(Me.OutEpsg, -999)
            DataRow("XScale") = nulv(Me.XScale, -999)
            DataRow("YScale") = nulv(Me.YScale, -999)
            DataRow("ZScale") = nulv(Me.ZScale, -999)
            DataRow("StartTimeColumn") = nulv(Me.StartTimeColumn, "")
            DataRow("EndTimeColumn") = nulv(Me.EndTimeColumn, "")
            DataRow("DataList") = nulv(Me.DataList, "")
            DataRow("BalloonStyle") = nulv(Me.BalloonStyle, "")
            DataRow("Label") = nulv(Me.Label, "")
            ' The font is stored through SetFont and colors as their ToArgb integers, alpha
            ' included.
            DataRow("LabelFont") = SetFont(Me.LabelFont)
            DataRow("LabelForeColor") = Me.LabelForeColor.ToArgb
            DataRow("LabelPosition") = nulv(Me.LabelPosition, "")
            DataRow("LabelAllowOverlab") = Me.LabelAllowOverlab
            DataRow("LabelsInFolder") = Me.LabelsInFolder
            DataRow("Link") = nulv(Me.Link, "")
            DataRow("Marker") = nulv(Me.Marker, "")
            DataRow("PointColor") = Me.PointColor.ToArgb
            DataRow("PointSize") = nulv(Me.PointSize, -999)
            DataRow("LineColor") = Me.LineColor.ToArgb
            DataRow("LineWidth") = nulv(Me.LineWidth, -999)
            DataRow("FillColor") = Me.FillColor.ToArgb
            DataRow("EnableOutline") = Me.EnableOutline
            DataRow("OutlineColor") = Me.OutlineColor.ToArgb
            DataRow("OutlineWidth") = nulv(Me.OutlineWidth, -999)
            DataRow("CategoryColumn") = nulv(Me.CategoryColumn, "")
            DataRow("CategoryType") = nulv(Me.CategoryType, -999)
            DataRow("CategoryMaxItems") = nulv(Me.CategoryMaxItems, -999)
            DataRow("SchemaId") = nulv(Me.SchemaId, System.Guid.Empty)
            DataRow("PointLevelType") = nulv(Me.PointLevelType, -999)
            DataRow("PointLevel") = nulv(Me.PointLevel, -999)
            DataRow("PointValueColumn") = nulv(Me.PointValueColumn, "")
            DataRow("PointValueScale") = nulv(Me.PointValueScale, -999)
            DataRow("PointStat1Column") = nulv(Me.PointStat1Column, "")
            DataRow("PointStat2Column") = nulv(Me.PointStat2Column, "")
            DataRow("PointCFactorColumn") = nulv(Me.PointCFactorColumn, "")
            DataRow("PointTotalLengthColumn") = nulv(Me.PointTotalLengthColumn, "")
            DataRow("PointAccuracyDistance") = nulv(Me.PointAccuracyDistance, -999)
            DataRow("PointAccuracyAngle") = nulv(Me.PointAccuracyAngle, -999)
            DataRow("WKTType") = nulv(Me.WKTType, "")
            DataRow("LineX1Column") = nulv(Me.LineX1Column, "")
            DataRow("LineY1Column") = nulv(Me.LineY1Column, "")
            DataRow("LineX2Column") = nulv(Me.LineX2Column, "")
            DataRow("LineY2Column") = nulv(Me.LineY2Column, "")
            DataRow("LineLevelType") = nulv(Me.LineLevelType, -999)
            DataRow("LineLevel") = nulv(Me.LineLevel, -999)
            DataRow("LineType") = nulv(Me.LineType, -999)
            DataRow("PolylineValueColumn") = nulv(Me.PolylineValueColumn, "")
            DataRow("PolylineLevelType") = nulv(Me.PolylineLevelType, -999)
            DataRow("PolylineLevel") = nulv(Me.PolylineLevel, -999)
            DataRow("PolylineBreakColumn1") = nulv(Me.PolylineBreakColumn1, "")
            DataRow("PolylineBreakColumn2") = nulv(Me.PolylineBreakColumn2, "")
            DataRow("PolylineOffsetColumn1") = nulv(Me.PolylineOffsetColumn1, "")
            DataRow("PolylineOffsetColumn2") = nulv(Me.PolylineOffsetColumn2, "")
            DataRow("CircleValueColumnRadius") = nulv(Me.CircleValueColumnRadius, "")
            DataRow("CircleValueScaleRadius") = nulv(Me.CircleValueScaleRadius, -999)
            DataRow("CircleValueColumnHeight") = nulv(Me.CircleValueColumnHeight, "")
            DataRow("CircleValueScaleHeight") = nulv(Me.CircleValueScaleHeight, -999)
            DataRow("CircleLevelType") = nulv(Me.CircleLevelType, -999)
            DataRow("CircleLevel") = nulv(Me.CircleLevel, -999)
            DataRow("CylinderLevelColumn1") = nulv(Me.CylinderLevelColumn1, "")
            DataRow("CylinderLevelColumn2") = nulv(Me.CylinderLevelColumn2, "")
            DataRow("CylinderValueColumn1") = nulv(Me.CylinderValueColumn1, "")
            DataRow("CylinderValueColumn2") = nulv(Me.CylinderValueColumn2, "")
            DataRow("CylinderValueScale") = nulv(Me.CylinderValueScale, -999)
            DataRow("SphereLevelColumn") = nulv(Me.SphereLevelColumn, "")
            DataRow("SphereValueColumn") = nulv(Me.SphereValueColumn, "")
            DataRow("SphereValueScale") = nulv(Me.SphereValueScale, -999)
            DataRow("Rows") = nulv(Me.Rows, -999)
            DataRow("Done") = Me.Done
            DataRow("Active") = Me.Active
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub

    '-----------------------------------------------------------------------
    Public Function Copy() As GISDefinition
        Dim r As String = ""

        Try
            Copy = New GISDefinition(GIS)
            ' ItemArray copies every column of the source row, GISId and DefinitionId included.
            Copy.DataRow.ItemArray = Me.DataRow.ItemArray
            ' The new id is set on the property only; the row keeps the source id until UpdateRow
            ' or Save writes it.
            Copy.DefinitionId = System.Guid.NewGuid
            Copy.Title += " Copy"
        Catch ex As Exception
            MsgBox(ex.ToString)
            ' Callers get Nothing on failure and must check for it.
            Copy = Nothing
        End Try

    End Function

    '---------------------------------------------------------------------
    Public Sub Delete()
        Try
            ' The row is marked Deleted, or dropped at once if it was only Added; storage changes
            ' on the next data set save, and the object stays in GIS.GISDefinitions.
            Me.DataRow.Delete()
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    '---------------------------------------------------------------------
    Sub Save()

        UpdateRow()

        ' Saves the whole data set, passing Nothing where GIS.Save passes the parent form.
        GIS.GISDataSet.Save(Nothing)

    End Sub

    '---------------------------------------------------------------------
    Public Sub CreateLayer()

        Try

            '------------------------------------------------------------------------------
            UseWKT = (Me.WKTColumn <> "" AndAlso Me.DTab.Columns.Contains(Me.WKTColumn))

            ' UseWKT holds only when WKTColumn is named and also present in DTab.
            If UseWKT Then
                Me.WKTType = nz(Me.WKTType, "POINT")

                WKTGeometry = Me.WKTType

                ' Only the first non-null WKT cell is parsed; its result replaces WKTGeometry and
                ' the loop exits. If every cell is null, WKTGeometry stays at WKTType, which nz
                ' defaulted to POINT.
                For Each r As DataRow In DTab.Rows
                    If Not IsDBNull(r(Me.WKTColumn)) Then
                        WKTGeometry = GISParseString(nz(r(Me.WKTColumn), ""), pa, np, nr, ntot, 1)
                        Exit For
                    End If
                Next

            End If
            '------------------------------------------------------------------------------
            Transformation = New ProjectionUtilities.Transformation(GISList.ProjectionList, Me.OutEpsg, "")

            ' A GISFormat of Geojson, GeoGIS_2020 or GeoGIS_2020_WKT matches no branch, so no
            ' layer is opened or closed here, yet the row loop below still runs.
            If GIS.GISFormat = GIS.FormatTypeDef.Shape Then
                If Not IsNothing(GIS.ParentForm) Then
                    GIS.ParentForm.FormMain.Msg.Text = "GIS Export  " + Me.Table + "  (Shape):"

                    ' DoEvents lets the status text repaint; each form access is guarded so the
                    ' export also runs without a ParentForm.
                    System.Windows.Forms.Application.DoEvents()
                End If
                '--------------------------------------------------------------------

                GISCreateCategoryStyleShape()

                ' Category styles come before the layer. A failed open jumps to err, skipping the
                ' row loop, and Finally still runs the close call.
                If GISCreateLayerShape() = False Then GoTo err

            ElseIf GIS.GISFormat = GIS.FormatTypeDef.Kml Then
                If Not IsNothing(GIS.ParentForm) Then
                    GIS.ParentForm.FormMain.Msg.Text = "GIS Export  " + Me.Table + "  (Kml):"

                    System.Windows.Forms.Application.DoEvents()
                End If
                '--------------------------------------------------------------------

                GISCreateBalloonStyleGoogleEarth()

                ' The balloon style is written before the layer and the style after it; a failed
                ' open skips the row loop the same way.
                If GISCreateLayerGoogleEarth() = False Then GoTo err

                GISCreateStyleGoogleEarth()

                ' With LabelsInFolder the folder opened now is named for the setup (Geometri when
                ' Setup is DK, Geometry otherwise) and the Data folder follows in Finally;
                ' otherwise a Data folder is opened now.
                If Me.LabelsInFolder Then
                    If GIS.Sys.Setup = "DK" Then
                        Call GISCreateFolderStartGoogleEarth("Geometri", False, False)
                    Else
                        Call GISCreateFolderStartGoogleEarth("Geometry", False, False)
                    End If
                Else
                    Call GISCreateFolderStartGoogleEarth("Data", False, False)
                End If


            ElseIf GIS.GISFormat = GIS.FormatTypeDef.Tab Then
                If Not IsNothing(GIS.ParentForm) Then
                    GIS.ParentForm.FormMain.Msg.Text = "GIS Export  " + Me.Table + "  (Tab):"

                    System.Windows.Forms.Application.DoEvents()
                End If

                ' When called from GIS.Execute, OGR is already registered and GIS.Driver set
                ' before this point.
                If GISCreateLayerOGR(1) = False Then GoTo err

            End If
            '--------------------------------------------------------------------

            If Not IsNothing(GIS.ParentForm) Then
                Call GIS.ParentForm.FormMain.ProgressBegin(Me.Title, 0, DTab.Rows.Count)

                System.Windows.Forms.Application.DoEvents()
            End If

            ' These fields are reset here so values from an earlier CreateLayer call on the same
            ' object do not carry over.
            n = 0

            Mn.x = 600000000.0
            Mn.y = 600000000.0

            Mx.x = -600000000.0
            Mx.y = -600000000.0

            Sum.x = 0
            Sum.y = 0

            ' The loop variable is the DRow field, so it holds the current row while GISExport
            ' runs.
            For Each DRow In DTab.Rows
                GISExport()
            Next

            ' The guard skips the division while n is 0, leaving Center as it was; otherwise Sum.x
            ' 300 with n 3 gives Center.x 100.
            If n > 0 Then
                Center.x = Sum.x / n
                Center.y = Sum.y / n
            End If

' Reached both by normal completion and by GoTo err after a failed layer open.
err:
        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        Finally
            ' The close call for the format runs even when an exception came before the layer was
            ' opened, such as during the WKT scan.
            If GIS.GISFormat = GIS.FormatTypeDef.Shape Then
                Call GISCloseLayerShape()
            ElseIf GIS.GISFormat = GIS.FormatTypeDef.Kml Then
                ' Kml closes in order: end the current folder, optionally write a Data folder
                ' holding the GoogleData text, add the LookAt, then close the file.
                Call GISCreateFolderEndGoogleEarth()

                If Me.LabelsInFolder Then
                    Call GISCreateFolderStartGoogleEarth("Data", False, False)

                    writer.Write(GoogleData.ToString)

                    Call GISCreateFolderEndGoogleEarth()
                End If

                Call GISCreateLookAt()
                Call GISCloseLayerGoogleEarth()
            ElseIf GIS.GISFormat = GIS.FormatTypeDef.Tab Then
                Call GISCloseLayerOGR()
            End If

        End Try

    End Sub

End Class
