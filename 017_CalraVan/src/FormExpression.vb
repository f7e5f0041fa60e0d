' Shows an expression in a text box next to a grid bound to a given DataTable, with a row-number
' column added first. The constructor stores the system definition, passes the expression through
' ExpressionFormat, keeps the table and then calls LoadDataWindow to rebuild the grid. Option
' Compare Text makes plain string comparisons here, such as Col.Name = "Line", ignore case.
Option Compare Text
Public Class FormExpression
    Dim Sys As SystemUtilities2.sysDefinition
    Public DTab As DataTable
    Sub New(Sys As SystemUtilities2.sysDefinition, Expression As String, DTab As DataTable)

        Try
            ' This call is required by the designer.
            InitializeComponent()

            ' Add any initialization after the InitializeComponent() call.
            Me.Sys = Sys

            ExpressionTextBox.Text = ExpressionFormat(Expression)
            Me.DTab = DTab
            LoadDataWindow()



        Catch ex As System.Exception

        End Try
    End Sub
    Sub LoadDataWindow()
        Try
            Dim No As String = ""


            RadGridData.DataSource = Nothing

            RadGridData.AutoGenerateColumns = True

            RadGridData.ShowGroupPanel = False
            RadGridData.AllowAddNewRow = False
            RadGridData.AllowDeleteRow = False

            RadGridData.TableElement.GroupHeaderHeight = 22
            RadGridData.TableElement.TableHeaderHeight = 22
            RadGridData.TableElement.RowHeight = 22

            RadGridData.Columns.Clear()

            ' With no table the grid is left unbound with no columns, and no Rownum column is
            ' added.
            If IsNothing(DTab) Then Exit Sub

            RadGridData.DataSource = DTab

            For Each Col As Telerik.WinControls.UI.GridViewDataColumn In RadGridData.Columns
                ' A column gets 400 wide when its name contains Desc, Name or Rem anywhere,
                ' ignoring case (so "CustName" or "Remarks"), or is exactly Line, HLine or ELine.
                ' Every other column gets 90.
                If InStr(Col.Name, "Desc", CompareMethod.Text) > 0 Or InStr(Col.Name, "Name", CompareMethod.Text) > 0 Or
                    InStr(Col.Name, "Rem", CompareMethod.Text) > 0 Or Col.Name = "Line" Or Col.Name = "HLine" Or Col.Name = "ELine" Then
                    Col.Width = 400
                Else
                    Col.Width = 90
                End If
            Next

            RadGridData.Columns.Insert(0, New Telerik.WinControls.UI.GridViewTextBoxColumn("Rownum", "Rownum."))
            RadGridData.Columns("Rownum").MinWidth = 50
            RadGridData.Columns("Rownum").MaxWidth = 50

            RadGridData.Columns("Rownum").ReadOnly = True
            RadGridData.Columns("Rownum").DataType = GetType(Integer)
            RadGridData.Columns("Rownum").TextAlignment = ContentAlignment.MiddleRight
            Dim Rownum As Integer = 0
            ' Numbers are written once, counting from 1 in the grid's row order at load time.
            For Each Row As Telerik.WinControls.UI.GridViewRowInfo In RadGridData.Rows
                Rownum += 1
                Row.Cells("Rownum").Value = Rownum
            Next

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    Private Sub bExit_Click(sender As Object, e As EventArgs) Handles bExit.Click
        ' When docked, closing the HostWindow parent closes the docked window that holds the form.
        If IsNothing(Parent) Then
            Me.Close()
        Else
            CType(Parent, Telerik.WinControls.UI.Docking.HostWindow).Close()
        End If
    End Sub
    Private Function ExpressionFormat(Expression As String) As String
        Utilities.Strings.change(Expression, ":", vbCrLf)

        Return Expression
    End Function
End Class
