' Copies one saved pivot layout, held in a metaForm, into the form's pivot-setup controls, and
' writes the edited layout back when Save is clicked. LoadForm fills fifteen row-group slots, ten
' column-group slots and one value column, slot by slot. bSave_Click takes the reverse path: it
' reads the controls through GetFormValues and then asks the metaForm to save itself. The Loading
' flag is the state shared with the rest of the class: it is raised for the whole fill and lowered
' only once every control has been set. Option Compare Text makes the string comparisons in this
' file ignore case.
Option Compare Text
Imports MetaDataUtilities2.MetaDataModule
Imports SystemUtilities2.JsonFunctions
Imports Telerik.WinControls.UI
Imports ChartUtilities2.WinTelerikChartingHelper
Partial Public Class FormPivotHelper
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' Pushes every field of the given metaForm into its matching control. Within this method the
    ''' MetaForm parameter hides any other MetaForm of the same name, so it is the parameter, not
    ''' whatever bSave_Click later saves, that is read here.
    ''' </summary>
    Private Sub LoadForm(ByVal MetaForm As MetaDataUtilities2.metaForm)

        Try

            ' Raised before any control is touched, because setting SelectedValue, Text and
            ' Checked below raises the controls' change events, and other code can check Loading
            ' to tell a programmatic fill from a user edit. Only the last statement of the Try
            ' lowers it again.
            Loading = True
            ' Each row slot's combo gets the stored group name upper-cased, so a stored "region"
            ' is selected as "REGION".
            RowHeader0.SelectedValue = UCase(MetaForm.RowGroup0)
            RowHeader1.SelectedValue = UCase(MetaForm.RowGroup1)
            RowHeader2.SelectedValue = UCase(MetaForm.RowGroup2)
            RowHeader3.SelectedValue = UCase(MetaForm.RowGroup3)
            RowHeader4.SelectedValue = UCase(MetaForm.RowGroup4)
            RowHeader5.SelectedValue = UCase(MetaForm.RowGroup5)
            RowHeader6.SelectedValue = UCase(MetaForm.RowGroup6)
            RowHeader7.SelectedValue = UCase(MetaForm.RowGroup7)
            RowHeader8.SelectedValue = UCase(MetaForm.RowGroup8)
            RowHeader9.SelectedValue = UCase(MetaForm.RowGroup9)
            RowHeader10.SelectedValue = UCase(MetaForm.RowGroup10)
            RowHeader11.SelectedValue = UCase(MetaForm.RowGroup11)
            RowHeader12.SelectedValue = UCase(MetaForm.RowGroup12)
            RowHeader13.SelectedValue = UCase(MetaForm.RowGroup13)
            RowHeader14.SelectedValue = UCase(MetaForm.RowGroup14)
            'TEXT
            RowHeaderMask0.Text = ""
            ' Every mask box is blanked first, so a slot whose group is empty shows no mask even
            ' when the metaForm still holds mask text for that slot.
            RowHeaderMask1.Text = ""
            RowHeaderMask2.Text = ""
            RowHeaderMask3.Text = ""
            RowHeaderMask4.Text = ""
            RowHeaderMask5.Text = ""
            RowHeaderMask6.Text = ""
            RowHeaderMask7.Text = ""
            RowHeaderMask8.Text = ""
            RowHeaderMask9.Text = ""
            RowHeaderMask10.Text = ""
            RowHeaderMask11.Text = ""
            RowHeaderMask12.Text = ""
            RowHeaderMask13.Text = ""
            RowHeaderMask14.Text = ""
            ' Masks are copied only for slots that have a group name. VB treats a Nothing string
            ' as equal to "", so a group left as Nothing also counts as unused. For example,
            ' RowGroup3 = "" with RowGroupMask3 = "0.00" leaves RowHeaderMask3 empty.
            If MetaForm.RowGroup0 <> "" Then RowHeaderMask0.Text = MetaForm.RowGroupMask0
            If MetaForm.RowGroup1 <> "" Then RowHeaderMask1.Text = MetaForm.RowGroupMask1
            If MetaForm.RowGroup2 <> "" Then RowHeaderMask2.Text = MetaForm.RowGroupMask2
            If MetaForm.RowGroup3 <> "" Then RowHeaderMask3.Text = MetaForm.RowGroupMask3
            If MetaForm.RowGroup4 <> "" Then RowHeaderMask4.Text = MetaForm.RowGroupMask4
            If MetaForm.RowGroup5 <> "" Then RowHeaderMask5.Text = MetaForm.RowGroupMask5
            If MetaForm.RowGroup6 <> "" Then RowHeaderMask6.Text = MetaForm.RowGroupMask6
            If MetaForm.RowGroup7 <> "" Then RowHeaderMask7.Text = MetaForm.RowGroupMask7
            If MetaForm.RowGroup8 <> "" Then RowHeaderMask8.Text = MetaForm.RowGroupMask8
            If MetaForm.RowGroup9 <> "" Then RowHeaderMask9.Text = MetaForm.RowGroupMask9
            If MetaForm.RowGroup10 <> "" Then RowHeaderMask10.Text = MetaForm.RowGroupMask10
            If MetaForm.RowGroup11 <> "" Then RowHeaderMask11.Text = MetaForm.RowGroupMask11
            If MetaForm.RowGroup12 <> "" Then RowHeaderMask12.Text = MetaForm.RowGroupMask12
            If MetaForm.RowGroup13 <> "" Then RowHeaderMask13.Text = MetaForm.RowGroupMask13
            If MetaForm.RowGroup14 <> "" Then RowHeaderMask14.Text = MetaForm.RowGroupMask14
            ' Active flags are copied for all fifteen slots whether or not the slot has a group,
            ' so an unused slot can still show as checked.
            RowHeaderActive0.Checked = MetaForm.RowGroupActive0
            RowHeaderActive1.Checked = MetaForm.RowGroupActive1
            RowHeaderActive2.Checked = MetaForm.RowGroupActive2
            RowHeaderActive3.Checked = MetaForm.RowGroupActive3
            RowHeaderActive4.Checked = MetaForm.RowGroupActive4
            RowHeaderActive5.Checked = MetaForm.RowGroupActive5
            RowHeaderActive6.Checked = MetaForm.RowGroupActive6
            RowHeaderActive7.Checked = MetaForm.RowGroupActive7
            RowHeaderActive8.Checked = MetaForm.RowGroupActive8
            RowHeaderActive9.Checked = MetaForm.RowGroupActive9
            RowHeaderActive10.Checked = MetaForm.RowGroupActive10
            RowHeaderActive11.Checked = MetaForm.RowGroupActive11
            RowHeaderActive12.Checked = MetaForm.RowGroupActive12
            RowHeaderActive13.Checked = MetaForm.RowGroupActive13
            RowHeaderActive14.Checked = MetaForm.RowGroupActive14
            ' Sort combos follow the same reset-then-fill pattern as the masks: first 0 for every
            ' slot, then the stored sort value only where a group is named.
            RowHeaderSort0.SelectedValue = 0
            RowHeaderSort1.SelectedValue = 0
            RowHeaderSort2.SelectedValue = 0
            RowHeaderSort3.SelectedValue = 0
            RowHeaderSort4.SelectedValue = 0
            RowHeaderSort5.SelectedValue = 0
            RowHeaderSort6.SelectedValue = 0
            RowHeaderSort7.SelectedValue = 0
            RowHeaderSort8.SelectedValue = 0
            RowHeaderSort9.SelectedValue = 0
            RowHeaderSort10.SelectedValue = 0
            RowHeaderSort11.SelectedValue = 0
            RowHeaderSort12.SelectedValue = 0
            RowHeaderSort13.SelectedValue = 0
            RowHeaderSort14.SelectedValue = 0
            'LOAD
            If MetaForm.RowGroup0 <> "" Then RowHeaderSort0.SelectedValue = MetaForm.RowGroupSort0
            ' Each slot tests its own RowGroup, so a layout can have gaps. For example, with
            ' groups in slots 0 and 2 and slot 1 empty, slot 1 keeps sort 0 while slots 0 and 2
            ' load their stored sort.
            If MetaForm.RowGroup1 <> "" Then RowHeaderSort1.SelectedValue = MetaForm.RowGroupSort1
            If MetaForm.RowGroup2 <> "" Then RowHeaderSort2.SelectedValue = MetaForm.RowGroupSort2
            If MetaForm.RowGroup3 <> "" Then RowHeaderSort3.SelectedValue = MetaForm.RowGroupSort3
            If MetaForm.RowGroup4 <> "" Then RowHeaderSort4.SelectedValue = MetaForm.RowGroupSort4
            If MetaForm.RowGroup5 <> "" Then RowHeaderSort5.SelectedValue = MetaForm.RowGroupSort5
            If MetaForm.RowGroup6 <> "" Then RowHeaderSort6.SelectedValue = MetaForm.RowGroupSort6
            If MetaForm.RowGroup7 <> "" Then RowHeaderSort7.SelectedValue = MetaForm.RowGroupSort7
            If MetaForm.RowGroup8 <> "" Then RowHeaderSort8.SelectedValue = MetaForm.RowGroupSort8
            If MetaForm.RowGroup9 <> "" Then RowHeaderSort9.SelectedValue = MetaForm.RowGroupSort9
            If MetaForm.RowGroup10 <> "" Then RowHeaderSort10.SelectedValue = MetaForm.RowGroupSort10
            If MetaForm.RowGroup11 <> "" Then RowHeaderSort11.SelectedValue = MetaForm.RowGroupSort11
            If MetaForm.RowGroup12 <> "" Then RowHeaderSort12.SelectedValue = MetaForm.RowGroupSort12
            If MetaForm.RowGroup13 <> "" Then RowHeaderSort13.SelectedValue = MetaForm.RowGroupSort13
            If MetaForm.RowGroup14 <> "" Then RowHeaderSort14.SelectedValue = MetaForm.RowGroupSort14

            ' Width boxes are cleared, then filled from the stored width only for named row
            ' groups, so a blank width box marks an unused slot rather than a width of zero.
            RowHeaderWidth0.Text = ""
            RowHeaderWidth1.Text = ""
            RowHeaderWidth2.Text = ""
            RowHeaderWidth3.Text = ""
            RowHeaderWidth4.Text = ""
            RowHeaderWidth5.Text = ""
            RowHeaderWidth6.Text = ""
            RowHeaderWidth7.Text = ""
            RowHeaderWidth8.Text = ""
            RowHeaderWidth9.Text = ""
            RowHeaderWidth10.Text = ""
            RowHeaderWidth11.Text = ""
            RowHeaderWidth12.Text = ""
            RowHeaderWidth13.Text = ""
            RowHeaderWidth14.Text = ""
            'LOAD
            If MetaForm.RowGroup0 <> "" Then RowHeaderWidth0.Text = MetaForm.RowHeaderWidth0
            If MetaForm.RowGroup1 <> "" Then RowHeaderWidth1.Text = MetaForm.RowHeaderWidth1
            If MetaForm.RowGroup2 <> "" Then RowHeaderWidth2.Text = MetaForm.RowHeaderWidth2
            If MetaForm.RowGroup3 <> "" Then RowHeaderWidth3.Text = MetaForm.RowHeaderWidth3
            If MetaForm.RowGroup4 <> "" Then RowHeaderWidth4.Text = MetaForm.RowHeaderWidth4
            If MetaForm.RowGroup5 <> "" Then RowHeaderWidth5.Text = MetaForm.RowHeaderWidth5
            If MetaForm.RowGroup6 <> "" Then RowHeaderWidth6.Text = MetaForm.RowHeaderWidth6
            If MetaForm.RowGroup7 <> "" Then RowHeaderWidth7.Text = MetaForm.RowHeaderWidth7
            If MetaForm.RowGroup8 <> "" Then RowHeaderWidth8.Text = MetaForm.RowHeaderWidth8
            If MetaForm.RowGroup9 <> "" Then RowHeaderWidth9.Text = MetaForm.RowHeaderWidth9
            If MetaForm.RowGroup10 <> "" Then RowHeaderWidth10.Text = MetaForm.RowHeaderWidth10
            If MetaForm.RowGroup11 <> "" Then RowHeaderWidth11.Text = MetaForm.RowHeaderWidth11
            If MetaForm.RowGroup12 <> "" Then RowHeaderWidth12.Text = MetaForm.RowHeaderWidth12
            If MetaForm.RowGroup13 <> "" Then RowHeaderWidth13.Text = MetaForm.RowHeaderWidth13
            If MetaForm.RowGroup14 <> "" Then RowHeaderWidth14.Text = MetaForm.RowHeaderWidth14

            ' Column groups have ten slots and, unlike rows, no sort or width controls. Their
            ' names are upper-cased the same way as the row group names.
            ColumnHeader0.SelectedValue = UCase(MetaForm.ColumnGroup0)
            ColumnHeader1.SelectedValue = UCase(MetaForm.ColumnGroup1)
            ColumnHeader2.SelectedValue = UCase(MetaForm.ColumnGroup2)
            ColumnHeader3.SelectedValue = UCase(MetaForm.ColumnGroup3)
            ColumnHeader4.SelectedValue = UCase(MetaForm.ColumnGroup4)
            ColumnHeader5.SelectedValue = UCase(MetaForm.ColumnGroup5)
            ColumnHeader6.SelectedValue = UCase(MetaForm.ColumnGroup6)
            ColumnHeader7.SelectedValue = UCase(MetaForm.ColumnGroup7)
            ColumnHeader8.SelectedValue = UCase(MetaForm.ColumnGroup8)
            ColumnHeader9.SelectedValue = UCase(MetaForm.ColumnGroup9)
            'TEXT
            ColumnHeaderMask0.Text = ""
            ' Column masks use the blank-then-fill pattern of the row masks, keyed on each
            ' ColumnGroup name being non-empty.
            ColumnHeaderMask1.Text = ""
            ColumnHeaderMask2.Text = ""
            ColumnHeaderMask3.Text = ""
            ColumnHeaderMask4.Text = ""
            ColumnHeaderMask5.Text = ""
            ColumnHeaderMask6.Text = ""
            ColumnHeaderMask7.Text = ""
            ColumnHeaderMask8.Text = ""
            ColumnHeaderMask9.Text = ""
            'LOAD
            If MetaForm.ColumnGroup0 <> "" Then ColumnHeaderMask0.Text = MetaForm.ColumnGroupMask0
            If MetaForm.ColumnGroup1 <> "" Then ColumnHeaderMask1.Text = MetaForm.ColumnGroupMask1
            If MetaForm.ColumnGroup2 <> "" Then ColumnHeaderMask2.Text = MetaForm.ColumnGroupMask2
            If MetaForm.ColumnGroup3 <> "" Then ColumnHeaderMask3.Text = MetaForm.ColumnGroupMask3
            If MetaForm.ColumnGroup4 <> "" Then ColumnHeaderMask4.Text = MetaForm.ColumnGroupMask4
            If MetaForm.ColumnGroup5 <> "" Then ColumnHeaderMask5.Text = MetaForm.ColumnGroupMask5
            If MetaForm.ColumnGroup6 <> "" Then ColumnHeaderMask6.Text = MetaForm.ColumnGroupMask6
            If MetaForm.ColumnGroup7 <> "" Then ColumnHeaderMask7.Text = MetaForm.ColumnGroupMask7
            If MetaForm.ColumnGroup8 <> "" Then ColumnHeaderMask8.Text = MetaForm.ColumnGroupMask8
            If MetaForm.ColumnGroup9 <> "" Then ColumnHeaderMask9.Text = MetaForm.ColumnGroupMask9
            ' As with rows, column Active flags are copied for every slot without checking the
            ' group name.
            ColumnHeaderActive0.Checked = MetaForm.ColumnGroupActive0
            ColumnHeaderActive1.Checked = MetaForm.ColumnGroupActive1
            ColumnHeaderActive2.Checked = MetaForm.ColumnGroupActive2
            ColumnHeaderActive3.Checked = MetaForm.ColumnGroupActive3
            ColumnHeaderActive4.Checked = MetaForm.ColumnGroupActive4
            ColumnHeaderActive5.Checked = MetaForm.ColumnGroupActive5
            ColumnHeaderActive6.Checked = MetaForm.ColumnGroupActive6
            ColumnHeaderActive7.Checked = MetaForm.ColumnGroupActive7
            ColumnHeaderActive8.Checked = MetaForm.ColumnGroupActive8
            ColumnHeaderActive9.Checked = MetaForm.ColumnGroupActive9
            'VALUE
            ValueColumn.SelectedValue = UCase(MetaForm.ValueColumn0)
            ValueFormat.Text = MetaForm.ValueFormat0
            ValueMask.Text = MetaForm.ValueMask0
            ValueAggregateFunction.SelectedValue = MetaForm.ValueAggregateFunction0

            ' Reached only when every assignment above has succeeded. From here on, Loading no
            ' longer reports a fill in progress.
            Loading = False

        Catch ex As Exception

            ' Any exception, including a stored value that a control rejects, is shown in full in
            ' a message box with its type, message and stack trace, and the method returns without
            ' rethrowing. Controls set before the failure keep their new values.
            MsgBox(ex.ToString)

        End Try

    End Sub

    ''' <summary>
    ''' Saves the layout the user has edited on the form.
    ''' </summary>
    Private Sub bSave_Click(sender As Object, e As EventArgs) Handles bSave.Click
        ' Copies the controls back into MetaForm first. Calling Save before this would write the
        ' values from the last load, not the user's edits.
        GetFormValues(MetaForm)
        ' Persists the updated metaForm through its own Save method. Unlike LoadForm, this handler
        ' has no exception handling of its own.
        MetaForm.Save("")
    End Sub

End Class
