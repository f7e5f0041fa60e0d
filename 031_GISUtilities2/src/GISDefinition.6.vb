' Writes table rows out as a Google Earth KML document. GISCreateLayerGoogleEarth runs first: it
' settles the target file name, clears or refuses existing .kml and .kmz files, and sets the
' altitude mode and level for the current shape type. It then opens the shared writer and writes
' the KML header. For each row in DRow of DTab, GISAddRowGoogleEarth builds a label in dstrg1 and
' an ExtendedData block in dstrg2, and fills column values into Link. GISCreateLookAt writes a
' camera view from Mn, Mx and Center, so it needs the writer that the layer step opened.
Option Compare Text

Imports System.IO
Imports System.Text
Imports System.Math
Imports System.Windows.Forms
Imports Utilities.Strings

Partial Public Class GISDefinition
#Region "GoogleEarth variables"
#End Region
#Region "Variables"
#End Region
#Region "GoogleEarth functions"
    Public Function GISAddRowGoogleEarth() As Boolean
        'Add geometry to Googleearth file
        Try
            Dim str As String
            Dim columnname As String
            Dim Caption As String
            Dim n As Integer


            ' A non-empty Label template takes precedence. Otherwise the label starts as the value
            ' of the first column in this fixed list that the table contains, and a null value
            ' becomes an empty string.
            If Label <> "" Then
                dstrg1 = Label
            ElseIf DTab.Columns.IndexOf("BOREHOLENO") > -1 Then
                dstrg1 = nz(DRow("BOREHOLENO"), "")
            ElseIf DTab.Columns.IndexOf("PLANTNAME") > -1 Then
                dstrg1 = nz(DRow("PLANTNAME"), "")
            ElseIf DTab.Columns.IndexOf("BOR") > -1 Then
                dstrg1 = nz(DRow("BOR"), "")
            ElseIf DTab.Columns.IndexOf("LOC") > -1 Then
                dstrg1 = nz(DRow("LOC"), "")
            ElseIf DTab.Columns.IndexOf("Navn") > -1 Then
                dstrg1 = nz(DRow("Navn"), "")
            ElseIf DTab.Columns.IndexOf("Lokalitet") > -1 Then
                dstrg1 = nz(DRow("Lokalitet"), "")
            ElseIf DTab.Columns.IndexOf("Job") > -1 Then
                dstrg1 = nz(DRow("Job"), "")
            ElseIf DTab.Columns.IndexOf("Boring") > -1 Then
                dstrg1 = nz(DRow("Boring"), "")
            Else
                dstrg1 = ""
            End If

            ' Placeholders are filled in two passes, the bracketed "&[Column]" form before the
            ' bare "&Column" form. This lets names with spaces or odd characters be written in
            ' brackets. For example, the template "&[BOR] at &LOC" with BOR=B1 and LOC=Pit becomes
            ' "B1 at Pit". Guid, SqlGeometry and byte array columns are never substituted.
            For n = 0 To DTab.Columns.Count - 1
                DColumn = DTab.Columns(n)
                If DColumn.DataType IsNot Type.GetType("System.Guid") And DColumn.DataType.Name <> "SqlGeometry" And DColumn.DataType.Name <> "Byte[]" Then change(dstrg1, "&[" & DColumn.ColumnName & "]", nz(DRow(n), ""))
            Next
            For n = 0 To DTab.Columns.Count - 1
                DColumn = DTab.Columns(n)
                If DColumn.DataType IsNot Type.GetType("System.Guid") And DColumn.DataType.Name <> "SqlGeometry" And DColumn.DataType.Name <> "Byte[]" Then change(dstrg1, "&" & DColumn.ColumnName, nz(DRow(n), ""))
            Next
            ' The label is cut to 120 characters plus " ..." before the "&" test. If any "&"
            ' survives within the kept part, whether an unresolved placeholder or a literal
            ' ampersand, the whole label is blanked.
            If Len(dstrg1) > 120 Then dstrg1 = Mid(dstrg1, 1, 120) & " ..."
            If InStr(dstrg1, "&") Then dstrg1 = ""

            'Link
            If Link <> "" Then
                ' The result is written back into the Link field itself, using the same two-pass
                ' substitution and the same skipped column types as the label.
                For n = 0 To DTab.Columns.Count - 1
                    DColumn = DTab.Columns(n)
                    If DColumn.DataType IsNot Type.GetType("System.Guid") And DColumn.DataType.Name <> "SqlGeometry" And DColumn.DataType.Name <> "Byte[]" Then
                        str = Link
                        change(str, "&[" & DColumn.ColumnName & "]", nz(DRow(n), ""))
                        Link = str
                    End If
                Next
                For n = 0 To DTab.Columns.Count - 1
                    DColumn = DTab.Columns(n)
                    If DColumn.DataType IsNot Type.GetType("System.Guid") And DColumn.DataType.Name <> "SqlGeometry" And DColumn.DataType.Name <> "Byte[]" Then
                        str = Link
                        change(str, "&" & DColumn.ColumnName, nz(DRow(n), ""))
                        Link = str
                    End If
                Next
            End If

            Dim doit As Boolean
            doit = False
            ' The ExtendedData block gets one Data element per column, named after the column.
            ' Columns whose Caption is "-" are left out entirely.
            dstrg2 = "" &
                    "      <ExtendedData>" & vbCrLf
            For n = 0 To DTab.Columns.Count - 1
                DColumn = DTab.Columns(n)
                columnname = DColumn.ColumnName
                Caption = DColumn.Caption
                If Caption <> "-" Then
                    dstrg2 = dstrg2 & "        <Data name=""" & columnname & """><value>"
                    ' The WKT column is listed with an empty value, because its geometry is not
                    ' repeated as attribute text.
                    If columnname = "WKT" Then
                    ElseIf DColumn.DataType Is Type.GetType("System.Boolean") Then
                        ' A true boolean is shown as "X". False and null both give an empty value.
                        If nz(DRow(n), False) Then
                            dstrg2 = dstrg2 & "X"
                        End If
                    ElseIf DColumn.DataType Is Type.GetType("System.Byte") Then
                        dstrg2 = dstrg2 & nz(DRow(n), "")
                    ElseIf DColumn.DataType Is Type.GetType("System.DateTime") Then
                        ' A null date becomes the 1901 placeholder before formatting. The "
                        ' 00:00:00" suffix is then removed, so date-only values show just
                        ' year/month/day.
                        str = Format(nz(DRow(n), #1/1/1901#), "yyyy/MM/dd HH:mm:ss")
                        change(str, " 00:00:00", "")
                        dstrg2 = dstrg2 & str
                    ElseIf DColumn.DataType Is Type.GetType("System.Double") Then
                        dstrg2 = dstrg2 & nz(DRow(n), "")
                    ElseIf DColumn.DataType Is Type.GetType("System.Int16") Then
                        dstrg2 = dstrg2 & nz(DRow(n), "")
                    ElseIf DColumn.DataType Is Type.GetType("System.Int32") Then
                        dstrg2 = dstrg2 & nz(DRow(n), "")
                    ElseIf DColumn.DataType Is Type.GetType("System.Integer") Then
                        dstrg2 = dstrg2 & nz(DRow(n), "")
                    ElseIf DColumn.DataType Is Type.GetType("System.Text") Then
                        str = Trim(nz(DRow(n), ""))
                        change(str, Chr(34), "'")
                        change(str, vbCrLf, " ")
                        If DColumn.ColumnName = "Photo" Or DColumn.ColumnName = "FileName" Or DColumn.ColumnName = "DFile" Or DColumn.ColumnName = "Image" Or DColumn.ColumnName = "Url" Then
                            change(str, "\", "/")
                        Else
                            If Len(str) > 120 Then str = Mid(str, 1, 120) & " ..."
                        End If
                        str = exml(str)
                        dstrg2 = dstrg2 & str
                    ElseIf DColumn.DataType Is Type.GetType("System.String") Then
                        ' Double quotes become apostrophes and line breaks become spaces.
                        ' Path-like columns (Photo, FileName, DFile, Image, Url) get forward
                        ' slashes and keep their full length so links still resolve. Other text is
                        ' cut to 120 characters plus " ...". exml is applied last, so the
                        ' truncation counts unescaped characters.
                        str = nz(DRow(n), "")
                        change(str, Chr(34), "'")
                        change(str, vbCrLf, " ")
                        If DColumn.ColumnName = "Photo" Or DColumn.ColumnName = "FileName" Or DColumn.ColumnName = "DFile" Or DColumn.ColumnName = "Image" Or DColumn.ColumnName = "Url" Then
                            change(str, "\", "/")
                        Else
                            If Len(str) > 120 Then str = Mid(str, 1, 120) & " ..."
                        End If
                        str = exml(str)
                        dstrg2 = dstrg2 & str
                    ElseIf DColumn.DataType Is Type.GetType("System.Single") Then
                        dstrg2 = dstrg2 & nz(DRow(n), "")
                    ElseIf DColumn.DataType Is Type.GetType("System.Decimal") Then
                        dstrg2 = dstrg2 & nz(DRow(n), "")
                    Else
                        ' Any other column type gets two double-quote characters as its value.
                        dstrg2 = dstrg2 & Chr(34) & Chr(34)
                    End If
                    dstrg2 = dstrg2 & "</value></Data>" & vbCrLf
                End If
            Next
            dstrg2 = dstrg2 & "      </ExtendedData>"
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.ToString)
            Return False
        End Try
    End Function
    Public Function GISCreateLayerGoogleEarth() As Boolean
        Try

            Dim path As String, fname As String
            ' GISFile is rebuilt from its folder and bare name so the extension can be added
            ' later. Both .kml and .kmz variants are checked against this base name.
            path = FindPath(GISFile)
            fname = FindName(GISFile)
            GISFile = path & "\" & fname
            ' With Overwrite set, existing .kml and .kmz files are deleted. Without it, either one
            ' existing stops creation, shows a message and returns False before anything is
            ' written.
            If Overwrite Then
                If Dir(GISFile & ".kml") <> "" Then
                    Kill(GISFile & ".kml")
                End If
                If Dir(GISFile & ".kmz") <> "" Then
                    Kill(GISFile & ".kmz")
                End If
            Else
                If Dir(GISFile & ".kml") <> "" OrElse Dir(GISFile & ".kmz") <> "" Then
                    MsgBox("Cannot create file, because a file with this name already exist", MsgBoxStyle.Critical)
                    Return False
                End If
            End If

            GoogleData.Clear()

            ' Each level type setting maps 0 to clampToGround, 1 to absolute and 2 to
            ' relativeToGround, and null counts as 0. Any other number leaves LevelType as it was
            ' before. Level falls back to -999 when its setting is null.
            Select Case ShapeType
                Case GIS.ShapeTypeDef.Point
                    If nz(PointLevelType, 0) = 0 Then
                        LevelType = "clampToGround"
                    ElseIf nz(PointLevelType, 0) = 1 Then
                        LevelType = "absolute"
                    ElseIf nz(PointLevelType, 0) = 2 Then
                        LevelType = "relativeToGround"
                    End If
                    Level = nz(PointLevel, -999)
                Case GIS.ShapeTypeDef.Line
                    If nz(LineLevelType, 0) = 0 Then
                        LevelType = "clampToGround"
                    ElseIf nz(LineLevelType, 0) = 1 Then
                        LevelType = "absolute"
                    ElseIf nz(LineLevelType, 0) = 2 Then
                        LevelType = "relativeToGround"
                    End If
                    Level = nz(LineLevel, -999)
                ' Rectangle and Circle take the Polyline level settings.
                Case GIS.ShapeTypeDef.Rectangle, GIS.ShapeTypeDef.Circle
                    If nz(PolylineLevelType, 0) = 0 Then
                        LevelType = "clampToGround"
                    ElseIf nz(PolylineLevelType, 0) = 1 Then
                        LevelType = "absolute"
                    ElseIf nz(PolylineLevelType, 0) = 2 Then
                        LevelType = "relativeToGround"
                    End If
                    Level = nz(PolylineLevel, -999)
                ' Poly3D takes the Circle settings, and also sets the radius and height scales
                ' vsc1 and vsc2, which default to 1.
                Case GIS.ShapeTypeDef.Poly3D
                    If nz(CircleLevelType, 0) = 0 Then
                        LevelType = "clampToGround"
                    ElseIf nz(CircleLevelType, 0) = 1 Then
                        LevelType = "absolute"
                    ElseIf nz(CircleLevelType, 0) = 2 Then
                        LevelType = "relativeToGround"
                    End If
                    vsc1 = nz(CircleValueScaleRadius, 1)
                    vsc2 = nz(CircleValueScaleHeight, 1)
                    Level = nz(CircleLevel, -999)
                ' Box3D, Cylinder and Sphere change none of the level or scale fields, so earlier
                ' values stay in effect.
                Case GIS.ShapeTypeDef.Box3D
                Case GIS.ShapeTypeDef.Cylinder
                ' Multipoint sets only the altitude mode from the point settings and leaves Level
                ' untouched.
                Case GIS.ShapeTypeDef.Multipoint
                    If nz(PointLevelType, 0) = 0 Then
                        LevelType = "clampToGround"
                    ElseIf nz(PointLevelType, 0) = 1 Then
                        LevelType = "absolute"
                    ElseIf nz(PointLevelType, 0) = 2 Then
                        LevelType = "relativeToGround"
                    End If
                Case GIS.ShapeTypeDef.Polyline
                    ' Polyline sets no altitude mode. It only sets the scale vsc from the cylinder
                    ' setting, defaulting to 1.
                    vsc = nz(CylinderValueScale, 1)
                Case GIS.ShapeTypeDef.Sphere
                Case GIS.ShapeTypeDef.Wkt
                    ' Wkt, like Multipoint, takes only the point altitude mode.
                    If nz(PointLevelType, 0) = 0 Then
                        LevelType = "clampToGround"
                    ElseIf nz(PointLevelType, 0) = 1 Then
                        LevelType = "absolute"
                    ElseIf nz(PointLevelType, 0) = 2 Then
                        LevelType = "relativeToGround"
                    End If
            End Select
            GISFile = GISFile & ".kml"

            ' The writer stays open when this returns, so the rows and the LookAt can be appended
            ' to the same file.
            writer = New StreamWriter(GISFile)
            writer.WriteLine("<?xml version=""1.0"" encoding=""iso-8859-1""?>")
            writer.WriteLine(" <kml xmlns=""http://earth.google.com/kml/2.2"">")
            writer.WriteLine("  <Document>")
            writer.WriteLine("  <Snippet maxLines=""0""></Snippet>")
            If Title <> "" Then
                writer.WriteLine("  <name>" & Title & "</name>")
            End If
            If Description <> "" Then
                ' {TIME} and {VERSION} are replaced inside Description itself, so the field keeps
                ' the filled-in text. The text sits in CDATA, so HTML passes through, and line
                ' breaks become <br>.
                change(Description, "{TIME}", Now())
                change(Description, "{VERSION}", GIS.Sys.Version)
                writer.WriteLine("")
                writer.WriteLine("  <description>")
                writer.WriteLine("   <![CDATA[")
                writer.WriteLine(repl(Description, vbCrLf, "<br>"))
                writer.WriteLine("   ]]>")
                writer.WriteLine("  </description>")
            End If

            Return True
        Catch ex As Exception
            MessageBox.Show(ex.ToString)
            Return False
        End Try
    End Function
    Sub GISCreateLookAt()
        Try
            Dim dist1, dist2, dist As Single

            'Calculate extend
            dist1 = (Mx.y - Mn.y) * 111 * 1000
            dist2 = (Mx.x - Mn.x) * 111 * 1000
            If dist1 > dist2 Then
                dist = dist1
            Else
                dist = dist2
            End If
            ' A floor of 1000 m keeps a single point or a tiny extent from zooming in to nothing.
            If dist < 1000 Then dist = 1000
            ' LookAt is only written when both centre coordinates are non-zero. Str always uses a
            ' period as the decimal separator, whatever the culture, which KML requires. It adds a
            ' leading space before positive numbers.
            If System.Math.Abs(Center.x) > 0 And System.Math.Abs(Center.y) > 0 Then

                writer.WriteLine("  <LookAt>")
                writer.WriteLine("   <longitude>" & Str(Center.x) & "</longitude>")
                writer.WriteLine("   <latitude>" & Str(Center.y) & "</latitude>")
                writer.WriteLine("   <altitude>0</altitude>")

                writer.WriteLine("   <range>" & Str(dist) & "</range>")
                writer.WriteLine("   <tilt>0</tilt>")
                writer.WriteLine("   <heading>0</heading>")
                writer.WriteLine("  </LookAt>")
            End If
        Catch
        End Try
    End Sub
#End Region
End Class
