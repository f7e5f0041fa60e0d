' Parses a LAS well-log text file into DSet, with one DataTable per "~" section. Header sections
' become Item/Unit/Content/Description rows. The Curve section also records each curve name in the
' Curve array, and those names define the Single columns of the "Data" table created when a
' section starting with A begins, so curves must be listed before the data. Header items from
' sections other than Curve are also copied into the one-row LASINF table, one column per item.
' After reading, a long-form "Values" table lists each non-empty curve value against Depth. Errors
' during parsing end the read with a message box.
Option Compare Text

Imports Utilities

Public Class ImportLAS

    Public DSet As New DataSet

    Public Filename As String

    Public Sub New(ByVal Filename As String)
        Dim f As IO.StreamReader

        ' The reader is opened outside the Try, so a missing or unreadable file throws to the
        ' caller instead of reaching the message box.
        f = New IO.StreamReader(Filename, System.Text.Encoding.Default)
        Dim dt As New DataTable
        Dim dr As DataRow
        Dim dt0 As New DataTable
        Dim dr0 As DataRow
        Dim dtCurve As New DataTable
        Dim drCurve As DataRow
        Dim dtValues As New DataTable
        Dim drValues As DataRow
        Dim Line As String
        Dim toks() As String
        Dim CV As String
        Dim WellID As String = ""
        Dim Item As String
        Dim Units As String
        Dim Content As String
        Dim Description As String
        ' Curve names and units are stored by their position in the Curve section; indexes 0 to
        ' 100 allow 101 curves, and one more raises an exception that ends the parse.
        Dim Curve(100) As String
        Dim CurveUnits(100) As String
        Dim ncurves As Integer

        Try
            Me.Filename = Filename
            Dim lp As Integer
            Dim i1, iu, ic, ip As Integer
            Dim LineCount As Integer = 0
            Dim s As String
            Dim t() As String

            ' LASINF holds a single row, created up front, into which header values are later
            ' written column by column.
            dt0 = New DataTable("LASINF")
            DSet.Tables.Add(dt0)
            dr0 = dt0.NewRow
            dt0.Rows.Add(dr0)

            Do
                Line = Trim(f.ReadLine)
                LineCount += 1
                CV = Mid(Line, 1, 1)
                If (CV = "~") Then
                    ' The section name is the first space-separated word after the tilde, so
                    ' "~Curve Information" gives "Curve"; any name starting with A is treated as
                    ' the data section.
                    toks = Mid(Line, 2).Split(" ")
                    WellID = toks(0)
                    If (Mid(WellID, 1, 1) = "A") Then
                        dt = New DataTable("Data")
                        DSet.Tables.Add(dt)
                        ' Column 0 is LineNo, so curve i lands in column i + 1; only curves parsed
                        ' before this header get columns.
                        dt.Columns.Add("LineNo", GetType(Integer))
                        For i1 = 0 To ncurves - 1
                            dt.Columns.Add(Curve(i1), GetType(Single))
                        Next
                    Else
                        dt = New DataTable(WellID)
                        DSet.Tables.Add(dt)
                        dt.Columns.Add("LineNo", GetType(Integer))
                        dt.Columns.Add("Item", GetType(String))
                        dt.Columns.Add("Unit", GetType(String))
                        dt.Columns.Add("Content", GetType(String))
                        dt.Columns.Add("Description", GetType(String))
                    End If
                ElseIf (CV = "#") Then
                ElseIf (WellID = "Curve") Then
                    ' Curve lines have the form mnemonic.unit value : description. The
                    ' mnemonic.unit part ends at the first space after the first period, and the
                    ' rest is split at the colon: text before it goes to Description and text
                    ' after it to Content, and the two are stored in swapped columns below.
                    Item = ""
                    Units = ""
                    Description = ""
                    Content = ""
                    ip = InStr(Line, ".", CompareMethod.Text)
                    If (ip < 1) Then ip = 1
                    i1 = InStr(ip, Line, " ", CompareMethod.Text)
                    s = Mid(Line, 1, i1 - 1)
                    t = s.Split(".")
                    Item = Trim(t(0))
                    If (t.Length > 1) Then Units = Trim(t(1))
                    s = Mid(Line, i1 + 1)
                    t = s.Split(":")
                    Description = Trim(t(0))
                    If (t.Length > 1) Then Content = Trim(t(1))
                    ' With no unit after the period, a unit in parentheses, then one in square
                    ' brackets, within the text after the colon is used; "GAMMA RAY (API)" gives
                    ' API.
                    If (Units = "") Then
                        iu = InStr(Content, "(", CompareMethod.Text)
                        ic = InStr(Content, ")", CompareMethod.Text)
                        If (ic > iu) Then
                            Units = Mid(Content, iu + 1, ic - iu - 1)
                        End If
                    End If
                    If (Units = "") Then
                        iu = InStr(Content, "[", CompareMethod.Text)
                        ic = InStr(Content, "]", CompareMethod.Text)
                        If (ic > iu) Then
                            Units = Mid(Content, iu + 1, ic - iu - 1)
                        End If
                    End If
                    ' The mnemonic is passed to change once for each bracket character, with an
                    ' empty replacement, before it is used as a column name.
                    s = Item
                    change(s, "(", "")
                    change(s, ")", "")
                    change(s, "{", "")
                    change(s, "}", "")
                    change(s, "[", "")
                    change(s, "]", "")
                    Dim s0 As String = Trim(s)
                    Dim r As Integer = 0
                    'Check curve name clash: 30-6-20
