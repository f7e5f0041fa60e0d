' Reads a semicolon-separated text file into a DataSet holding a one-row Header table and a Data
' table. Lines before the column line starting with Depth or Length are key;value pairs, and each
' one adds a column to the header row. After that line, each line becomes a row of Double values
' in Data. Both tables are added to DSet before reading, so rows read before an exception stay in
' DSet.
Option Compare Text

Imports System
Imports System.Data
Imports System.IO
Imports System.Text
Imports Utilities.Strings

Public Class ImportCPTTxt3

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
        Dim i As Integer
        Dim fa As String
        Dim Sa() As String
        Dim Header As Boolean = True
        Dim Data As Boolean = False
        Try
            Me.Filename = Filename
            Dim n As Integer = 0

            DH.TableName = "Header"
            RH = DH.NewRow
            DH.Rows.Add(RH)
            DSet.Tables.Add(DH)

            DData.TableName = "Data"
            DSet.Tables.Add(DData)

            Dim DBCNoVorher As Integer = -1
            Dim DBCNo As Integer = -1

            Do
                S = Trim(sr.ReadLine)
                ' A line identical to the previous one is skipped.
                If S = SOld Then
                Else
                    NCFNo += 1
                    ' Option Compare Text makes these prefix tests case-insensitive. A Length
                    ' column is renamed Depth so both layouts give the same column name, and n
                    ' counts the columns.
                    If Mid(S, 1, 6) = "Depth;" Or Mid(S, 1, 6) = ";Depth" Or Mid(S, 1, 7) = ";Length" Or Mid(S, 1, 7) = "Length;" Then
                        Sa = S.Split(";"c)
                        For Each fa In Sa
                            If fa = "Length" Then fa = "Depth"
                            DData.Columns.Add(fa, GetType(Double))
                            n += 1
                        Next
                        ' The line right after the column line is read and discarded.
                        S = Trim(sr.ReadLine)
                        Header = False
                        Data = True
                    ElseIf Header Then
                        Sa = S.Split(";"c)
                        If Sa.Length > 1 AndAlso Sa(0) <> "" Then
                            DH.Columns.Add(Trim(Sa(0)))
                            fa = Trim(Sa(1))
                            Do While fa <> "" AndAlso Right(fa, 1) = ";"
                                fa = Mid(fa, 1, fa.Length - 2)
                            Loop
                            RH.Item(Trim(Sa(0))) = fa
                        End If
                    ElseIf Data Then
                        Sa = S.Split(";"c)
                        ' The first field must parse as an integer. When consecutive lines have
                        ' the same first value only the first is kept, e.g. first fields 1, 1, 2
                        ' give two rows.
                        DBCNo = CInt(Sa(0))
                        If DBCNo <> DBCNoVorher Then
                            RData = DData.NewRow
                            For i = 0 To n - 1
                                If Sa.Length > i Then
                                    fa = Sa(i)
                                    ' Val reads only a period as decimal point, hence change is
                                    ' called with "," and "." before it. Fields past the n columns
                                    ' are ignored, and missing ones stay DBNull.
                                    change(fa, ",", ".")
                                    RData.Item(i) = Val(Trim(fa))
                                End If
                            Next
                            DData.Rows.Add(RData)
                        End If
                        DBCNoVorher = DBCNo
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

End Class
