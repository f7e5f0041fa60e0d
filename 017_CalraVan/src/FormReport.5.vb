' Moves report settings between report objects (header, block, table) and Telerik RadPropertyStore
' instances edited in the property grid, and tunes how that grid shows and edits items. The
' builder functions copy an object's properties into a store under fixed key names. The matching
' Get subs read the same keys back, assign them to the object and call Save, so key strings must
' stay identical on both sides. The grid handlers use the tree view's selected node to pick custom
' elements for SQL, mask/title and Combo items, and they block inline editing for flagged items.
' Option Compare Text makes every string "=" below case-insensitive.
Option Compare Text

Imports Telerik.WinControls
Imports Telerik.WinControls.Data
Imports Telerik.WinControls.Enumerations
Imports Telerik.WinControls.UI
Imports Telerik.WinControls.UI.Export
Imports System.Runtime.InteropServices
Imports ReportUtilities2.Report
Imports SQLUtilities
Imports System.Net.Mail
Imports System.Data.SqlClient
Imports ReportUtilities2
Imports MetaDataUtilities2
Imports ProjectionUtilities
Imports MarkerUtilities
Imports GISUtilities2
Imports SharpMap
Imports ChartUtilities2
Imports PointUtilities
Imports PivotUtilities
Imports Utilities
Imports DrawUtilities2
Imports MapUtilities2
Imports JupiterUtilities3
Imports System.ComponentModel
Imports System.Windows.Forms


