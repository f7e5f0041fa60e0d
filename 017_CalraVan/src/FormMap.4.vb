' Sets up the Telerik property grid's editors for map-layer properties and supplies a node lookup
' over MapTreeView. EditorRequired picks an editor type from the item name, then EditorInitialized
' casts that editor, stretches it to its cell and binds its drop-down list. Column-picking items
' get their choices from GetColumns, which reads the FeatureDataTable of the MapLayer held by the
' selected tree node. Option Compare Text makes every string "=" here case-insensitive, including
' the item-name tests and FindNode's value comparison.
Option Compare Text

Imports System.Web
Imports Telerik.Pivot.Core
Imports Telerik.WinControls
Imports Telerik.WinControls.Data
Imports Telerik.WinControls.Enumerations
Imports Telerik.WinControls.UI
Imports Telerik.WinControls.UI.Docking

Imports AutoUpdate.MsgBoxEx
Imports ChartUtilities2
Imports GeoAPI.CoordinateSystems
Imports GISBlog.Modules.SpatialFunctions
Imports GISUtilities2
Imports ImportUtilities2
Imports JupiterUtilities3
Imports KortforsyningenUtilities
Imports MapUtilities2
Imports ProjectionUtilities
Imports ReportUtilities2
Imports SharpMap
Imports System
Imports System.Collections.Generic
Imports System.Data
Imports System.Data.OleDb
Imports System.Drawing
Imports System.Drawing.Drawing2D
Imports System.Linq
Imports System.Windows.Forms
Imports System.Xml.Linq
Imports System.Runtime.InteropServices
Imports QuickImportUtilities
Imports PivotUtilities
Imports Telerik.WinControls.UI.CheckedDropDownList
Imports DrawUtilities2
Imports Telerik.Windows.Documents.Fixed.FormatProviders.Pdf.Export.Filter
Imports Telerik.WinControls.UI.PropertyGridLayout
Imports MetaDataUtilities2
Imports System.Net.Http
Imports Newtonsoft.Json
Imports CalraVan.GoogleAPI

Partial Public Class FormMap
    Inherits Telerik.WinControls.UI.RadForm

