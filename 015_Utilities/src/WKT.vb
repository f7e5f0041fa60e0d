' Reads Well-Known Text geometry into flat point arrays. WKTParse looks in turn for MULTIPOLYGON,
' MULTILINESTRING, POLYGON, LINESTRING, POLYLINE and POINT. Each match runs a loop that cuts one
' parenthesised coordinate list at a time off the front of a working copy, appends its points to p
' and closes a part in np. Each section searches only what the previous one left, so once a multi
' type has consumed the text, the shorter keyword inside it no longer matches. The bounding box is
' computed last from every stored point.
Option Compare Text
Imports System.Runtime.InteropServices
Imports Microsoft.VisualBasic
Imports System.Security
Imports System.Data.SqlClient
Public Module WKT
    ''' <summary>
    ''' Parses WKT into p (all points, in order) and np (running point totals, 1-based; np(0) = 0,
    ''' so part i holds p(np(i - 1)) to p(np(i) - 1)). p and np are never resized, so the caller
    ''' must size them for every point and part. nr returns the number of parts.
    ''' </summary>
    Public Function WKTParse(ByVal WKT As String, ByRef p() As System.Windows.Point, ByRef np() As Integer, ByRef nr As Integer, Optional ByRef XMin As Double = -999, Optional ByRef YMin As Double = -999, Optional ByRef XMax As Double = -999, Optional ByRef YMax As Double = -999) As String
        ' Stays Nothing unless a keyword matches, and then Nothing is what the function returns.
        Dim WKTType As String
        Dim temp As String
        Dim Pos As Integer
        Dim Pos1 As Integer
        Dim WKTarray() As String
        ' Split replaces this array for every point, so its size of 10 is no limit.
        Dim strv(10) As String
        Dim str1 As String


        Try
            nr = 0
            Dim j As Integer
            Dim k As Integer
            Dim i As Integer
            ' Write index into p, shared by all parts and all sections and never reset, so every
            ' part lands straight after the previous one.
            Dim np1 As Integer = 0

            ' Extents are reset whatever the caller passed, so the -999 defaults never survive.
            ' With no points, including the empty-input return below, they stay at these
            ' sentinels.
            XMin = 9000000000
            YMin = 9000000000

            XMax = -9000000000
            YMax = -9000000000

            ' In VB a Nothing string also compares equal to "", so it takes this path too.
            If WKT = "" Then
                Return ""
            Else
                ' Later steps cut text off the front of temp as each part is read, so the work is
                ' done on this copy.
                temp = WKT

                change(temp, " (", "(")
                change(temp, " (", "(")
                change(temp, " (", "(")
                change(temp, ",)", ")")
            End If

            ' Option Compare Text and CompareMethod.Text make every keyword and bracket search
            ' case-insensitive.
            Pos = InStr(temp, "MULTIPOLYGON", CompareMethod.Text)
            If Pos > 0 Then
                WKTType = "MULTIPOLYGON"
                Pos = InStr(temp, "(", CompareMethod.Text)
            End If
            ' Starts the running totals. Each pass copies the previous total into np(nr) and then
            ' counts this part's points onto it.
            np(0) = 0
            Do While Pos > 0
                nr += 1
                np(nr) = np(nr - 1)
                ' Skips the run of "(" to the first coordinate character. If none is found before
                ' the last character, Pos1 keeps its earlier value.
                For i = Pos To temp.Length - 1
                    If Mid(temp, i, 1) <> "(" Then
                        Pos1 = i
                        Exit For
                    End If
                Next
                ' InStr returns 0 when no ")" follows, which is less than Pos1 and ends the loop.
                ' nr has already been counted for this pass by then.
                j = InStr(Pos1 + 1, temp, ")", CompareMethod.Text)
                If j < Pos1 Then
                    Exit Do
                End If
                ' For MULTIPOLYGON(((0 0,1 0,1 1)),((5 5,6 5,6 6))), Pos = 13 and Pos1 = 16, so
                ' str1 = "0 0,1 0,1 1". The second pass reads the next ring, giving nr = 2 and np
                ' = 0, 3, 6.
                str1 = Mid(temp, Pos1, j - Pos1)

                WKTarray = str1.Split(CStr(","))

                If WKTarray.Length > 0 Then
                    For i = 0 To WKTarray.Length - 1
                        str1 = Trim(WKTarray(i))
                        change(str1, "  ", " ")

                        ' The X and Y must be the first two space-separated tokens. Val reads a
                        ' leading number with a period as decimal separator in any culture and
                        ' gives 0 for text not starting with one. A pair with no second token
                        ' throws, which ends in the Catch.
                        strv = str1.Split(" ")

                        p(np1).X = Val(strv(0))
                        p(np1).Y = Val(strv(1))
                        np1 += 1
                        np(nr) += 1
                    Next
                End If

                ' Keeps the ")" that closed this part, so the next "(" found is the opening of the
                ' following part. After the last part only closing brackets remain.
                temp = Mid(temp, j)
                Pos = InStr(temp, "(", CompareMethod.Text)
            Loop

            ' Same steps as MULTIPOLYGON above, applied to whatever text is left.
            Pos = InStr(temp, "MULTILINESTRING", CompareMethod.Text)
            If Pos > 0 Then
                WKTType = "MULTILINESTRING"
                Pos = InStr(temp, "(", CompareMethod.Text)
            End If
            np(0) = 0
            Do While Pos > 0
                nr += 1
                np(nr) = np(nr - 1)

                For i = Pos To temp.Length - 1
                    If Mid(temp, i, 1) <> "(" Then
                        Pos1 = i
                        Exit For
                    End If
                Next
                j = InStr(Pos1 + 1, temp, ")", CompareMethod.Text)
                If j < Pos1 Then
                    Exit Do
                End If
                str1 = Mid(temp, Pos1, j - Pos1)

                WKTarray = str1.Split(CStr(","))

                If WKTarray.Length > 0 Then
                    For i = 0 To WKTarray.Length - 1
                        str1 = Trim(WKTarray(i))
                        change(str1, "  ", " ")

                        strv = str1.Split(" ")

                        p(np1).X = Val(strv(0))
                        p(np1).Y = Val(strv(1))
                        np1 += 1
                        np(nr) += 1
                    Next
                End If

                temp = Mid(temp, j)
                Pos = InStr(temp, "(", CompareMethod.Text)
            Loop

            Pos = InStr(temp, "POLYGON", CompareMethod.Text)
            If Pos > 0 Then
                WKTType = "POLYGON"
            End If
            np(0) = 0
            Do While Pos > 0
                nr += 1
                np(nr) = np(nr - 1)

                ' Collapsing "((" lets the first "(" after the keyword sit directly before the
                ' coordinates.
                temp = Replace(temp, "((", "(")
                j = InStr(Pos, temp, "(", CompareMethod.Text)
                k = InStr(j + 1, temp, ")", CompareMethod.Text)
                If k < j Then
                    Exit Do
                End If
                str1 = Mid(temp, j + 1, k - j - 1)

                WKTarray = str1.Split(CStr(","))

                If WKTarray.Length > 0 Then
                    For i = 0 To WKTarray.Length - 1
                        str1 = Trim(WKTarray(i))
                        change(str1, "  ", " ")

                        strv = str1.Split(" ")

                        p(np1).X = Val(strv(0))
                        p(np1).Y = Val(strv(1))
                        np1 += 1
                        np(nr) += 1
                    Next
                End If

                temp = Mid(temp, k)
                ' A later POLYGON keyword, or failing that ",(", marks another part. Each ring,
                ' holes included, becomes its own part.
                Pos = InStr(temp, "POLYGON", CompareMethod.Text)

                ' For POLYGON((0 0,4 0,4 4,0 0),(1 1,2 1,2 2,1 1)), the first pass leaves "),(1
                ' 1,...))". The ",(" found at 2 reads the second ring, giving nr = 2 and np = 0,
                ' 4, 8.
                If Pos = 0 Then
                    Pos = InStr(temp, ",(", CompareMethod.Text)
                End If

            Loop

            Pos = InStr(temp, "LINESTRING", CompareMethod.Text)

            If Pos > 0 Then
                WKTType = "LINESTRING"
            End If
            np(0) = 0
            Do While Pos > 0

                nr += 1
                np(nr) = np(nr - 1)


                temp = Replace(temp, "((", "(")
                j = InStr(Pos, temp, "(", CompareMethod.Text)
                k = InStr(j + 1, temp, ")", CompareMethod.Text)
                If k < j Then
                    Exit Do
                End If
                str1 = Mid(temp, j + 1, k - j - 1)

                WKTarray = str1.Split(CStr(","))

                If WKTarray.Length > 0 Then
                    For i = 0 To WKTarray.Length - 1
                        str1 = Trim(WKTarray(i))
                        change(str1, "  ", " ")
                        strv = str1.Split(" ")
                        p(np1).X = Val(strv(0))
                        p(np1).Y = Val(strv(1))
                        np1 += 1
                        np(nr) += 1
                    Next
                End If

                temp = Mid(temp, k)
                ' Only another LINESTRING keyword starts a new part. Lists joined by "),(" under
                ' one keyword are not followed.
                Pos = InStr(temp, "LINESTRING", CompareMethod.Text)
            Loop
            ' Same as LINESTRING, but without collapsing "((".
            Pos = InStr(temp, "POLYLINE", CompareMethod.Text)

            If Pos > 0 Then
                WKTType = "POLYLINE"
            End If

            np(0) = 0
            Do While Pos > 0

                nr += 1
                np(nr) = np(nr - 1)


                j = InStr(Pos, temp, "(", CompareMethod.Text)
                k = InStr(j + 1, temp, ")", CompareMethod.Text)
                If k < j Then
                    Exit Do
                End If
                str1 = Mid(temp, j + 1, k - j - 1)

                WKTarray = str1.Split(CStr(","))

                If WKTarray.Length > 0 Then
                    For i = 0 To WKTarray.Length - 1
                        str1 = Trim(WKTarray(i))
                        change(str1, "  ", " ")
                        strv = str1.Split(" ")
                        p(np1).X = Val(strv(0))
                        p(np1).Y = Val(strv(1))
                        np1 += 1
                        np(nr) += 1
                    Next
                End If

                temp = Mid(temp, k)
                Pos = InStr(temp, "POLYLINE", CompareMethod.Text)
            Loop

            ' Each POINT keyword opens one part holding every pair in its parentheses, so POINT(3
            ' 4) gives nr = 1 and np(1) = 1.
            Pos = InStr(temp, "POINT", CompareMethod.Text)
            If Pos > 0 Then
                WKTType = "POINT"
            End If
            np(0) = 0
            Do While Pos > 0
                nr += 1
                np(nr) = np(nr - 1)
                j = InStr(Pos, temp, "(", CompareMethod.Text)
                k = InStr(j + 1, temp, ")", CompareMethod.Text)
                If k < j Then
                    Exit Do
                End If
                str1 = Mid(temp, j + 1, k - j - 1)

                WKTarray = str1.Split(CStr(","))

                If WKTarray.Length > 0 Then
                    For i = 0 To WKTarray.Length - 1
                        str1 = Trim(WKTarray(i))
                        change(str1, "  ", " ")
                        strv = str1.Split(" ")
                        p(np1).X = Val(strv(0))
                        p(np1).Y = Val(strv(1))
                        np1 += 1
                        np(nr) += 1
                    Next
                End If

                temp = Mid(temp, k)
                Pos = InStr(temp, "POINT", CompareMethod.Text)
            Loop


            ' Covers the np1 points written by all sections together.
            For i = 0 To np1 - 1
                If p(i).X < XMin Then XMin = p(i).X
                If p(i).Y < YMin Then YMin = p(i).Y
                If p(i).X > XMax Then XMax = p(i).X
                If p(i).Y > YMax Then YMax = p(i).Y
            Next

        Catch ex As Exception
            ' Any failure, including p or np too small for the input, shows the exception and
            ' returns "". Whatever was already written to p, np and nr is left in place.
            MsgBox(ex.ToString)
            Return ""
        Finally
            WKTarray = Nothing
        End Try
        ' When several sections match, the last one assigned decides the returned type.
        Return WKTType
    End Function


End Module
