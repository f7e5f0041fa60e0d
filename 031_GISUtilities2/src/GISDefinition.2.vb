' Fills a GISDefinition from one DataRow, copying each named column into the matching member in a
' fixed order. Every read is wrapped in nz with a typed fallback, and colour columns are turned
' into Color values from their stored integers. Any exception stops the copy and is shown in a
' message box instead of being passed to the caller.
Imports System.Data
Imports System.Drawing
Imports Shape
Imports System.Data.SqlClient
Imports MetaDataUtilities2
Imports Utilities
Imports OSGeo.OGR
Imports OSGeo.OSR

Partial Public Class GISDefinition


    ''' <summary>
    ''' The row must have every column named below, because reading an absent column from a DataRow
    ''' throws. Fields assigned before a failure keep their new values, while later ones keep
    ''' whatever they held before.
    ''' </summary>
    Public Sub Load(DRow As DataRow)
        Try
            ' The fallbacks follow one rule by type: Guid.Empty for identifiers, -999 for numbers,
            ' an empty string for text and False for flags. Code that reads these members can test
            ' for those values to tell that a setting was left unset.
            GISId = nz(DRow("GISId"), Guid.Empty)
            DefinitionId = nz(DRow("DefinitionId"), Guid.Empty)
            Sequence = nz(DRow("Sequence"), -999)
            Title = nz(DRow("Title"), "")
            Description = nz(DRow("Description"), "")
            ' Enumeration members take an enum fallback rather than -999, so ShapeType falls back
            ' to Point here, and LabelPosition below falls back to TopRight.
            ShapeType = nz(DRow("ShapeType"), GISUtilities2.GIS.ShapeTypeDef.Point)
            FormRelationId = nz(DRow("FormRelationId"), Guid.Empty)
            SQL = nz(DRow("SQL"), "")
            Table = nz(DRow("Table"), "")
            GISFile = nz(DRow("GISFile"), "")
            Overwrite = nz(DRow("Overwrite"), False)
            InEpsgColumn = nz(DRow("InEpsgColumn"), "")
            InEpsg = nz(DRow("InEpsg"), -999)
            XColumn = nz(DRow("XColumn"), "")
            YColumn = nz(DRow("YColumn"), "")
            ZColumn = nz(DRow("ZColumn"), "")
            WKTColumn = nz(DRow("WKTColumn"), "")
            WKTPreference = nz(DRow("WKTPreference"), False)

            ADRColumn = nz(DRow("ADRColumn"), "")
            PostalCodeColumn = nz(DRow("PostalCodeColumn"), "")

            OutEpsg = nz(DRow("OutEpsg"), -999)
            XScale = nz(DRow("XScale"), -999)
            YScale = nz(DRow("YScale"), -999)
            ZScale = nz(DRow("ZScale"), -999)
            StartTimeColumn = nz(DRow("StartTimeColumn"), "")
            EndTimeColumn = nz(DRow("EndTimeColumn"), "")
            DataList = nz(DRow("DataList"), "")
            BalloonStyle = nz(DRow("BalloonStyle"), "")
            Label = nz(DRow("Label"), "")
            ' The font is built from a text description by GetFont, with an empty string as the
            ' fallback.
            LabelFont = GetFont(nz(DRow("LabelFont"), ""))
            ' Color.FromArgb(Int32) splits the integer into alpha, red, green and blue bytes. For
            ' example, &HFF0000FF gives opaque blue, and the fallback 0 gives black with alpha 0,
            ' which is fully transparent. The same conversion is applied to the point, line, fill
            ' and outline colours.
            LabelForeColor = Color.FromArgb(nz(DRow("LabelForeColor"), 0))
            LabelPosition = nz(DRow("LabelPosition"), GISUtilities2.GIS.Position.TopRight)
            LabelAllowOverlab = nz(DRow("LabelAllowOverlab"), False)
            LabelsInFolder = nz(DRow("LabelsInFolder"), False)
            Link = nz(DRow("Link"), "")
            Marker = nz(DRow("Marker"), "")
            PointColor = Color.FromArgb(nz(DRow("PointColor"), 0))
            PointSize = nz(DRow("PointSize"), -999)
            LineColor = Color.FromArgb(nz(DRow("LineColor"), 0))
            LineWidth = nz(DRow("LineWidth"), -999)
            FillColor = Color.FromArgb(nz(DRow("FillColor"), 0))
            EnableOutline = nz(DRow("EnableOutline"), False)
            OutlineColor = Color.FromArgb(nz(DRow("OutlineColor"), 0))
            OutlineWidth = nz(DRow("OutlineWidth"), -999)
            CategoryColumn = nz(DRow("CategoryColumn"), "")

            ' CategoryType and CategoryMaxItems are numeric, unlike CategoryColumn above, so they
            ' use the -999 fallback.
            CategoryType = nz(DRow("CategoryType"), -999)
            CategoryMaxItems = nz(DRow("CategoryMaxItems"), -999)

            SchemaId = nz(DRow("SchemaId"), Guid.Empty)
            PointLevelType = nz(DRow("PointLevelType"), -999)
            PointLevel = nz(DRow("PointLevel"), -999)
            PointValueColumn = nz(DRow("PointValueColumn"), "")
            PointValueScale = nz(DRow("PointValueScale"), -999)
            PointStat1Column = nz(DRow("PointStat1Column"), "")
            PointStat2Column = nz(DRow("PointStat2Column"), "")
            PointCFactorColumn = nz(DRow("PointCFactorColumn"), "")
            PointTotalLengthColumn = nz(DRow("PointTotalLengthColumn"), "")
            PointAccuracyDistance = nz(DRow("PointAccuracyDistance"), -999)
            PointAccuracyAngle = nz(DRow("PointAccuracyAngle"), -999)
            WKTType = nz(DRow("WKTType"), "")
            LineX1Column = nz(DRow("LineX1Column"), "")
            LineY1Column = nz(DRow("LineY1Column"), "")
            LineX2Column = nz(DRow("LineX2Column"), "")
            LineY2Column = nz(DRow("LineY2Column"), "")
            LineLevelType = nz(DRow("LineLevelType"), -999)
            LineLevel = nz(DRow("LineLevel"), -999)
            LineType = nz(DRow("LineType"), -999)
            PolylineValueColumn = nz(DRow("PolylineValueColumn"), "")
            PolylineLevelType = nz(DRow("PolylineLevelType"), -999)
            PolylineLevel = nz(DRow("PolylineLevel"), -999)
            PolylineBreakColumn1 = nz(DRow("PolylineBreakColumn1"), "")
            PolylineBreakColumn2 = nz(DRow("PolylineBreakColumn2"), "")
            PolylineOffsetColumn1 = nz(DRow("PolylineOffsetColumn1"), "")
            PolylineOffsetColumn2 = nz(DRow("PolylineOffsetColumn2"), "")
            CircleValueColumnRadius = nz(DRow("CircleValueColumnRadius"), "")
            CircleValueScaleRadius = nz(DRow("CircleValueScaleRadius"), -999)
            CircleValueColumnHeight = nz(DRow("CircleValueColumnHeight"), "")
            CircleValueScaleHeight = nz(DRow("CircleValueScaleHeight"), -999)
            CircleLevelType = nz(DRow("CircleLevelType"), -999)
            CircleLevel = nz(DRow("CircleLevel"), -999)
            CylinderLevelColumn1 = nz(DRow("CylinderLevelColumn1"), "")
            CylinderLevelColumn2 = nz(DRow("CylinderLevelColumn2"), "")
            CylinderValueColumn1 = nz(DRow("CylinderValueColumn1"), "")
            CylinderValueColumn2 = nz(DRow("CylinderValueColumn2"), "")
            CylinderValueScale = nz(DRow("CylinderValueScale"), -999)
            SphereLevelColumn = nz(DRow("SphereLevelColumn"), "")
            SphereValueColumn = nz(DRow("SphereValueColumn"), "")
            SphereValueScale = nz(DRow("SphereValueScale"), -999)
            ' Rows and Done are read from the same row as the settings, so a stored record also
            ' carries these values.
            Rows = nz(DRow("Rows"), -999)
            Done = nz(DRow("Done"), False)
            Active = nz(DRow("Active"), False)

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
End Class
