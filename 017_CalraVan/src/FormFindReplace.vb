' Drives a find-and-replace dialog over the Telerik RadGridView held by a FormData. Each button
' copies the option check boxes into fields and moves the typed text to the front of the shared
' 50-entry find/replace histories in GlobalSettings. It then calls Search, which walks the grid
' from the cursor (cr, cc) and wraps round once, using SearchCell to test, select and record each
' matching cell. The cursor persists between clicks, so Find Next continues from the last match
' and Replace edits the cell the previous search selected. Option Compare Text makes every =
' string comparison in this class ignore case.
Option Compare Text

Imports System.Windows.Forms
Imports MetaDataUtilities2
Imports Utilities
Imports DbUtilities

Public Class FormFindReplace

    ''' <summary>
    ''' Source of the grid being searched and of the column metadata that fills the Look in list.
    ''' </summary>
    Dim FormData As FormData
    Dim RadGrid As Telerik.WinControls.UI.RadGridView

    ''' <summary>
    ''' FText is the search text, RText the replacement, and CText holds the text of the cell
    ''' currently being tested or edited.
    ''' </summary>
    Dim FText As String
    Dim RText As String
    Dim CText As String

    ''' <summary>
    ''' Copied from the check boxes on each click; Search re-reads all of these except bSearchAll
    ''' itself.
    ''' </summary>
    Dim bMatchCase As Boolean
    Dim bMatchField As Boolean
    Dim bSearchUp As Boolean
    Dim bSearchAll As Boolean
    Dim bSearchHidden As Boolean

    ''' <summary>
    ''' When bLookInField is True only column LookInFieldIndex is scanned, and Search moves cr one
    ''' row before scanning because cc is not used to advance.
    ''' </summary>
    Dim bLookInField As Boolean
    Dim LookInField As String
    Dim LookInFieldIndex As Integer

    ''' <summary>
    ''' Cursor of the last match: row cr, column cc. cc = -1 means "before the first column", so a
    ''' downward scan starts at column 0.
    ''' </summary>
    Dim cr As Integer
    Dim cc As Integer

    ''' <summary>
    ''' Keeps the FormData and its grid for all later searches; any failure is only shown in a
    ''' message box.
    ''' </summary>
    Public Sub New(ByVal FormData As FormData)
        InitializeComponent()

        Try
            Me.FormData = FormData
            RadGrid = FormData.RadGrid

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub

    ''' <summary>
    ''' Binds the two history lists and the column metadata to the drop-downs. LookIn stores the
    ''' column name ("Column") and shows its caption.
    ''' </summary>
    Private Sub FormFindReplace_Load(sender As Object, e As EventArgs) Handles Me.Load
        Try
            Language()
            FindText.DataSource = GlobalSettings.FindList
            FindText.ValueMember = "Text"
            FindText.DisplayMember = "Text"

            ReplaceText.DataSource = GlobalSettings.ReplaceList
            ReplaceText.ValueMember = "Text"
            ReplaceText.DisplayMember = "Text"

            LookIn.DataSource = Me.FormData.metaDBTable.MetaDBColumns
            LookIn.ValueMember = "Column"
            LookIn.DisplayMember = "Caption"

            ' Preselects the grid column the user is on, so by default the search is limited to
            ' that field.
            If Not IsNothing(RadGrid.CurrentColumn) Then LookIn.SelectedValue = RadGrid.CurrentColumn.Name
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Sets Danish captions when the setup is "DK" and English captions otherwise.
    ''' </summary>
    Private Sub Language()
        If GlobalSettings.sys.Setup = "DK" Then
            Me.Text = "Søg og Erstat"
            Me.lblFind.Text = "Find hvad:"
            Me.lblReplace.Text = "Erstat med:"
            Me.lblLookIn.Text = "Søg i:"
            OptionGroup.Text = "Søg optioner"
            chkSearchAllFields.Text = "Søg i alle felter"
            chkMatchCase.Text = "Søg på store/små bogstaver"
            chkMatchField.Text = "Søg hele felter"
            chkSearchUp.Text = "Søg op"
            chkSearchHidden.Text = "Søg i skjulte felter"
            Me.bFindAll.Text = "Find Alle"
            Me.bFind.Text = "Find Næste"
            Me.bReplace.Text = "Erstat"
            Me.bReplaceAll.Text = "Erstat Alle"
        Else
            Me.Text = "Find and Replace"
            Me.lblFind.Text = "Find what:"
            Me.lblReplace.Text = "Replace with:"
            Me.lblLookIn.Text = "Look in:"
            OptionGroup.Text = "Find options"
            chkSearchAllFields.Text = "Search all fields"
            chkMatchCase.Text = "Match case"
            chkMatchField.Text = "Match whole field"
            chkSearchUp.Text = "Search up"
            chkSearchHidden.Text = "Search hidden fields"
            Me.bFindAll.Text = "Find All"
            Me.bFind.Text = "Find Next"
            Me.bReplace.Text = "Replace"
            Me.bReplaceAll.Text = "Replace All"
        End If
        ' When the dialog is hosted inside another control, that parent gets the same title.
        If Not IsNothing(Me.Parent) Then Me.Parent.Text = Me.Text
    End Sub


