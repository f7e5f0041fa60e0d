' Option Compare Text makes every string "=" test in this file case-insensitive, including the
' property-name checks in PropertyGrid_Editing and the "Text" column test in LoadGrid. The form
' edits Telerik property-grid values through a side text box, writes edited property stores back
' into the objects tagged on design tree nodes, and loads data for the selected node into a data
' grid. The type of the selected node's Tag decides which store routine or load method runs.
' PropertyGrid_SelectedGridItemChanged puts the current property item into RadTextBox.Tag, and
' RadTextBox_TextChanged writes typed text into that item, so a grid selection must come before
' text edits count.
Option Compare Text
Imports CalraVan.GlobalSettings
Imports System.ComponentModel
Imports System.Net.Http
Imports System.Runtime.Serialization.Formatters.Binary
Imports System.Security.Permissions
Imports System.Windows.Forms.VisualStyles.VisualStyleElement.ToolBar
Imports DBUtilities
Imports Jupiter
Imports LASReaderUtilities
Imports LicenseUtilities
Imports MailUtilities3
Imports MapUtilities2
Imports MetaDataUtilities2
Imports Modbus.Device
Imports Newtonsoft.Json
Imports ProjectionUtilities
Imports SharpMap.Presentation.Wpf
Imports SQLUtilities
Imports SystemUtilities2
Imports Telerik.Windows.Controls
Imports Telerik.WinControls
Imports Telerik.WinControls.Data
Imports Telerik.WinControls.Layouts
Imports Telerik.WinControls.UI
Imports Telerik.WinControls.UI.Docking
Imports Telerik.WinForms.Documents.Model
Imports Utilities
Imports MBuilderUtilities


