' Handles the data form's interface events. These cover formatting of the metadata grid, two-way
' syncing between the property grid and a free-text box, pinning of grid columns and rows,
' centring the map on the current record, and menu commands that either delegate to row operations
' or dock the SQL manager and selection forms. The property grid handlers and RadTextBox share
' state through RadTextBox.Tag: the selection handlers put the current PropertyStoreItem there,
' and TextChanged writes edits back into it. Most handlers stop early when RadGrid has no current
' row. Option Compare Text makes the string comparisons with = and Select Case in this file ignore
' case.
Option Compare Text

Imports SystemUtilities2
Imports MapUtilities2
Imports MetaDataUtilities2
Imports Utilities

Imports SharpMap.Data

Imports Telerik.WinControls
Imports Telerik.WinControls.UI
Imports Telerik.WinControls.UI.Docking

Partial Public Class FormData
    Inherits Telerik.WinControls.UI.RadForm

#Region "Declarations and properties"

#End Region

#Region "Toolbar and drawing"

    ''' <summary>
    ''' Runs for every cell drawn, so cell padding is cleared each time and the table element sizes
    ''' are reapplied on every call.
    ''' </summary>
    Private Sub RadGridMeta_ViewCellFormatting(ByVal sender As Object, ByVal e As Telerik.WinControls.UI.CellFormattingEventArgs) Handles RadGridMeta.ViewCellFormatting
        Try
            e.CellElement.Padding = New System.Windows.Forms.Padding(0)
            ' Only child views in a hierarchy have a parent template, so only nested tables get
            ' fixed 20-pixel header and row heights; the top-level table keeps its own sizes.
            If Not IsNothing(e.CellElement.ViewTemplate.Parent) Then
                e.CellElement.TableElement.TableHeaderHeight = 20
                e.CellElement.TableElement.RowHeight = 20

                e.CellElement.TableElement.Margin = New System.Windows.Forms.Padding(0)
                e.CellElement.TableElement.Padding = New System.Windows.Forms.Padding(0)
            End If

        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Runs before a property value is committed. It first rejects inactive lookup choices, then
    ''' mirrors the item into RadTextBox the same way PropertyGridValues_SelectedGridItemChanged
    ''' does.
    ''' </summary>
    Private Sub PropertyGridValues_PropertyValueChanging(ByVal sender As Object, ByVal e As Telerik.WinControls.UI.PropertyGridItemValueChangingEventArgs) Handles PropertyGridValues.PropertyValueChanging
        Try
#Region "General"
            If IsNothing(RadGrid.CurrentRow) Then Exit Sub
            Dim propertyStore As RadPropertyStore = PropertyGridValues.SelectedObject

            ' Group items have no entry in the property store, so the text box is disabled and not
            ' bound to anything.
            If e.Item.GetType Is GetType(PropertyGridGroupItem) Then
                RadTextBox.Enabled = False
                RadTextBox.Text = ""
            Else

#Region "Enable text and select item"
                ' The active-item check applies only while a drop-down list editor is open; other
                ' editors skip straight to the text box update.
                If Not IsNothing(e.Item.PropertyGridTableElement.ActiveEditor) Then
                    If TypeOf e.Item.PropertyGridTableElement.ActiveEditor Is PropertyGridDropDownListEditor Then
                        Dim editor As PropertyGridDropDownListEditor = e.Item.PropertyGridTableElement.ActiveEditor

                        Dim editorElement As BaseDropDownListEditorElement = editor.EditorElement
                        Dim DTab As DataTable = editorElement.DataSource

                        ' Only lookup tables that carry an Active column are checked; other lookup
                        ' lists accept any row.
                        If DTab.Columns.Contains("Active") Then
                            'Check if selected item is active
                            If Not IsNothing(editorElement.SelectedItem) Then

                                Dim DRow As DataRow = DirectCast(editorElement.SelectedItem.DataBoundItem, DataRowView).Row

                                ' An inactive row is rejected by resetting the editor to the old
                                ' value and cancelling the change; execution still continues into
                                ' the text box update below.
                                If Not nz(DRow("Active"), False) Then
                                    MsgBox("Select Active Item", MsgBoxStyle.Exclamation)
                                    editor.Value = e.OldValue
                                    e.Cancel = True
                                End If
                            End If

                        End If
                    End If
                End If

#End Region

                ' Boolean and Guid properties cannot be edited through the text box. Every other
                ' type is bound by placing the store item in Tag.
                If propertyStore(e.Item.Name).PropertyType Is GetType(Boolean) Then
                    RadTextBox.Enabled = False
                    RadTextBox.Text = ""
                ElseIf propertyStore(e.Item.Name).PropertyType Is GetType(Guid) Then
                    RadTextBox.Enabled = False
                    RadTextBox.Text = ""
                Else
                    RadTextBox.Enabled = True
                    ' Tag hands the item to RadTextBox_TextChanged, which writes typed text back
                    ' into it.
                    RadTextBox.Tag = propertyStore(e.Item.Name)
                    ' A Nothing value is checked first because calling ToString on it would throw.
                    If IsNothing(propertyStore(e.Item.Name).Value) Then
                        RadTextBox.Text = ""
                    Else
                        RadTextBox.Text = nz(propertyStore(e.Item.Name).Value.ToString, "")
                    End If
                End If
            End If
#End Region
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Keeps the value column readable. Below 400 pixels it takes half the width, for example 300
    ''' gives 150; from 400 up the name column stays at 200, for example 600 gives 400. Both
    ''' branches give 200 at exactly 400, so the width does not jump.
    ''' </summary>
    Private Sub PropertyGridValues_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles PropertyGridValues.Resize
        If IsNothing(RadGrid.CurrentRow) Then Exit Sub
        If PropertyGridValues.Width < 400 Then
            PropertyGridValues.PropertyGridElement.PropertyTableElement.ValueColumnWidth = CInt(PropertyGridValues.Width / 2)
        Else
            PropertyGridValues.PropertyGridElement.PropertyTableElement.ValueColumnWidth = PropertyGridValues.Width - 200
        End If

    End Sub
    ''' <summary>
    ''' Opens the SQL manager on the SQL cell that matches the clicked command column. The new form
    ''' is kept in GlobalSettings.cFormSQLManager and shown as a floating document in the main dock.
    ''' </summary>
    Private Sub RadGridMeta_CommandCellClick(sender As System.Object, e As System.EventArgs) Handles RadGridMeta.CommandCellClick
        Dim GridViewCellInfo As GridViewCellInfo = Nothing
        Try
            If IsNothing(RadGridMeta.CurrentRow) Then Exit Sub

            ' The handler signature takes plain EventArgs, so it is cast to reach the clicked
            ' column. The comparison ignores case under Option Compare Text.
            Select Case DirectCast(e, Telerik.WinControls.UI.GridViewCellEventArgs).Column.Name
                Case "SQLManagerRowSource" 'SQL Manager
                    GridViewCellInfo = RadGridMeta.CurrentRow.Cells("RowSource")
                Case "SQLManagerCheckSource" 'SQL Manager
                    GridViewCellInfo = RadGridMeta.CurrentRow.Cells("CheckSource")
            End Select

            'edit sql from meta database table
            GlobalSettings.cFormSQLManager = New FormSQLManager(Sys,
                                                                DB,
                                                                GridViewCellInfo,
                                                                Nothing,
                                                                FormSQLManager.SQLManagerDisplayType.Advanced)
            ' The insert order is set before DockControl so the new document tab is placed in
            ' front.
            GlobalSettings.cFormMain.DockMain.DocumentManager.DocumentInsertOrder = Telerik.WinControls.UI.Docking.DockWindowInsertOrder.InFront
            Dim hwFormSQLManager As Telerik.WinControls.UI.Docking.HostWindow = GlobalSettings.cFormMain.DockMain.DockControl(GlobalSettings.cFormSQLManager, Telerik.WinControls.UI.Docking.DockPosition.Fill, Telerik.WinControls.UI.Docking.DockType.Document)
            ' The floating size is taken from FormUtilities.FormResize applied to 800x600 for this
            ' form. The window is docked as a document first and then switched to floating.
            hwFormSQLManager.DefaultFloatingSize = FormUtilities.FormResize(Me, New Size(800, 600))
            hwFormSQLManager.DockState = Telerik.WinControls.UI.Docking.DockState.Floating
            hwFormSQLManager.Select()

        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' RowSource cells are edited with a plain text box editor; every other column keeps the editor
    ''' the grid chooses.
    ''' </summary>
    Private Sub RadGridMeta_EditorRequired(sender As System.Object, e As Telerik.WinControls.UI.EditorRequiredEventArgs) Handles RadGridMeta.EditorRequired
        If RadGridMeta.CurrentColumn.FieldName = "RowSource" Then
            e.EditorType = GetType(GridTextBoxEditor)
        End If
    End Sub
    ''' <summary>
    ''' Rows bound to a metaDBTableGroup item are highlighted. DrawFill must be on for BackColor to
    ''' be painted.
    ''' </summary>
    Private Sub RadGridMeta_RowFormatting(ByVal sender As Object, ByVal e As Telerik.WinControls.UI.RowFormattingEventArgs) Handles RadGridMeta.RowFormatting
        If TypeOf e.RowElement.RowInfo.DataBoundItem Is metaDBTableGroup Then
            e.RowElement.ForeColor = Color.Blue
            e.RowElement.BackColor = Color.LightSkyBlue
            e.RowElement.DrawFill = True
        End If
    End Sub
    ''' <summary>
    ''' The tool list is rebuilt every time the tool window's client area changes size.
    ''' </summary>
    Private Sub ToolWindow_ClientSizeChanged(sender As Object, e As System.EventArgs) Handles ToolWindow.ClientSizeChanged
        LoadTools()
    End Sub
    ''' <summary>
    ''' The columns are rebuilt before the styles are applied, so the styles land on the freshly
    ''' created columns.
    ''' </summary>
    Public Sub ToggleGroupHeaders()
        ShowGroupHeaders = Not ShowGroupHeaders

        Me.AddColumns()
        Me.AddColumnStyles()
    End Sub
    ''' <summary>
    ''' Toggles pinning of the current column. A newly pinned column always goes to the left edge.
    ''' </summary>
    Public Sub FreezeColumn()
        If Not IsNothing(RadGrid.CurrentColumn) Then
            If RadGrid.CurrentColumn.IsPinned Then
                RadGrid.CurrentColumn.IsPinned = False
            Else
                RadGrid.CurrentColumn.IsPinned = True
                RadGrid.CurrentColumn.PinPosition = PinnedColumnPosition.Left
            End If
        End If
    End Sub
    ''' <summary>
    ''' Unpins every column, whatever side it was pinned to.
    ''' </summary>
    Public Sub UnFreezeAllColumns()
        Dim column As GridViewDataColumn
        For Each column In RadGrid.Columns
            column.IsPinned = False
        Next
    End Sub
    ''' <summary>
    ''' Toggles pinning of the current row. A newly pinned row always goes to the top.
    ''' </summary>
    Public Sub FreezeRows()
        If Not IsNothing(RadGrid.CurrentRow) Then
            If RadGrid.CurrentRow.IsPinned Then
                RadGrid.CurrentRow.IsPinned = False
            Else
                RadGrid.CurrentRow.IsPinned = True
                RadGrid.CurrentRow.PinPosition = PinnedRowPosition.Top
            End If
        End If

    End Sub
    ''' <summary>
    ''' Hides the up/down buttons on spin editors so numbers are typed directly. Other editor types
    ''' are left unchanged.
    ''' </summary>
    Private Sub RadGridMeta_CellEditorInitialized(ByVal sender As Object, ByVal e As Telerik.WinControls.UI.GridViewCellEventArgs) Handles RadGridMeta.CellEditorInitialized
        Dim spinEditor As GridSpinEditor = TryCast(RadGridMeta.ActiveEditor, GridSpinEditor)
        If spinEditor IsNot Nothing Then
            Dim editorElement As RadSpinEditorElement = DirectCast(spinEditor.EditorElement, RadSpinEditorElement)
            editorElement.ShowUpDownButtons = False
        End If
    End Sub
    ''' <summary>
    ''' Mirrors the newly selected property into RadTextBox with the same type rules as the
    ''' value-changing handler, but without the Active check. e.Item is Nothing when the selection
    ''' is cleared.
    ''' </summary>
    Private Sub PropertyGridValues_SelectedGridItemChanged(ByVal sender As Object, ByVal e As Telerik.WinControls.UI.RadPropertyGridEventArgs) Handles PropertyGridValues.SelectedGridItemChanged
        Try
            If IsNothing(RadGrid.CurrentRow) Then Exit Sub

            Dim propertyStore As RadPropertyStore = PropertyGridValues.SelectedObject

            If IsNothing(e.Item) Then
                Exit Sub
            End If

            If e.Item.GetType Is GetType(PropertyGridGroupItem) Then
                RadTextBox.Enabled = False
                RadTextBox.Text = ""
            Else
                If propertyStore(e.Item.Name).PropertyType Is GetType(Boolean) Then
                    RadTextBox.Enabled = False
                    RadTextBox.Text = ""
                ElseIf propertyStore(e.Item.Name).PropertyType Is GetType(Guid) Then
                    RadTextBox.Enabled = False
                    RadTextBox.Text = ""
                Else
                    RadTextBox.Enabled = True
                    RadTextBox.Tag = propertyStore(e.Item.Name)
                    If IsNothing(propertyStore(e.Item.Name).Value) Then
                        RadTextBox.Text = ""
                    Else
                        RadTextBox.Text = nz(propertyStore(e.Item.Name).Value.ToString, "")
                    End If
                End If
            End If

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Writes the text back into the bound store item, converted to the item's type. The Enabled
    ''' test matters because the selection handlers disable the box before clearing its text, so
    ''' that clearing never overwrites a value.
    ''' </summary>
    Private Sub RadTextBox_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles RadTextBox.TextChanged
        ' The Tag is read outside the Try, so a Tag that is not a PropertyStoreItem raises an
        ' error here without the message box.
        Dim propertyStoreItem As PropertyStoreItem = RadTextBox.Tag
        Try
            If RadTextBox.Enabled Then
                If propertyStoreItem.PropertyType Is GetType(String) Then
                    propertyStoreItem.Value = RadTextBox.Text
                ElseIf propertyStoreItem.PropertyType Is GetType(Int32) Then
                    ' Blank or non-numeric text leaves the stored value unchanged. For example,
                    ' "12" stores 12, while "" or "abc" keeps the old number.
                    If Trim(RadTextBox.Text) = "" Then
                    ElseIf IsNumeric(RadTextBox.Text) Then
                        propertyStoreItem.Value = CInt(RadTextBox.Text)
                    End If
                ElseIf propertyStoreItem.PropertyType Is GetType(Single) Then
                    If Trim(RadTextBox.Text) = "" Then
                    ElseIf IsNumeric(RadTextBox.Text) Then
                        propertyStoreItem.Value = CSng(RadTextBox.Text)
                    End If
                ElseIf propertyStoreItem.PropertyType Is GetType(Double) Then
                    If Trim(RadTextBox.Text) = "" Then
                    ElseIf IsNumeric(RadTextBox.Text) Then
                        propertyStoreItem.Value = CDbl(RadTextBox.Text)
                    End If
                ElseIf propertyStoreItem.PropertyType Is GetType(Guid) Then
                    If Trim(RadTextBox.Text) = "" Then
                    ElseIf IsNumeric(RadTextBox.Text) Then
                        propertyStoreItem.Value = New Guid(RadTextBox.Text)
                    End If
                End If
            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Each time a window becomes active, the padding around its tab strip content is removed and
    ''' the strip border is hidden.
    ''' </summary>
    Private Sub RadDock_ActiveWindowChanged(sender As System.Object, e As Telerik.WinControls.UI.Docking.DockWindowEventArgs) Handles RadDock.ActiveWindowChanged
        Dim toolWindow As DockWindow = RadDock.ActiveWindow

        DirectCast(toolWindow.DockTabStrip, Telerik.WinControls.UI.TabStripPanel).TabStripElement.ContentArea.Padding = New System.Windows.Forms.Padding(0)
        DirectCast(toolWindow.DockTabStrip, Telerik.WinControls.UI.TabStripPanel).TabStripElement.DrawBorder = False

    End Sub
    ''' <summary>
    ''' Centres the map form on the current record and then activates the map's dock window. A map
    ''' layer's geometry is used first. Without a layer, the record's columns are tried in this
    ''' order: Projection1/X1/Y1, the UTM32 EUREF89 columns, Projection with two corners, and the
    ''' UTM min/max box. Only the first set of columns present is used, and rows with a null in that
    ''' set do nothing.
    ''' </summary>
    Public Sub GISZoomTo()
        Dim EPSG As Integer = -999
        Dim XMin As Double = 9000000000.0
        Dim XMax As Double = -9000000000.0
        Dim YMin As Double = 9000000000.0
        Dim YMax As Double = -9000000000.0
        Try
            If IsNothing(RadGrid.CurrentRow) Then Exit Sub
            If IsNothing(RadGrid.CurrentRow.DataBoundItem) Then Exit Sub

            ' Zooming needs a live map form, so a closed or disposed map is skipped silently.
            If IsNothing(GlobalSettings.cFormMap) OrElse GlobalSettings.cFormMap.IsDisposed Then Exit Sub

            If Not IsNothing(MapLayer) Then
                ' With a map layer, the bound row is a SharpMap FeatureDataRow, so the centre is
                ' the centroid of its geometry in the layer's EPSG.
                Dim FeatureDataRow As FeatureDataRow = DirectCast(RadGrid.CurrentRow.DataBoundItem, DataRowView).Row
                EPSG = MapLayer.Epsg
                GlobalSettings.cFormMap.Center(MapLayer.Epsg, FeatureDataRow.Geometry.Centroid.Coordinate.X, FeatureDataRow.Geometry.Centroid.Coordinate.Y)

            Else
                Dim Row As DataRow = DirectCast(RadGrid.CurrentRow.DataBoundItem, DataRowView).Row
                If (DTab.Columns.Contains("Projection1") AndAlso DTab.Columns.Contains("X1") AndAlso DTab.Columns.Contains("Y1")) Then
                    If Not IsDBNull(Row("Projection1")) And Not IsDBNull(Row("X1")) And Not IsDBNull(Row("Y1")) Then
                        GlobalSettings.cFormMap.Center(Row("projection1"), Row("X1"), Row("Y1"))
                        GlobalSettings.cFormMap.MapBox.Refresh()
                    End If
                ElseIf (DTab.Columns.Contains("XUtm32Euref89") AndAlso DTab.Columns.Contains("YUtm32Euref89")) Then
                    If Not IsDBNull(Row("XUtm32Euref89")) And Not IsDBNull(Row("YUtm32Euref89")) Then
                        ' EPSG 25832 is the code matching the UTM32 EUREF89 column names, so no
                        ' projection column is needed here.
                        GlobalSettings.cFormMap.Center(25832, Row("XUtm32Euref89"), Row("YUtm32Euref89"))
                        GlobalSettings.cFormMap.MapBox.Refresh()
                    End If
                ElseIf (DTab.Columns.Contains("Projection") AndAlso DTab.Columns.Contains("X1") AndAlso DTab.Columns.Contains("Y1") AndAlso DTab.Columns.Contains("X2") AndAlso DTab.Columns.Contains("Y2")) Then
                    If Not IsDBNull(Row("Projection")) And Not IsDBNull(Row("X1")) And Not IsDBNull(Row("Y1")) And Not IsDBNull(Row("X2")) And Not IsDBNull(Row("Y2")) Then
                        ' The centre is the midpoint of the two corners. For example, X1 = 100 and
                        ' X2 = 300 give X = 200, and Y works the same way.
                        GlobalSettings.cFormMap.Center(Row("projection"), CDbl(Row("X1") + Row("X2")) / 2, CDbl(Row("Y1") + Row("Y2")) / 2)
                        GlobalSettings.cFormMap.MapBox.Refresh()
                    End If
                ElseIf (DTab.Columns.Contains("XUtmMin") AndAlso DTab.Columns.Contains("YUtmMin") AndAlso DTab.Columns.Contains("XUtmMax") AndAlso DTab.Columns.Contains("YUtmMax")) Then
                    If Not IsDBNull(Row("XUtmMin")) And Not IsDBNull(Row("YUtmMin")) And Not IsDBNull(Row("XUtmMax")) And Not IsDBNull(Row("YUtmMax")) Then
                        ' The midpoint of the UTM extent is used, for example XUtmMin 500000 and
                        ' XUtmMax 500400 give 500200, in EPSG 25832.
                        GlobalSettings.cFormMap.Center(25832, CDbl(Row("XUtmMin") + Row("XUtmMax")) / 2, CDbl(Row("YUtmMin") + Row("YUtmMax")) / 2)
                        GlobalSettings.cFormMap.MapBox.Refresh()
                    End If
                End If
            End If

            'Select MapBox
            For Each DockWindow As DockWindow In GlobalSettings.cFormMain.DockMain.DockWindows
                ' The map window is found by checking the first child control of each dock window;
                ' the search stops at the first FormMap.
                If DockWindow.HasChildren Then
                    Dim Control As Object = DockWindow.Controls(0)
                    If TypeOf Control Is FormMap Then
                        GlobalSettings.cFormMain.DockMain.ActivateWindow(DockWindow)
                        DockWindow.Select()
                        Exit Sub
                    End If
                End If
            Next

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    Private Sub AddToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles AddToolStripMenuItem.Click
        NewRow()
    End Sub
    Private Sub DeleteToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles DeleteToolStripMenuItem.Click
        Delete()
    End Sub
    Private Sub SaveToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles SaveToolStripMenuItem.Click
        Save("")
    End Sub
    Private Sub CopyToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles CopyToolStripMenuItem.Click
        Copy()
    End Sub
    Private Sub CopyAppendToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles CopyAppendToolStripMenuItem.Click
        CopyAndPasteAppend()
    End Sub
    Private Sub PasteToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs)
        Paste()
    End Sub
    Private Sub PasteAppendToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles PasteAppendToolStripMenuItem.Click
        PasteAppend()
    End Sub
    Private Sub PasteAppendMatchColumnsToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles PasteAppendMatchColumnsToolStripMenuItem.Click
        PasteAppendMatch()
    End Sub
    Private Sub SearchToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles SearchToolStripMenuItem.Click
        Search()
    End Sub
    ''' <summary>
    ''' Brings forward an existing selection window if one is docked. Otherwise it creates a
    ''' FormSelection with False and floats it next to this form. Any exception is caught without a
    ''' message.
    ''' </summary>
    Private Sub SelectionToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles SelectionToolStripMenuItem.Click
        Dim DockWindow As DockWindow
        Try
            'Seek and Select existing form
            For Each DockWindow In GlobalSettings.cFormMain.DockMain.DockWindows
                If DockWindow.HasChildren Then
                    Dim Control As Object = DockWindow.Controls(0)
                    If TypeOf Control Is FormSelection Then
                        DockWindow.Select()
                        DockWindow.Focus()
                        Exit Sub
                    End If
                End If
            Next


            ' The floating position comes from this form's position. For example, Left 100 with a
            ' 200-pixel ToolTabStrip3 gives x = 365 and y = Top + 250, with a 550x660 rectangle.
            Dim Rectangle As Rectangle = New Rectangle(Me.Left + Me.ToolTabStrip3.Width + 65, Me.Top + 250, 550, 660)
            Dim FormSelection As New FormSelection(Sys, False)
            DockWindow = GlobalSettings.cFormMain.DockMain.DockControl(FormSelection, Telerik.WinControls.UI.Docking.DockPosition.Fill, Telerik.WinControls.UI.Docking.DockType.Document)
            DockWindow.DefaultFloatingSize = FormUtilities.FormResize(Me, New Size(600, 660))
            GlobalSettings.cFormMain.DockMain.FloatWindow(DockWindow, Rectangle)
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Unlike the Selection menu item, this one never reuses an open window: it always creates a
    ''' new FormSelection, passing True, and floats it at the same position.
    ''' </summary>
    Private Sub NewSelectionToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles NewSelectionToolStripMenuItem.Click
        Try
            Dim DockWindow As DockWindow
            Dim Rectangle As Rectangle = New Rectangle(Me.Left + Me.ToolTabStrip3.Width + 65, Me.Top + 250, 550, 660)
            Dim FormSelection As New FormSelection(Sys, True)
            DockWindow = GlobalSettings.cFormMain.DockMain.DockControl(FormSelection, Telerik.WinControls.UI.Docking.DockPosition.Fill, Telerik.WinControls.UI.Docking.DockType.Document)
            DockWindow.DefaultFloatingSize = FormUtilities.FormResize(Me, New Size(600, 660))
            GlobalSettings.cFormMain.DockMain.FloatWindow(DockWindow, Rectangle)
        Catch ex As Exception

        End Try
    End Sub
#End Region
End Class