#Region "Find"

    ''' <summary>
    ''' Find Next: reads the options, records the text in the history and moves the cursor to the
    ''' next match after the current one.
    ''' </summary>
    Private Sub bFind_Click(sender As Object, e As EventArgs) Handles bFind.Click
        Try
            FormData.AddColumnStyles()

            FText = FindText.Text
            bMatchCase = chkMatchCase.Checked
            bMatchField = chkMatchField.Checked
            bSearchUp = chkSearchUp.Checked
            bSearchHidden = chkSearchHidden.Checked
            bSearchAll = chkSearchAllFields.Checked
            If FText = "" Then Exit Sub
            ' An empty selection or "-" means no single field, and so does the Search all fields
            ' option.
            LookInField = Trim(Strings.nz(LookIn.SelectedValue, ""))
            If LookInField = "" Or LookInField = "-" Or bSearchAll Then
                bLookInField = False
            Else
                bLookInField = True
                ' The grid column is looked up by the LookIn value, which is the column name.
                LookInFieldIndex = RadGrid.Columns(LookInField).Index
            End If


            Dim f As DBFind
            ' An existing entry with the same text is removed first, so the history holds no
            ' duplicates and the newest text is at index 0.
            f = GlobalSettings.FindList.Find(DBFind.FindByText(FText))
            If Not IsNothing(f) Then GlobalSettings.FindList.Remove(f)
            GlobalSettings.FindList.Insert(0, New DBFind(FText))
            ' Caps the history at 50 entries.
            Do While GlobalSettings.FindList.Count > 50
                GlobalSettings.FindList.RemoveAt(49)
            Loop
' After each removal the indices shift and the For bound was fixed when the loop started, so the
' scan restarts from index 0.
L2:
            For i As Integer = 0 To GlobalSettings.FindList.Count - 1
                If GlobalSettings.FindList(i).Text = "" Then
                    GlobalSettings.FindList.RemoveAt(i)
                    GoTo L2
                End If
            Next

            ' Starts from the row the user has selected. cc keeps its value from the last search.
            If Not IsNothing(RadGrid.CurrentCell) Then cr = RadGrid.CurrentCell.RowIndex

            Dim n = 0
            ' n is a match counter passed by reference; this handler does not read it afterwards.
            Search(n)
            FindText.Rebind()

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
        Return
    End Sub

    ''' <summary>
    ''' Find All: highlights every matching cell in light sky blue. It scans forward from the top
    ''' and stops once a match wraps back to a cell already found.
    ''' </summary>
    Private Sub bFindAll_Click(sender As Object, e As EventArgs) Handles bFindAll.Click
        Try
            FormData.AddColumnStyles()

            FText = FindText.Text
            bMatchCase = chkMatchCase.Checked
            bMatchField = chkMatchField.Checked
            bSearchHidden = chkSearchHidden.Checked
            bSearchAll = chkSearchAllFields.Checked
            ' Search reads chkSearchUp itself, so the box is cleared as well as the field to force
            ' a downward scan.
            chkSearchUp.Checked = False
            bSearchUp = False
            If FText = "" Then Exit Sub
            LookInField = Trim(Strings.nz(LookIn.SelectedValue, ""))
            If LookInField = "" Or LookInField = "-" Or bSearchAll Then
                bLookInField = False
            Else
                bLookInField = True
                LookInFieldIndex = RadGrid.Columns(LookInField).Index
            End If

            Dim f As DBFind
            f = GlobalSettings.FindList.Find(DBFind.FindByText(FText))
            If Not IsNothing(f) Then GlobalSettings.FindList.Remove(f)
            GlobalSettings.FindList.Insert(0, New DBFind(FText))
            Do While GlobalSettings.FindList.Count > 50
                GlobalSettings.FindList.RemoveAt(49)
            Loop
