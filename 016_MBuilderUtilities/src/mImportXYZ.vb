' Reads a delimited text file of x, y, z values into PointList as Point4D points with weight 1,
' optionally keeping only points inside an inclusive x/y rectangle. The separator is chosen once,
' from the first non-blank line, and reused for every later line. Count copies the list size after
' a complete read; errors are shown in a message box, and the reader is closed either way.
Option Compare Text

Imports devDept.Geometry
Imports devDept.Eyeshot.Entities

Public Class mImportXYZ
    Public PointList As New List(Of Point4D)
    Public Filename As String
    Public Count As Long

    Public Sub New(Filename As String, xMin As Double, yMin As Double, xMax As Double, yMax As Double, Optional Clip As Boolean = True)
        Dim FromFile As New IO.StreamReader(Filename, System.Text.Encoding.Default)
        Dim ALine As String
        Dim Delim As String = ""
        Dim Parts() As String
        Dim x, y, z As Double
        Dim n As Integer = 0
        Try
            Me.Filename = Filename
            Do
                ALine = Trim(FromFile.ReadLine())
                If ALine = "" Then
                    'Pass
                Else
                    ' Separator preference is space, then semicolon, then comma, and each must
                    ' appear after the first character. Only on this first line, and only for
                    ' space or semicolon files, is Utilities.Strings.change called with comma and
                    ' period.
                    If n = 0 Then
                        If InStr(ALine, " ") > 1 Then
                            Delim = " "
                            Utilities.Strings.change(ALine, ",", ".")
                        ElseIf InStr(ALine, ";") > 1 Then
                            Delim = ";"
                            Utilities.Strings.change(ALine, ",", ".")
                        ElseIf InStr(ALine, ",") > 1 Then
                            Delim = ","
                        Else
                            ' With no separator on the first line, reading stops and PointList
                            ' stays empty, so Count is zero.
                            Exit Do
                        End If
                    End If
                    Parts = ALine.Split(Delim)
                    ' Lines with fewer than three fields are skipped. Val reads leading numeric
                    ' text, so '12.5m' gives 12.5 and non-numeric text gives 0.
                    If Parts.Length > 2 Then
                        x = Val(Parts(0))
                        y = Val(Parts(1))
                        ' Bounds are inclusive: with xMin 0 and xMax 10, a point at x 10 is kept.
                        ' The z value is parsed only for accepted points.
                        If Clip = False OrElse (y >= yMin And y <= yMax) Then
                            If Clip = False OrElse (x >= xMin And x <= xMax) Then
                                z = Val(Parts(2))
                                PointList.Add(New Point4D(x, y, z, 1))
                            End If
                        End If
                    End If
                    n += 1
                End If
            Loop Until FromFile.Peek = -1
            Count = PointList.Count
        Catch ex As Exception
            MsgBox(ex.ToString)
        Finally
            FromFile.Close()
        End Try
    End Sub
End Class
