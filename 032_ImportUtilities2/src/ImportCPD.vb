' Reads a sectioned text file into a DataSet of four tables: Test, Probe, Channels and Data. The
' constructor walks the file line by line, and each bracketed section marker sets one of four
' flags that route the lines after it. Test, Probe and Channels lines go to the single-pair Getfa
' as key=value, while Data lines go to the array Getfa as comma-separated name:value fields. The
' four tables join DSet only after the whole file has been read, so an exception in the loop
' leaves DSet without tables.
Option Compare Text

Imports System
Imports System.IO
Imports System.Text

Public Class ImportCPD

    Public DSet As New DataSet
    Public Filename As String

    ''' <summary>
    ''' Holds one name/value pair produced by either Getfa overload; Column is empty when a
    ''' key=value line had no equals sign.
    ''' </summary>
    Structure f
        Dim Column As String
        Dim Value As String
    End Structure

    Sub New(ByVal Filename As String)
        Dim sr As New StreamReader(Filename, Encoding.Default)
        Dim DTest As New DataTable("Test")
        Dim DProbe As New DataTable("Probe")
        Dim DChannels As New DataTable("Channels")
        Dim DData As New DataTable("Data")

        Dim RTest As DataRow = Nothing
        Dim RProbe As DataRow = Nothing
        Dim RChannels As DataRow = Nothing
        Dim RData As DataRow = Nothing

        Dim S As String
        Dim SOld As String = ""
        Dim i, ii As Integer
        Dim ifa As New f
        Dim fa() As f = Nothing
        Dim Test As Boolean = False
        Dim Probe As Boolean = False
        Dim Channels As Boolean = False
        Dim Data As Boolean = False

        Try
            Me.Filename = Filename

            Do
                ' Trim turns the Nothing that ReadLine gives at end of file into an empty string,
                ' which the first branch ignores. Markers are found anywhere in the line by InStr,
                ' and Option Compare Text makes the match case-insensitive.
                S = Trim(sr.ReadLine)
                ii += 1
                If S = "" Then
                ElseIf InStr(S, "[Test]") > 0 Then
                    Test = True
                    Probe = False
                    Channels = False
                    Data = False
                    ' Each [Test] marker adds a new row, and the field lines after it fill that
                    ' row.
                    RTest = DTest.NewRow
                    DTest.Rows.Add(RTest)
                ElseIf InStr(S, "[Probe]") > 0 Then
                    Test = False
                    Probe = True
                    Channels = False
                    Data = False
                    RProbe = DProbe.NewRow
                    DProbe.Rows.Add(RProbe)
                ElseIf InStr(S, "[Channels]") > 0 Then
                    Test = False
                    Probe = False
                    Channels = True
                    Data = False
                    DChannels.Columns.Add("Channel", GetType(Integer))
                    DChannels.Columns.Add("Description", GetType(String))
                    DChannels.Columns.Add("Symbol", GetType(String))
                    DChannels.Columns.Add("Unit", GetType(String))
                    DChannels.Columns.Add("Precision", GetType(Integer))
                    DChannels.Columns.Add("Other", GetType(Integer))
                ElseIf InStr(S, "[Data]") > 0 Then
                    Test = False
                    Probe = False
                    Channels = False
                    Data = True
                    ' Data has a column D plus columns named "1" to "68", and only fields with
                    ' those names are kept.
                    DData.Columns.Add("D", GetType(Single))
                    For i = 1 To 68
                        DData.Columns.Add(CStr(i), GetType(Single))
                    Next i
                ElseIf Test Then
                    Getfa(S, ifa)
                    ' Each key becomes its own column, typed Single and stored through Val when
                    ' the value is numeric, and String otherwise; e.g. "Depth = 12.5" adds a
                    ' Single column Depth holding 12.5.
                    If ifa.Column <> "" Then
                        If IsNumeric(ifa.Value) Then
                            DTest.Columns.Add(ifa.Column, GetType(Single))
                            RTest.Item(ifa.Column) = Val(ifa.Value)
                        Else
                            DTest.Columns.Add(ifa.Column, GetType(String))
                            RTest.Item(ifa.Column) = ifa.Value
                        End If
                    End If
                ElseIf Probe Then
                    Getfa(S, ifa)
                    If ifa.Column <> "" Then
                        If IsNumeric(ifa.Value) Then
                            DProbe.Columns.Add(ifa.Column, GetType(Single))
                            RProbe.Item(ifa.Column) = Val(ifa.Value)
                        Else
                            DProbe.Columns.Add(ifa.Column, GetType(String))
                            RProbe.Item(ifa.Column) = ifa.Value
                        End If
                    End If
                ElseIf Channels Then
                    Getfa(S, ifa)
                    ' A channel line such as "3=Desc;Sym;Unit;2;0" uses the key as channel number,
                    ' and its value must split into at least five semicolon parts or the line is
                    ' dropped; parts past the fifth are ignored. The DataRow converts the strings
                    ' for the Integer columns Channel, Precision and Other.
                    Dim sa() As String = ifa.Value.Split(";"c)
                    If sa.Length > 4 Then
                        RChannels = DChannels.NewRow
                        RChannels("Channel") = ifa.Column
                        RChannels("Description") = sa(0)
                        RChannels("Symbol") = sa(1)
                        RChannels("Unit") = sa(2)
                        RChannels("Precision") = sa(3)
                        RChannels("Other") = sa(4)
                        DChannels.Rows.Add(RChannels)
                    End If
                ElseIf Data Then
                    RData = DData.NewRow
                    ' Example: "D:1.5, 3:0.2" gives D=1.5 and column "3"=0.2. A field without a
                    ' colon is named Line, which matches no column and is skipped, and columns not
                    ' mentioned stay DBNull.
                    Getfa(S, fa)
                    For i = 0 To fa.Length - 1
                        If DData.Columns.Contains(fa(i).Column) Then
                            RData.Item(fa(i).Column) = Val(fa(i).Value)
                        End If
                    Next
                    DData.Rows.Add(RData)
                End If
            Loop Until sr.Peek = -1

            'DataSet
            DSet.Tables.Add(DTest)
            DSet.Tables.Add(DProbe)
            DSet.Tables.Add(DChannels)
            DSet.Tables.Add(DData)

        Catch ex As Exception
            MsgBox(ex.ToString)
        Finally
            sr.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Splits FLine on commas and each piece on colons, taking the first part as name and the
    ''' second as value. Through ByRef, the caller's array is replaced by a new one with one entry
    ''' per piece.
    ''' </summary>
    Sub Getfa(ByVal FLine As String, ByRef fa() As f)
        Try
            Dim FS() As String = FLine.Split(","c)
            Dim n, i As Integer
            Dim FS2() As String
            n = FS.Length
            ReDim fa(n - 1)
            For i = 0 To n - 1
                Dim S As String
                S = FS(i)
                If InStr(S, ":") > 0 Then
                    FS2 = S.Split(":"c)
                    If FS2.Length > 0 Then fa(i).Column = Trim(FS2(0))
                    If FS2.Length > 1 Then fa(i).Value = Trim(FS2(1))
                Else
                    fa(i).Column = "Line"
                    fa(i).Value = Trim(S)
                End If
            Next i
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub


    ''' <summary>
    ''' Fills f from a "key = value" line with both sides trimmed, and only the text between the
    ''' first and second equals sign becomes the value. Without an equals sign both fields are
    ''' cleared, so callers can test Column for empty.
    ''' </summary>
    Sub Getfa(ByVal FLine As String, ByRef f As f)
        Try
            Dim S As String = Trim(FLine)
            If InStr(S, "=") > 0 Then
                Dim FS() As String = S.Split("="c)
                If FS.Length > 0 Then f.Column = Trim(FS(0))
                If FS.Length > 1 Then f.Value = Trim(FS(1))
            Else
                f.Column = ""
                f.Value = ""
            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

End Class