L2:
            For i As Integer = 0 To GlobalSettings.FindList.Count - 1
                If GlobalSettings.FindList(i).Text = "" Then
                    GlobalSettings.FindList.RemoveAt(i)
                    GoTo L2
                End If
            Next
            FindText.Rebind()

            'Start before the first cell so that it is searched too
            If bLookInField Then
                ' In look-in mode Search adds 1 to cr before scanning, so -1 makes row 0 the first
                ' row searched.
                cr = -1
            Else
                cr = 0
            End If
            cc = -1
            Dim lastRow As Integer = 0
            Dim lastCol As Integer = -1
            Dim n = 0
            'Stops when the search wraps around to a cell already found
            While Search(n) And (lastRow < cr Or (lastRow = cr And lastCol < cc))
                lastRow = cr
                lastCol = cc
                ' cc stays -1 only if nothing was ever selected, so no cell is coloured then.
                If cc > -1 Then RadGrid.Rows(cr).Cells(cc).Style.BackColor = Drawing.Color.LightSkyBlue
            End While

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Scans from the cursor toward the end of the grid (or toward the start when searching up),
    ''' then makes one more full pass from the other end. It returns True at the first cell
    ''' SearchCell accepts, leaving cr and cc on that cell, and increments ItemsFound.
    ''' </summary>
    Private Function Search(ByRef ItemsFound As Integer) As Boolean
        Search = False

        bMatchCase = chkMatchCase.Checked
        bMatchField = chkMatchField.Checked
        bSearchUp = chkSearchUp.Checked
        bSearchHidden = chkSearchHidden.Checked

        If FText = "" Then Exit Function

        ' A single column has no column cursor to step past the current cell, so the row moves
        ' instead.
        If bLookInField Then
            If bSearchUp Then
                cr -= 1
            Else
                cr += 1
            End If
        End If

        Try
            ' Pass y = 0 runs from the cursor to the edge. Pass y = 1 restarts from the opposite
            ' edge, so the current match can be found again after a wrap.
            For y As Integer = 0 To 1
                If bSearchUp Then  'From last to first

                    For r As Integer = cr To 0 Step -1
                        If bLookInField Then
                            If SearchCell(r, LookInFieldIndex) Then
                                ItemsFound += 1
                                Return True
                            End If
                        Else
                            ' Columns left of cc in the current row. If cc is -1 the range is
                            ' empty and the scan moves to the row above.
                            For c As Integer = cc - 1 To 0 Step -1
                                If bSearchHidden Or RadGrid.Columns(c).IsVisible Then
                                    If SearchCell(r, c) Then
                                        ItemsFound += 1
                                        Return True
                                    End If
                                End If
                            Next
                        End If
                        ' Every row above the current one is scanned from its last column.
                        cc = RadGrid.ColumnCount
                    Next
                    ' Wraps to the bottom row for the second pass.
                    cr = RadGrid.RowCount - 1
                Else        'From first to last
                    For r As Integer = cr To RadGrid.RowCount - 1
                        If bLookInField Then
                            If SearchCell(r, LookInFieldIndex) Then
                                ItemsFound += 1
                                cr = r
                                Return True
                            End If
                        Else
                            ' Columns right of cc. Example: with 4 columns and cc = 2, only column
                            ' 3 of row cr is tested, then all columns of the following rows.
                            For c As Integer = cc + 1 To RadGrid.ColumnCount - 1
                                If bSearchHidden Or RadGrid.Columns(c).IsVisible Then
                                    If SearchCell(r, c) Then
                                        ItemsFound += 1
                                        cr = r
                                        Return True
                                    End If
                                End If
                            Next
                        End If
                        ' Every row after the current one is scanned from column 0.
                        cc = -1
                    Next
                    ' Wraps to the top row for the second pass; cc is already -1 here.
                    cr = 0

                End If
            Next
            ' Both passes ended without a match. cr and cc are left at the wrapped start position.
            Return False

        Catch ex As Exception
            MessageBox.Show(ex.ToString)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Tests cell (i, j) against FText. On a match it makes that cell the grid's current cell and
    ''' stores it as the cursor.
    ''' </summary>
    Private Function SearchCell(i As Integer, j As Integer) As Boolean
        Try
            CText = RadGrid.Rows(i).Cells(j).Value.ToString
            SearchCell = False
            If bMatchField Then
                If bMatchCase Then
                    ' Whole-field match: with Match case the comparison is case sensitive,
                    ' otherwise case is ignored.
                    If CText.Equals(FText, StringComparison.InvariantCulture) Then SearchCell = True
                Else
                    If CText.Equals(FText, StringComparison.InvariantCultureIgnoreCase) Then SearchCell = True
                End If
            Else
                If bMatchCase Then
                    ' Partial match: InStr returns a 1-based position, or 0 when FText is not in
                    ' the cell. Binary compares exactly and Text ignores case.
                    If InStr(CText, FText, CompareMethod.Binary) > 0 Then SearchCell = True
                Else
                    If InStr(CText, FText, CompareMethod.Text) > 0 Then SearchCell = True
                End If
            End If
            If SearchCell Then
                RadGrid.CurrentRow = RadGrid.Rows(i)
                ' A match in a hidden column makes that column visible so the selected cell can be
                ' seen.
                RadGrid.Columns(j).IsVisible = True
                RadGrid.CurrentColumn = RadGrid.Columns(j)
                RadGrid.CurrentRow.EnsureVisible()
                cr = i
                cc = j
            End If
        Catch ex As Exception
            MessageBox.Show(ex.ToString)
            ' Any exception, such as a cell with no value, is shown and the cell then counts as a
            ' match without moving cr or cc.
            SearchCell = True
        End Try
    End Function

#End Region

#Region "Replace"

    ''' <summary>
    ''' Replace: applies the replacement to the cell found by the previous search, updates both
    ''' histories, then finds the next match.
    ''' </summary>
    Private Sub bReplace_Click(sender As Object, e As EventArgs) Handles bReplace.Click
        Try
            FText = FindText.Text
            If FText = "" Then Exit Sub
            RText = ReplaceText.Text
            If FText = "" Then Exit Sub

            bMatchCase = chkMatchCase.Checked
            bMatchField = chkMatchField.Checked
            bSearchUp = chkSearchUp.Checked
            bSearchHidden = chkSearchHidden.Checked
            bSearchAll = chkSearchAllFields.Checked

            LookInField = Trim(Strings.nz(LookIn.SelectedValue, ""))
            If LookInField = "" Or LookInField = "-" Or bSearchAll Then
                bLookInField = False
            Else
                bLookInField = True
                LookInFieldIndex = RadGrid.Columns(LookInField).Index
            End If

            ' cc is -1 until some search has selected a cell, so nothing is replaced before the
            ' first find.
            If cc > -1 Then
                CText = RadGrid.Rows(cr).Cells(cc).Value.ToString
                Dim cText1 As String = CText
                If Not CText = "" Then
                    ' The cell is written back only if CText differs from the copy taken before
                    ' this call; that comparison ignores case under Option Compare Text.
                    change(CText, FText, RText)
                    If Not cText1 = CText Then
                        RadGrid.Rows(cr).Cells(cc).Value = CText    'sets the current cell
                        RadGrid.Rows(cr).Cells(cc).Style.BackColor = Drawing.Color.LightSkyBlue
                    End If
                End If
            End If

            Dim f As DBFind
            f = GlobalSettings.FindList.Find(DBFind.FindByText(FText))
            If Not IsNothing(f) Then GlobalSettings.FindList.Remove(f)
            GlobalSettings.FindList.Insert(0, New DBFind(FText))        'Sets the Findlist
            Do While GlobalSettings.FindList.Count > 50
                GlobalSettings.FindList.RemoveAt(49)
            Loop
L2:
            For i As Integer = 0 To GlobalSettings.FindList.Count - 1   'Removes empty strings
                If GlobalSettings.FindList(i).Text = "" Then
                    GlobalSettings.FindList.RemoveAt(i)
                    GoTo L2
                End If
            Next

            ' Same move-to-front, 50-entry cap and empty-entry cleanup as the find history.
            Dim r As DBReplace
            r = GlobalSettings.ReplaceList.Find(DBReplace.FindByText(RText))
            If Not IsNothing(r) Then GlobalSettings.ReplaceList.Remove(r)
            GlobalSettings.ReplaceList.Insert(0, New DBReplace(RText))  'Sets the Replacelist
            Do While GlobalSettings.ReplaceList.Count > 50
                GlobalSettings.ReplaceList.RemoveAt(49)
            Loop
L5:
            For i As Integer = 0 To GlobalSettings.ReplaceList.Count - 1    'Removes empty strings
                If GlobalSettings.ReplaceList(i).Text = "" Then
                    GlobalSettings.ReplaceList.RemoveAt(i)
                    GoTo L5
                End If
            Next

            Dim n = 0
            ' Moves on to the next match so the next Replace click acts on it.
            Search(n)

        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        End Try
        Return
    End Sub

    ''' <summary>
    ''' Replace All: starts from the current cursor and replaces in every cell Search returns,
    ''' colouring each changed cell, until Search finds nothing.
    ''' </summary>
    Private Sub bReplaceAll_Click(sender As Object, e As EventArgs) Handles bReplaceAll.Click
        Try
            FormData.AddColumnStyles()

            FText = FindText.Text
            If FText = "" Then Exit Sub
            RText = ReplaceText.Text
            If FText = "" Then Exit Sub

            bMatchCase = chkMatchCase.Checked
            bMatchField = chkMatchField.Checked
            bSearchUp = chkSearchUp.Checked
            bSearchHidden = chkSearchHidden.Checked
            bSearchAll = chkSearchAllFields.Checked

            LookInField = Trim(Strings.nz(LookIn.SelectedValue, ""))
            If LookInField = "" Or LookInField = "-" Or bSearchAll Then
                bLookInField = False
            Else
                bLookInField = True
                LookInFieldIndex = RadGrid.Columns(LookInField).Index
            End If

            Dim f As DBFind
            f = GlobalSettings.FindList.Find(DBFind.FindByText(FText))
            If Not IsNothing(f) Then GlobalSettings.FindList.Remove(f)
            GlobalSettings.FindList.Insert(0, New DBFind(FText))        'Sets the Findlist
            Do While GlobalSettings.FindList.Count > 50
                GlobalSettings.FindList.RemoveAt(49)
            Loop
L2:
            For i As Integer = 0 To GlobalSettings.FindList.Count - 1   'Removes empty strings
                If GlobalSettings.FindList(i).Text = "" Then
                    GlobalSettings.FindList.RemoveAt(i)
                    GoTo L2
                End If
            Next

            Dim r As DBReplace
            r = GlobalSettings.ReplaceList.Find(DBReplace.FindByText(RText))
            If Not IsNothing(r) Then GlobalSettings.ReplaceList.Remove(r)
            GlobalSettings.ReplaceList.Insert(0, New DBReplace(RText))  'Sets the Replacelist
            Do While GlobalSettings.ReplaceList.Count > 50
                GlobalSettings.ReplaceList.RemoveAt(49)
            Loop
L5:
            For i As Integer = 0 To GlobalSettings.ReplaceList.Count - 1    'Removes empty strings
                If GlobalSettings.ReplaceList(i).Text = "" Then
                    GlobalSettings.ReplaceList.RemoveAt(i)
                    GoTo L5
                End If
            Next

            Dim n = 0
            ' Each Search call moves on from the cell just handled and wraps at the grid edge.
            While Search(n)
                If cc > -1 Then
                    CText = RadGrid.Rows(cr).Cells(cc).Value.ToString
                    Dim cText1 As String = CText
                    If Not CText = "" Then
                        change(CText, FText, RText)
                        If Not cText1 = CText Then
                            RadGrid.Rows(cr).Cells(cc).Value = CText    'sets the current cell
                            RadGrid.Rows(cr).Cells(cc).Style.BackColor = Drawing.Color.LightSkyBlue
                        End If
                    End If
                End If
            End While

        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        End Try
    End Sub

#End Region

    Private Sub FindText_KeyPress(sender As Object, e As KeyPressEventArgs) Handles FindText.KeyPress
        ' Pressing Enter in the find box works like Find Next.
        If e.KeyChar = vbCr Then
            bFind_Click(Nothing, Nothing)
        End If
    End Sub
    Private Sub chkSearchAllFields_CheckStateChanged(sender As Object, e As EventArgs) Handles chkSearchAllFields.CheckStateChanged
        ' The Look in list is disabled while all fields are searched, since its value is ignored
        ' then.
        If chkSearchAllFields.Checked Then
            LookIn.Enabled = False
        Else
            LookIn.Enabled = True
        End If
    End Sub

    Private Sub chkSearchHidden_CheckedChanged(sender As Object, e As EventArgs) Handles chkSearchHidden.CheckedChanged
        If chkSearchHidden.Checked Then
            ' Searching hidden fields also turns on Search all fields, which disables Look in
            ' through the handler above.
            chkSearchAllFields.Checked = True
        End If
    End Sub

End Class
