' Turns a feature's source rows and geometry text into forms the builder can use. OutDataTable
' evaluates the feature's expression set against each row of DTab and copies the results into a
' new typed DataTable, one output row per source row, for at most 100 rows. It gives up with
' Nothing as soon as any expression fails to read. WKTParse scans well-known text keyword by
' keyword, cutting its working copy forward after each bracketed group, and fills a list of point
' lists while returning the name of the last section that matched. Both methods show exceptions in
' a message box instead of throwing, and Option Compare Text makes string comparisons in the file
' case-insensitive.
Option Compare Text

Imports System.Convert
Imports System.Math
Imports devDept.Eyeshot
Imports devDept.Eyeshot.Entities
Imports devDept.Graphics
Imports devDept.Geometry
Imports devDept.Eyeshot.Translators
Imports MapUtilities2

Partial Public Class mFeature
    Inherits MBuilderFeature


    ''' <summary>
    ''' Returns Nothing when DTab is missing, when any expression fails to read a row, or on an
    ''' exception. Otherwise it returns typed columns where a cell stays DBNull whenever its
    ''' expression has no value or is not numeric.
    ''' </summary>
    Public Function OutDataTable() As DataTable

        Dim cnt As Integer
        Dim DataTable As DataTable
        Dim DRow1 As DataRow

        DataTable = New DataTable

        ' Fresh evaluators are built from DTab and the current expression strings on every call,
        ' replacing the instance fields, so an edited expression takes effect on the next call;
        ' they are built before the DTab check below.
        XE = New mValueExpr(Me.DTab, Me.XExpr)
        YE = New mValueExpr(Me.DTab, Me.YExpr)
        TE = New mValueExpr(Me.DTab, Me.TExpr)
        DE = New mValueExpr(Me.DTab, Me.DExpr)
        ZE = New mValueExpr(Me.DTab, Me.ZExpr)
        dXE = New mValueExpr(Me.DTab, Me.dXExpr)
        dYE = New mValueExpr(Me.DTab, Me.dYExpr)
        X1E = New mValueExpr(Me.DTab, Me.X1Expr)
        Y1E = New mValueExpr(Me.DTab, Me.Y1Expr)
        D1E = New mValueExpr(Me.DTab, Me.D1Expr)
        Z1E = New mValueExpr(Me.DTab, Me.Z1Expr)
        X2E = New mValueExpr(Me.DTab, Me.X2Expr)
        Y2E = New mValueExpr(Me.DTab, Me.Y2Expr)
        D2E = New mValueExpr(Me.DTab, Me.D2Expr)
        Z2E = New mValueExpr(Me.DTab, Me.Z2Expr)
        V1E = New mValueExpr(Me.DTab, Me.V1Expr)
        V2E = New mValueExpr(Me.DTab, Me.V2Expr)
        AxE = New mValueExpr(Me.DTab, Me.AngleXExpr)
        AyE = New mValueExpr(Me.DTab, Me.AngleYExpr)
        AzE = New mValueExpr(Me.DTab, Me.AngleZExpr)
        DistanceE = New mValueExpr(Me.DTab, Me.DistanceExpr)
        Text1E = New mValueExpr(Me.DTab, Me.TextExpr1)
        Text2E = New mValueExpr(Me.DTab, Me.TextExpr2)
        Text3E = New mValueExpr(Me.DTab, Me.TextExpr3)
        Text4E = New mValueExpr(Me.DTab, Me.TextExpr4)
        Text5E = New mValueExpr(Me.DTab, Me.TextExpr5)
        ColorE = New mValueExpr(Me.DTab, Me.ColorExpr)
        MaterialE = New mValueExpr(Me.DTab, Me.MaterialExpr)
        BlockE = New mValueExpr(Me.DTab, Me.BlockExpr)

        Try

            ' With no source table there is nothing to evaluate; GoTo jumps past the Catch to the
            ' shared Return Nothing at out.
            If IsNothing(DTab) Then GoTo out
            ' These column names are the keys used by DRow1.Item below, so renaming a column means
            ' renaming its assignment too.
            DataTable.Columns.Add("XExpr", GetType(Double))
            DataTable.Columns.Add("YExpr", GetType(Double))
            DataTable.Columns.Add("TExpr", GetType(Double))
            DataTable.Columns.Add("DExpr", GetType(Double))
            DataTable.Columns.Add("ZExpr", GetType(Double))
            DataTable.Columns.Add("dXExpr", GetType(Double))
            DataTable.Columns.Add("dYExpr", GetType(Double))
            DataTable.Columns.Add("X1Expr", GetType(Double))
            DataTable.Columns.Add("Y1Expr", GetType(Double))

            DataTable.Columns.Add("Z1Expr", GetType(Double))
            DataTable.Columns.Add("X2Expr", GetType(Double))
            DataTable.Columns.Add("Y2Expr", GetType(Double))

            DataTable.Columns.Add("Z2Expr", GetType(Double))
            DataTable.Columns.Add("V1Expr", GetType(Double))
            DataTable.Columns.Add("V2Expr", GetType(Double))
            DataTable.Columns.Add("AXExpr", GetType(Double))
            DataTable.Columns.Add("AZExpr", GetType(Double))
            DataTable.Columns.Add("DistanceExpr", GetType(Double))
            DataTable.Columns.Add("TextExpr1", GetType(String))
            DataTable.Columns.Add("TextExpr2", GetType(String))
            DataTable.Columns.Add("TextExpr3", GetType(String))
            DataTable.Columns.Add("TextExpr4", GetType(String))
            DataTable.Columns.Add("TextExpr5", GetType(String))
            DataTable.Columns.Add("ColorExpr", GetType(Color))
            DataTable.Columns.Add("MaterialExpr", GetType(String))
            DataTable.Columns.Add("BlockExpr", GetType(String))

            ' Each source row yields exactly one output row, even when every cell in it stays
            ' empty.
            For Each DRow In DTab.Rows

                ' cnt is raised before the test, so rows 1 to 100 are processed and the 101st
                ' exits: a 250-row DTab gives a 100-row result.
                cnt += 1
                If cnt > 100 Then Exit For

                ' Every expression must read successfully; a single False discards the partly
                ' built table and returns Nothing without any message.
                If Not XE.Read(DRow) Then Return Nothing
                If Not YE.Read(DRow) Then Return Nothing
                If Not TE.Read(DRow) Then Return Nothing
                If Not DE.Read(DRow) Then Return Nothing
                If Not ZE.Read(DRow) Then Return Nothing
                If Not dXE.Read(DRow) Then Return Nothing
                If Not dYE.Read(DRow) Then Return Nothing

                If Not X1E.Read(DRow) Then Return Nothing
                If Not Y1E.Read(DRow) Then Return Nothing
                If Not Z1E.Read(DRow) Then Return Nothing

                If Not X2E.Read(DRow) Then Return Nothing
                If Not Y2E.Read(DRow) Then Return Nothing
                If Not Z2E.Read(DRow) Then Return Nothing
                If Not V1E.Read(DRow) Then Return Nothing
                If Not V2E.Read(DRow) Then Return Nothing

                If Not AxE.Read(DRow) Then Return Nothing
                If Not AzE.Read(DRow) Then Return Nothing

                If Not DistanceE.Read(DRow) Then Return Nothing

                If Not Text1E.Read(DRow) Then Return Nothing

                If Not Text2E.Read(DRow) Then Return Nothing
                If Not Text3E.Read(DRow) Then Return Nothing
                If Not Text4E.Read(DRow) Then Return Nothing
                If Not Text5E.Read(DRow) Then Return Nothing

                If Not ColorE.Read(DRow) Then Return Nothing

                If Not MaterialE.Read(DRow) Then Return Nothing

                If Not BlockE.Read(DRow) Then Return Nothing

                DRow1 = DataTable.NewRow

                ' Val turns the numeric value into a Double, e.g. "12.5" gives 12.5, and writes it
                ' back into the evaluator's Value before storing it. Skipping non-numeric or
                ' missing values leaves the cell DBNull rather than forcing text into the Double
                ' column.
                If XE.HasValue AndAlso XE.IsNumeric Then
                    XE.Value = Val(XE.Value)
                    DRow1.Item("XExpr") = XE.Value
                End If

                If YE.HasValue AndAlso YE.IsNumeric Then
                    YE.Value = Val(YE.Value)
                    DRow1.Item("YExpr") = YE.Value
                End If

                If DE.HasValue AndAlso DE.IsNumeric Then
                    DE.Value = Val(DE.Value)
                    DRow1.Item("DExpr") = DE.Value
                End If

                If ZE.HasValue AndAlso ZE.IsNumeric Then
                    ZE.Value = Val(ZE.Value)
                    DRow1.Item("ZExpr") = ZE.Value
                End If

                If dXE.HasValue AndAlso dXE.IsNumeric Then
                    dXE.Value = Val(dXE.Value)
                    DRow1.Item("dXExpr") = dXE.Value
                End If

                If dYE.HasValue AndAlso dYE.IsNumeric Then
                    dYE.Value = Val(dYE.Value)
                    DRow1.Item("dYExpr") = dYE.Value
                End If

                If X1E.HasValue AndAlso X1E.IsNumeric Then
                    X1E.Value = Val(X1E.Value)
                    DRow1.Item("X1Expr") = X1E.Value
                End If

                If Y1E.HasValue AndAlso Y1E.IsNumeric Then
                    Y1E.Value = Val(Y1E.Value)
                    DRow1.Item("Y1Expr") = Y1E.Value
                End If

                If Z1E.HasValue AndAlso Z1E.IsNumeric Then
                    Z1E.Value = Val(Z1E.Value)
                    DRow1.Item("Z1Expr") = Z1E.Value
                End If

                If X2E.HasValue AndAlso X2E.IsNumeric Then
                    X2E.Value = Val(X2E.Value)
                    DRow1.Item("X2Expr") = X2E.Value
                End If

                If Y2E.HasValue AndAlso Y2E.IsNumeric Then
                    Y2E.Value = Val(Y2E.Value)
                    DRow1.Item("Y2Expr") = Y2E.Value
                End If

                If Z2E.HasValue AndAlso Z2E.IsNumeric Then
                    Z2E.Value = Val(Z2E.Value)
                    DRow1.Item("Z2Expr") = Z2E.Value
                End If

                If V1E.HasValue AndAlso V1E.IsNumeric Then
                    V1E.Value = Val(V1E.Value)
                    DRow1.Item("V1Expr") = V1E.Value
                End If

                If V2E.HasValue AndAlso V2E.IsNumeric Then
                    V2E.Value = Val(V2E.Value)
                    DRow1.Item("V2Expr") = V2E.Value
                End If

                If AxE.HasValue AndAlso AxE.IsNumeric Then
                    AxE.Value = Val(AxE.Value)
                    DRow1.Item("AXExpr") = AxE.Value
                End If
                If AzE.HasValue AndAlso AzE.IsNumeric Then
                    AzE.Value = Val(AzE.Value)
                    DRow1.Item("AZExpr") = AzE.Value
                End If

                If DistanceE.HasValue AndAlso DistanceE.IsNumeric Then
                    DistanceE.Value = Val(DistanceE.Value)
                    DRow1.Item("DistanceExpr") = DistanceE.Value
                End If

                ' Text columns accept any value, so no IsNumeric test is made and ToString stores
                ' numbers in their text form.
                If Text1E.HasValue Then
                    DRow1.Item("TextExpr1") = Text1E.Value.ToString
                End If
                If Text2E.HasValue Then
                    DRow1.Item("TextExpr2") = Text2E.Value.ToString
                End If
                If Text3E.HasValue Then
                    DRow1.Item("TextExpr3") = Text3E.Value.ToString
                End If
                If Text4E.HasValue Then
                    DRow1.Item("TextExpr4") = Text4E.Value.ToString
                End If
                If Text5E.HasValue Then
                    DRow1.Item("TextExpr5") = Text5E.Value.ToString
                End If

                ' CInt rounds the number to an Integer for Color.FromArgb, which takes it as a
                ' packed ARGB value. A number outside the Integer range throws, and the Catch
                ' reports it before Nothing is returned.
                If ColorE.HasValue AndAlso ColorE.IsNumeric Then
                    ColorE.Value = Val(ColorE.Value)
                    DRow1.Item("ColorExpr") = Color.FromArgb(CInt(ColorE.Value))
                End If

                If MaterialE.HasValue Then
                    DRow1.Item("MaterialExpr") = MaterialE.Value.ToString
                End If

                If BlockE.HasValue Then
                    DRow1.Item("BlockExpr") = BlockE.Value.ToString
                End If

                DataTable.Rows.Add(DRow1)

            Next
            Return (DataTable)

        Catch ex As Exception
            ' Errors are shown to the user and not rethrown; control then falls through to the
            ' Return Nothing at out.
            MsgBox(ex.Message)

        End Try
out:
        Return Nothing

    End Function



    ''' <summary>
    ''' Fills PointListList with one inner list per bracketed coordinate group and returns the
    ''' keyword of the last section that matched. Empty input returns "" with an empty list, text
    ''' with none of the keywords returns Nothing, and an exception returns "".
    ''' </summary>
    Public Function WKTParse( _
        ByVal WKT As String, _
        ByRef PointListList As List(Of List(Of Point3D))) _
        As String

        Dim i As Integer
        Dim n0 As Integer
        Dim ip1 As Integer, ip0 As Integer
        Dim dum As String, WK1 As String, P() As String

        Try

            ' The ByRef list is replaced first, so callers get a new list even for empty input.
            PointListList = New List(Of List(Of Point3D))

            If WKT = "" Then Return ""

            'remove blanks before brackets;
            dum = WKT
            ' Turning " (" into "(" and ",)" into ")" lets the bracket searches below assume a
            ' bracket follows its keyword directly and no empty item precedes a closing bracket.
            Utilities.Strings.change(dum, " (", "(")
            Utilities.Strings.change(dum, " (", "(")
            Utilities.Strings.change(dum, " (", "(")
            Utilities.Strings.change(dum, ",)", ")")

            'MULTIPOLYGON;
            ip0 = InStr(dum, "MULTIPOLYGON", CompareMethod.Text)
            ' MULTIPOLYGON is tested first. Once its loop has cut dum past the first closing
            ' bracket, the keyword is gone, so the contained word POLYGON is not matched by the
            ' later section.
            If ip0 > 0 Then
                WKTParse = "MULTIPOLYGON"
                ip0 = InStr(dum, "(", CompareMethod.Text)
            End If

            ' Each pass reads one ring. Worked on "MULTIPOLYGON(((0 0,1 0,1 1)),((2 2,3 2,3 3)))",
            ' the first pass reads "0 0,1 0,1 1" and the second "2 2,3 2,3 3", giving two lists;
            ' rings and holes are not told apart.
            While ip0 > 0

                ' The list is added before the closing bracket is checked, so a pass that exits
                ' early leaves an empty list behind.
                Dim PointList As New List(Of Point3D)
                PointListList.Add(PointList)

                'searching for (; 
                For i = ip0 To dum.Length - 1
                    ' n0 becomes the position of the first character after the run of "(" starting
                    ' at ip0, i.e. the first coordinate character.
                    If Mid(dum, i, 1) <> "(" Then
                        n0 = i : Exit For
                    End If
                Next

                ip1 = InStr(n0 + 1, dum, ")", CompareMethod.Text)
                ' InStr returns 0 when no ")" remains, which is below n0 and ends the loop.
                If ip1 < n0 Then Exit While

                ' Mid is 1-based, so starting at n0 with length ip1 - n0 stops just before the
                ' ")". In "MULTIPOLYGON(((0 0,1 0,1 1)))", n0 is 16 and ip1 is 27, giving the 11
                ' characters "0 0,1 0,1 1".
                WK1 = Mid(dum, n0, ip1 - n0)
                P = WK1.Split(",")
                If P.Length > 0 Then
                    For i = 0 To P.Length - 1

                        Dim p2 As New Point3D
                        ' Appending " 0" guarantees a third token for 2D pairs, so "1 0" becomes
                        ' (1, 0, 0) while "1 0 5" keeps Z = 5. A lone number such as "7" gives
                        ' only two tokens, and pt(2) then throws into the Catch.
                        Dim dum1 As String = Trim(P(i)) & " 0"
                        ' The doubled blank is changed to a single one so that splitting on a
                        ' blank puts X, Y and Z at indexes 0, 1 and 2.
                        Utilities.Strings.change(dum1, "  ", " ")
                        Dim pt As String() = dum1.Split(" ")

                        ' Val reads each token up to its first non-numeric character, with a
                        ' period as decimal separator whatever the culture, and yields 0 when
                        ' nothing numeric leads.
                        p2.X = Val(pt(0))
                        p2.Y = Val(pt(1))
                        p2.Z = Val(pt(2))
                        PointList.Add(p2)
                    Next
                End If
                ' dum keeps the text from this ")" onward, so the next search starts after the
                ' group just read.
                dum = Mid(dum, ip1)

                ip0 = InStr(dum, "(", CompareMethod.Text)

            End While

            'MULTILINESTRING;
            ip0 = InStr(dum, "MULTILINESTRING", CompareMethod.Text)
            ' This section searches whatever dum still holds and overwrites the return name if it
            ' matches.
            If ip0 > 0 Then
                WKTParse = "MULTILINESTRING"
                ip0 = InStr(dum, "(", CompareMethod.Text)
            End If

            While ip0 > 0

                Dim PointList As New List(Of Point3D)
                PointListList.Add(PointList)

                'searching for (; 
                For i = ip0 To dum.Length - 1
                    If Mid(dum, i, 1) <> "(" Then
                        n0 = i : Exit For
                    End If
                Next

                ip1 = InStr(n0 + 1, dum, ")", CompareMethod.Text)
                If ip1 < n0 Then Exit While

                WK1 = Mid(dum, n0, ip1 - n0)
                P = WK1.Split(",")
                If P.Length > 0 Then
                    For i = 0 To P.Length - 1

                        Dim p2 As New Point3D
                        Dim dum1 As String = Trim(P(i)) & " 0"
                        Utilities.Strings.change(dum1, "  ", " ")
                        Dim pt As String() = dum1.Split(" ")

                        p2.X = Val(pt(0))
                        p2.Y = Val(pt(1))
                        p2.Z = Val(pt(2))
                        PointList.Add(p2)
                    Next
                End If
                dum = Mid(dum, ip1)

                ip0 = InStr(dum, "(", CompareMethod.Text)

            End While

            'POLYGON;
            ip0 = InStr(dum, "POLYGON", CompareMethod.Text)
            ' Each later section that finds its keyword overwrites the return name, so the result
            ' reflects the last match in the remaining text.
            If ip0 > 0 Then WKTParse = "POLYGON"

            While ip0 > 0

                Dim PointList As New List(Of Point3D)
                PointListList.Add(PointList)

                ' Collapsing "((" to "(" throughout dum turns "POLYGON((" into "POLYGON(", so a
                ' single opening-bracket search finds the first ring.
                dum = Replace(dum, "((", "(", 1, , CompareMethod.Text)

                'searching for (; 
                n0 = InStr(ip0, dum, "(", CompareMethod.Text)
                ip1 = InStr(n0 + 1, dum, ")", CompareMethod.Text)
                If ip1 < n0 Then Exit While

                ' Here n0 points at the "(" itself, so the text starts at n0 + 1 and has length
                ' ip1 - n0 - 1.
                WK1 = Mid(dum, n0 + 1, ip1 - n0 - 1)
                P = WK1.Split(",")
                If P.Length > 0 Then
                    For i = 0 To P.Length - 1

                        Dim p2 As New Point3D
                        Dim dum1 As String = Trim(P(i)) & " 0"
                        Utilities.Strings.change(dum1, "  ", " ")
                        Dim pt As String() = dum1.Split(" ")

                        p2.X = Val(pt(0))
                        p2.Y = Val(pt(1))
                        p2.Z = Val(pt(2))
                        PointList.Add(p2)
                    Next
                End If
                'find next polygon
                dum = Mid(dum, ip1)
                ' The next pass starts at another POLYGON keyword or else at the ",(" that opens
                ' the next ring: "POLYGON((0 0,4 0,4 4),(1 1,2 1,2 2))" gives two lists, the outer
                ' ring and the hole.
                ip0 = InStr(dum, "POLYGON", CompareMethod.Text)
                If ip0 = 0 Then ip0 = InStr(dum, ",(", CompareMethod.Text)

            End While

            'LINESTRING;
            ip0 = InStr(dum, "LINESTRING", CompareMethod.Text)
            If ip0 > 0 Then WKTParse = "LINESTRING"

            While ip0 > 0

                Dim PointList As New List(Of Point3D)
                PointListList.Add(PointList)

                ' The same "((" collapse as for POLYGON lets the opening bracket after LINESTRING
                ' be found directly.
                dum = Replace(dum, "((", "(", 1, , CompareMethod.Text)

                'searching for (; 
                n0 = InStr(ip0, dum, "(", CompareMethod.Text)
                ip1 = InStr(n0 + 1, dum, ")", CompareMethod.Text)
                If ip1 < n0 Then Exit While

                WK1 = Mid(dum, n0 + 1, ip1 - n0 - 1)
                P = WK1.Split(",")
                If P.Length > 0 Then
                    For i = 0 To P.Length - 1

                        Dim p2 As New Point3D
                        Dim dum1 As String = Trim(P(i)) & " 0"
                        Utilities.Strings.change(dum1, "  ", " ")
                        Dim pt As String() = dum1.Split(" ")

                        p2.X = Val(pt(0))
                        p2.Y = Val(pt(1))
                        p2.Z = Val(pt(2))
                        PointList.Add(p2)
                    Next
                End If
                'find next line
                dum = Mid(dum, ip1)
                ' Only a further LINESTRING keyword continues the loop, so each keyword
                ' contributes one list taken from its first bracketed group.
                ip0 = InStr(dum, "LINESTRING", CompareMethod.Text)

            End While

            'POLYLINE;
            ip0 = InStr(dum, "POLYLINE", CompareMethod.Text)
            If ip0 > 0 Then WKTParse = "POLYLINE"

            While ip0 > 0

                Dim PointList As New List(Of Point3D)
                PointListList.Add(PointList)

                ' POLYLINE text gets no "((" collapse; the group read is the text between the
                ' first "(" after the keyword and the next ")".
                n0 = InStr(ip0, dum, "(", CompareMethod.Text)
                ip1 = InStr(n0 + 1, dum, ")", CompareMethod.Text)
                If ip1 < n0 Then Exit While

                WK1 = Mid(dum, n0 + 1, ip1 - n0 - 1)
                P = WK1.Split(",")
                If P.Length > 0 Then
                    For i = 0 To P.Length - 1

                        Dim p2 As New Point3D
                        Dim dum1 As String = Trim(P(i)) & " 0"
                        Utilities.Strings.change(dum1, "  ", " ")
                        Dim pt As String() = dum1.Split(" ")

                        p2.X = Val(pt(0))
                        p2.Y = Val(pt(1))
                        p2.Z = Val(pt(2))
                        PointList.Add(p2)
                    Next
                End If
                'find next polyline
                dum = Mid(dum, ip1)

                ip0 = InStr(dum, "POLYLINE", CompareMethod.Text)

            End While

            'POINT;     
            ip0 = InStr(dum, "POINT", CompareMethod.Text)
            ' The search also matches inside MULTIPOINT: "MULTIPOINT(1 2,3 4)" returns "POINT"
            ' with one list of two points, (1, 2, 0) and (3, 4, 0).
            If ip0 > 0 Then WKTParse = "POINT"

            While ip0 > 0

                Dim PointList As New List(Of Point3D)
                PointListList.Add(PointList)

                'searching for (; 
                n0 = InStr(ip0, dum, "(", CompareMethod.Text)
                ip1 = InStr(n0 + 1, dum, ")", CompareMethod.Text)
                If ip1 < n0 Then Exit While

                WK1 = Mid(dum, n0 + 1, ip1 - n0 - 1)
                P = WK1.Split(",")
                If P.Length > 0 Then
                    For i = 0 To P.Length - 1

                        Dim p2 As New Point3D
                        Dim dum1 As String = Trim(P(i)) & " 0"
                        Utilities.Strings.change(dum1, "  ", " ")
                        Dim pt As String() = dum1.Split(" ")

                        p2.X = Val(pt(0))
                        p2.Y = Val(pt(1))
                        p2.Z = Val(pt(2))
                        PointList.Add(p2)
                    Next
                End If
                'find next point
                dum = Mid(dum, ip1)

                ip0 = InStr(dum, "POINT", CompareMethod.Text)
            End While

        Catch ex As Exception
            ' The full exception text is shown and "" is returned; PointListList keeps any lists
            ' added before the failure.
            MsgBox(ex.ToString())
            Return ""
        Finally
            P = Nothing
        End Try

    End Function

End Class
