' Prepares output targets for exporting the rows of DTab, either as a point layer in a new OGR
' data source or as a shapefile with its dbf table through CShapeFile and clsDbfFile. It also
' finishes those targets after features are written: it writes the dbf and a projection file,
' appends a metadata block to the OGR file, and closes a KML document. The create routines must
' run before any feature is written, and the close routines after. Both create routines add
' GGLabel and GGCategory columns to DTab when a label or a category is in use. They clean column
' names into legal field names and skip columns whose Caption is "-". Failures are reported in a
' message box and returned as False; the close routines ignore their errors.
Option Compare Text
Option Strict Off
Option Explicit On

Imports System.Math
Imports DBUtilities.dbMisc
Imports MetaDataUtilities2
Imports OSGeo.OGR
Imports OSGeo.OSR
Imports System.IO
Imports ProjectionUtilities
Imports Shape
Imports DbfFile
Imports System.Windows.Forms
Imports System.Drawing
Imports System.Data.SqlClient
Imports Utilities
Imports System.Reflection


Partial Public Class GISDefinition


    ''' <summary>
    ''' Creates a new data source at GISFile through GIS.Driver, then builds a point layer named
    ''' after the cleaned Table and one field per exportable column. It returns False after showing
    ''' a message if the file cannot be created, the layer already exists without Overwrite, or a
    ''' field is refused.
    ''' </summary>
    Function GISCreateLayerOGR(ByVal DriverNumber As Integer) As Boolean
        Try
            Try
                ' A failure here usually means the file is locked, so the method stops at once
                ' instead of working on a missing DataSource.
                DataSource = GIS.Driver.CreateDataSource(GISFile, New String() {})
            Catch ex As Exception
                MsgBox("Cannot create file '" & GISFile & "'. Is it used in another program?")
                Return False
            End Try


            ' The change calls strip separators and turn spaces and dashes into underscores, so
            ' the table name can serve as a layer name; the three "__" passes shrink runs of
            ' underscores left by those replacements.
            Table = Trim(Table)
            change(Table, ".", "")
            change(Table, ",", "")
            change(Table, ";", "")
            change(Table, " ", "_")
            change(Table, "-", "_")
            change(Table, "__", "_")
            change(Table, "__", "_")
            change(Table, "__", "_")

            ' Looks for a layer with the same name in the new data source; the compare ignores
            ' case because of Option Compare Text.
            Dim n As Integer
            For n = 0 To DataSource.GetLayerCount - 1
                Layer = DataSource.GetLayerByIndex(n)
                If Not Layer Is Nothing Then
                    If Layer.GetLayerDefn().GetName() = Table Then
                        ' With Overwrite the old layer is dropped by its index and the search
                        ' stops, because the indexes shift after a delete.
                        If Overwrite = True Then

                            DataSource.DeleteLayer(n)
                            Exit For
                        Else
                            MsgBox("Cannot create layer, because layer already exist", MsgBoxStyle.Critical)
                            Return False
                        End If
                    End If
                End If
            Next

            ' The layer gets a spatial reference only when Transformation, its OutProjection and a
            ' non-empty Proj4 string are all present; otherwise the layer is created without one.
            ' Either way the geometry type is always point.
            If Not Transformation Is Nothing AndAlso Not Transformation.OutProjection Is Nothing AndAlso Transformation.OutProjection.Proj4 <> "" Then
                Dim SpatialReference As New SpatialReference("")
                SpatialReference.ImportFromProj4(Transformation.OutProjection.Proj4)
                Layer = DataSource.CreateLayer(Table, SpatialReference, osgeo.ogr.wkbGeometryType.wkbPoint, New String() {})

            Else
                Layer = DataSource.CreateLayer(Table, Nothing, osgeo.ogr.wkbGeometryType.wkbPoint, New String() {})
            End If

            If IsNothing(Layer) Then Return False

            ' The helper columns are appended to DTab before the field loop, so they receive layer
            ' fields like any other column.
            If Label <> "" Then AddDataColumn(DTab, "GGLabel", GetType(String), -1)
            If CategoryColumn <> "" And CategoryType > 1 Then AddDataColumn(DTab, "GGCategory", GetType(String), -1)
            Dim DCol As DataColumn
            Dim FieldName As String
            Dim Caption As String
            For n = 0 To DTab.Columns.Count - 1
                DCol = DTab.Columns(n)
                FieldName = DCol.ColumnName
                Caption = DCol.Caption
                ' Characters that are not allowed in field names become underscores, so "Depth
                ' (m)" becomes "Depth__m_".
                change(FieldName, "/", "_")
                change(FieldName, " ", "_")
                change(FieldName, "-", "_")
                change(FieldName, "+", "_")
                change(FieldName, ",", "_")
                change(FieldName, "(", "_")
                change(FieldName, ")", "_")

                ' A leading digit gets an underscore prefix, so "2010_Value" becomes
                ' "_2010_Value".
                If IsNumeric(Mid(FieldName, 1, 1)) = True Then FieldName = "_" & FieldName


                ' Long names keep their first and last 13 characters, so a 30-character name
                ' shrinks to 26 and the two ends stay readable.
                If FieldName.Length > 26 Then FieldName = Left(FieldName, 13) & Right(FieldName, 13)


                Dim myFieldDefn As FieldDefn = Nothing
                ' A Caption of "-" marks a column to leave out of the export.
                If Caption = "-" Then GoTo NextColumn

                ' Boolean, byte and all integer types map to OGR integer fields; strings and Guids
                ' to 80-wide string fields; floating and decimal types to real fields. Binary and
                ' SqlGeometry columns get no field because geometry is written separately.
                If DCol.DataType Is Type.GetType("System.Boolean") Then
                    myFieldDefn = New FieldDefn(FieldName, FieldType.OFTInteger)


                ElseIf DCol.DataType Is Type.GetType("System.Byte") Then
                    myFieldDefn = New FieldDefn(FieldName, FieldType.OFTInteger)


                ElseIf DCol.DataType Is Type.GetType("System.DateTime") Then
                    myFieldDefn = New FieldDefn(FieldName, FieldType.OFTDateTime)


                ElseIf DCol.DataType Is Type.GetType("System.Int16") Then
                    myFieldDefn = New FieldDefn(FieldName, FieldType.OFTInteger)


                ElseIf DCol.DataType Is Type.GetType("System.Int32") Then
                    myFieldDefn = New FieldDefn(FieldName, FieldType.OFTInteger)


                ElseIf DCol.DataType Is Type.GetType("System.Int64") Then
                    myFieldDefn = New FieldDefn(FieldName, FieldType.OFTInteger)


                ElseIf DCol.DataType Is Type.GetType("System.Integer") Then
                    myFieldDefn = New FieldDefn(FieldName, FieldType.OFTInteger)


                ElseIf DCol.DataType Is Type.GetType("System.Text") Then
                    myFieldDefn = New FieldDefn(FieldName, FieldType.OFTString)
                    myFieldDefn.SetWidth(80)


                ElseIf DCol.DataType Is Type.GetType("System.String") Then
                    myFieldDefn = New FieldDefn(FieldName, FieldType.OFTString)
                    myFieldDefn.SetWidth(80)

                ElseIf DCol.DataType Is Type.GetType("System.Single") Then
                    myFieldDefn = New FieldDefn(FieldName, FieldType.OFTReal)

                ElseIf DCol.DataType Is Type.GetType("System.Double") Then
                    myFieldDefn = New FieldDefn(FieldName, FieldType.OFTReal)


                ElseIf DCol.DataType Is Type.GetType("System.Decimal") Then
                    myFieldDefn = New FieldDefn(FieldName, FieldType.OFTReal)

                ElseIf DCol.DataType Is Type.GetType("System.Guid") Then
                    myFieldDefn = New FieldDefn(FieldName, FieldType.OFTString)
                    myFieldDefn.SetWidth(80)

                ElseIf DCol.DataType Is Type.GetType("System.Byte[]") Then
                    GoTo NextColumn

                ElseIf DCol.DataType.Name = "SqlGeometry" Then
                    GoTo NextColumn

                End If

                If IsNothing(myFieldDefn) = False Then
                    ' The second argument lets the driver adjust the definition if needed; any
                    ' non-zero OGR error code aborts the whole layer creation.
                    If Layer.CreateField(myFieldDefn, 1) <> 0 Then
                        MsgBox("Creating column: " & FieldName & " failed.")
                        Return False
                    End If
                End If


