' Exports a layer's feature table to a MapInfo file through OGR, and also copies, deletes and
' saves layers and builds search predicates over them. ExportToMapInfo opens a log and selects the
' driver, then calls GISCreateLayerOGR once to open the data source and define the fields. It then
' calls GISExport for each row, and GISExport calls GISAddRowOGR to fill the feature's fields
' before setting its style and geometry. These steps pass their work through the class-level
' oDriver, oDataSource, oLayer, oFeature and oLogFile, so they must run in that order. Option
' Compare Text makes every string "=" below case-insensitive, including layer-name matches.
Option Compare Text

Imports System.IO
Imports OSGeo.OSR
Imports OSGeo.OGR
Imports System.Drawing
Imports System.Data.SqlClient
Imports LogUtilities
Imports DBUtilities.dbMisc
Imports MapUtilities2.GISconstants
Imports Utilities.Strings
Imports Utilities.Numerics
Imports SharpMap.Data
Imports SharpMap.Styles


Partial Public Class MapLayer

    Public Function Copy() As MapLayer

        Dim ErrorMessage As String = ""

        Try

            ' The new layer belongs to the same MapGroup, and all of its row values are copied
            ' from this layer. It then gets a fresh Guid so the two rows do not share an id, and
            ' its name gets " Copy" appended. On any exception the user sees a message box and the
            ' caller receives Nothing.
            Copy = New MapLayer(Me.MapGroup)
            Copy.DataRow.ItemArray = Me.DataRow.ItemArray
            Copy.LayerId = Guid.NewGuid
            Copy.LayerName = Copy.LayerName & " Copy"

        Catch ex As Exception
            MsgBox(ex.ToString)
            Copy = Nothing
        End Try

    End Function

    Public Sub Delete()
        Try
            ' DataRow.Delete only marks the row as deleted, unless the row was never saved, in
            ' which case it is removed at once. The database row goes away only when the dataset
            ' is saved.
            DataRow.Delete()
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    Public Function ExportToMapInfo(GISFile As String) As Boolean

        Try
            'Write the dataset to MapInfo and use it as usual

            oLogFile = New LogFile(Path.GetFileNameWithoutExtension(GISFile), Path.GetDirectoryName(GISFile))
            ' The log file takes the GIS file's base name and folder, so exporting to a MapInfo
            ' file named Roads in folder X writes a log named Roads in X.
            oLogFile.AddHeader("Der eksporteres til '" & GISFile & "'", "H4")
            oLogFile.AddLine()

            ' Drivers must be registered before GetDriverByName can find "MapInfo File".
            ' GISCreateLayerOGR then uses the oDriver set here.
            Ogr.RegisterAll()
            oDriver = Ogr.GetDriverByName("MapInfo File")

            If Not GISCreateLayerOGR(1, GISFile, True, FeatureDataTable, MapProjection.Proj4) Then Return False

            ' Each row's result is not checked. A row that fails shows its own message box, and
            ' the loop goes on to the next row.
            For Each FRow As SharpMap.Data.FeatureDataRow In FeatureDataTable.Rows
                GISExport(FeatureDataTable, FRow)
            Next

            oLogFile.AddHeader("Eksporten gik fint", "H4")

            ExportToMapInfo = True

        Catch ex As Exception

            oLogFile.AddHeader("Der var fejl ved eksport: " & ex.Message, "H4")

            MsgBox(ex.Message)
            ExportToMapInfo = False

        Finally
            ' Disposing the OGR data source closes it and writes out the file. This runs on both
            ' success and failure, and the log is closed after it.
            If Not oDataSource Is Nothing Then oDataSource.Dispose()
            If Not oLogFile Is Nothing Then oLogFile.Close()   ' lukker LogFile

        End Try

    End Function

    Public Function GISCreateLayerOGR(DriverNumber As Integer,
                                      GISFile As String,
                                      Overwrite As Boolean,
                                      DTab As DataTable,
                                      Proj4 As String) As Boolean

        Dim DCol As DataColumn
        Dim ColName, ColCaption As String
        Dim i As Integer
        Dim LayerName As String
        Dim Fdef As FieldDefn
        Dim oSourceSRS As SpatialReference

        Try

            ' Opens the output through the oDriver chosen by the caller and stores it in
            ' oDataSource, which later steps and ExportToMapInfo's Finally block depend on.
            oDataSource = oDriver.CreateDataSource(GISFile, New String() {})

            ' Set layer name
            LayerName = Path.GetFileNameWithoutExtension(GISFile)
            ' The OGR layer name comes from the file's base name and is then passed through change
            ' for dots, commas, semicolons, spaces, hyphens and double underscores.
            change(LayerName, ".", "")
            change(LayerName, ",", "")
            change(LayerName, ";", "")
            change(LayerName, " ", "_")
            change(LayerName, "-", "_")
            change(LayerName, "__", "_")
            change(LayerName, "__", "_")
            change(LayerName, "__", "_")

            ' Test if layers exist already
            For i = 0 To oDataSource.GetLayerCount - 1
                ' Only the first layer whose name matches is handled. With Overwrite it is deleted
                ' and the search stops; without Overwrite the user is told and creation fails.
                oLayer = oDataSource.GetLayerByIndex(i)
                If Not oLayer Is Nothing Then
                    If oLayer.GetLayerDefn.GetName = LayerName Then
                        If Overwrite Then
                            oDataSource.DeleteLayer(i)
                            Exit For
                        Else
                            MsgBox("Cannot create layer, because layer already exist", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly)
                            Return False
                        End If
                    End If
                End If
            Next

            ' We have a gain :-)

            If Proj4 <> "" Then
                ' A non-empty Proj4 string becomes the layer's spatial reference. With an empty
                ' string the layer is created with no spatial reference at all.
                oSourceSRS = New SpatialReference("")
                oSourceSRS.ImportFromProj4(Proj4)
                oLayer = oDataSource.CreateLayer(LayerName, oSourceSRS, wkbGeometryType.wkbPoint, New String() {})
            Else
                oLayer = oDataSource.CreateLayer(LayerName, Nothing, wkbGeometryType.wkbPoint, New String() {})
            End If

            If IsNothing(Layer) Then Return False

            ' Creating extra columns
            ' These columns can be used for inserting labels into the final map
            AddDataColumn(DTab, "GGLabel", GetType(String), -1)

            ' Create new fields and copy row
            For i = 0 To DTab.Columns.Count - 1

                ' The table gains a "GGLabel" column before this loop, so that column also becomes
                ' a field. GISAddRowOGR later fills it with CustomLabel.
                DCol = DTab.Columns.Item(i)
                ColName = DCol.ColumnName
                ColCaption = DCol.Caption

                ' Column names pass through change for characters such as slashes, spaces and
                ' brackets. A name that starts with a digit gets a leading underscore, so
                ' "2020Sum" becomes "_2020Sum".
                change(ColName, "/", "_")
                change(ColName, " ", "_")
                change(ColName, "-", "_")
                change(ColName, "+", "_")
                change(ColName, ",", "_")
                change(ColName, "(", "_")
                change(ColName, ")", "_")
                If IsNumeric(Mid(ColName, 1, 1)) Then ColName = "_" & ColName

                ' Names longer than 26 characters keep their first 13 and last 13 characters. A
                ' 30-character name loses its middle 4. GISAddRowOGR repeats this rule because
                ' SetField looks fields up by name.
                If ColName.Length > 26 Then ColName = Left(ColName, 13) & Right(ColName, 13)

                Fdef = Nothing

                ' A caption of "-" marks a column that gets no field here and no value in
                ' GISAddRowOGR. Guid, byte-array and SqlGeometry columns are also left without a
                ' field.
                If ColCaption = "-" Then

                ElseIf DCol.DataType Is Type.GetType("System.Boolean") Then
                    Fdef = New FieldDefn(ColName, FieldType.OFTInteger)

                ElseIf DCol.DataType Is Type.GetType("System.Byte") Then
                    Fdef = New FieldDefn(ColName, FieldType.OFTInteger)

                ElseIf DCol.DataType Is Type.GetType("System.DateTime") Then
                    Fdef = New FieldDefn(ColName, FieldType.OFTDateTime)

                ElseIf DCol.DataType Is Type.GetType("System.Int16") Then
                    Fdef = New FieldDefn(ColName, FieldType.OFTInteger)

                ElseIf DCol.DataType Is Type.GetType("System.Int32") Then
                    Fdef = New FieldDefn(ColName, FieldType.OFTInteger)

                ElseIf DCol.DataType Is Type.GetType("System.Int64") Then
                    Fdef = New FieldDefn(ColName, FieldType.OFTInteger)

                ElseIf DCol.DataType Is Type.GetType("System.Integer") Then
                    Fdef = New FieldDefn(ColName, FieldType.OFTInteger)

                ElseIf DCol.DataType Is Type.GetType("System.Text") Then
                    Fdef = New FieldDefn(ColName, FieldType.OFTString)
                    Fdef.SetWidth(80)

                ElseIf DCol.DataType Is Type.GetType("System.String") Then
                    Fdef = New FieldDefn(ColName, FieldType.OFTString)
                    Fdef.SetWidth(80)

                ElseIf DCol.DataType Is Type.GetType("System.Single") Then
                    Fdef = New FieldDefn(ColName, FieldType.OFTReal)

                ElseIf DCol.DataType Is Type.GetType("System.Double") Then
                    Fdef = New FieldDefn(ColName, FieldType.OFTReal)

                ElseIf DCol.DataType Is Type.GetType("System.Decimal") Then
                    Fdef = New FieldDefn(ColName, FieldType.OFTReal)

                ElseIf DCol.DataType Is Type.GetType("System.Guid") Then

                ElseIf DCol.DataType Is Type.GetType("System.Byte[]") Then

                ElseIf DCol.DataType.Name = "SqlGeometry" Then

                End If

                If Not IsNothing(Fdef) Then
                    ' OGR's CreateField returns 0 on success. Any other code stops field creation
                    ' and makes the whole export return False.
                    If oLayer.CreateField(Fdef, 1) <> 0 Then
                        MsgBox("Creating column: " & ColName & " failed.")
                        Return False
                    End If
                End If

            Next

            Return True

        Catch ex As Exception
            MsgBox(ex.ToString)
            Return False
        End Try

    End Function

    Public Function GISExport(FTab As FeatureDataTable, FRow As FeatureDataRow) As Boolean

        Dim fs As VectorStyle
        Dim Geometry As String
        Dim ColorFill As String
        Dim ColorOutline As String
        Dim Width As Integer
        Dim Size As Integer


        Try

            ' GISAddRowOGR creates oFeature and fills its fields. The style and geometry set below
            ' are applied to that same feature.
            If Not GISAddRowOGR(FTab, FRow) Then Return False

            fs = CustomVectorStyle(FRow)

            Select Case FRow.Geometry.GeometryType
                Case "Point"
                    '13	star	              +
                    '5	circle	            162
                    '11	square	            108
                    '7	hexagon	             81
                    ColorFill = ColorTranslator.ToHtml(CType(fs.Fill, SolidBrush).Color)
                    ColorOutline = ColorTranslator.ToHtml(fs.Outline.Color)
                    ' ColorTranslator.ToHtml drops alpha. A black fill is replaced by the outline
                    ' colour, so the point symbol is drawn in one colour.
                    If ColorFill = "#000000" Then ColorFill = ColorOutline
                    ' The point size comes from the layer's point symbolizer height, not from the
                    ' row's style, and is raised to at least 1. A height of 0 gives "s:1pt".
                    Size = CType(Layer.Style, VectorStyle).PointSymbolizer.Size.Height
                    If Size < 1 Then Size = 1
                    oFeature.SetStyleString("SYMBOL(c:" & ColorFill & ",o:" & ColorOutline & ",id:""ogr-sym-4"",s:" & Size & "pt)")

                Case "Polygon", "MultiPolygon"
                    ColorFill = ColorTranslator.ToHtml(CType(fs.Fill, SolidBrush).Color)
                    ColorOutline = ColorTranslator.ToHtml(fs.Outline.Color)
                    ' A fully transparent fill gets a BRUSH with only a colour. Any other fill
                    ' also names a brush id, so the fill is drawn solid.
                    If CType(fs.Fill, SolidBrush).Color.A = 0 Then
                        oFeature.SetStyleString("BRUSH(fc:" & ColorFill & ");" & _
                                                "PEN(c:" & ColorOutline & ")")
                    Else
                        oFeature.SetStyleString("BRUSH(id:""mapinfo-brush-2,ogr-brush-1"",fc:" & ColorFill & ");" & _
                                                "PEN(c:" & ColorOutline & ")")
                    End If
                Case "LineString", "MultiLineString"
                    '99 dashed
                    '22 dotted
                    ColorOutline = ColorTranslator.ToHtml(fs.Outline.Color)
                    ' The pen is one pixel wider than the style's line, so a width of 2 becomes
                    ' "w:3px".
                    Width = fs.Line.Width + 1
                    oFeature.SetStyleString("PEN(c:" & ColorOutline & ",w:" & Width & "px)")

                Case Else
                    oLogFile.AddMessage("Geometry Type not supported: " & FRow.Geometry.GeometryType, "", "", "", "", "", "", "", "", "", "", "", "", "", "", "")
                    Debug.Print("Geometry Type not supported: " & FRow.Geometry.GeometryType)
            End Select

            Geometry = FRow.Geometry.ToString
            ' The SharpMap geometry's text form is parsed as WKT. SetGeometry returns 0 on
            ' success, and only then is the feature written to oLayer. A failure is logged, and
            ' the method still returns True.
            If oFeature.SetGeometry(OSGeo.OGR.Geometry.CreateFromWkt(Geometry)) = 0 Then
                oLayer.CreateFeature(oFeature)
            Else
                oLogFile.AddMessage("Error creating feature from geometry: " & Geometry, "", "", "", "", "", "", "", "", "", "", "", "", "", "", "")
            End If

            Return True

        Catch ex As Exception
            MsgBox(ex.ToString)
            Return False
        End Try

    End Function

    Public Function GISAddRowOGR(DTab As DataTable, DRow As DataRow) As Boolean

        Dim DCol As DataColumn
        Dim ColName, ColCaption, Value As String
        Dim i As Integer

        Try

            ' Writing the label into the source row first lets the loop below copy it into the
            ' GGLabel field like any other string column.
            DRow("GGLabel") = CustomLabel(DRow)

            ' A new feature built from the layer definition replaces oFeature for every row, so
            ' GISCreateLayerOGR must have set oLayer first.
            oFeature = New Feature(oLayer.GetLayerDefn)

            ' Copy values
            For i = 0 To DTab.Columns.Count - 1

                DCol = DTab.Columns.Item(i)
                ColName = DCol.ColumnName
                ColCaption = DCol.Caption

                If ColName.Length > 26 Then ColName = Left(ColName, 13) & Right(ColName, 13)

                If ColCaption = "-" Then

                ElseIf IsDBNull(DRow.Item(i)) Then

                ElseIf DCol.DataType Is Type.GetType("System.Boolean") Then
                    ' CInt(True) is -1 in Visual Basic, so true booleans are stored as -1 and
                    ' false as 0.
                    oFeature.SetField(ColName, CInt(DRow.Item(i)))

                ElseIf DCol.DataType Is GetType(Byte) Then
                    oFeature.SetField(ColName, CInt(DRow.Item(i)))

                ElseIf DCol.DataType Is GetType(DateTime) Then
                    Dim GisDate As Date = CType(DRow.Item(i), Date)
                    ' The date is passed as separate parts, so anything below a second is dropped.
                    ' The final 0 is OGR's time-zone flag.
                    oFeature.SetField(ColName, GisDate.Year, GisDate.Month, GisDate.Day, GisDate.Hour, GisDate.Minute, GisDate.Second, 0)

                ElseIf DCol.DataType Is GetType(Int16) Then
                    oFeature.SetField(ColName, CInt(DRow.Item(i)))

                ElseIf DCol.DataType Is GetType(Int32) Then
                    oFeature.SetField(ColName, CInt(DRow.Item(i)))

                ElseIf DCol.DataType Is GetType(Int64) Then
                    oFeature.SetField(ColName, CInt(DRow.Item(i)))

                ElseIf DCol.DataType Is GetType(Single) Then
                    oFeature.SetField(ColName, CSng(DRow.Item(i)))

                ElseIf DCol.DataType Is GetType(Double) Then
                    oFeature.SetField(ColName, CDbl(DRow.Item(i)))

                ElseIf DCol.DataType Is GetType(Decimal) Then
                    oFeature.SetField(ColName, CSng(DRow.Item(i)))

                ElseIf DCol.DataType Is GetType(String) Then
                    Value = nz(DRow.Item(i), "")
                    ' Double quotes become single quotes and line breaks become spaces. Text
                    ' longer than 120 characters is cut to 120 and " ..." is added, so a
                    ' 200-character value is stored as 124 characters.
                    change(Value, """", "'")
                    change(Value, vbCrLf, " ")
                    If Len(Value) > 120 Then Value = Mid(Value, 1, 120) & " ..."  ' community col "Description" have lengths 255
                    oFeature.SetField(ColName, Value)

                End If

            Next

            Return True

        Catch ex As Exception
            MsgBox(ex.ToString)
            Return False
        End Try

    End Function

    '#################################  SECTION Save

    Public Sub Save()
        ' UpdateRow must run before saving so that the MapDataSet holds the layer's current
        ' properties.
        UpdateRow()
        Map.MapDataSet.Save(Nothing)
    End Sub

    '#################################  SECTION FindBy

    Public Shared Function FindByLayerName(ByVal LayerName As String) As Predicate(Of MapLayer)
        ' These predicates are meant for List(Of MapLayer).Find and similar methods. Because of
        ' Option Compare Text, "Roads" matches a layer named "ROADS".
        Return Function(oMapLayer As MapLayer) oMapLayer.LayerName = LayerName
    End Function

    Public Shared Function FindByLayerId(ByVal LayerId As Guid) As Predicate(Of MapLayer)
        Return Function(oMapLayer As MapLayer) oMapLayer.LayerId = LayerId
    End Function

    Public Shared Function FindByProjectId(ByVal ProjectId As Guid) As Predicate(Of MapLayer)
        Return Function(oMapLayer As MapLayer) oMapLayer.ProjectId = ProjectId
    End Function

End Class