Partial Public Class FormMBuilder
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' Tool window brought forward once a feature or table has loaded its rows into RadGridData.
    ''' </summary>
    Private WithEvents DataListWindow As ToolWindow

#Region "Telerik brugergrænseflade"
    ''' <summary>
    ''' Converts the box text to the PropertyType of the item held in Tag. For numeric types, blank
    ''' text or text that IsNumeric rejects leaves the stored value as it was. For example, "12.5"
    ''' on an Integer item passes IsNumeric and CInt stores 12, because CInt rounds halves to even.
    ''' </summary>
    Private Sub RadTextBox_TextChanged(sender As Object, e As EventArgs)
        Try
            Dim Item As PropertyStoreItem = RadTextBox.Tag
            ' The selection handler disables the box for groups, Booleans and Guids before
            ' clearing its text, so the TextChanged raised by that clearing writes nothing into a
            ' stale Tag item.
            If RadTextBox.Enabled Then
                If Item.PropertyType Is GetType(String) Then
                    Item.Value = RadTextBox.Text
                ElseIf Item.PropertyType Is GetType(Integer) Then
                    ' An empty branch: blank input keeps the previous value rather than storing
                    ' zero.
                    If Trim(RadTextBox.Text) = "" Then
                    ElseIf IsNumeric(RadTextBox.Text) Then
                        Item.Value = CInt(RadTextBox.Text)
                    End If
                ElseIf Item.PropertyType Is GetType(Single) Then
                    If Trim(RadTextBox.Text) = "" Then
                    ElseIf IsNumeric(RadTextBox.Text) Then
                        Item.Value = CSng(RadTextBox.Text)
                    End If
                ElseIf Item.PropertyType Is GetType(Double) Then
                    If Trim(RadTextBox.Text) = "" Then
                    ElseIf IsNumeric(RadTextBox.Text) Then
                        Item.Value = CDbl(RadTextBox.Text)
                    End If
                ElseIf Item.PropertyType Is GetType(Guid) Then
                    If Trim(RadTextBox.Text) = "" Then
                    ElseIf IsNumeric(RadTextBox.Text) Then
                        Item.Value = New Guid(RadTextBox.Text)
                    End If
                End If
            End If
        Catch ex As Exception
            ' Conversion failures, such as CInt overflowing on a very long digit string, end up
            ' here and are shown as a message instead of escaping the event.
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Below 400 pixels the value column takes half the width; above that the name column keeps 200
    ''' pixels. For example, 300 gives 150 and 800 gives 600.
    ''' </summary>
    Private Sub PropertyGrid_Resize(sender As Object, e As EventArgs)
        If PropertyGrid.Width < 400 Then
            PropertyGrid.PropertyGridElement.PropertyTableElement.ValueColumnWidth = PropertyGrid.Width / 2
        Else
            PropertyGrid.PropertyGridElement.PropertyTableElement.ValueColumnWidth = PropertyGrid.Width - 200
        End If
    End Sub

    ''' <summary>
    ''' Acts only when the grid shows a RadPropertyStore. Group rows, a missing item, and Boolean or
    ''' Guid properties disable and clear the box; any other item becomes the box's Tag and its
    ''' value is shown as text.
    ''' </summary>
    Private Sub PropertyGrid_SelectedGridItemChanged(sender As Object, e As RadPropertyGridEventArgs)
        Try
            If TypeOf PropertyGrid.SelectedObject Is RadPropertyStore Then
                Dim Store As RadPropertyStore = PropertyGrid.SelectedObject
                If IsNothing(e.Item) OrElse e.Item.GetType() Is GetType(PropertyGridGroupItem) Then
                    RadTextBox.Enabled = False
                    RadTextBox.Text = ""
                Else
                    If Store.Item(e.Item.Name).PropertyType Is GetType(Boolean) Then
                        RadTextBox.Enabled = False
                        RadTextBox.Text = ""
                    ElseIf Store.Item(e.Item.Name).PropertyType Is GetType(Guid) Then
                        RadTextBox.Enabled = False
                        RadTextBox.Text = ""
                    Else
                        RadTextBox.Enabled = True
                        ' Tag is set before Text because setting Text raises TextChanged. That
                        ' echo then writes the same value into the newly selected item, not into
                        ' the previous one.
                        RadTextBox.Tag = Store.Item(e.Item.Name)
                        If IsNothing(Store.Item(e.Item.Name).Value) Then
                            RadTextBox.Text = ""
                        Else
                            ' Value was tested for Nothing just above, so ToString has an instance
                            ' to run on.
                            RadTextBox.Text = Utilities.Strings.nz(Store.Item(e.Item.Name).Value.ToString, "")
                        End If
                    End If
                End If
            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Points the global cFormMBuilder at this form when its grid is entered or focused, so code
    ''' using that reference reaches the form the user last worked in.
    ''' </summary>
    Private Sub PropertyGrid_Enter(sender As Object, e As EventArgs)
        cFormMBuilder = Me
    End Sub
    Private Sub PropertyGrid_GotFocus(sender As Object, e As EventArgs)
        cFormMBuilder = Me
    End Sub

#End Region

    ''' <summary>
    ''' Visits the root nodes and recurses through the node overload. Checked nodes turn black and
    ''' unchecked ones gray. Nodes without a check box keep their colour, but their children are
    ''' still visited.
    ''' </summary>
    Public Sub ColorNodes(TreeView As RadTreeView)
        For Each Node In TreeView.Nodes
            If Node.CheckType = CheckType.None Then
            ElseIf Node.Checked Then
                Node.ForeColor = Color.Black
            Else
                Node.ForeColor = Color.Gray
            End If
            ColorNodes(Node)
        Next
    End Sub
    Public Sub ColorNodes(TreeNode As RadTreeNode)
        For Each Node In TreeNode.Nodes
            If Node.CheckType = CheckType.None Then
            ElseIf Node.Checked Then
                Node.ForeColor = Color.Black
            Else
                Node.ForeColor = Color.Gray
            End If
            ColorNodes(Node)
        Next
    End Sub
    ''' <summary>
    ''' Writes PropertyGrid.SelectedObject back into the object on the selected node through the
    ''' store routine for its Tag type, then refreshes the node's caption and check mark from the
    ''' updated object. A Tag of any other type does nothing. With no selected node, the exception
    ''' is shown as a message.
    ''' </summary>
    Public Sub Save()
        Try
            Dim Node As RadTreeNode = DesignTreeView.SelectedNode()

            If TypeOf Node.Tag Is mBuilder Then
                GetMBuilderPropertyStore(PropertyGrid.SelectedObject, Node.Tag)
                Node.Text = Node.Tag.MBuilder
            ElseIf TypeOf Node.Tag Is mBlock Then
                GetMBlockPropertyStore(PropertyGrid.SelectedObject, Node.Tag)
                Node.Text = Node.Tag.BlockName
                ' The check mark follows the saved Active flag, so the tree shows the new state
                ' without a reload.
                Node.Checked = CType(Node.Tag, MBuilderBlock).Active
            ElseIf TypeOf Node.Tag Is mFeature Then
                GetMFeaturePropertyStore(PropertyGrid.SelectedObject, Node.Tag)
                Node.Checked = CType(Node.Tag, MBuilderFeature).Active
            ElseIf TypeOf Node.Tag Is mCategory Then
                GetMCategoryPropertyStore(PropertyGrid.SelectedObject, Node.Tag)
                Node.Checked = Node.Tag.Active
            ElseIf TypeOf Node.Tag Is mTile Then
                GetMTilePropertyStore(PropertyGrid.SelectedObject, Node.Tag)
            ElseIf TypeOf Node.Tag Is mGrid Then
                GetMGridPropertyStore(PropertyGrid.SelectedObject, Node.Tag)
                Node.Text = CType(Node.Tag.Title, String)
                Node.Checked = CType(Node.Tag, mGrid).Active
            ElseIf TypeOf Node.Tag Is mFile Then
                GetMFilePropertyStore(PropertyGrid.SelectedObject, Node.Tag)
                Node.Checked = CType(Node.Tag, MBuilderFile).Active
            ElseIf TypeOf Node.Tag Is mTable Then
                GetMTablePropertyStore(PropertyGrid.SelectedObject, Node.Tag)
                Node.Text = Node.Tag.Table
                Node.Checked = Node.Tag.Active
            ElseIf TypeOf Node.Tag Is mMaterial Then
                GetMMaterialPropertyStore(PropertyGrid.SelectedObject, Node.Tag)
                Node.Text = Node.Tag.Material
            ElseIf TypeOf Node.Tag Is mScene Then
                GetMScenePropertyStore(PropertyGrid.SelectedObject, Node.Tag)
                Node.Text = Node.Tag.Scene
            ElseIf TypeOf Node.Tag Is mLight Then
                GetMLightPropertyStore(PropertyGrid.SelectedObject, Node.Tag)
                ' Caption joins number and name; for example, LightNo 3 and Light "Sun" give "3 -
                ' Sun".
                Node.Text = CStr(Node.Tag.LightNo) & " - " & Node.Tag.Light
            Else
            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Parameters are read and given to MBuilder before any load runs, so every branch sees current
    ''' values; Reload is passed through unchanged. Builder and block loads leave the grid alone.
    ''' Feature and table loads bind their result table to RadGridData and bring the data window
    ''' forward.
    ''' </summary>
    Public Sub LoadData(Optional Reload As Boolean = False)
        Dim Node As RadTreeNode = Nothing
        Dim Guid As Guid = Guid.Empty
        Dim Name As String = ""
        Try
            FormParameters.GetValues(999)
            MBuilder.Parameters = FormParameters.Parameters

            Dim Node1 As RadTreeNode = DesignTreeView.SelectedNode()
            If TypeOf Node1.Tag Is mBuilder Then
                MBuilder.LoadAllData(Reload, cFormMain)

            ElseIf TypeOf Node1.Tag Is mBlock Then
                Dim Block As mBlock = Node1.Tag
                Block.LoadData(Reload, cFormMain)
            ElseIf TypeOf Node1.Tag Is mFeature Then
                Dim Feature As mFeature = Node1.Tag
                Feature.LoadData(Reload)
                LoadGrid(Feature.OutDataTable)
                RadDock.ActivateWindow(DataListWindow)
            ElseIf TypeOf Node1.Tag Is mTable Then
                Dim Table As mTable = Node1.Tag
                Dim Block As mBlock = Table.MBlock
                Table.LoadData(Reload)
                LoadGrid(Table.DTab)
                RadDock.ActivateWindow(DataListWindow)
            Else
                MsgBox("Select MBuilder, Block, Feature or Table")
            End If
            Exit Sub
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    Public Sub LoadDataAll()
        Try
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Resets grid settings and columns before binding, so a previous source leaves no columns
    ''' behind. Passing Nothing leaves an empty grid.
    ''' </summary>
    Public Sub LoadGrid(Optional DataSource As Object = Nothing)
        Try
            RadGridData.DataSource = Nothing
            RadGridData.AutoGenerateColumns = True
            RadGridData.ShowGroupPanel = False
            RadGridData.AllowAddNewRow = False
            RadGridData.AllowDeleteRow = False
            RadGridData.TableElement.GroupHeaderHeight = 22
            RadGridData.TableElement.TableHeaderHeight = 22
            RadGridData.TableElement.RowHeight = 22
            RadGridData.Columns.Clear()

            If IsNothing(DataSource) Then
                Exit Sub
            End If
            RadGridData.DataSource = DataSource
            For Each Column As GridViewDataColumn In RadGridData.Columns
                ' InStr with CompareMethod.Text matches anywhere in the name, ignoring case.
                ' "Remark" gets 300 pixels, and so does "Premium", because it contains "rem".
                If InStr(Column.Name, "Desc", CompareMethod.Text) > 0 _
                   Or InStr(Column.Name, "Name", CompareMethod.Text) > 0 _
                   Or InStr(Column.Name, "Rem", CompareMethod.Text) > 0 _
                   Or Column.Name = "Text" Then
                    Column.Width = 300
                Else
                    Column.Width = 90
                End If
                ' Single and Double columns show two decimals, so 3.14159 displays as 3.14.
                If Column.DataType Is GetType(Single) Then
                    Column.FormatString = "{0:0.00}"
                ElseIf Column.DataType Is GetType(Double) Then
                    Column.FormatString = "{0:0.00}"
                End If
            Next
            RadGridData.Columns.Insert(0, New GridViewTextBoxColumn("Rownum", "Rownum."))

            RadGridData.Columns("Rownum").MinWidth = 50
            RadGridData.Columns("Rownum").MaxWidth = 50
            RadGridData.Columns("Rownum").ReadOnly = True
            RadGridData.Columns("Rownum").DataType = GetType(Integer)
            RadGridData.Columns("Rownum").TextAlignment = ContentAlignment.MiddleRight

            ' Numbers are set once here, counting from 1 in the order RadGridData.Rows yields the
            ' rows.
            Dim Counter As Integer = 0
            For Each Row In RadGridData.Rows
                Counter += 1
                Row.Cells("Rownum").Value = Counter
            Next

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Acts only on items whose Description is "CancelEdit". It cancels inline editing for SQL,
    ''' Combo1 to Combo9 and the three mask properties. It also cancels any property whose name
    ''' contains "Expr" when its trimmed text starts with "Public Function" or "Select"; the Select
    ''' case first refreshes the parameters. Because of Option Compare Text, "select ..." matches as
    ''' well.
    ''' </summary>
    Private Sub PropertyGrid_Editing(sender As Object, e As PropertyGridItemEditingEventArgs)
        Try
            If e.Item.Description() = "CancelEdit" Then
                If e.Item.Name = "SQL" _
                Or e.Item.Name = "Combo1" _
                Or e.Item.Name = "Combo2" _
                Or e.Item.Name = "Combo3" _
                Or e.Item.Name = "Combo4" _
                Or e.Item.Name = "Combo5" _
                Or e.Item.Name = "Combo6" _
                Or e.Item.Name = "Combo7" _
                Or e.Item.Name = "Combo8" _
                Or e.Item.Name = "Combo9" Then
                    e.Cancel = True
                ElseIf e.Item.Name = "ParentLayerMask" _
                   Or e.Item.Name = "CategoryMask" _
                   Or e.Item.Name = "TitleMask" Then
                    e.Cancel = True
                ElseIf InStr(e.Item.Name, "Expr", CompareMethod.Text) > 0 Then
                    Dim RadStore As RadPropertyStore = PropertyGrid.SelectedObject
                    Dim S As String = Utilities.Strings.nz(RadStore(e.Item.Name).Value, "")
                    If Mid(Trim(S), 1, 15) = "Public Function" Then
                        e.Cancel = True
                    ElseIf Mid(Trim(S), 1, 6) = "Select" Then
                        FormParameters.GetValues(999)
                        e.Cancel = True
                    End If
                End If
            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

End Class