NextColumn:
            Next

            Return True
        Catch ex As Exception
            MsgBox(ex.ToString)
            Return False

        End Try
    End Function

    ''' <summary>
    ''' Deletes or guards any existing shapefile set, picks the shape type from WKTType or
    ''' ShapeType, and opens new .shp and .dbf files. It then adds one dbf field per exportable
    ''' column and stores each final field name in that column's Caption.
    ''' </summary>
    Function GISCreateLayerShape() As Boolean
        '///Purpose    :Opens a new shape file and inits all variables and the
        '///            :dbf file.
        '///Accepts   :none
        '///Returns   :TRUE if Successfull

        Const zInMax As Integer = 200
        Dim zIn As Integer
        Dim zShapeFileType As CShapeFile.SHAPEFILETYPE
        Dim zDBFFileName As String = ""
        Dim zFieldName As String
        Dim zCaption As String
        Dim zColumn As DataColumn
        Dim zOriginal As String
        Dim zColumns() As String
        ReDim zColumns(zInMax)
        Dim zNewFieldName As String
        Dim zIsNumeric As Boolean
        Dim zStart As Integer
        Dim zType As eGphType

        Try

            zDBFFileName = GISFile 'Shape.vb and not able to handle extensions .shp

            ' The base name without ".shp" is reused for every companion file; the compare ignores
            ' case, so ".SHP" is stripped as well.
            If Right(zDBFFileName, 4) = ".shp" Then zDBFFileName = Mid(zDBFFileName, 1, zDBFFileName.Length - 4)

            ' Overwrite removes every companion file that Dir finds; without it only an existing
            ' .shp blocks creation.
            If Overwrite = True Then
                If Dir(zDBFFileName & ".shp") <> "" Then Kill(zDBFFileName & ".shp")
                If Dir(zDBFFileName & ".shx") <> "" Then Kill(zDBFFileName & ".shx")
                If Dir(zDBFFileName & ".dbf") <> "" Then Kill(zDBFFileName & ".dbf")
                If Dir(zDBFFileName & ".shn") <> "" Then Kill(zDBFFileName & ".shn")
                If Dir(zDBFFileName & ".prj") <> "" Then Kill(zDBFFileName & ".prj")

            Else
                If Dir(zDBFFileName & ".shp") <> "" Then
                    MsgBox("Cannot create file, because a file with this name already exist", MsgBoxStyle.Critical)
                    Return False
                End If
            End If

            If Label <> "" Then AddDataColumn(DTab, "GGLabel", GetType(String), -1)
            If CategoryColumn <> "" And CategoryType > 1 Then AddDataColumn(DTab, "GGCategory", GetType(String), -1)


            ' For WKT input, point types give a point file, polygon types give a polygon file, and
            ' every other text such as LINESTRING gives a polyline file.
            If UseWKT = True Then

                If WKTType = "POINT" Or WKTType = "MULTIPOINT" Then
                    zType = eGphType.eSymbol
                    zShapeFileType = CShapeFile.SHAPEFILETYPE.eShapePoint

                ElseIf WKTType = "POLYGON" Or WKTType = "MULTIPOLYGON" Then
                    zType = eGphType.eArea
                    zShapeFileType = CShapeFile.SHAPEFILETYPE.eShapePolygon

                Else
                    zType = eGphType.eLine
                    zShapeFileType = CShapeFile.SHAPEFILETYPE.eShapePolyline
                End If
            Else

                If ShapeType = GISUtilities2.GIS.ShapeTypeDef.Point Then
                    zType = eGphType.eSymbol
                    zShapeFileType = CShapeFile.SHAPEFILETYPE.eShapePoint

                ElseIf ShapeType = GISUtilities2.GIS.ShapeTypeDef.Line Then
                    ' A LineType of 0 keeps lines open as polylines; any other value writes them
                    ' as closed polygons.
                    If LineType = 0 Then
                        zType = eGphType.eLine
                        zShapeFileType = CShapeFile.SHAPEFILETYPE.eShapePolyline
                    Else
                        zType = eGphType.eArea
                        zShapeFileType = CShapeFile.SHAPEFILETYPE.eShapePolygon
                    End If

                ElseIf ShapeType = GISUtilities2.GIS.ShapeTypeDef.Circle Then
                    zType = eGphType.eArea
                    zShapeFileType = CShapeFile.SHAPEFILETYPE.eShapePolygon

                ElseIf ShapeType = GISUtilities2.GIS.ShapeTypeDef.Polygon Then
                    zType = eGphType.eArea
                    zShapeFileType = CShapeFile.SHAPEFILETYPE.eShapePolygon

                ElseIf ShapeType = GISUtilities2.GIS.ShapeTypeDef.Polyline Then
                    zType = eGphType.eArea
                    zShapeFileType = CShapeFile.SHAPEFILETYPE.eShapePolyline

                ElseIf ShapeType = GISUtilities2.GIS.ShapeTypeDef.Rectangle Then
                    zType = eGphType.eArea
                    zShapeFileType = CShapeFile.SHAPEFILETYPE.eShapePolygon
                End If
            End If


            ' The shape file and dbf file objects are held in fields so that GISCloseLayerShape
            ' can finish and release them later.
            moShpFileCur = New CShapeFile 'CShapeFile

            With moShpFileCur
                .OpenNewShapeFile(zDBFFileName & ".Shp", zShapeFileType, False)
            End With


            moDbfFileCur = New clsDbfFile

            moDbfFileCur.Init(zDBFFileName & ".Dbf", clsDbfFile.eOpenMode.eOpenReadWrite)


            ' We don't allow any character field names above 10 characters


            Dim zCount As Integer
            Dim zNumFields As Integer
            zNumFields = DTab.Columns.Count

            ' Because GGLabel and GGCategory are appended at the end of DTab, a table with more
            ' than 127 columns pushes them past this limit.
            If zNumFields > 127 Then zNumFields = 127 'We are only able to create the first 127 columns
            For zIn = 0 To zNumFields - 1

                zColumn = DTab.Columns(zIn)
                zFieldName = DTab.Columns(zIn).ColumnName
                zCaption = zColumn.Caption


                ' Guid, binary and SqlGeometry columns, and a column named WKT, are skipped
                ' because their content goes into the .shp geometry or has no dbf type here.
                If zColumn.DataType Is Type.GetType("System.Guid") Or
                    zColumn.DataType Is Type.GetType("System.Byte[]") Or
                    zColumn.DataType.Name = "SqlGeometry" Then

                    GoTo NextColumn
                ElseIf zFieldName = "WKT" Then

                    GoTo NextColumn

                End If

                ' Both labels sit at the end of the loop, so a "-" caption skips the column just
                ' like an unsupported type.
                If zCaption = "-" Then GoTo NextCaption

                change(zFieldName, "/", "_")
                change(zFieldName, " ", "_")
                change(zFieldName, "-", "_")
                change(zFieldName, "+", "_")
                change(zFieldName, ",", "_")
                change(zFieldName, "(", "_")
                change(zFieldName, ")", "_")


                zNewFieldName = ""
                '.... Remove $
                zStart = InStr(1, zFieldName, "$", CompareMethod.Text)
                If zStart > 0 Then
                    zNewFieldName = Mid$(zFieldName, zStart + 1)
                    zFieldName = Mid$(zFieldName, 1, zStart - 1)
                End If


                If IsNumeric(Mid$(zFieldName, 1, 1)) = True Then
                    zFieldName = "_" & zFieldName
                End If

                zOriginal = zFieldName


                ' Dbf names allow 10 characters, so a longer name keeps its first and last five:
                ' "Temperature_Max" becomes "Tempee_Max".
                If Len(zOriginal) > 10 Then
                    zFieldName = Mid$(zOriginal, 1, 5) & Right$(zOriginal, 5)
                End If


                ' Truncation can produce duplicates, and any name already used by an earlier
                ' column is replaced with "Field" plus the column index; "Measurement_1_Value" and
                ' "Measurement_2_Value" both shorten to "MeasuValue", so if the second is column 4
                ' it becomes "Field4". The compare ignores case.
                For zCount = 0 To zIn - 1
                    If zFieldName = zColumns(zCount) Then
                        zFieldName = "Field" & zIn
                    End If
                Next


                ' zColumns keeps the names used so far for the duplicate check, and the Caption
                ' receives the final dbf name, replacing the display caption.
                zColumns(zIn) = zFieldName
                DTab.Columns(zIn).Caption = zFieldName
                ' The letters are dbf field types: L logical, N numeric with width and decimals, D
                ' date, C character of width 50. zIsNumeric only records whether AddField
                ' succeeded.
                If zColumn.DataType Is Type.GetType("System.Boolean") Then
                    zIsNumeric = moDbfFileCur.AddField(zFieldName, "L", 0, 0)

                ElseIf zColumn.DataType Is Type.GetType("System.Byte") Then
                    zIsNumeric = moDbfFileCur.AddField(zFieldName, "N", 10, 0)

                ElseIf zColumn.DataType Is Type.GetType("System.DateTime") Then
                    zIsNumeric = moDbfFileCur.AddField(zFieldName, "D", 0, 0)

                ElseIf zColumn.DataType Is Type.GetType("System.Double") Then
                    zIsNumeric = moDbfFileCur.AddField(zFieldName, "N", 12, 5)

                ElseIf zColumn.DataType Is Type.GetType("System.Int16") Then
                    zIsNumeric = moDbfFileCur.AddField(zFieldName, "N", 10, 0)

                ElseIf zColumn.DataType Is Type.GetType("System.Int32") Then
                    zIsNumeric = moDbfFileCur.AddField(zFieldName, "N", 10, 0)

                ElseIf zColumn.DataType Is Type.GetType("System.Int64") Then
                    zIsNumeric = moDbfFileCur.AddField(zFieldName, "N", 10, 0)

                ElseIf zColumn.DataType Is Type.GetType("System.Integer") Then
                    zIsNumeric = moDbfFileCur.AddField(zFieldName, "N", 10, 0)

                ElseIf zColumn.DataType Is Type.GetType("System.Text") Then
                    zIsNumeric = moDbfFileCur.AddField(zFieldName, "C", 50, 0)

                ElseIf zColumn.DataType Is Type.GetType("System.String") Then
                    zIsNumeric = moDbfFileCur.AddField(zFieldName, "C", 50, 0)

                ElseIf zColumn.DataType Is Type.GetType("System.Single") Then
                    zIsNumeric = moDbfFileCur.AddField(zFieldName, "N", 12, 5)

                ElseIf zColumn.DataType Is Type.GetType("System.Decimal") Then
                    zIsNumeric = moDbfFileCur.AddField(zFieldName, "N", 12, 5)

                Else
                    ' Any type not matched above stops creation of the whole shapefile instead of
                    ' dropping the column.
                    System.Windows.Forms.MessageBox.Show("GISCreateLayerShape: " & vbCrLf & vbCrLf & "Invalid Datatype: " & DTab.Columns(zIn).DataType.ToString)

                    Return False

                End If

                ' A refused field also aborts, leaving the files opened so far in place.
                If zIsNumeric = False Then

                    System.Windows.Forms.MessageBox.Show("GISCreateLayerShape: " & vbCrLf & vbCrLf & "Error adding field: " & zFieldName)

                    Return False

                End If

NextCaption:
NextColumn:

            Next zIn

            Return True

        Catch ex As Exception
            System.Windows.Forms.MessageBox.Show("GISCreateLayerShape: " & vbCrLf & vbCrLf & ex.ToString)

            Return False
        End Try

    End Function

    ''' <summary>
    ''' Writes the dbf to disk, writes a .prj file when an output projection WKT is known, and
    ''' releases both file objects.
    ''' </summary>
    Sub GISCloseLayerShape()


        ' The dbf table is written before the projection file and before the shape file object is
        ' terminated.
        moDbfFileCur.WriteToFile()

        Dim FileName As String

        FileName = GISFile

        If Right(FileName, 4) = ".shp" Then FileName = Mid(FileName, 1, FileName.Length - 4)

        Try
            ' If Transformation or its OutProjection is Nothing, the exception is swallowed and no
            ' .prj file is written.
            If Transformation.OutProjection.WKT <> "" Then
                Dim writer As New StreamWriter(FileName & ".prj")
                writer.WriteLine(Transformation.OutProjection.WKT)
                writer.Close()
            End If
        Catch ex As Exception

        End Try

        Try
            ' Errors while releasing the files are ignored, so closing never reports a failure.
            moShpFileCur.Class_Terminate_Renamed()
            moShpFileCur = Nothing
            moDbfFileCur.Dispose()
        Catch ex As Exception

        End Try


    End Sub

    ''' <summary>
    ''' Closes the OGR data source and, when MetaTable is set, appends a metadata block with hotlink
    ''' settings, database format and name, form relation id and primary keys to the written file.
    ''' </summary>
    Sub GISCloseLayerOGR()

        Try
            Dim NETPath As String
            ' The hotlink expression points to a file that sits in the same folder as the
            ' executing assembly.
            Dim DLL As Assembly = System.Reflection.Assembly.GetExecutingAssembly()
            NETPath = DLL.Location 'path to exe
            NETPath = Path.Combine(Path.GetDirectoryName(NETPath), "CalraVanHotlink.MBX")

            ' The name is read before Dispose, since the data source object cannot be used after
            ' it is closed.
            Dim FileName As String = DataSource.name


            ' Disposing closes the data source so the driver has finished writing the file before
            ' the metadata text is appended to its end.
            DataSource.Dispose()


            If IsNothing(MetaTable) = False Then

                Dim FS As New FileStream(FileName, FileMode.Append, FileAccess.Write)
                Dim writer As New StreamWriter(FS)
                writer.WriteLine("begin_metadata")
                writer.WriteLine("""\ActiveObject"" = """"")
                ' The doubled quotes in the literals write the path wrapped in a pair of doubled
                ' quotes inside the quoted value.
                writer.WriteLine("""\ActiveObject\Expr"" = """"""" & NETPath & """""""")
                writer.WriteLine("""\ActiveObject\Mode"" = ""HOTLINK_MODE_BOTH""")
                writer.WriteLine("""\ActiveObject\Relative"" = ""FALSE""")
                writer.WriteLine("""\ActiveObject\Enabled"" = ""TRUE""")
                writer.WriteLine("""\ActiveObject\Alias"" = """"")
                writer.WriteLine("""\DBFormat"" = """ & GIS.DBFormat & """")
                writer.WriteLine("""\DBName"" = """ & GIS.DBName & """")
                writer.WriteLine("""\FormRelationId"" = """ & FormRelationId.ToString() & """")
                writer.WriteLine("""\PrimaryKeys"" = """ & MetaTable.PrimaryKeyList & """")
                writer.WriteLine("end_metadata")
                writer.Close()
                FS.Close()

            End If
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Writes the closing Document and kml tags through the writer field and closes it; any error,
    ''' such as a writer that was never opened, is ignored.
    ''' </summary>
    Sub GISCloseLayerGoogleEarth()

        Try
            writer.WriteLine("")
            writer.WriteLine("  </Document>")
            writer.WriteLine(" </kml>")
            writer.Close()

        Catch ex As Exception

        End Try
    End Sub
    Sub GISCreateBalloonStyleGoogleEarth()
        '<BalloonStyle>
        '<text>
        '<![CDATA[
        '   <b><font color="#CC0000" size="+3">$[name]</font></b><br><br>
        '  <table border=0 cellspacing=4>
        '   <tr><td>
        '   <table border=1 bordercolor=blue cellspacing=1 style="color: blue;font-family:Verdana,Tahoma,Arial,Helvetica;font-size:8pt">
        '    <tr><td>Type:</td><td>$[Type]</td></tr>
        '    <tr><td>Activity:</td><td>$[Activity]</td></tr>
        '    <tr><td>Contact:</td><td>$[Contact]</td></tr>
        '    <tr><td>Address:</td><td>$[Address]</td></tr>
        '    <tr><td>Phone:</td><td>$[Phone]</td></tr>
        '    <tr><td>Phone:</td><td>$[Phone2]</td></tr>
        '    <tr><td>Email:</td><td><a href="mailto:$[Email]">$[Email]</a></td></tr>
        '    <tr><td>Website:</td><td><a href="$[Hotlink]">$[Hotlink]</a></td></tr>
        '   </table>
        '  </td><td>
        '  </td></tr>
        '  </table>
        '  <br>
        ']]>
        '</text>
        '</BalloonStyle>

        Dim DCol As DataColumn
        Dim Balloon As String = ""
        Dim Caption As String = ""
        Dim Photo As String = ""

        Try
            'Find the photo column 
            If BalloonStyle <> "" Then Exit Sub
            ' The $[name] and $[column] markers are KML entity placeholders that the viewer fills
            ' from each placemark's name and data values.
            Balloon = "       <b><font color=""#CC0000"" size=""+3"">$[name]</font></b><br><br>" & vbCrLf

            Dim n As Integer
            ' The first column, in column order, named Photo, FileName, DFile, Image or Url is
            ' taken as the picture column.
            For n = 0 To DTab.Columns.Count - 1
                DCol = DTab.Columns(n)

                If DCol.ColumnName = "Photo" Or
                    DCol.ColumnName = "FileName" Or
                    DCol.ColumnName = "DFile" Or
                    DCol.ColumnName = "Image" Or
                    DCol.ColumnName = "Url" Then Photo = DCol.ColumnName : Exit For
            Next
            ' With a picture column the balloon becomes a two-cell table: the data table on the
            ' left and the image on the right.
            If Photo <> "" Then
                Balloon &= "     <table border=0 cellspacing=4>" & vbCrLf
                Balloon &= "      <tr><td>" & vbCrLf
            End If

            Balloon &= "       <table border=1 bordercolor=blue cellspacing=1 style=""color: blue;font-family:Verdana,Tahoma,Arial,Helvetica;font-size:8pt"">" & vbCrLf

            ' Each column not marked "-" gets a row with its Caption as the label and its value as
            ' a placeholder.
            For n = 0 To DTab.Columns.Count - 1
                DCol = DTab.Columns(n)
                Caption = DCol.Caption
                If Caption = "-" Then GoTo NextColumn
                ' The picture column's value is also shown as a link to a local file.
                If DCol.ColumnName = Photo Then
                    Balloon &= "        <tr><td>" & Caption & "</td><td><a href=""file:///$[" & DCol.ColumnName & "]"">" & "$[" & DCol.ColumnName & "]</td>" & vbCrLf
                Else
                    Balloon &= "        <tr><td>" & Caption & "</td><td>$[" & DCol.ColumnName & "]</td>" & vbCrLf
                End If
NextColumn:
            Next

            Balloon &= "       </table>" & vbCrLf
            If Photo <> "" Then
                Balloon &= "      </td>" & vbCrLf
                Balloon &= "      <td>" & vbCrLf
                ' The image source is GIS.Sys.ImagePath followed directly by the column value, so
                ' the value has to be a path relative to that folder.
                Balloon &= "       <img border=""0"" src=""" & GIS.Sys.ImagePath & "$[" & Photo & "]"" height=""95%"">" & vbCrLf
                Balloon &= "      </td></tr>" & vbCrLf
                Balloon &= "     </table>" & vbCrLf
            End If
            Balloon &= "       <br>" & vbCrLf
            ' Storing the result makes later calls return at once through the check on
            ' BalloonStyle, and a style set beforehand is never replaced.
            BalloonStyle = Balloon

        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        End Try

    End Sub

End Class
