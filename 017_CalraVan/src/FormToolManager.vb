' Shows a tree of metadata forms that have tools, sorted by title, with each form's tools as child
' nodes. Clicking a tool node builds a FormParameters object from that tool's parameters, and
' typing in the search box filters the tree. The constructor must read MetaDB before FormLoad
' fills the tree. A button handler rewrites a CSV file, shortening MULTIPOLYGON coordinates and
' thinning close vertices. GISParseString turns geometry text into a 1-based point array with a
' point count for each part. Option Compare Text makes string "=" tests case-insensitive.
Option Compare Text

Imports System.Drawing
Imports System.IO
Imports System.Text
Imports System.Web
Imports System.Math

Imports Telerik.WinControls.UI
Imports Telerik.WinControls.Enumerations
Imports Telerik.WinControls.Data
Imports Telerik.WinControls

Imports devDept.Geometry
Imports devDept.Eyeshot
Imports devDept.Eyeshot.Translators
Imports devDept.Legacy
Imports devDept.Serialization
Imports devDept.Graphics


Public Class FormToolManager

    Public FormData As FormData
    ''' <summary>
    ''' Set once in the constructor from the global form data. FormLoad reads its metaForms to build
    ''' the tree.
    ''' </summary>
    Public MetaDB As MetaDataUtilities2.metaDB

    Public Sub New()

        ' Any exception during setup is discarded, so the form still opens, possibly with an empty
        ' or partly filled tree.
        Try
        
            InitializeComponent()

            ' Must come before FormLoad, which iterates MetaDB.metaForms.
            MetaDB = GlobalSettings.cFormData.metaDB

            FormLoad()

        Catch ex As Exception

        End Try

    End Sub

    Public Sub FormLoad()
        Try
            For Each metaform As MetaDataUtilities2.metaForm In From metaform1 In MetaDB.metaForms Order By metaform1.Title Ascending
                ' Forms without tools get no node, so every top-level node has at least one tool
                ' child.
                If metaform.metaFormTools.Count > 0 Then
                    Dim formNode As New RadTreeNode(metaform.Title)
                    formNode.Image = My.Resources.Resources.Form
                    ' The Tag keeps the metaForm, so the click handler can tell form nodes from
                    ' tool nodes by the Tag's type.
                    formNode.Tag = metaform

                    ToolTreeView.Nodes.Add(formNode)

                    For Each metaformtool As MetaDataUtilities2.metaFormTool In metaform.metaFormTools
                        Dim toolNode As New RadTreeNode(metaformtool.Tool)
                        toolNode.Image = My.Resources.Resources.Import
                        ' The click handler recognises tool nodes by this metaFormTool Tag and
                        ' reads its Parameters.
                        toolNode.Tag = metaformtool
                        formNode.Nodes.Add(toolNode)

                    Next
                End If
            Next

            ' The guard prevents an index error when no form has tools. Only the first form node
            ' is expanded.
            If ToolTreeView.Nodes.Count > 0 Then
                ToolTreeView.Nodes.Item(0).Expand()
            End If

        Catch ex As Exception

        End Try
    End Sub

    Private Sub ToolTreeView_NodeMouseClick(sender As Object, e As Telerik.WinControls.UI.RadTreeViewEventArgs) Handles ToolTreeView.NodeMouseClick
        Try
            ' Any clicked node is expanded. A tool node has no children, so this only affects form
            ' nodes.
            e.Node.Expand()
            If TypeOf (e.Node.Tag) Is MetaDataUtilities2.metaFormTool Then
                Dim metaformtool As MetaDataUtilities2.metaFormTool = e.Node.Tag
                ' Passes the connection data, this form, the tool's parameter list and fixed
                ' layout numbers. The new object is not stored or shown here.
                Dim FormOpts = New FormParameters(GlobalSettings.cFormData.ConnectData, Me, metaformtool.Parameters, 10, 330, 430, 13, True)

            End If

        Catch ex As Exception

        End Try
    End Sub

    Private Sub SearchBox_TextChanged(sender As Object, e As EventArgs) Handles SearchBox.TextChanged
        Try
            ' The raw search text becomes the tree filter on every keystroke. DoEvents lets the
            ' tree repaint before the next key is handled.
            ToolTreeView.Filter = SearchBox.Text
            Application.DoEvents()
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Reads the source CSV line by line with the system ANSI encoding and writes a transformed
    ''' copy beside it. Only lines containing MULTIPOLYGON are changed. All other lines are written
    ''' back trimmed.
    ''' </summary>
    Private Sub RadButton1_Click(sender As Object, e As EventArgs) Handles RadButton1.Click
        Dim filename_org As String = "C:\GeoData\Adm Grænser\KOMMUNE4.csv"
        Dim Reader As New StreamReader(filename_org, Encoding.Default)
        Dim Writer As New StreamWriter("C:\GeoData\Adm Grænser\KOMMUNE5.csv", False, Encoding.Default)
        Dim Line As String = ""
        Dim sb As New StringBuilder
        ' The test comes after the body, so an empty file still produces one empty output line,
        ' because Trim of the missing line gives "".
        Do
            Dim i, p As Integer
            Dim AllowedCharacter As Boolean = False
            Line = Trim(Reader.ReadLine)
            sb = New StringBuilder
            If InStr(Line, "MULTIPOLYGON", CompareMethod.Text) > 0 Then
                Dim c As Char
                Dim coordinatestring As String
                ' Drops the decimal part of every number. While AllowedCharacter is True the
                ' character is skipped. A "." switches skipping on, and a space, comma or ")"
                ' switches it off. For example, "12.5 3.75," becomes "12 3,".
                For i = 1 To Line.Length
                    c = CStr(Mid(Line, i, 1))
                    If c = "." Then
                        AllowedCharacter = True
                    ElseIf c = " " Or c = "," Or c = ")" Then
                        AllowedCharacter = False
                    End If
                    If Not AllowedCharacter Then
                        sb.Append(c)
                    End If
                Next

                coordinatestring = ""
                Line = sb.ToString

                ' pos1 marks the "((" that opens each polygon. The output is rebuilt from scratch,
                ' starting with "MULTIPOLYGON(".
                Dim pos1 As Integer = InStr(Line, "((", CompareMethod.Text)

                sb = New StringBuilder("MULTIPOLYGON(")
                Do While pos1 > 0
                    Dim pos2 As Integer
                    Dim v0 As String
                    Dim v1 As Integer
                    sb.Append("((")

                    pos2 = InStr(pos1, Line, "))", CompareMethod.Text)
                    ' For a leading "(((", starting at pos1 + 3 skips all three opening
                    ' parentheses. The length stops just before the closing "))".
                    coordinatestring = Mid(Line, pos1 + 3, pos2 - pos1 - 3)
                    ' Only the text before the first ")" is kept, which is the first ring of the
                    ' polygon. Any inner rings are dropped.
                    v1 = InStr(coordinatestring, ")", CompareMethod.Text)
                    If v1 > 0 Then
                        coordinatestring = Mid(coordinatestring, 1, v1 - 1)
                    End If

                    Dim Vertex() As String
                    Vertex = coordinatestring.Split(",")
                    Dim p1 As PointF
                    ' p1 starts at (0,0), so the first vertex fails the X > 0 test and is always
                    ' written. It then becomes the reference point.
                    p1 = New PointF(0, 0)
                    For Each v0 In Vertex
                        Dim ValueList() As String
                        Dim p2 As PointF
                        ValueList = v0.Split(" ")
                        p2 = New PointF(CSng(ValueList(0)), CSng(ValueList(1)))
                        If p1.X <= 0 Then
                            sb.Append(v0)
                            p1 = p2
                        Else
                            ' A vertex is kept only if it lies more than 250 units from the last
                            ' kept vertex. Example: with (1000,1000) kept, (1100,1100) is about
                            ' 141 away and is dropped. (1200,1200) is about 283 away, so it is
                            ' appended and becomes the new reference.
                            If Utilities.Lines.DistanceBetweenPoints(p2.X, p2.Y, p1.X, p1.Y) > 250 Then
                                sb.Append(",")
                                sb.Append(v0)
                                p1 = p2
                            End If
                        End If
                    Next
                    sb.Append("))")
                    ' The search resumes from the closing "))" to find the next polygon. The loop
                    ' ends when no further "((" exists.
                    pos1 = InStr(pos2, Line, "((", CompareMethod.Text)
                Loop
                ' Everything from the first ";" onward, the rest of the CSV fields, is appended
                ' after the closing ")". This requires that a ";" follows the geometry.
                p = InStr(Line, ";", CompareMethod.Text)
                sb.Append(")" & Mid(Line, p))

                Writer.WriteLine(sb)
            Else
                Writer.WriteLine(Line)
            End If

        Loop Until Reader.Peek = -1
        Reader.Close()
        Writer.Close()
    End Sub

    ''' <summary>
    ''' p is filled from index 1, so index 0 is unused. np(k) receives the point count of part k, nr
    ''' the number of parts, and nt the total number of points. np is indexed but never resized
    ''' here, so the caller must size it. Returns the name of the last geometry keyword whose
    ''' section matched.
    ''' </summary>
    Public Function GISParseString(points As String, ByRef p() As PointF, ByRef np() As Integer, ByRef nr As Integer, ByRef nt As Integer, Optional CFactor As Single = 1) As String
        Dim valueList(10), PointList(), PointValueList() As String
        Dim pos1, pos2 As Integer

        Try
            nr = 0
            nt = 0
            ' Empty input returns Nothing with zero parts and points.
            If points = "" Then
                Exit Function
            End If

            Dim pointstring As String

            pointstring = points
            Utilities.Strings.change(pointstring, " (", "(")
            Utilities.Strings.change(pointstring, " (", "(")
            Utilities.Strings.change(pointstring, " (", "(")

            Utilities.Strings.change(pointstring, ",)", ")")

            ' Each keyword section consumes pointstring up to its last ")". Later sections
            ' therefore only see the remaining text, so MULTIPOLYGON text is not parsed again as
            ' POLYGON.
            pos1 = InStr(pointstring, "MULTIPOLYGON", CompareMethod.Text)
            If pos1 > 0 Then
                GISParseString = "MULTIPOLYGON"
                pos1 = InStr(pointstring, "(", CompareMethod.Text)
            End If
            Do While pos1 > 0
                Dim coordinatestring As String
                Dim i, p3 As Integer
                np(nr) = 0

                ' Skips the run of "(" to find the first coordinate character. Example
                ' "MULTIPOLYGON(((1 2,3 4)),((5 6,7 8)))" gives part 0 = "1 2,3 4" and part 1 = "5
                ' 6,7 8". The result is nr = 2 and nt = 4.
                For i = pos1 To pointstring.Length - 1
                    If Not Mid(pointstring, i, 1) = "(" Then
                        p3 = i
                        Exit For
                    End If
                Next
                pos2 = InStr(p3 + 1, pointstring, ")", CompareMethod.Text)
                ' Also catches a missing ")", because InStr then returns 0.
                If pos2 < p3 Then
                    Exit Do
                End If
                coordinatestring = Mid(pointstring, p3, pos2 - p3)
                PointList = coordinatestring.Split(",")
                If PointList.Length > 0 Then
                    ' The array grows before filling. Since points start at index 1, it needs room
                    ' for nt plus the new count.
                    ReDim Preserve p(nt + PointList.Length + 1)
                    For i = 0 To PointList.Length - 1
                        Dim s As String
                        s = Trim(PointList(i))
                        Utilities.Strings.change(s, "  ", " ")
                        PointValueList = s.Split(" ")
                        np(nr) = np(nr) + 1
                        nt = nt + 1
                        ' Val reads a leading number with "." as the decimal point regardless of
                        ' culture. Non-numeric text gives 0.
                        p(nt).X = Val(PointValueList(0))
                        p(nt).Y = Val(PointValueList(1))
                    Next
                End If
                ' Keeping the text from the ")" onward lets the next "(" search find the following
                ' part.
                pointstring = Mid(pointstring, pos2)

                pos1 = InStr(pointstring, "(", CompareMethod.Text)
                nr = nr + 1
            Loop

            ' Parsed the same way as MULTIPOLYGON. Each "(" group found becomes one part.
            pos1 = InStr(pointstring, "MULTILINESTRING", CompareMethod.Text)
            If pos1 > 0 Then
                GISParseString = "MULTILINESTRING"
                pos1 = InStr(pointstring, "(", CompareMethod.Text)
            End If
            Do While pos1 > 0
                Dim coordinatestring As String
                Dim i, p3 As Integer
                np(nr) = 0

                For i = pos1 To pointstring.Length - 1
                    If Not Mid(pointstring, i, 1) = "(" Then
                        p3 = i
                        Exit For
                    End If
                Next
                pos2 = InStr(p3 + 1, pointstring, ")", CompareMethod.Text)
                If pos2 < p3 Then
                    Exit Do
                End If
                coordinatestring = Mid(pointstring, p3, pos2 - p3)
                PointList = coordinatestring.Split(",")
                If PointList.Length > 0 Then
                    ReDim Preserve p(nt + PointList.Length + 1)
                    For i = 0 To PointList.Length - 1
                        Dim s As String
                        s = Trim(PointList(i))
                        Utilities.Strings.change(s, "  ", " ")
                        PointValueList = s.Split(" ")
                        np(nr) = np(nr) + 1
                        nt = nt + 1
                        p(nt).X = Val(PointValueList(0))
                        p(nt).Y = Val(PointValueList(1))
                    Next
                End If
                pointstring = Mid(pointstring, pos2)

                pos1 = InStr(pointstring, "(", CompareMethod.Text)
                nr = nr + 1
            Loop

            pos1 = InStr(pointstring, "POLYGON", CompareMethod.Text)
            If pos1 > 0 Then
                GISParseString = "POLYGON"
            End If

            Do While pos1 > 0
                Dim coordinatestring As String
                Dim i, p3 As Integer
                np(nr) = 0
                ' Collapsing "((" into "(" makes each ring start with a single "(". After the
                ' first ring, the next is found through ",(". For example, "POLYGON((0 0,1 0,1
                ' 1),(2 2,3 2))" yields two parts with 3 and 2 points.
                pointstring = Replace(pointstring, "((", "(")

                pos2 = InStr(pos1, pointstring, "(", CompareMethod.Text)
                p3 = InStr(pos2 + 1, pointstring, ")", CompareMethod.Text)
                If p3 < pos2 Then
                    Exit Do
                End If
                coordinatestring = Mid(pointstring, pos2 + 1, p3 - pos2 - 1)
                PointList = coordinatestring.Split(",")
                If PointList.Length > 0 Then
                    ReDim Preserve p(nt + PointList.Length + 1)
                    For i = 0 To PointList.Length - 1
                        Dim s As String
                        s = Trim(PointList(i))
                        Utilities.Strings.change(s, "  ", " ")
                        PointValueList = s.Split(" ")
                        np(nr) = np(nr) + 1
                        nt = nt + 1
                        p(nt).X = Val(PointValueList(0))
                        p(nt).Y = Val(PointValueList(1))
                    Next
                End If
                pointstring = Mid(pointstring, p3)

                pos1 = InStr(pointstring, "POLYGON", CompareMethod.Text)
                If pos1 = 0 Then
                    pos1 = InStr(pointstring, ",(", CompareMethod.Text)
                End If
                nr = nr + 1
            Loop

            ' After the first part, each further part must follow another LINESTRING keyword.
            ' MULTILINESTRING text has already been consumed by this point.
            pos1 = InStr(pointstring, "LINESTRING", CompareMethod.Text)
            If pos1 > 0 Then
                GISParseString = "LINESTRING"
            End If

            Do While pos1 > 0
                Dim coordinatestring As String
                Dim i, p3 As Integer
                np(nr) = 0
                pointstring = Replace(pointstring, "((", "(")

                pos2 = InStr(pos1, pointstring, "(", CompareMethod.Text)
                p3 = InStr(pos2 + 1, pointstring, ")", CompareMethod.Text)
                If p3 < pos2 Then
                    Exit Do
                End If
                coordinatestring = Mid(pointstring, pos2 + 1, p3 - pos2 - 1)
                PointList = coordinatestring.Split(",")
                If PointList.Length > 0 Then
                    ReDim Preserve p(nt + PointList.Length + 1)
                    For i = 0 To PointList.Length - 1
                        Dim s As String
                        s = Trim(PointList(i))
                        Utilities.Strings.change(s, "  ", " ")
                        PointValueList = s.Split(" ")
                        np(nr) = np(nr) + 1
                        nt = nt + 1
                        p(nt).X = Val(PointValueList(0))
                        p(nt).Y = Val(PointValueList(1))
                    Next
                End If
                pointstring = Mid(pointstring, p3)

                pos1 = InStr(pointstring, "LINESTRING", CompareMethod.Text)
                nr = nr + 1
            Loop

            pos1 = InStr(pointstring, "POLYLINE", CompareMethod.Text)
            If pos1 > 0 Then
                GISParseString = "POLYLINE"
            End If

            ' Same as LINESTRING, but "((" is not collapsed, so the coordinates must follow a
            ' single "(".
            Do While pos1 > 0
                Dim coordinatestring As String
                Dim i, p3 As Integer
                np(nr) = 0

                pos2 = InStr(pos1, pointstring, "(", CompareMethod.Text)
                p3 = InStr(pos2 + 1, pointstring, ")", CompareMethod.Text)
                If p3 < pos2 Then
                    Exit Do
                End If
                coordinatestring = Mid(pointstring, pos2 + 1, p3 - pos2 - 1)
                PointList = coordinatestring.Split(",")
                If PointList.Length > 0 Then
                    ReDim Preserve p(nt + PointList.Length + 1)
                    For i = 0 To PointList.Length - 1
                        Dim s As String
                        s = Trim(PointList(i))
                        Utilities.Strings.change(s, "  ", " ")
                        PointValueList = s.Split(" ")
                        np(nr) = np(nr) + 1
                        nt = nt + 1
                        p(nt).X = Val(PointValueList(0))
                        p(nt).Y = Val(PointValueList(1))
                    Next
                End If
                pointstring = Mid(pointstring, p3)

                pos1 = InStr(pointstring, "POLYLINE", CompareMethod.Text)
                nr = nr + 1
            Loop

            pos1 = InStr(pointstring, "POINT", CompareMethod.Text)
            If pos1 > 0 Then
                GISParseString = "POINT"
            End If

            ' For "POINT(x y)" this yields one part holding one point. Each further part needs
            ' another POINT keyword.
            Do While pos1 > 0
                Dim coordinatestring As String
                Dim i, p3 As Integer
                np(nr) = 0

                pos2 = InStr(pos1, pointstring, "(", CompareMethod.Text)
                p3 = InStr(pos2 + 1, pointstring, ")", CompareMethod.Text)
                If p3 < pos2 Then
                    Exit Do
                End If
                coordinatestring = Mid(pointstring, pos2 + 1, p3 - pos2 - 1)
                PointList = coordinatestring.Split(",")
                If PointList.Length > 0 Then
                    ReDim Preserve p(nt + PointList.Length + 1)
                    For i = 0 To PointList.Length - 1
                        Dim s As String
                        s = Trim(PointList(i))
                        Utilities.Strings.change(s, "  ", " ")
                        PointValueList = s.Split(" ")
                        np(nr) = np(nr) + 1
                        nt = nt + 1
                        p(nt).X = Val(PointValueList(0))
                        p(nt).Y = Val(PointValueList(1))
                    Next
                End If
                pointstring = Mid(pointstring, p3)

                pos1 = InStr(pointstring, "POINT", CompareMethod.Text)
                nr = nr + 1
            Loop


        Catch ex As Exception
            MessageBox.Show("GISParseString: " & vbCrLf & vbCrLf & ex.ToString)
            ' The error is reported in a dialog. The return value becomes the text "False", while
            ' nr, nt and p keep whatever was parsed before the failure.
            GISParseString = False
        Finally
            PointList = Nothing
        End Try
    End Function

End Class