Top:
                    ' A repeated name gets a numbered suffix, and the scan restarts until the name
                    ' is unique; Option Compare Text makes the match ignore case. A third GR first
                    ' tries GR_2, finds it taken, then settles on GR_3.
                    For ic = 0 To ncurves - 1
                        If (Curve(ic) = s0) Then
                            r = r + 1
                            s0 = s & "_" & r + 1
                            GoTo Top
                        End If
                    Next
                    ' The Data table will use Curve(ncurves) as the column name, and the Curve
                    ' table row below stores the same, possibly suffixed, name.
                    Curve(ncurves) = s0
                    CurveUnits(ncurves) = Units
                    ncurves = ncurves + 1
                    dr = dt.NewRow
                    dr("LineNo") = LineCount
                    dr("Item") = Nulv(s0, "")
                    dr("Unit") = Nulv(Units, "")
                    dr("Description") = Nulv(Content, "")
                    dr("Content") = Nulv(Description, "")
                    dt.Rows.Add(dr)
                ElseIf (Mid(WellID, 1, 1) = "A") Then
                    ' Runs of spaces are narrowed so Split yields one token per value. If a record
                    ' holds fewer values than curves, the following lines are appended until it
                    ' has enough, and those continuation lines do not advance LineCount.
                    Do
                        change(Line, "  ", " ")
                        change(Line, "  ", " ")
                        change(Line, "  ", " ")
                        change(Line, "  ", " ")
                        toks = Line.Split(" ")
                        If (toks.Length >= ncurves) Then Exit Do
                        Line += " " & Trim(f.ReadLine)
                    Loop
                    dr = dt.NewRow
                    dr("LineNo") = LineCount
                    For ic = 0 To ncurves - 1
                        If (toks.Length >= ic) Then
                            Try
                                Dim data As Single = CSng(Val(toks(ic)))
                                ' Values of -998 or less are left DBNull; a token that fails to
                                ' convert is skipped by the inner Try.
                                If (data > -998) Then
                                    dr(ic + 1) = data
                                End If
                            Catch ex As Exception
                            End Try
                        End If
                    Next
                    dt.Rows.Add(dr)
                Else
                    ' Other header lines: a "|" splits the item from the description; otherwise
                    ' the second colon, or else the first, splits off Content. For "STRT.M 1500.0
                    ' : START DEPTH", Content is "START DEPTH", the period and the next space give
                    ' Item STRT and Units M, and the leftover "1500.0" becomes Description.
                    Item = ""
                    Units = ""
                    Description = ""
                    Content = ""
                    i1 = InStr(Line, "|", CompareMethod.Text)
                    If (i1 > 0) Then
                        Item = Mid(Line, 1, i1 - 1)
                        Description = Trim(Mid(Line, i1 + 1))
                    Else
                        i1 = InStr(Line, ":", CompareMethod.Text)
                        lp = InStr(i1 + 1, Line, ":", CompareMethod.Text)
                        If (lp > 0) Then
                            i1 = lp
                        End If
                        If (i1 > 0) Then
                            'This section to handle cases with comma(:) used in description. 23/5/17
                            Content = Trim(Mid(Line, i1 + 1))
                            Line = Mid(Line, 1, i1 - 1)
                        End If
                        ip = InStr(Line, ".", CompareMethod.Text)
                        If (ip < 1) Then ip = 1
                        i1 = InStr(ip, Line, " ", CompareMethod.Text)
                        s = Mid(Line, 1, i1 - 1)
                        t = s.Split(".")
                        Item = Trim(t(0))
                        If (t.Length > 1) Then Units = Trim(t(1))
                        s = Trim(Mid(Line, i1 + 1))
                        If (s <> "") And (Description = "") Then
                            Description = s
                        End If
                    End If
                    If (InStr(Description, "n/", CompareMethod.Text) > 0) Then
                        Description = ""
                    End If
                    change(Description, "Â", "")
                    Try
                        ' As in the Curve section, Description goes to the Content column and
                        ' Content to Description, so the example row has Content 1500.0 and
                        ' Description START DEPTH. A row that fails to store is dropped silently.
                        dr = dt.NewRow
                        dr("LineNo") = LineCount
                        dr("Item") = Nulv(Item, "")
                        dr("Unit") = Nulv(Units, "")
                        dr("Content") = Nulv(Description, "")
                        dr("Description") = Nulv(Content, "")
                        dt.Rows.Add(dr)
                    Catch ex As Exception
                    End Try
                    Try
                        ' Each item becomes a LASINF column holding its Description text; a
                        ' repeated item makes Add throw, so only its first value is kept.
                        dt0.Columns.Add(Item)
                        dr0 = dt0.Rows(0)  '12/5/22
                        dr0(Item) = Nulv(Description, "")
                    Catch ex As Exception
                    End Try
                End If
            Loop Until f.Peek = -1

            Dim ncurves2 As Integer

            ' Values is built only when both Curve and Data sections were read; otherwise the
            ' constructor ends here and keeps the tables already parsed.
            If Not DSet.Tables.Contains("Curve") Then Exit Sub
            If Not DSet.Tables.Contains("Data") Then Exit Sub

            dtCurve = DSet.Tables("Curve")
            dt = DSet.Tables("Data")
            dtValues = New DataTable("Values")
            dtValues.Columns.Add("Curve")
            dtValues.Columns.Add("Depth")
            dtValues.Columns.Add("Value")
            DSet.Tables.Add(dtValues)

            ncurves2 = dtCurve.Rows.Count
            ' Curve row 0, the first curve listed, is skipped; every other curve adds one Values
            ' row for each data row where its value is not DBNull.
            For i1 = 1 To ncurves2 - 1
                drCurve = dtCurve.Rows(i1)
                Item = drCurve("Item")
                If dt.Columns.Contains(Item) Then
                    For Each dr In dt.Rows
                        If Not IsDBNull((dr(Item))) Then
                            drValues = dtValues.NewRow
                            drValues("Curve") = Item
                            ' Depth is read by column name, so a Data table without a Depth curve
                            ' raises an exception here, which the outer handler reports.
                            drValues("Depth") = dr("Depth")
                            drValues("Value") = dr(Item)
                            dtValues.Rows.Add(drValues)
                        End If
                    Next
                End If
            Next

        Catch ex As Exception
            MsgBox(ex.ToString)
        Finally
            ' Closing in Finally releases the file after success, an early Exit Sub or an error.
            f.Close()
        End Try

    End Sub
End Class
