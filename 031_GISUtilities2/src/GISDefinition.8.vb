' Produces Google Earth KML text and shapefile attribute records for a data row. Placemarks and
' folders go to the shared writer, and the folder variant also copies labeled placemarks into the
' GoogleData buffer. The placemark writer inserts whatever time element GISAddTimeGoogleEarth last
' left in dstrg3, so that must be built for the current row before the point is written. Labels
' are filled from row values, attribute values become fixed-format strings for the dbf record,
' values map to categories by range, and colors become KML hex codes. Option Compare Text makes
' every string comparison here case-insensitive.
Option Compare Text

Imports System.Text
Imports System.IO
Imports Microsoft.VisualBasic.FileIO
Imports Utilities.Strings

Partial Public Class GISDefinition

    ''' <summary>
    ''' Writes one Placemark, or nothing, and returns True unless an exception occurs. With Folder
    ''' False it writes a full placemark with name, snippet and description. With Folder True it
    ''' writes a bare placemark with no name or description. When dstrg1 or dstrg2 is set, it also
    ''' appends a named copy with #LabelStyle to GoogleData.
    ''' </summary>
    Public Function GISCreatePointGoogleEarth(ByVal pt As PointType, ByVal LevelType As String, ByVal Category As String, ByVal Name As String, ByVal Description As String, Optional Address As String = "", Optional ByVal Folder As Boolean = True) As Boolean
        Try
            ' A point whose x is exactly 0 counts as having no coordinates. With pt.x = 0 and no
            ' Address, nothing is written and the result is still True.
            If Math.Abs(pt.x) > 0 Or Address <> "" Then
                If Not Folder Then


                    writer.WriteLine("")
                    writer.WriteLine("   <Placemark>")
                    writer.WriteLine("    <name>" & exml(Name) & "</name>")
                    writer.WriteLine("    <Snippet maxLines=""0""></Snippet>")
                    If Address <> "" Then writer.WriteLine("    <address>" & exml(Address) & "</address>")

                    ' A description that already contains an ExtendedData block, matched in any
                    ' letter case, is written as is; any other text is wrapped in a description
                    ' element.
                    If InStr(Description, "<ExtendedData>", CompareMethod.Text) > 0 Then
                        writer.WriteLine(Description)
                    Else
                        writer.WriteLine("    <description>" & vbCrLf & Description & vbCrLf & "    </description>")
                    End If

                    ' Empty Category gives #StandardStyle. The three text style names are written
                    ' without a # prefix and in the caller's casing. Any other category gets a
                    ' #CAT_ prefix, so "5" becomes "#CAT_5".
                    If Category = "" Then
                        writer.WriteLine("    <styleUrl>#StandardStyle</styleUrl>")
                    ElseIf Category = "SmallText" Or Category = "NormalText" Or Category = "LargeText" Then
                        writer.WriteLine("    <styleUrl>" & Category & "</styleUrl>")
                    Else
                        writer.WriteLine("    <styleUrl>#CAT_" & Category & "</styleUrl>")
                    End If
                    ' dstrg3 carries the TimeSpan or TimeStamp built by GISAddTimeGoogleEarth, and
                    ' is empty when the row has no usable time.
                    If dstrg3 <> "" Then writer.WriteLine(dstrg3) 'moved to placemark level
                    If Math.Abs(pt.x) > 0 Then
                        writer.WriteLine("    <Point>")
                        ' Extrude is only added for relativeToGround, so points in other altitude
                        ' modes are drawn without a line to the ground.
                        If LevelType = "relativeToGround" Then writer.WriteLine("     <extrude>1</extrude>")
                        writer.WriteLine("     <altitudeMode>" + nz(LevelType, "relativeToGround") + "</altitudeMode>")
                        ' KML reads longitude,latitude,altitude, so x, y and z go in that order.
                        ' Str always uses a period as the decimal mark and pads non-negative
                        ' numbers with a leading space, so 12.5 is written as " 12.5".
                        writer.WriteLine("     <coordinates>" & Str(pt.x) & "," & Str(pt.y) & "," & Str(pt.z) & "</coordinates>")
                        writer.WriteLine("    </Point>")
                    End If
                    writer.WriteLine("   </Placemark>")
                Else
                    'write to folder


                    writer.WriteLine("")
                    ' This placemark has no name or description, so it shows only the styled
                    ' point. Text style names are not special-cased here, so "SmallText" becomes
                    ' "#CAT_SmallText".
                    writer.WriteLine("   <Placemark>")
                    If Address <> "" Then writer.WriteLine("    <address>" & exml(Address) & "</address>")

                    If Category = "" Then
                        writer.WriteLine("    <styleUrl>#StandardStyle</styleUrl>")
                    Else
                        writer.WriteLine("    <styleUrl>#CAT_" & Category & "</styleUrl>")
                    End If
                    If dstrg3 <> "" Then writer.WriteLine(dstrg3)
                    If Math.Abs(pt.x) > 0 Then
                        writer.WriteLine("    <Point>")
                        If LevelType = "relativeToGround" Then writer.WriteLine("     <extrude>1</extrude>")
                        writer.WriteLine("     <altitudeMode>" + nz(LevelType, "relativeToGround") + "</altitudeMode>")
                        writer.WriteLine("     <coordinates>" & Str(pt.x) & "," & Str(pt.y) & "," & Str(pt.z) & "</coordinates>")
                        writer.WriteLine("    </Point>")

                    End If
                    writer.WriteLine("   </Placemark>")

                    ' The labeled copy is collected in GoogleData rather than written to writer.
                    ' It uses #LabelStyle and never gets an extrude element.
                    If dstrg1 <> "" Or dstrg2 <> "" Then
                        GoogleData.Append(vbCrLf)
                        GoogleData.Append("   <Placemark>" & vbCrLf)
                        GoogleData.Append("    <name>" & exml(Name) & "</name>" & vbCrLf)
                        GoogleData.Append("    <Snippet maxLines=""0""></Snippet>" & vbCrLf)
                        If Address <> "" Then GoogleData.Append("    <address>" & exml(Address) & "</address>" & vbCrLf)
                        If InStr(Description, "<ExtendedData>", CompareMethod.Text) > 0 Then
                            GoogleData.Append(Description & vbCrLf)
                        Else
                            GoogleData.Append("    <description>" & vbCrLf & Description & vbCrLf & "    </description>" & vbCrLf)
                        End If

                        GoogleData.Append("    <styleUrl>#LabelStyle</styleUrl>" & vbCrLf)
                        ' Unlike the writer lines, this appends dstrg3 without a trailing line
                        ' break.
                        If dstrg3 <> "" Then GoogleData.Append(dstrg3) 'moved to placemark level
                        If Math.Abs(pt.x) > 0 Then
                            GoogleData.Append("    <Point>" & vbCrLf)
                            GoogleData.Append("     <altitudeMode>" + nz(LevelType, "relativeToGround") + "</altitudeMode>" + vbCrLf)
                            GoogleData.Append("     <coordinates>" & Str(pt.x) & "," & Str(pt.y) & "," & Str(pt.z) & "</coordinates>" & vbCrLf)
                            GoogleData.Append("    </Point>" & vbCrLf)
                        End If
                        GoogleData.Append("   </Placemark>" & vbCrLf)

                    End If

                End If
            End If


            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Opens a Folder element on the writer. Each call must be matched by
    ''' GISCreateFolderEndGoogleEarth, or the KML nesting breaks. Any write error is swallowed
    ''' silently.
    ''' </summary>
    Public Sub GISCreateFolderStartGoogleEarth(Optional ByVal Name As String = "", Optional ByVal Open As Boolean = True, Optional ByVal HideChildren As Boolean = False)
        Try

            writer.WriteLine("")
            writer.WriteLine("  <Folder>")
            writer.WriteLine("")
            writer.WriteLine("   <name>" & exml(Name) & "</name>")
            ' The open flag controls whether the folder starts expanded in the Google Earth places
            ' list.
            If Open Then
                writer.WriteLine("   <open>1</open>")
            Else
                writer.WriteLine("   <open>0</open>")
            End If

            ' Points the folder at the style id HideChildren, so its contents are not listed
            ' individually.
            If HideChildren Then
                writer.WriteLine("   <styleUrl>#HideChildren</styleUrl>")
            End If


        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Closes the innermost Folder opened by GISCreateFolderStartGoogleEarth; each call closes
    ''' exactly one.
    ''' </summary>
    Public Sub GISCreateFolderEndGoogleEarth()

        Try
            writer.WriteLine("  </Folder>")

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Fills the Label template in place with the current row's values. Double quotes become
    ''' apostrophes first. Then, for each column other than Guid and SqlGeometry, both "&amp;[Name]"
    ''' and "&amp;Name" are replaced by that column's value, in column order.
    ''' </summary>
    Public Sub GISAddLabel()
        Dim c As Integer
        Try
            If Me.Label <> "" Then
                Call change(Label, """", "'")
                For c = 0 To DTab.Columns.Count - 1
                    If DTab.Columns(c).DataType Is Type.GetType("System.Guid") Or DTab.Columns(c).DataType.Name = "SqlGeometry" Then Continue For
                    ' The bracketed form delimits a column name exactly. The bare form matches any
                    ' text that begins with &Name, even when more letters follow.
                    Call change(Label, "&[" + DTab.Columns(c).ColumnName + "]", nz(DRow(c), ""))
                    Call change(Label, "&" + DTab.Columns(c).ColumnName, nz(DRow(c), ""))
                Next
                ' Trims, removes one leading and one trailing dash, and trims again. "- Main St -"
                ' becomes " Main St -", then " Main St ", then "Main St". "--A" keeps one dash:
                ' "-A".
                Label = Trim(Label)
                If Len(Label) > 0 Then
                    If Mid(Label, 1, 1) = "-" Then Label = Mid(Label, 2)
                End If
                If Len(Label) > 0 Then
                    If Mid(Label, Len(Label)) = "-" Then Label = Mid(Label, 1, Len(Label) - 1)
                End If
                Label = Trim(Label)
            End If

        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        End Try

    End Sub

    ''' <summary>
    ''' On success, it replaces dstrg3 with a TimeSpan when both time columns are named, a TimeStamp
    ''' when only one is, or "" otherwise.
    ''' </summary>
    Private Sub GISAddTimeGoogleEarth()
        Dim sStartTime As Object
        Dim sStartDate As Date
        Dim sEndTime As Object
        Dim sEndDate As Date
        Try
            Dim sstrg1 As String = ""

            If Me.StartTimeColumn <> "" And EndTimeColumn <> "" Then
                sStartTime = GetRowValue(DataRow, StartTimeColumn, Nothing)
                sEndTime = GetRowValue(DataRow, EndTimeColumn, Nothing)
                ' Both values must be present. If either is missing, dstrg3 becomes "" with no
                ' fallback to a single TimeStamp. If neither value parses as a date, an empty
                ' TimeSpan element is still produced.
                If Not IsNothing(sStartTime) And Not IsNothing(sEndTime) Then
                    sstrg1 = "<TimeSpan>" & vbCrLf
                    If Not IsNothing(sStartTime) Then
                        If IsDate(sStartTime) Then
                            sStartDate = CDate(sStartTime)
                            ' A value holding only a time of day converts to year 1. It is moved
                            ' to the current year, so 14:30 becomes January 1 of this year at
                            ' 14:30:00.
                            If sStartDate.Year = 1 Then sStartDate = sStartDate.AddYears(Now.Year - 1)
                            ' The T in the pattern is copied literally, giving the ISO-style form
                            ' KML reads, with no time zone.
                            sstrg1 = sstrg1 & "<begin>" & Format(sStartDate, "yyyy-MM-ddTHH:mm:ss") & "</begin>" & vbCrLf
                        End If

                    End If
                    If Not IsNothing(sEndTime) Then
                        If IsDate(sEndTime) Then
                            sEndDate = CDate(sEndTime)
                            If sEndDate.Year = 1 Then sEndDate = sEndDate.AddYears(Now.Year - 1)
                            sstrg1 = sstrg1 & "<end>" & Format(sEndDate, "yyyy-MM-ddTHH:mm:ss") & "</end>" & vbCrLf
                        End If

                        sstrg1 = sstrg1 & "</TimeSpan>"
                    End If
                End If
            ElseIf StartTimeColumn <> "" Then
                sStartTime = GetRowValue(DataRow, StartTimeColumn, Nothing)
                If Not IsNothing(sStartTime) Then
                    If IsDate(sStartTime) Then
                        sStartDate = CDate(sStartTime)
                        If sStartDate.Year = 1 Then sStartDate = sStartDate.AddYears(Now.Year - 1)
                        sstrg1 = sstrg1 & "<TimeStamp>" & vbCrLf
                        sstrg1 = sstrg1 & "<when>" & Format(sStartDate, "yyyy-MM-ddTHH:mm:ss") & "</when>" & vbCrLf
                        sstrg1 = sstrg1 & "</TimeStamp>"
                    End If

                End If
            ElseIf EndTimeColumn <> "" Then
                sEndTime = GetRowValue(DataRow, EndTimeColumn, Nothing)

                If Not IsNothing(sEndTime) Then
                    If IsDate(sEndTime) Then
                        sEndDate = CDate(sEndTime)
                        If sEndDate.Year = 1 Then sEndDate = sEndDate.AddYears(Now.Year - 1)
                        sstrg1 = sstrg1 & "<TimeStamp>" & vbCrLf
                        sstrg1 = sstrg1 & "<when>" & Format(sEndDate, "yyyy-MM-ddTHH:mm:ss") & "</when>" & vbCrLf
                        sstrg1 = sstrg1 & "</TimeStamp>"
                    End If

                End If
            End If


            dstrg3 = sstrg1
        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        End Try

    End Sub

    ''' <summary>
    ''' Returns Nullvalue without touching the row when Field is empty or null. Otherwise it reads
    ''' the row by Field, which may be a column name or an index, and passes the value through nz
    ''' with Nullvalue as the fallback. An unknown column raises, shows a message box and returns
    ''' Nothing.
    ''' </summary>
    Private Function GetRowValue(ByVal DRow As DataRow, ByVal Field As Object, ByVal Nullvalue As Object) As Object
        Dim vobj As Object
        Try
            If nz(Field, "") = "" Then
                GetRowValue = Nullvalue
            Else
                vobj = DRow(Field)
                GetRowValue = nz(vobj, Nullvalue)
            End If

        Catch ex As Exception
            MessageBox.Show(ex.ToString)
            GetRowValue = Nothing
        End Try

    End Function

    ''' <summary>
    ''' Converts the current row into one dbf record. The label template is stored in the row's
    ''' GGLabel column before GISAddLabel fills it. The array has FieldCount + 1 slots, slot 0 is
    ''' left unused, and kept columns fill slots from 1 onward. At most 127 columns are examined,
    ''' and skipped columns take no slot.
    ''' </summary>
    Public Function GISAddRowShape() As Boolean
        Dim strgs() As String
        Dim strg As String
        Dim vcap As String
        Dim vr As Boolean
        Dim c As Integer
        Dim n As Integer
        Dim nn As Integer
        Try
            If Me.Label <> "" Then
                DRow("GGLabel") = Me.Label
                GISAddLabel()
            End If
            ReDim strgs(moDbfFileCur.FieldCount)

            'additional columns
            n = 0
            nn = DTab.Columns.Count
            If nn > 127 Then nn = 127
            For c = 0 To nn - 1
                DColumn = DTab.Columns(c)
                strg = DColumn.ColumnName
                vcap = DColumn.Caption
                ' Guid, byte array, SqlGeometry and WKT columns are skipped before the caption
                ' test. A caption of "-" also excludes a column.
                If DColumn.DataType Is Type.GetType("System.Guid") Or DColumn.DataType Is Type.GetType("System.Byte[]") Or DColumn.DataType.Name = "SqlGeometry" Then Continue For
                If strg = "WKT" Then Continue For
                If vcap <> "-" Then
                    n = n + 1

                    If DColumn.DataType Is Type.GetType("System.Boolean") Then
                        ' A null Boolean is written as "T".
                        If nz(DRow(c), True) Then
                            strgs(n) = "T"
                        Else
                            strgs(n) = "F"
                        End If
                    ElseIf DColumn.DataType Is Type.GetType("System.Byte") Then
                        ' Null numbers become -999 under the same pattern. Integers give
                        ' "-0000000999", and 3.5 in the decimal pattern gives "0000003.5000".
                        strgs(n) = Format(nz(DRow(c), -999), "0000000000")
                    ElseIf DColumn.DataType Is Type.GetType("System.DateTime") Then
                        ' A null date is written back into the row as 1901-01-01 and recorded as
                        ' "19010101".
                        If IsDBNull(DRow(c)) Then DRow(c) = New DateTime(1901, 1, 1)
                        strgs(n) = Year(DRow(c)) & Format(Month(DRow(c)), "00") & Format(Day(DRow(c)), "00")
                    ElseIf DColumn.DataType Is Type.GetType("System.Double") Then
                        strgs(n) = Format(nz(DRow(c), -999), "0000000.0000")
                    ElseIf DColumn.DataType Is Type.GetType("System.Int16") Then
                        strgs(n) = Format(nz(DRow(c), -999), "0000000000")
                    ElseIf DColumn.DataType Is Type.GetType("System.Int32") Then
                        strgs(n) = Format(nz(DRow(c), -999), "0000000000")
                    ElseIf DColumn.DataType Is Type.GetType("System.Integer") Then
                        strgs(n) = Format(nz(DRow(c), -999), "0000000000")
                    ElseIf DColumn.DataType Is Type.GetType("System.Text") Then 'limit to 255 characters 
                        strg = Trim(nz(DRow(c), ""))
                        Call change(strg, """", "'")
                        strgs(n) = strg
                    ElseIf DColumn.DataType Is Type.GetType("System.String") Then
                        strg = nz(DRow(c), "")
                        Call change(strg, """", "'")
                        ' CRLF pairs are replaced before lone line feeds, so each pair turns into
                        ' one space.
                        Call change(strg, vbCrLf, " ")
                        Call change(strg, vbLf, " ")
                        Call change(strg, vbNewLine, " ")
                        Call change(strg, vbTab, " ")
                        strgs(n) = strg
                    ElseIf DColumn.DataType Is Type.GetType("System.Single") Then
                        strgs(n) = Format(nz(DRow(c), -999), "0000000.0000")
                    ElseIf DColumn.DataType Is Type.GetType("System.Decimal") Then
                        strgs(n) = Format(nz(DRow(c), -999), "0000000.0000")
                    Else
                        ' Types without a branch give an empty value but still take their slot.
                        strgs(n) = ""
                    End If
                End If

            Next


            vr = moDbfFileCur.AddRecord(strgs)

            Return True
        Catch ex As Exception
            MessageBox.Show(ex.ToString)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Returns the first category whose half-open range [v1, v2) contains v, or "" if none does.
    ''' With ranges [0,10) and [10,20), 10 gives the second category and 20 gives "".
    ''' </summary>
    Public Function GISGetCategory(ByVal v As Object) As String
        Dim GISCategory As GISCategory
        Dim c As Integer
        Try
            GISGetCategory = ""
            For c = 0 To GISSchema.GISCategories.Count - 1
                GISCategory = GISSchema.GISCategories(c)
                If IsNumeric(v) Then
                    If (v >= GISCategory.v1 And v < GISCategory.v2) _
                    Or (c = GISSchema.GISCategories.Count - 1 And v >= GISCategory.v1 And v < GISCategory.v2) Then
                        GISGetCategory = GISCategory.Category
                        Exit For
                    End If
                Else
                    ' Non-numeric values are compared as strings without regard to case, so "b"
                    ' falls in a range from "A" to "C".
                    If (v >= CStr(GISCategory.v1) And v < CStr(GISCategory.v2)) Then
                        GISGetCategory = GISCategory.Category
                        Exit For
                    End If

                End If

            Next
        Catch ex As Exception
            MessageBox.Show("GISGetCategory: " & vbCrLf & vbCrLf & ex.ToString)
            GISGetCategory = ""
        End Try

    End Function

    ''' <summary>
    ''' A null input gives 255. Values above 255 are capped at 255, and the result is two uppercase
    ''' hex digits: 10 gives "0A" and 300 gives "FF".
    ''' </summary>
    Private Function Hexc(ByVal v As Object, ByVal nv As Integer) As String
        v = CInt(nz(v, 255))
        If v > 255 Then v = 255
        Hexc = Hex(v)
        If Len(Hexc) = 1 Then
            Hexc = "0" & Hexc
        End If

    End Function

    ''' <summary>
    ''' Builds the aabbggrr code KML uses. Opaque pure red (A=255, R=255, G=0, B=0) gives
    ''' "FF0000FF".
    ''' </summary>
    Private Function Hexc(ByVal c As System.Drawing.Color) As String
        Dim vr As String
        Dim a As String, r As String, g As String, b As String
        Try
            a = Hexc(c.A, 255)
            r = Hexc(c.R, 255)
            g = Hexc(c.G, 255)
            b = Hexc(c.B, 255)
            vr = a & b & g & r 'this is because hex color codes in google earth are bgr instead of rgb
        Catch ex As Exception

        End Try

        Return vr
    End Function

End Class