Partial Public Class FormReport
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' Copies the edited header values back by key name, relying on implicit conversion from each
    ''' item's Object value. Save runs only if every assignment succeeds. If any key lookup or
    ''' conversion throws, nothing is saved and the exception text is shown instead.
    ''' </summary>
    Public Sub GetReportHeaderPropertyStore(ByVal ps As RadPropertyStore, ByVal ReportHeader As ReportHeader)
        Try
            ReportHeader.ReportId = ps("ReportId").Value
            ReportHeader.HeaderId = ps("HeaderId").Value
            ReportHeader.HeaderText = ps("HeaderText").Value
            ReportHeader.HeaderStyleId = ps("HeaderStyleId").Value
            ReportHeader.PageText = ps("PageText").Value
            ReportHeader.PageStyleId = ps("PageStyleId").Value
            ReportHeader.LogoWidth = ps("LogoWidth").Value
            ReportHeader.LogoHeight = ps("LogoHeight").Value
            ReportHeader.LogoDisplay = ps("LogoDisplay").Value
            ReportHeader.Active = ps("Active").Value
            ReportHeader.Save()
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Builds the grid store for a report block, with every item in the "01. General" category.
    ''' Each PropertyStoreItem takes the value type, the key later read by
    ''' GetReportBlockPropertyStore, the current value, an empty description and the category. On
    ''' any exception it shows a message and returns Nothing, so callers must check before binding.
    ''' </summary>
    Private Function ReportBlockPropertyStore(ByVal ReportBlock As ReportUtilities2.ReportBlock) As RadPropertyStore
        Try
            Dim psdef As New RadPropertyStore()
            ' The empty description means the "CancelEdit" check in PropertyGrid_Editing never
            ' matches items built here.
            psdef.Add(New PropertyStoreItem(GetType(String), "DBFormat", ReportBlock.DBFormat, "", "01. General"))
            psdef.Add(New PropertyStoreItem(GetType(Guid), "ReportId", ReportBlock.ReportId, "", "01. General"))
            psdef.Add(New PropertyStoreItem(GetType(Guid), "ReportBlockId", ReportBlock.ReportBlockId, "", "01. General"))
            psdef.Add(New PropertyStoreItem(GetType(Guid), "BlockId", ReportBlock.BlockId, "", "01. General"))
            psdef.Add(New PropertyStoreItem(GetType(Integer), "Sequence", ReportBlock.Sequence, "", "01. General"))
            psdef.Add(New PropertyStoreItem(GetType(String), "BlockName", ReportBlock.BlockName, "", "01. General"))
            psdef.Add(New PropertyStoreItem(GetType(String), "Description", ReportBlock.Description, "", "01. General"))
            psdef.Add(New PropertyStoreItem(GetType(Boolean), "Locked", ReportBlock.Locked, "", "01. General"))
            psdef.Add(New PropertyStoreItem(GetType(Boolean), "Active", ReportBlock.Active, "", "01. General"))
            ' Clearing the shared text box is a side effect of building the store, and it happens
            ' just before the store is returned.
            RadTextBox.Text = ""
            Return psdef
        Catch ex As Exception
            MsgBox(ex.ToString)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Mirror of ReportBlockPropertyStore: it reads the same nine keys back into the block and then
    ''' persists it. A failure part-way leaves the earlier properties changed in memory but unsaved.
    ''' </summary>
    Public Sub GetReportBlockPropertyStore(ByVal ps As RadPropertyStore, ByVal ReportBlock As ReportUtilities2.ReportBlock)
        Try
            ReportBlock.DBFormat = ps("DBFormat").Value
            ReportBlock.ReportId = ps("ReportId").Value
            ReportBlock.ReportBlockId = ps("ReportBlockId").Value
            ReportBlock.BlockId = ps("BlockId").Value
            ReportBlock.Sequence = ps("Sequence").Value
            ReportBlock.BlockName = ps("BlockName").Value
            ReportBlock.Description = ps("Description").Value
            ReportBlock.Locked = ps("Locked").Value
            ReportBlock.Active = ps("Active").Value
            ReportBlock.Save()
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Builds the table store, spreading items over numbered categories. The numeric prefixes keep
    ''' the groups in this order whenever category names are sorted alphabetically. Every key added
    ''' here must also be read in GetReportTablePropertyStore, or that edit is lost.
    ''' </summary>
    Private Function ReportTablePropertyStore(ByVal ReportTable As ReportUtilities2.ReportTable) As RadPropertyStore

        Try
            Dim psdef As New RadPropertyStore()
            psdef.Add(New PropertyStoreItem(GetType(Guid), "ReportId", ReportTable.ReportId, "", "01. General"))

            psdef.Add(New PropertyStoreItem(GetType(Guid), "TableId", ReportTable.TableId, "", "01. General"))
            psdef.Add(New PropertyStoreItem(GetType(Guid), "sTableId", ReportTable.sTableId, "", "01. General"))
            psdef.Add(New PropertyStoreItem(GetType(Integer), "Sequence", ReportTable.Sequence, "", "01. General"))
            psdef.Add(New PropertyStoreItem(GetType(String), "TableName", ReportTable.TableName, "", "01. General"))
            psdef.Add(New PropertyStoreItem(GetType(String), "Title", ReportTable.Title, "", "01. General"))
            psdef.Add(New PropertyStoreItem(GetType(String), "Info", ReportTable.Info, "", "01. General"))
            ' Declaring the item with the TableType enum type lets the grid offer the enum's
            ' members rather than free text.
            psdef.Add(New PropertyStoreItem(GetType(ReportUtilities2.Report.TableType), "TableType", ReportTable.TableType, "", "01. General"))
            ' SQLSelect gets the SQL-specific grid element chosen in
            ' PropertyGrid_CreateItemElement.
            psdef.Add(New PropertyStoreItem(GetType(String), "SQLSelect", ReportTable.SQLSelect, "", "01. General"))
            psdef.Add(New PropertyStoreItem(GetType(String), "NoDataText", ReportTable.NoDataText, "", "01. General"))
            psdef.Add(New PropertyStoreItem(GetType(Boolean), "NewPage", ReportTable.NewPage, "", "02. Layout"))
            psdef.Add(New PropertyStoreItem(GetType(Boolean), "Shrink", ReportTable.Shrink, "", "02. Layout"))
            psdef.Add(New PropertyStoreItem(GetType(Guid), "PageSizeId", ReportTable.PageSizeId, "", "02. Layout"))
            psdef.Add(New PropertyStoreItem(GetType(Guid), "TitleStyleId", ReportTable.TitleStyleId, "", "02. Layout"))
            psdef.Add(New PropertyStoreItem(GetType(Guid), "TableStyleId", ReportTable.TableStyleId, "", "02. Layout"))


            psdef.Add(New PropertyStoreItem(GetType(Guid), "CaptionStyleId", ReportTable.CaptionStyleId, "", "02. Layout"))
            psdef.Add(New PropertyStoreItem(GetType(Single), "CaptionWidth", ReportTable.CaptionWidth, "", "02. Layout"))
            psdef.Add(New PropertyStoreItem(GetType(Boolean), "DisplayCaptions", ReportTable.DisplayCaptions, "", "02. Layout"))

            psdef.Add(New PropertyStoreItem(GetType(Guid), "UnitStyleId", ReportTable.UnitStyleId, "", "02. Layout"))
            psdef.Add(New PropertyStoreItem(GetType(Single), "UnitWidth", ReportTable.UnitWidth, "", "02. Layout"))
            psdef.Add(New PropertyStoreItem(GetType(Boolean), "DisplayUnits", ReportTable.DisplayUnits, "", "02. Layout"))

            psdef.Add(New PropertyStoreItem(GetType(Guid), "ValueStyleId", ReportTable.ValueStyleId, "", "02. Layout"))
            psdef.Add(New PropertyStoreItem(GetType(Single), "ValueWidth", ReportTable.ValueWidth, "", "02. Layout"))

            psdef.Add(New PropertyStoreItem(GetType(Integer), "MaxColumns", ReportTable.MaxColumns, "", "03. Pivot"))

            psdef.Add(New PropertyStoreItem(GetType(Guid), "DrawingId", ReportTable.DrawingId, "", "04. Chart / Drawing"))
            psdef.Add(New PropertyStoreItem(GetType(Guid), "MapId", ReportTable.MapId, "", "04. Chart / Drawing"))

            psdef.Add(New PropertyStoreItem(GetType(Guid), "ChartId", ReportTable.ChartId, "", "04. Chart / Drawing"))

            psdef.Add(New PropertyStoreItem(GetType(Integer), "RowCount", ReportTable.RowCount, "", "04. Chart / Drawing"))
            psdef.Add(New PropertyStoreItem(GetType(Integer), "ColumnCount", ReportTable.ColumnCount, "", "04. Chart / Drawing"))
            psdef.Add(New PropertyStoreItem(GetType(Single), "ImageWidth", ReportTable.ImageWidth, "", "04. Chart / Drawing"))
            psdef.Add(New PropertyStoreItem(GetType(Single), "ImageHeight", ReportTable.ImageHeight, "", "04. Chart / Drawing"))

            psdef.Add(New PropertyStoreItem(GetType(Boolean), "Active", ReportTable.Active, "", "05. Misc"))
            ' Same side effect as in the block builder: the text box is cleared each time a table
            ' is loaded into the grid.
            RadTextBox.Text = ""
            Return psdef
        Catch ex As Exception
            MsgBox(ex.ToString)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Writes every table key back in the same order as the builder. Values arrive as Object and
    ''' are converted implicitly on assignment, for example Single for the widths and Guid for the
    ''' style ids.
    ''' </summary>
    Public Sub GetReportTablePropertyStore(ByVal ps As RadPropertyStore, ByVal ReportTable As ReportUtilities2.ReportTable)
        Try
            ReportTable.ReportId = ps("ReportId").Value

            ReportTable.TableId = ps("TableId").Value
            ReportTable.sTableId = ps("sTableId").Value
            ReportTable.Sequence = ps("Sequence").Value
            ReportTable.TableName = ps("TableName").Value
            ReportTable.Title = ps("Title").Value
            ReportTable.Info = ps("Info").Value
            ' The enum value is assigned back directly; a value that can't convert to TableType
            ' throws and is reported by the Catch.
            ReportTable.TableType = ps("TableType").Value
            ReportTable.SQLSelect = ps("SQLSelect").Value
            ReportTable.NoDataText = ps("NoDataText").Value
            ReportTable.NewPage = ps("NewPage").Value
            ReportTable.Shrink = ps("Shrink").Value
            ReportTable.PageSizeId = ps("PageSizeId").Value
            ReportTable.TitleStyleId = ps("TitleStyleId").Value
            ReportTable.TableStyleId = ps("TableStyleId").Value
            ReportTable.CaptionStyleId = ps("CaptionStyleId").Value
            ReportTable.CaptionWidth = ps("CaptionWidth").Value
            ReportTable.DisplayCaptions = ps("DisplayCaptions").Value
            ReportTable.UnitStyleId = ps("UnitStyleId").Value
            ReportTable.UnitWidth = ps("UnitWidth").Value
            ReportTable.DisplayUnits = ps("DisplayUnits").Value
            ReportTable.ValueStyleId = ps("ValueStyleId").Value
            ReportTable.ValueWidth = ps("ValueWidth").Value
            ReportTable.MaxColumns = ps("MaxColumns").Value

            ReportTable.DrawingId = ps("DrawingId").Value

            ReportTable.MapId = ps("MapId").Value
            ReportTable.ChartId = ps("ChartId").Value

            ReportTable.RowCount = ps("RowCount").Value
            ReportTable.ColumnCount = ps("ColumnCount").Value
            ReportTable.ImageWidth = ps("ImageWidth").Value
            ReportTable.ImageHeight = ps("ImageHeight").Value

            ReportTable.Active = ps("Active").Value

            ' Persists only after all fields are copied, so a conversion error earlier skips the
            ' save entirely.
            ReportTable.Save()
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Runs as the grid creates each item's visual element and chooses which element class renders
    ''' it.
    ''' </summary>
    Private Sub PropertyGrid_CreateItemElement(sender As Object, e As CreatePropertyGridItemElementEventArgs) Handles PropertyGrid.CreateItemElement
        ' Each case reads the selected node's Tag, so with no selection the default elements are
        ' kept.
        If IsNothing(ReportTreeView.SelectedNode) Then Exit Sub
        ' Select Case True tests the cases top to bottom, and the first true condition wins.
        Select Case True

            Case e.Item.Name = "SQLSelect"
                e.ItemElementType = GetType(PropertyGridItemElementSQL)
                ' Passing the node's Tag lets the custom element reach the report object that owns
                ' the property.
                e.Item.Tag = ReportTreeView.SelectedNode.Tag


            ' Because of Option Compare Text, this also matches "FileMask", the spelling checked
            ' in PropertyGrid_Editing.
            Case e.Item.Name = "Filemask" Or e.Item.Name = "ReportTitle"
                e.ItemElementType = GetType(PropertyGridItemElementMaskSelector)
                e.Item.Tag = ReportTreeView.SelectedNode.Tag


            ' Combo items get the SQL element only when the selected node holds a Report. For any
            ' other node they fall through to Case Else.
            Case (e.Item.Name = "Combo1" Or e.Item.Name = "Combo2" Or e.Item.Name = "Combo3" Or e.Item.Name = "Combo4" Or e.Item.Name = "Combo5" Or e.Item.Name = "Combo6" Or e.Item.Name = "Combo7" Or e.Item.Name = "Combo8" Or e.Item.Name = "Combo9") AndAlso TypeOf (ReportTreeView.SelectedNode.Tag) Is ReportUtilities2.Report
                e.ItemElementType = GetType(PropertyGridItemElementSQL)
                e.Item.Tag = ReportTreeView.SelectedNode.Tag

            Case Else
                ' This is an exact type test, so subclasses of PropertyGridItem keep their default
                ' element.
                If e.Item.GetType Is GetType(PropertyGridItem) Then
                    Dim PropertyGridItemTest As Telerik.WinControls.UI.PropertyGridItem = TryCast(e.Item, Telerik.WinControls.UI.PropertyGridItem)
                    Select Case PropertyGridItemTest.PropertyType.Name
                        ' Boolean items are left alone so they keep the grid's default element.
                        Case "Boolean"
                        Case Else
                            ' Every other plain item, such as Guid, String, Single or enum values,
                            ' is rendered with StandardItem.
                            e.ItemElementType = GetType(StandardItem)
                    End Select
                Else
                End If


        End Select

    End Sub

    ''' <summary>
    ''' Stops the inline editor only for items explicitly flagged with the description "CancelEdit".
    ''' The stores built above use empty descriptions, so their items stay editable here.
    ''' </summary>
    Private Sub PropertyGrid_Editing(sender As Object, e As Telerik.WinControls.UI.PropertyGridItemEditingEventArgs) Handles PropertyGrid.Editing
        If e.Item.Description = "CancelEdit" Then

            If e.Item.Name = "SQLSelect" Then
                ' The names cancelled here match those given custom elements in
                ' PropertyGrid_CreateItemElement. Their values are therefore not typed into the
                ' default inline editor.
                e.Cancel = True


            ElseIf e.Item.Name = "Combo1" Or e.Item.Name = "Combo2" Or e.Item.Name = "Combo3" Or e.Item.Name = "Combo4" Or e.Item.Name = "Combo5" Or e.Item.Name = "Combo6" Or e.Item.Name = "Combo7" Or e.Item.Name = "Combo8" Or e.Item.Name = "Combo9" Then
                ' Unlike element creation, this cancel doesn't depend on whether the selected node
                ' holds a Report.
                e.Cancel = True

            ElseIf e.Item.Name = "FileMask" Or e.Item.Name = "ReportTitle" Then
                e.Cancel = True

            End If
        End If
    End Sub

End Class