#Region "Property handling"

    ''' <summary>
    ''' Runs after PropertyGrid_EditorRequired has created the editor. Each branch casts e.Editor to
    ''' the type chosen there, so a name handled here must get the matching editor type in that
    ''' handler.
    ''' </summary>
    Private Sub PropertyGrid_EditorInitialized(sender As Object, e As Telerik.WinControls.UI.PropertyGridItemEditorInitializedEventArgs) Handles PropertyGrid.EditorInitialized
        Try


            If e.Item.Name = "Filename" Then


                Dim Value As String

                Value = e.Editor.Value

                Dim EditorPropertyGrid = CType(e.Editor, Telerik.WinControls.UI.PropertyGridBrowseEditor)

                Dim PB As Telerik.WinControls.UI.RadBrowseEditorElement = EditorPropertyGrid.EditorElement

                Dim PB1 As RadElement = PB

                ' Turning AutoSize off and copying the parent's size makes the editor element fill
                ' the grid cell. Every branch below repeats this step before binding its list.
                PB1.AutoSize = False

                If Not IsNothing(PB1.Parent) Then
                    PB1.Size = PB1.Parent.Size
                End If

                PB.DialogType = BrowseEditorDialogType.OpenFileDialog

                ' With CheckFileExists off, the dialog accepts a file name that does not exist
                ' yet, so a new file can be named here.
                CType(PB.Dialog, System.Windows.Forms.OpenFileDialog).CheckFileExists = False


            ElseIf e.Item.Name = "ConnectionType" Then

                Dim EditorPropertyGrid = CType(e.Editor, Telerik.WinControls.UI.PropertyGridDropDownListEditor)

                Dim LB As Telerik.WinControls.UI.BaseDropDownListEditorElement = EditorPropertyGrid.EditorElement

                Dim PB As RadElement = LB

                PB.AutoSize = False

                If Not IsNothing(PB.Parent) Then
                    PB.Size = PB.Parent.Size
                End If

                LB.DropDownSizingMode = SizingMode.UpDownAndRightBottom

                LB.DataSource = Map.ConnectionTypes

                ' The current property value is selected after DataSource is bound, so it is
                ' matched against the bound items and the editor opens on the stored choice.
                LB.SelectedValue = PropertyGrid.Items(e.Item.Name).Value

            ElseIf e.Item.Name = "Opacity" Then

                Dim EditorPropertyGrid = CType(e.Editor, Telerik.WinControls.UI.PropertyGridDropDownListEditor)

                Dim LB As Telerik.WinControls.UI.BaseDropDownListEditorElement = EditorPropertyGrid.EditorElement

                Dim PB As RadElement = LB

                PB.AutoSize = False

                If Not IsNothing(PB.Parent) Then
                    PB.Size = PB.Parent.Size
                End If

                LB.DropDownSizingMode = SizingMode.UpDownAndRightBottom

                ' The fixed list offers eleven steps from fully transparent 0.0 to opaque 1.0 in
                ' tenths. Only these values can be picked from the drop-down.
                LB.DataSource = New Double() {0.0, 0.1, 0.2, 0.3, 0.4, 0.5, 0.6, 0.7, 0.8, 0.9, 1.0}

                LB.SelectedValue = PropertyGrid.Items(e.Item.Name).Value

            ElseIf e.Item.Name = "Epsg" Then

                Dim EditorPropertyGrid = CType(e.Editor, Telerik.WinControls.UI.PropertyGridDropDownListEditor)

                Dim LB As Telerik.WinControls.UI.BaseDropDownListEditorElement = EditorPropertyGrid.EditorElement

                Dim PB As RadElement = LB

                PB.AutoSize = False

                If Not IsNothing(PB.Parent) Then
                    PB.Size = PB.Parent.Size
                End If

                LB.DropDownSizingMode = SizingMode.UpDownAndRightBottom

                ' Projections are listed in their Sequence order. The Display text is shown, and
                ' the Epsg code is the value written back to the property.
                LB.DataSource = Map.MapProjections.OrderBy(Function(MapProjection) MapProjection.Sequence)

                LB.ValueMember = "Epsg"

                LB.DisplayMember = "Display"

                LB.SelectedValue = PropertyGrid.Items(e.Item.Name).Value

            ElseIf e.Item.Name = "DBId" Then

                Dim EditorPropertyGrid = CType(e.Editor, Telerik.WinControls.UI.PropertyGridDropDownListEditor)

                Dim LB As Telerik.WinControls.UI.BaseDropDownListEditorElement = EditorPropertyGrid.EditorElement

                Dim PB As RadElement = LB

                PB.AutoSize = False

                If Not IsNothing(PB.Parent) Then
                    PB.Size = PB.Parent.Size
                End If

                LB.DropDownSizingMode = SizingMode.UpDownAndRightBottom

                ' Only databases flagged DBActive are offered, sorted by their short name. DBId is
                ' the value stored.
                LB.DataSource = GlobalSettings.DBList.Where(Function(DB) DB.DBActive).OrderBy(Function(DB) DB.DBShort)

                LB.ValueMember = "DBId"

                LB.DisplayMember = "DBShort"

                LB.SelectedValue = PropertyGrid.Items(e.Item.Name).Value

            ElseIf e.Item.Name = "EpsgColumn" Or e.Item.Name = "XColumn" Or e.Item.Name = "YColumn" Or e.Item.Name = "ZColumn" Or
                e.Item.Name = "X1Column" Or e.Item.Name = "Y1Column" Or e.Item.Name = "Z1Column" Or
                e.Item.Name = "X2Column" Or e.Item.Name = "Y2Column" Or e.Item.Name = "Z2Column" Or
                e.Item.Name = "ValueColumn" Or e.Item.Name = "WKTColumn" Or e.Item.Name = "LabelColumn" Or
                e.Item.Name = "PointColorColumn" Or e.Item.Name = "LineColorColumn" Or e.Item.Name = "FillColorColumn" Or e.Item.Name = "OutLineColorColumn" Or e.Item.Name = "CategoryColumn" Then

                ' The column choices depend on the layer selected in MapTreeView. If the node's
                ' Tag is not a MapLayer, or the layer has no FeatureDataTable, the editor is left
                ' unbound. If no node is selected, Node.Tag throws and the Catch below reports it.
                Dim Node = MapTreeView.SelectedNode

                If TypeOf (Node.Tag) Is MapLayer Then

                    Dim ML As MapLayer = Node.Tag

                    If Not IsNothing(ML.FeatureDataTable) Then


                        Dim EditorPropertyGrid = CType(e.Editor, Telerik.WinControls.UI.PropertyGridDropDownListEditor)

                        Dim LB As Telerik.WinControls.UI.BaseDropDownListEditorElement = EditorPropertyGrid.EditorElement

                        Dim PB As RadElement = LB

                        PB.AutoSize = False

                        If Not IsNothing(PB.Parent) Then
                            PB.Size = PB.Parent.Size
                        End If

                        LB.DropDownSizingMode = SizingMode.UpDownAndRightBottom

                        ' The list is the layer table's column names, led by an empty entry (see
                        ' GetColumns).
                        LB.DataSource = GetColumns(ML.FeatureDataTable)

                        LB.ValueMember = "Epsg"

                        LB.DisplayMember = "Projection"

                        LB.SelectedValue = PropertyGrid.Items(e.Item.Name).Value

                    End If

                End If

            ElseIf e.Item.Name = "xFormRelationId" Then


                Dim Node = MapTreeView.SelectedNode

                If TypeOf (Node.Tag) Is MapLayer Then

                    Dim ML As MapLayer = Node.Tag

                    ' The form list needs the layer's database metadata, so a layer with no DB
                    ' leaves this editor unbound.
                    If Not IsNothing(ML.DB) Then


                        Dim EditorPropertyGrid = CType(e.Editor, Telerik.WinControls.UI.PropertyGridDropDownListEditor)

                        Dim LB As Telerik.WinControls.UI.BaseDropDownListEditorElement = EditorPropertyGrid.EditorElement

                        Dim PB As RadElement = LB

                        PB.AutoSize = False

                        If Not IsNothing(PB.Parent) Then
                            PB.Size = PB.Parent.Size
                        End If

                        LB.DropDownSizingMode = SizingMode.UpDownAndRightBottom

                        ' DataTable.Select returns the FormRelationTab rows sorted by FormName,
                        ' leaving out rows whose FormName is empty. The FormRelationId of the
                        ' chosen row is stored.
                        LB.DataSource = ML.DB.DBFormat.MetaDB.FormRelationTab.Select("FormName <> ''", "FormName")

                        LB.ValueMember = "FormRelationId"

                        LB.DisplayMember = "FormName"

                        LB.SelectedValue = PropertyGrid.Items(e.Item.Name).Value

                    End If

                End If

            ElseIf e.Item.Name = "Marker" Then

                Dim EditorPropertyGrid = CType(e.Editor, Telerik.WinControls.UI.PropertyGridDropDownListEditor)

                Dim LB As Telerik.WinControls.UI.BaseDropDownListEditorElement = EditorPropertyGrid.EditorElement

                Dim PB As RadElement = LB

                PB.AutoSize = False

                If Not IsNothing(PB.Parent) Then
                    PB.Size = PB.Parent.Size
                End If

                LB.DropDownSizingMode = SizingMode.UpDownAndRightBottom

                ' Marker is used both as the shown text and as the stored value of each MarkerList
                ' entry.
                LB.ValueMember = "Marker"

                LB.DisplayMember = "Marker"

                LB.DataSource = MarkerList.List

                LB.SelectedValue = PropertyGrid.Items(e.Item.Name).Value

            ElseIf e.Item.Name = "Palette" Or e.Item.Name = "PaletteId" Then

                Dim EditorPropertyGrid = CType(e.Editor, Telerik.WinControls.UI.PropertyGridDropDownListEditor)

                Dim LB As Telerik.WinControls.UI.BaseDropDownListEditorElement = EditorPropertyGrid.EditorElement

                Dim PB As RadElement = LB

                PB.AutoSize = False

                If Not IsNothing(PB.Parent) Then
                    PB.Size = PB.Parent.Size
                End If

                LB.DropDownSizingMode = SizingMode.UpDownAndRightBottom

                LB.ValueMember = "PaletteId"

                LB.DisplayMember = "Palette"

                ' Palettes are shown by name, and PaletteId is the value stored.
                LB.DataSource = Map.MapPalettes

                LB.SelectedValue = PropertyGrid.Items(e.Item.Name).Value

            End If

        Catch ex As Exception
            ' Any failure shows the full exception text. The editor keeps whatever setup was done
            ' before the exception.
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Builds the choices for the column drop-downs: an empty entry plus every column name, sorted.
    ''' Example: for columns "X" and "Name", the array starts as {"", "X", "Name"} and is returned
    ''' as {"", "Name", "X"}, because the empty string sorts first.
    ''' </summary>
    Private Function GetColumns(DTab As System.Data.DataTable) As String()

        Try
            Dim I As Integer = 1

            Dim Columns As String()

            ' In VB, ReDim takes an upper bound, so Count + 1 slots are made. Slot 0 holds the
            ' blank entry, and the loop fills slots 1 to Count.
            ReDim Columns(DTab.Columns.Count)

            Columns(0) = ""

            For Each DCol As DataColumn In DTab.Columns

                Columns(I) = DCol.ColumnName

                I = I + 1

            Next

            ' Array.Sort uses the .NET default string comparer, which is not affected by Option
            ' Compare Text.
            Array.Sort(Columns)

            Return Columns

        Catch ex As Exception
            ' On failure, for example when DTab is Nothing, the caller binds Nothing as the list's
            ' data source.
            Return Nothing
        End Try

    End Function

    ''' <summary>
    ''' Fires before PropertyGrid_EditorInitialized and decides which editor class each named item
    ''' gets. Names not listed keep the grid's default editor. The ShapeType branch sets nothing, so
    ''' it also keeps the default.
    ''' </summary>
    Private Sub PropertyGrid_EditorRequired(sender As Object, e As Telerik.WinControls.UI.PropertyGridEditorRequiredEventArgs) Handles PropertyGrid.EditorRequired
        Try

            If e.Item.Name = "Filename" Then
                e.EditorType = GetType(Telerik.WinControls.UI.PropertyGridBrowseEditor)
            ElseIf e.Item.Name = "Epsg" Then
                e.EditorType = GetType(Telerik.WinControls.UI.PropertyGridDropDownListEditor)
            ElseIf e.Item.Name = "DBId" Then
                e.EditorType = GetType(Telerik.WinControls.UI.PropertyGridDropDownListEditor)
            ElseIf e.Item.Name = "ConnectionType" Then
                e.EditorType = GetType(Telerik.WinControls.UI.PropertyGridDropDownListEditor)
            ElseIf e.Item.Name = "ShapeType" Then
            ElseIf e.Item.Name = "Opacity" Then
                e.EditorType = GetType(Telerik.WinControls.UI.PropertyGridDropDownListEditor)
            ElseIf e.Item.Name = "EpsgColumn" Or e.Item.Name = "XColumn" Or e.Item.Name = "YColumn" Or e.Item.Name = "ZColumn" Or
                e.Item.Name = "X1Column" Or e.Item.Name = "Y1Column" Or e.Item.Name = "Z1Column" Or
                e.Item.Name = "X2Column" Or e.Item.Name = "Y2Column" Or e.Item.Name = "Z2Column" Or
                e.Item.Name = "ValueColumn" Or e.Item.Name = "WKTColumn" Or e.Item.Name = "LabelColumn" Or
                e.Item.Name = "PointColorColumn" Or e.Item.Name = "LineColorColumn" Or e.Item.Name = "FillColorColumn" Or e.Item.Name = "OutLineColorColumn" Or e.Item.Name = "CategoryColumn" Then

                ' All column-choosing items share the drop-down editor. Their lists are filled
                ' later from the selected layer's table.
                e.EditorType = GetType(Telerik.WinControls.UI.PropertyGridDropDownListEditor)

            ElseIf e.Item.Name = "xFormRelationId" Then
                e.EditorType = GetType(Telerik.WinControls.UI.PropertyGridDropDownListEditor)
            ElseIf e.Item.Name = "Marker" Then
                e.EditorType = GetType(Telerik.WinControls.UI.PropertyGridDropDownListEditor)
            ElseIf e.Item.Name = "Palette" Then
                e.EditorType = GetType(Telerik.WinControls.UI.PropertyGridDropDownListEditor)
            End If

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub

    ''' <summary>
    ''' Below 400 px the value column gets half the width. At 400 px and above, the name column
    ''' stays at 150 px and the value column gets the rest. Example: width 300 gives 150, and width
    ''' 600 gives 450.
    ''' </summary>
    Private Sub PropertyGrid_Resize(sender As Object, e As EventArgs) Handles PropertyGrid.Resize
        If PropertyGrid.Width < 400 Then
            PropertyGrid.PropertyGridElement.PropertyTableElement.ValueColumnWidth = PropertyGrid.Width / 2
        Else
            PropertyGrid.PropertyGridElement.PropertyTableElement.ValueColumnWidth = PropertyGrid.Width - 150
        End If
    End Sub

