' Reads a fixed-width text report into a DataSet with a one-row Header table and a Data table. The
' header row is seeded with the file name, FindName's result and a number taken from it. It is
' then filled from "key: value" lines until a line with Reading at position 2 defines the data
' columns. GetVal cuts each later line at fixed character positions, and the row is stored in Data
' together with that number. Both tables join DSet before reading, so rows read before an
' exception remain.
Option Compare Text

Imports System
Imports System.IO
Imports System.Text
Imports Utilities.Strings

Public Class ImportCPTTxt4

    Public DSet As New DataSet
    Public Filename As String

    Sub New(ByVal Filename As String)
        Dim sr As New StreamReader(Filename, Encoding.Default)
        Dim DH As New DataTable
        Dim RH As DataRow
        Dim DData As New DataTable
        Dim RData As DataRow
        Dim S As String = ""
        Dim SOld As String = ""
        Dim SHeader As String = ""
        Dim SData As String = ""
        Dim NCFNo As Integer = 0
        Dim fa As String
        Dim Sa() As String
        Dim Header As Boolean = True
        Dim Data As Boolean = False
        Try
            Me.Filename = Filename
            Dim n As Integer = 0

            DH.TableName = "Header"
            RH = DH.NewRow
            DH.Columns.Add("Filename", GetType(String))
            RH.Item("Filename") = Filename
            Dim push As String = FindName(Filename)
            DH.Columns.Add("Push", GetType(String))
            RH.Item("Push") = push
            ' PushNo is Val of the text after the first underscore, e.g. "P_3" gives 3, and
            ' without an underscore it is 1.
            Dim b As Integer = InStr(push, "_")
            Dim PushNo As Integer
            If b > 0 Then
                PushNo = CInt(Val(Mid(push, b + 1)))
            Else
                PushNo = 1
            End If
            DH.Columns.Add("PushNo", GetType(Integer))
            RH.Item("PushNo") = PushNo
            DH.Rows.Add(RH)
            DSet.Tables.Add(DH)

            DData.TableName = "Data"
            DSet.Tables.Add(DData)

            Do
                ' Lines are not trimmed here because the column positions below count from the
                ' first character.
                S = sr.ReadLine
                If S = SOld Then
                Else
                    NCFNo += 1
                    If Mid(S, 2, 7) = "Reading" Then
                        DData.Columns.Add("Reading", GetType(Int64))
                        n += 1

                        ' Column names start at position 9 in 11-character slices, e.g. "Depth
                        ' Force" gives columns Depth and Force. n counts Reading plus each slice.
                        S = Mid(S, 9)
                        Do While S <> ""
                            Dim fa1 As String = Trim(Mid(S, 1, 11))
                            If Len(S) > 11 Then
                                S = Mid(S, 12)
                            Else
                                S = ""
                            End If

                            DData.Columns.Add(fa1, GetType(Double))
                            n += 1
                        Loop
                        ' PushNo comes after the n counted columns, so the index-based writes
                        ' below never reach it.
                        DData.Columns.Add("PushNo", GetType(Integer))
                        ' The two lines after the column line are read and discarded.
                        S = Trim(sr.ReadLine)
                        S = Trim(sr.ReadLine)
                        Header = False
                        Data = True

                    ElseIf Header Then
                        ' Only the text between the first and second colon becomes the value, and
                        ' trailing semicolons are stripped one at a time.
                        Sa = S.Split(":"c)
                        If Sa.Length > 1 AndAlso Sa(0) <> "" Then
                            Dim fa1 As String = Trim(Sa(0))
                            DH.Columns.Add(fa1)
                            fa = Trim(Sa(1))
                            Do While fa <> "" AndAlso Right(fa, 1) = ";"
                                fa = Mid(fa, 1, fa.Length - 1)
                            Loop
                            RH.Item(fa1) = fa
                        End If
                    ElseIf Data Then
                        RData = DData.NewRow
                        ' Each guard keeps the index below n, so at most nine columns are filled.
                        ' Reading takes the first 8 characters and the others take 11-character
                        ' slices, with the DataRow converting GetVal's result to the column type.
                        If n > 0 Then RData.Item(0) = GetVal(S, 1, 8)
                        If n > 1 Then RData.Item(1) = GetVal(S, 9, 11)
                        If n > 2 Then RData.Item(2) = GetVal(S, 19, 11)
                        If n > 3 Then RData.Item(3) = GetVal(S, 30, 11)
                        If n > 4 Then RData.Item(4) = GetVal(S, 41, 11)
                        If n > 5 Then RData.Item(5) = GetVal(S, 52, 11)
                        If n > 6 Then RData.Item(6) = GetVal(S, 63, 11)
                        If n > 7 Then RData.Item(7) = GetVal(S, 74, 11)
                        If n > 8 Then RData.Item(8) = GetVal(S, 85, 11)
                        RData.Item("PushNo") = PushNo
                        DData.Rows.Add(RData)
                    End If
                    SOld = S
                End If
            Loop Until sr.Peek = -1
        Catch ex As Exception
            MsgBox(ex.ToString)
        Finally
            sr.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Returns DBNull for a blank slice so the cell stays empty, and otherwise Val of the slice
    ''' after change is called with "," and ".". Mid returns an empty string when the start lies
    ''' past the end, so short lines yield DBNull. An exception returns Nothing.
    ''' </summary>
    Private Function GetVal(ByVal Strg As String, ByVal i As Int16, ByVal l As Int16) As Object
        Try
            Dim s As String = Trim(Mid(Strg, i, l))
            If s = "" Then
                Return System.DBNull.Value
            End If
            Utilities.Strings.change(s, ",", ".")
            Return Val(s)
        Catch ex As Exception
            Return Nothing
        End Try
    End Function

End Class
