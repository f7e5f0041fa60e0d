' Copies the pivot settings chosen in this form's controls into a metaForm object, and runs the
' form's load sequence. GetFormValues reads fifteen row-header slots (field, mask, active flag,
' sort code, width), ten column-header slots (field, mask, active flag) and one value column with
' its format, mask and aggregate function. It then has the metaForm call GenerateLists on the
' values it has just received. The load handler calls Language, yields to the message loop, then
' passes the MetaForm member to LoadForm. Errors in either method are shown in a message box with
' the full exception text and do not propagate to the caller.
Imports Telerik.WinControls.UI
Imports MetaDataUtilities2
Imports Telerik.WinControls
Imports Telerik.WinControls.Data
Imports SystemUtilities2
Imports MapUtilities2
Imports SharpMap
Imports Telerik.Windows.Documents.Spreadsheet.FormatProviders
Imports Telerik.Windows.Documents.Spreadsheet.Model

Partial Public Class FormPivotHelper
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' Writes the current state of every pivot control into the given metaForm, slot by slot with
    ''' matching indexes, so RowHeaderN feeds RowGroupN and ColumnHeaderN feeds ColumnGroupN. All
    ''' assignments sit in one Try, so an exception on any line leaves the metaForm partly updated:
    ''' earlier slots hold new values, later slots keep old ones, and GenerateLists is not called.
    ''' </summary>
    Private Sub GetFormValues(ByVal MetaForm As MetaDataUtilities2.metaForm)
        Try
            ' Each row slot's grouping field comes from the selected value of its combo box, not
            ' from its display text.
            MetaForm.RowGroup0 = CStr(RowHeader0.SelectedValue)
            MetaForm.RowGroup1 = CStr(RowHeader1.SelectedValue)
            MetaForm.RowGroup2 = CStr(RowHeader2.SelectedValue)
            MetaForm.RowGroup3 = CStr(RowHeader3.SelectedValue)
            MetaForm.RowGroup4 = CStr(RowHeader4.SelectedValue)
            MetaForm.RowGroup5 = CStr(RowHeader5.SelectedValue)
            MetaForm.RowGroup6 = CStr(RowHeader6.SelectedValue)
            MetaForm.RowGroup7 = CStr(RowHeader7.SelectedValue)
            MetaForm.RowGroup8 = CStr(RowHeader8.SelectedValue)
            MetaForm.RowGroup9 = CStr(RowHeader9.SelectedValue)
            MetaForm.RowGroup10 = CStr(RowHeader10.SelectedValue)
            MetaForm.RowGroup11 = CStr(RowHeader11.SelectedValue)
            MetaForm.RowGroup12 = CStr(RowHeader12.SelectedValue)
            MetaForm.RowGroup13 = CStr(RowHeader13.SelectedValue)
            MetaForm.RowGroup14 = CStr(RowHeader14.SelectedValue)

            ' Masks are copied as raw text with no checks, so an empty box gives an empty mask for
            ' that slot.
            MetaForm.RowGroupMask0 = RowHeaderMask0.Text
            MetaForm.RowGroupMask1 = RowHeaderMask1.Text
            MetaForm.RowGroupMask2 = RowHeaderMask2.Text
            MetaForm.RowGroupMask3 = RowHeaderMask3.Text
            MetaForm.RowGroupMask4 = RowHeaderMask4.Text
            MetaForm.RowGroupMask5 = RowHeaderMask5.Text
            MetaForm.RowGroupMask6 = RowHeaderMask6.Text
            MetaForm.RowGroupMask7 = RowHeaderMask7.Text
            MetaForm.RowGroupMask8 = RowHeaderMask8.Text
            MetaForm.RowGroupMask9 = RowHeaderMask9.Text
            MetaForm.RowGroupMask10 = RowHeaderMask10.Text
            MetaForm.RowGroupMask11 = RowHeaderMask11.Text
            MetaForm.RowGroupMask12 = RowHeaderMask12.Text
            MetaForm.RowGroupMask13 = RowHeaderMask13.Text
            MetaForm.RowGroupMask14 = RowHeaderMask14.Text

            ' The Active flags are stored for every slot, whatever field is selected, so a slot
            ' can be inactive and still keep its field and mask.
            MetaForm.RowGroupActive0 = RowHeaderActive0.Checked
            MetaForm.RowGroupActive1 = RowHeaderActive1.Checked
            MetaForm.RowGroupActive2 = RowHeaderActive2.Checked
            MetaForm.RowGroupActive3 = RowHeaderActive3.Checked
            MetaForm.RowGroupActive4 = RowHeaderActive4.Checked
            MetaForm.RowGroupActive5 = RowHeaderActive5.Checked
            MetaForm.RowGroupActive6 = RowHeaderActive6.Checked
            MetaForm.RowGroupActive7 = RowHeaderActive7.Checked
            MetaForm.RowGroupActive8 = RowHeaderActive8.Checked
            MetaForm.RowGroupActive9 = RowHeaderActive9.Checked
            MetaForm.RowGroupActive10 = RowHeaderActive10.Checked
            MetaForm.RowGroupActive11 = RowHeaderActive11.Checked
            MetaForm.RowGroupActive12 = RowHeaderActive12.Checked
            MetaForm.RowGroupActive13 = RowHeaderActive13.Checked
            MetaForm.RowGroupActive14 = RowHeaderActive14.Checked

            ' CInt turns a combo box with no selection into a sort code of 0, and throws if the
            ' selected value cannot be converted, which skips every later assignment.
            MetaForm.RowGroupSort0 = CInt(RowHeaderSort0.SelectedValue)
            MetaForm.RowGroupSort1 = CInt(RowHeaderSort1.SelectedValue)
            MetaForm.RowGroupSort2 = CInt(RowHeaderSort2.SelectedValue)
            MetaForm.RowGroupSort3 = CInt(RowHeaderSort3.SelectedValue)
            MetaForm.RowGroupSort4 = CInt(RowHeaderSort4.SelectedValue)
            MetaForm.RowGroupSort5 = CInt(RowHeaderSort5.SelectedValue)
            MetaForm.RowGroupSort6 = CInt(RowHeaderSort6.SelectedValue)
            MetaForm.RowGroupSort7 = CInt(RowHeaderSort7.SelectedValue)
            MetaForm.RowGroupSort8 = CInt(RowHeaderSort8.SelectedValue)
            MetaForm.RowGroupSort9 = CInt(RowHeaderSort9.SelectedValue)
            MetaForm.RowGroupSort10 = CInt(RowHeaderSort10.SelectedValue)
            MetaForm.RowGroupSort11 = CInt(RowHeaderSort11.SelectedValue)
            MetaForm.RowGroupSort12 = CInt(RowHeaderSort12.SelectedValue)
            MetaForm.RowGroupSort13 = CInt(RowHeaderSort13.SelectedValue)
            MetaForm.RowGroupSort14 = CInt(RowHeaderSort14.SelectedValue)

            ' A width is copied only when its text is numeric, so a blank or non-numeric box keeps
            ' the metaForm's earlier width for that slot. Val reads the number and CInt rounds
            ' halves to the nearest even integer: "120.5" gives 120 and "121.5" gives 122.
            If IsNumeric(RowHeaderWidth0.Text) Then MetaForm.RowHeaderWidth0 = CInt(Val(RowHeaderWidth0.Text))
            If IsNumeric(RowHeaderWidth1.Text) Then MetaForm.RowHeaderWidth1 = CInt(Val(RowHeaderWidth1.Text))
            If IsNumeric(RowHeaderWidth2.Text) Then MetaForm.RowHeaderWidth2 = CInt(Val(RowHeaderWidth2.Text))
            If IsNumeric(RowHeaderWidth3.Text) Then MetaForm.RowHeaderWidth3 = CInt(Val(RowHeaderWidth3.Text))
            If IsNumeric(RowHeaderWidth4.Text) Then MetaForm.RowHeaderWidth4 = CInt(Val(RowHeaderWidth4.Text))
            If IsNumeric(RowHeaderWidth5.Text) Then MetaForm.RowHeaderWidth5 = CInt(Val(RowHeaderWidth5.Text))
            If IsNumeric(RowHeaderWidth6.Text) Then MetaForm.RowHeaderWidth6 = CInt(Val(RowHeaderWidth6.Text))
            If IsNumeric(RowHeaderWidth7.Text) Then MetaForm.RowHeaderWidth7 = CInt(Val(RowHeaderWidth7.Text))
            If IsNumeric(RowHeaderWidth8.Text) Then MetaForm.RowHeaderWidth8 = CInt(Val(RowHeaderWidth8.Text))
            If IsNumeric(RowHeaderWidth9.Text) Then MetaForm.RowHeaderWidth9 = CInt(Val(RowHeaderWidth9.Text))
            If IsNumeric(RowHeaderWidth10.Text) Then MetaForm.RowHeaderWidth10 = CInt(Val(RowHeaderWidth10.Text))
            If IsNumeric(RowHeaderWidth11.Text) Then MetaForm.RowHeaderWidth11 = CInt(Val(RowHeaderWidth11.Text))
            If IsNumeric(RowHeaderWidth12.Text) Then MetaForm.RowHeaderWidth12 = CInt(Val(RowHeaderWidth12.Text))
            If IsNumeric(RowHeaderWidth13.Text) Then MetaForm.RowHeaderWidth13 = CInt(Val(RowHeaderWidth13.Text))
            If IsNumeric(RowHeaderWidth14.Text) Then MetaForm.RowHeaderWidth14 = CInt(Val(RowHeaderWidth14.Text))

            ' Column grouping has ten slots, 0 to 9, against fifteen for rows. These slots store
            ' no sort codes or widths.
            MetaForm.ColumnGroup0 = CStr(ColumnHeader0.SelectedValue)
            MetaForm.ColumnGroup1 = CStr(ColumnHeader1.SelectedValue)
            MetaForm.ColumnGroup2 = CStr(ColumnHeader2.SelectedValue)
            MetaForm.ColumnGroup3 = CStr(ColumnHeader3.SelectedValue)
            MetaForm.ColumnGroup4 = CStr(ColumnHeader4.SelectedValue)
            MetaForm.ColumnGroup5 = CStr(ColumnHeader5.SelectedValue)
            MetaForm.ColumnGroup6 = CStr(ColumnHeader6.SelectedValue)
            MetaForm.ColumnGroup7 = CStr(ColumnHeader7.SelectedValue)
            MetaForm.ColumnGroup8 = CStr(ColumnHeader8.SelectedValue)
            MetaForm.ColumnGroup9 = CStr(ColumnHeader9.SelectedValue)

            MetaForm.ColumnGroupMask0 = ColumnHeaderMask0.Text
            MetaForm.ColumnGroupMask1 = ColumnHeaderMask1.Text
            MetaForm.ColumnGroupMask2 = ColumnHeaderMask2.Text
            MetaForm.ColumnGroupMask3 = ColumnHeaderMask3.Text
            MetaForm.ColumnGroupMask4 = ColumnHeaderMask4.Text
            MetaForm.ColumnGroupMask5 = ColumnHeaderMask5.Text
            MetaForm.ColumnGroupMask6 = ColumnHeaderMask6.Text
            MetaForm.ColumnGroupMask7 = ColumnHeaderMask7.Text
            MetaForm.ColumnGroupMask8 = ColumnHeaderMask8.Text
            MetaForm.ColumnGroupMask9 = ColumnHeaderMask9.Text

            MetaForm.ColumnGroupActive0 = ColumnHeaderActive0.Checked
            MetaForm.ColumnGroupActive1 = ColumnHeaderActive1.Checked
            MetaForm.ColumnGroupActive2 = ColumnHeaderActive2.Checked
            MetaForm.ColumnGroupActive3 = ColumnHeaderActive3.Checked
            MetaForm.ColumnGroupActive4 = ColumnHeaderActive4.Checked
            MetaForm.ColumnGroupActive5 = ColumnHeaderActive5.Checked
            MetaForm.ColumnGroupActive6 = ColumnHeaderActive6.Checked
            MetaForm.ColumnGroupActive7 = ColumnHeaderActive7.Checked
            MetaForm.ColumnGroupActive8 = ColumnHeaderActive8.Checked
            MetaForm.ColumnGroupActive9 = ColumnHeaderActive9.Checked

            ' Only slot 0 of the value settings is filled, from the single ValueColumn,
            ' ValueFormat, ValueMask and ValueAggregateFunction controls.
            MetaForm.ValueColumn0 = CStr(ValueColumn.SelectedValue)
            MetaForm.ValueFormat0 = ValueFormat.Text
            MetaForm.ValueMask0 = ValueMask.Text
            ' The aggregate function is stored as the integer selected value of its combo box, and
            ' no selection converts to 0.
            MetaForm.ValueAggregateFunction0 = CInt(ValueAggregateFunction.SelectedValue)
            ' Runs last, after every slot field has been assigned, so it works on the complete set
            ' of values taken from the form.
            MetaForm.GenerateLists()
        Catch ex As Exception
            ' The message shows the whole exception text, stack trace included, and the method
            ' then returns normally.
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Runs when the form first loads and fills it from the MetaForm member.
    ''' </summary>
    Private Sub FormPivotHelper_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            ' Language runs before LoadForm, so it is finished before any of the stored settings
            ' reach the controls.
            Language()

            ' Handles pending window messages, such as repaints, before the slower LoadForm call
            ' starts.
            Application.DoEvents()

            ' Passes the MetaForm member, the same kind of object that GetFormValues writes to, so
            ' the settings read from it are the ones the form later writes back.
            LoadForm(MetaForm)

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
End Class