#End Region

#Region "Common functions"

    ''' <summary>
    ''' Compares only the top-level nodes directly, and only when both values are Guids or both are
    ''' Strings. A value of any other type never matches at this level. Each node's descendants are
    ''' searched before moving to the next sibling, so the first match in that order is returned.
    ''' </summary>
    Public Function FindNode(NodeValue As Object) As RadTreeNode
        ' Iterate through the children of the Nodes
        ' collection of the treeView.

        Try

            For Each node As RadTreeNode In MapTreeView.Nodes
                ' Both TypeOf tests are evaluated, because "And" does not short-circuit. Because
                ' the values are typed As Object, the "=" is resolved at run time, and under
                ' Option Compare Text string values match regardless of case.
                If TypeOf (node.Value) Is Guid And TypeOf (NodeValue) Is Guid Then
                    If node.Value = NodeValue Then
                        Return node
                    End If
                ElseIf TypeOf (node.Value) Is String And TypeOf (NodeValue) Is String Then
                    If node.Value = NodeValue Then
                        Return node
                    End If
                End If
                ' If this is not the right node, call the 
                ' FindNode function recursively using each 
                ' childNode.
                Dim resultNode As RadTreeNode = FindNode(node, NodeValue)
                If Not IsNothing(resultNode) Then
                    Return resultNode
                End If
            Next

            ' If the node was not found in the Nodes collection,
            ' this return statement will be reached, and nothing
            ' will be returned.
            Return Nothing

        Catch ex As Exception
            ' An error returns Nothing, just as a failed search does, so callers see both cases
            ' the same way. Only the message box tells them apart.
            MsgBox(ex.ToString)
            Return Nothing
        End Try

    End Function

#End Region


End Class
