' Publishes the current form's data table as a layer on a map. The user picks a map, a layer group
' and a layer name, and the geometry, projection and label columns are guessed from the table's
' column names. The constructor reads the shared form context from GlobalSettings.cFormData and
' sets Loading while FormInit binds every combo box, then fills default group and layer names.
' Choosing a map rebuilds Map and the group list, choosing a group refills the layer list and
' enables or disables the geometry controls, and the shape type decides which column boxes apply.
' bAdd_Click finds or opens the matching FormMap, finds, creates or copies a template group and
' layer, saves the map and refreshes the display. Option Compare Text makes every string
' comparison here ignore case, such as Sys.Setup = "DK" and the empty-column checks.
Option Compare Text

Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports DBUtilities.dbMisc
Imports SystemUtilities2
Imports MapUtilities2

Public Class FormAddLayer

    'Variables
    Private Sys As sysDefinition
    ''' <summary>
    ''' Nothing when the form has no page; the default layer name then falls back to the form name.
    ''' </summary>
    Private FormPage As FormPage3
    Private FormData As FormData
    ''' <summary>
    ''' Map window that receives the layer: an open window showing the selected map, or a new one
    ''' created in bAdd_Click.
    ''' </summary>
    Private FormMap As FormMap
    Private DTab As DataTable
    Private DataRow As DataRow
    Private ParentRows As List(Of DataRow)
    ''' <summary>
    ''' Rebuilt on every map selection to feed the projection and group lists; bAdd_Click replaces
    ''' it with the map window's own Map, so the changes go to the map that is displayed.
    ''' </summary>
    Private Map As Map
    ''' <summary>
    ''' True only while the constructor runs, so the group handler does not react to the bindings
    ''' made during setup.
    ''' </summary>
    Private Loading As Boolean

    ''' <summary>
    ''' Setup errors are shown in a message box instead of being raised, so the form can still open
    ''' with some boxes unfilled.
    ''' </summary>
    Public Sub New(Sys As sysDefinition)

        Try
            ' This call is required by the designer.
            InitializeComponent()
            ' Set before anything is bound, so MapGroupList_SelectedValueChanged, fired while
            ' FormInit binds the lists, returns early and does not overwrite the group and layer
            ' names filled in below.
            Loading = True
            Me.Sys = Sys

            ' Indsæt de efterfølgende kodelinier efter kaldet til InitializeComponent().
            Language()

            ' General Settings
            FormData = GlobalSettings.cFormData
            FormPage = FormData.FormPage
            DTab = FormData.DTab
            DataRow = FormData.DataRow
            ParentRows = FormData.ParentRows

            ' Init Form
            FormInit()
            ' The default group name is the database short name; bAdd_Click looks groups up by
            ' this text, so a name that matches no group creates a new group.
            MapGroupList.Text = FormData.DB.DBShort
            MapGroupName.Text = FormData.DB.DBShort
            If IsNothing(FormPage) Then
                MapLayerList.Text = FormData.metaForm.FormName
            Else
                ' With a page, the default layer name comes from the page's folder path for this
                ' form instead of the bare form name.
                MapLayerList.Text = FormPage.FolderPath(FormData, FormData.metaForm.FormName)
            End If
            MapLayerName.Text = MapLayerList.Text

            Loading = False
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub


    ''' <summary>
    ''' Sys.Setup "DK" selects Danish captions and any other value selects English; under Option
    ''' Compare Text "dk" also matches.
    ''' </summary>
    Private Sub Language()

        If Sys.Setup = "DK" Then
            Text = "Tilføj Data til Kort"
            lblMap.Text = "Kort:"
            lblMapGroupList.Text = "Laggruppe - Liste:"
            lblMapGroupName.Text = "Laggruppe:"
            lblMapLayerList.Text = "Lag - List:"
            lblMapLayerName.Text = "Lag:"
            lblShapeType.Text = "Geometri Type:"
            lblEpsgList.Text = "Projektion:"
            lblEpsgColumn.Text = "Projektion Kolonne:"
            lblX1Column.Text = "X Kolonne 1:"
            lblY1Column.Text = "Y Kolonne 1:"
            lblX2Column.Text = "X Kolonne 2:"
            lblY2Column.Text = "Y Kolonne 2:"
            lblWKTColumn.Text = "WKT Kolonne:"
            LblValueColumn.Text = "Værdi Kolonne:"
            LblValueScale.Text = "Skala:"
            lblLabelColumn.Text = "Label Kolonne:"
            bAdd.Text = "Tilføj"
            bExit.Text = "Exit"
        Else
            Text = "Add Data to Map"
            lblMap.Text = "Map:"
            lblMapGroupList.Text = "Map Group - List:"
            lblMapGroupName.Text = "Map Group:"
            lblMapLayerList.Text = "Map Layer - List:"
            lblMapLayerName.Text = "Map Layer:"
            lblShapeType.Text = "Shape Type:"
            lblEpsgList.Text = "Projection:"
            lblEpsgColumn.Text = "Projection Column:"
            lblX1Column.Text = "X Column 1:"
            lblY1Column.Text = "Y Column 1:"
            lblX2Column.Text = "X Column 2:"
            lblY2Column.Text = "Y Column 2:"
            lblWKTColumn.Text = "WKT Column:"
            LblValueColumn.Text = "Value Column:"
            LblValueScale.Text = "Scale:"
            lblLabelColumn.Text = "Label Column:"
            bAdd.Text = "Add"
            bExit.Text = "Exit"
        End If
        ' When the form is hosted in a dock window, the host's caption follows the form title.
        If IsNothing(Parent) = False Then Parent.Text = Text

    End Sub

    ''' <summary>
    ''' Binds all combo boxes and then preselects likely columns by testing the table for known
    ''' column names in a fixed priority order, where the first match in each chain wins. The empty
    ''' Catch ends the method silently at the first error and leaves the later defaults unset.
    ''' </summary>
    Public Sub FormInit()

        'Variables
        Dim Count As Integer
        Dim SQLMap As String
        Dim MapTab As DataTable
        Dim ShapeType As DataTable
        Dim ValueScale As DataTable
        ' Projection selected when no projection column yields a value in the first rows.
        Dim Epsg_Value As Integer = 25832
        Dim ValueField As String = ""

        Try

            'Sql for Map Combobox
            SQLMap = "SELECT * FROM Maps ORDER BY Sequence, MapName"
            MapTab = New DBUtilities.dbTable(Sys.ConnectMap, SQLMap, "Maps", False, False, "", Nothing).DataTable
            ' Binding and preselecting MapList raises MapList_SelectedValueChanged, which binds
            ' EpsgList to the map's projections; the EpsgList selection further down depends on
            ' that having happened first.
            MapList.DataSource = MapTab
            MapList.ValueMember = "MapId"
            MapList.DisplayMember = "MapName"
            ' Preselects the map of the current map window, if there is one.
            If IsNothing(GlobalSettings.cFormMap) = False Then
                MapList.SelectedValue = GlobalSettings.cFormMap.Map.MapId
            End If

            'Shape Type Combobox
            ShapeType = New DataTable
            ShapeType.Columns.Add("Type", GetType(Integer))
            ShapeType.Columns.Add("Description", GetType(String))
            ' Type codes 1 to 4 are read back by ShapeType_SelectedValueChanged and bAdd_Click; 1
            ' is point or WKT, 2 line, 3 rectangle, 4 circle.
            If Sys.Setup = "DK" Then
                AddDataRow(ShapeType, 1, "Punkt / WKT")
                AddDataRow(ShapeType, 2, "Linie")
                AddDataRow(ShapeType, 3, "Firkant")
                AddDataRow(ShapeType, 4, "Cirkel")
            Else
                AddDataRow(ShapeType, 1, "Point / WKT")
                AddDataRow(ShapeType, 2, "Line")
                AddDataRow(ShapeType, 3, "Rectangle")
                AddDataRow(ShapeType, 4, "Circle")
            End If
            Me.ShapeType.DataSource = ShapeType
            Me.ShapeType.ValueMember = "Type"
            Me.ShapeType.DisplayMember = "Description"

            'ValueScale Combobox
            ValueScale = New DataTable
            ' 28 scale factors in 1-2-5 steps from 0.00001 to 10000; bAdd_Click stores the chosen
            ' one as the circle layer's ValueScale.
            ValueScale.Columns.Add("Scale", GetType(Double))
            AddDataRow(ValueScale, 0.00001)
            AddDataRow(ValueScale, 0.00002)
            AddDataRow(ValueScale, 0.00005)
            AddDataRow(ValueScale, 0.0001)
            AddDataRow(ValueScale, 0.0002)
            AddDataRow(ValueScale, 0.0005)
            AddDataRow(ValueScale, 0.001)
            AddDataRow(ValueScale, 0.002)
            AddDataRow(ValueScale, 0.005)
            AddDataRow(ValueScale, 0.01)
            AddDataRow(ValueScale, 0.02)
            AddDataRow(ValueScale, 0.05)
            AddDataRow(ValueScale, 0.1)
            AddDataRow(ValueScale, 0.2)
            AddDataRow(ValueScale, 0.5)
            AddDataRow(ValueScale, 1)
            AddDataRow(ValueScale, 2)
            AddDataRow(ValueScale, 5)
            AddDataRow(ValueScale, 10)
            AddDataRow(ValueScale, 20)
            AddDataRow(ValueScale, 50)
            AddDataRow(ValueScale, 100)
            AddDataRow(ValueScale, 200)
            AddDataRow(ValueScale, 500)
            AddDataRow(ValueScale, 1000)
            AddDataRow(ValueScale, 2000)
            AddDataRow(ValueScale, 5000)
            AddDataRow(ValueScale, 10000)
            Me.ValueScale.DataSource = ValueScale
            Me.ValueScale.ValueMember = "Scale"

            'Comboboxes for Columns
            Me.EpsgColumn.DataSource = GetColumns(FormData.DTab)
            Me.X1Column.DataSource = GetColumns(FormData.DTab)
            Me.Y1Column.DataSource = GetColumns(FormData.DTab)
            Me.X2Column.DataSource = GetColumns(FormData.DTab)
            Me.Y2Column.DataSource = GetColumns(FormData.DTab)
            Me.WKTColumn.DataSource = GetColumns(FormData.DTab)
            Me.ValueColumn.DataSource = GetColumns(FormData.DTab)
            Me.LabelColumn.DataSource = GetColumns(FormData.DTab)

            'Set Epsg Column
            If DTab.Columns.Contains("CSys") Then
                ValueField = "CSys"
            ElseIf DTab.Columns.Contains("CSys1") Then
                ValueField = "CSys1"
            ElseIf DTab.Columns.Contains("CSys2") Then
                ValueField = "CSys2"
            ElseIf DTab.Columns.Contains("Projection") Then
                ValueField = "Projection"
            ElseIf DTab.Columns.Contains("Projection1") Then
                ValueField = "Projection1"
            ElseIf DTab.Columns.Contains("Projection2") Then
                ValueField = "Projection2"
            Else
                ValueField = ""
            End If
            ' Only the first 10 rows are read, and the last non-null value among them wins.
            ' Example: values in rows 3 and 7 give row 7's value, and a value in row 12 is never
            ' reached.
            If ValueField <> "" Then
                Count = 0
                For Each DRow As DataRow In DTab.Rows
                    Count += 1
                    If Count > 10 Then Exit For
                    If IsDBNull(DRow.Item(ValueField)) = False Then
                        ' The cell is converted implicitly to Integer; a value that is not numeric
                        ' throws, and the empty Catch then skips every later default.
                        Epsg_Value = DRow.Item(ValueField)
                    End If
                Next
                ' UCase is needed because GetColumns lists the names in upper case while "CSys" is
                ' mixed case.
                Me.EpsgColumn.SelectedValue = UCase(ValueField)
            End If

            'Set Epsg List
            Me.EpsgList.SelectedValue = Epsg_Value

            'Set X1, Y1 
            If DTab.Columns.Contains("X") And DTab.Columns.Contains("Y") Then
                Me.X1Column.SelectedValue = "X"
                Me.Y1Column.SelectedValue = "Y"
            ElseIf DTab.Columns.Contains("X1") And DTab.Columns.Contains("Y1") Then
                Me.X1Column.SelectedValue = "X1"
                Me.Y1Column.SelectedValue = "Y1"
            ElseIf DTab.Columns.Contains("XUTM32EUREF89") And DTab.Columns.Contains("YUTM32EUREF89") Then
                Me.X1Column.SelectedValue = "XUTM32EUREF89"
                Me.Y1Column.SelectedValue = "YUTM32EUREF89"
            ElseIf DTab.Columns.Contains("LATITUDE") And DTab.Columns.Contains("LONGITUDE") Then
                Me.X1Column.SelectedValue = "LONGITUDE"
                Me.Y1Column.SelectedValue = "LATITUDE"
            ElseIf DTab.Columns.Contains("LATITUDE1") And DTab.Columns.Contains("LONGITUDE1") Then
                Me.X1Column.SelectedValue = "LONGITUDE1"
                Me.Y1Column.SelectedValue = "LATITUDE1"
            ElseIf DTab.Columns.Contains("EAST") And DTab.Columns.Contains("NORTH") Then
                Me.X1Column.SelectedValue = "EAST"
                Me.Y1Column.SelectedValue = "NORTH"
            ElseIf DTab.Columns.Contains("EAST1") And DTab.Columns.Contains("NORTH1") Then
                Me.X1Column.SelectedValue = "EAST1"
                Me.Y1Column.SelectedValue = "NORTH1"
            ElseIf DTab.Columns.Contains("NODEE") And DTab.Columns.Contains("NODES") Then
                Me.X1Column.SelectedValue = "NODEE"
                Me.Y1Column.SelectedValue = "NODES"
            ElseIf DTab.Columns.Contains("E") And DTab.Columns.Contains("N") Then
                Me.X1Column.SelectedValue = "E"
                Me.Y1Column.SelectedValue = "N"
            Else
                ' "" selects the blank entry that GetColumns puts first in every column list.
                Me.X1Column.SelectedValue = ""
                Me.Y1Column.SelectedValue = ""
            End If

            'Set X2, Y2 
            If DTab.Columns.Contains("X2") And DTab.Columns.Contains("Y2") Then
                Me.X2Column.SelectedValue = "X2"
                Me.Y2Column.SelectedValue = "Y2"
            ElseIf DTab.Columns.Contains("LATITUDE2") And DTab.Columns.Contains("LONGITUDE2") Then
                Me.X2Column.SelectedValue = "LONGITUDE2"
                Me.Y2Column.SelectedValue = "LATITUDE2"
            ElseIf DTab.Columns.Contains("EAST2") And DTab.Columns.Contains("NORTH2") Then
                Me.X2Column.SelectedValue = "EAST2"
                Me.Y2Column.SelectedValue = "NORTH2"
            ElseIf DTab.Columns.Contains("E2") And DTab.Columns.Contains("N2") Then
                Me.X2Column.SelectedValue = "E2"
                Me.Y2Column.SelectedValue = "N2"
            Else
                Me.X2Column.SelectedValue = ""
                Me.Y2Column.SelectedValue = ""
            End If

            'Set Shape Type and Coordinates
            If DTab.Columns.Contains("XI1") AndAlso DTab.Columns.Contains("YI1") AndAlso DTab.Columns.Contains("XI2") AndAlso DTab.Columns.Contains("YI2") Then
                Me.X1Column.SelectedValue = "XI1"
                Me.Y1Column.SelectedValue = "YI1"
                Me.X2Column.SelectedValue = "XI2"
                Me.Y2Column.SelectedValue = "YI2"
                Me.ShapeType.SelectedValue = 3
            ElseIf DTab.Columns.Contains("CX1") AndAlso DTab.Columns.Contains("CY1") AndAlso DTab.Columns.Contains("CX2") AndAlso DTab.Columns.Contains("CY2") Then
                Me.X1Column.SelectedValue = "CX1"
                Me.Y1Column.SelectedValue = "CY1"
                Me.X2Column.SelectedValue = "CX2"
                Me.Y2Column.SelectedValue = "CY2"
                Me.ShapeType.SelectedValue = 3
            End If

            'Set WKT Column
            If DTab.Columns.Contains("WKT") Then
                Me.WKTColumn.SelectedValue = "WKT"
            ElseIf DTab.Columns.Contains("GOBJ") Then
                Me.WKTColumn.SelectedValue = "GOBJ"
            Else
                Me.WKTColumn.SelectedValue = ""
            End If

            'Set Label Column
            If DTab.Columns.Contains("POINTNO") Then
                Me.LabelColumn.SelectedValue = "POINTNO"
            ElseIf DTab.Columns.Contains("ALIGNMENT") Then
                Me.LabelColumn.SelectedValue = "ALIGNMENT"
            ElseIf DTab.Columns.Contains("AREA") Then
                Me.LabelColumn.SelectedValue = "AREA"
            ElseIf DTab.Columns.Contains("PROJECTNO") Then
                Me.LabelColumn.SelectedValue = "PROJECTNO"
            ElseIf DTab.Columns.Contains("BOREHOLENO") Then
                Me.LabelColumn.SelectedValue = "BOREHOLENO"
            ElseIf DTab.Columns.Contains("PLANTNAME") Then
                Me.LabelColumn.SelectedValue = "PLANTNAME"
            ElseIf DTab.Columns.Contains("LOKALITET") Then
                Me.LabelColumn.SelectedValue = "LOKALITET"
            Else
                Me.LabelColumn.SelectedValue = ""
            End If

        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Returns the table's column names in upper case plus a leading blank entry, sorted. Example:
    ''' columns b, A, c give "", "A", "B", "C". Returns Nothing if anything fails.
    ''' </summary>
    Private Function GetColumns(DTab As DataTable) As String()

        Dim Columns As String()
        Dim Sequence As Integer = 1

        Try
            ' ReDim takes the upper bound, so Count columns give Count + 1 slots, and slot 0 holds
            ' the blank entry.
            ReDim Columns(DTab.Columns.Count)
            Columns(0) = ""
            For Each DCol As DataColumn In DTab.Columns
                Columns(Sequence) = UCase(DCol.ColumnName)
                Sequence += 1
            Next
            ' Sorting keeps "" first, since an empty string sorts before any name.
            Array.Sort(Columns)
            GetColumns = Columns
        Catch ex As Exception
            GetColumns = Nothing
        End Try

    End Function

    ''' <summary>
    ''' Loads the chosen map, binds its projections to EpsgList and lists the groups that a layer
    ''' can be added to.
    ''' </summary>
    Private Sub MapList_SelectedValueChanged(sender As Object, e As EventArgs) Handles MapList.SelectedValueChanged

        Try
            Dim MapId As Guid = MapList.SelectedItem.DataBoundItem("MapId")
            Map = New Map(Sys.ConnectMap, MapId, GlobalSettings.DBList, Sys)
            EpsgList.DataSource = Map.MapProjections
            EpsgList.ValueMember = "Epsg"
            EpsgList.DisplayMember = "Display"
            ' Sorts background groups first, ordinary groups next and template groups last, each
            ' tier by Sequence. Example: background (5), template (1), ordinary (3) sort to
            ' background, ordinary, template.
            Map.MapGroups.Sort(Function(Group1, Group2)
                                   If Group1.Background And Group2.Background Then Return Group1.Sequence.CompareTo(Group2.Sequence)
                                   If Group1.Background And Not Group2.Background Then Return -1
                                   If Not Group1.Background And Group2.Background Then Return 1
                                   If Group1.Template And Group2.Template Then Return Group1.Sequence.CompareTo(Group2.Sequence)
                                   If Group1.Template And Not Group2.Template Then Return 1
                                   If Not Group1.Template And Group2.Template Then Return -1
                                   Return Group1.Sequence.CompareTo(Group2.Sequence)
                               End Function)
            ' Hidden and background groups are left out of the choices; the query takes the order
            ' from the sort above.
            MapGroupList.DataSource = From MapGroup As MapGroup In Map.MapGroups Where MapGroup.Hidden = False And MapGroup.Background = False
            MapGroupList.ValueMember = "GroupId"
            MapGroupList.DisplayMember = "GroupNameList"
        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Shows the chosen group's name and layers and locks or unlocks the layer settings depending
    ''' on whether the group is a template.
    ''' </summary>
    Private Sub MapGroupList_SelectedValueChanged(sender As Object, e As EventArgs) Handles MapGroupList.SelectedValueChanged

        Dim MapGroup As MapGroup

        Try
            ' Ignored during construction so the default names set in the constructor survive the
            ' initial bindings.
            If Loading Then Exit Sub
            MapGroup = MapGroupList.SelectedItem.DataBoundItem
            MapGroupName.Text = MapGroup.GroupName
            MapLayerList.DataSource = From MapLayer As MapLayer In MapGroup.MapLayers Order By MapLayer.Sequence
            MapLayerList.ValueMember = "LayerId"
            MapLayerList.DisplayMember = "DisplayName"
            ' A template group is copied as a whole in bAdd_Click and takes its parameters from
            ' the current row, so none of the layer or geometry settings apply and all are
            ' disabled.
            If MapGroup.Template = True Then
                lblMapLayerList.Enabled = False
                MapLayerList.Enabled = False
                lblMapLayerName.Enabled = False
                MapLayerName.Enabled = False
                lblShapeType.Enabled = False
                ShapeType.Enabled = False
                lblEpsgList.Enabled = False
                EpsgList.Enabled = False
                lblEpsgColumn.Enabled = False
                EpsgColumn.Enabled = False
                lblX1Column.Enabled = False
                X1Column.Enabled = False
                lblY1Column.Enabled = False
                Y1Column.Enabled = False
                lblX2Column.Enabled = False
                X2Column.Enabled = False
                lblY2Column.Enabled = False
                Y2Column.Enabled = False
                lblWKTColumn.Enabled = False
                WKTColumn.Enabled = False
                LblValueColumn.Enabled = False
                ValueColumn.Enabled = False
                LblValueScale.Enabled = False
                ValueScale.Enabled = False
                lblLabelColumn.Enabled = False
                LabelColumn.Enabled = False
            Else
                lblMapLayerList.Enabled = True
                MapLayerList.Enabled = True
                lblMapLayerName.Enabled = True
                MapLayerName.Enabled = True
                lblShapeType.Enabled = True
                ShapeType.Enabled = True
                lblEpsgList.Enabled = True
                EpsgList.Enabled = True
                lblEpsgColumn.Enabled = True
                EpsgColumn.Enabled = True
                lblX1Column.Enabled = True
                X1Column.Enabled = True
                lblY1Column.Enabled = True
                Y1Column.Enabled = True
                lblX2Column.Enabled = True
                X2Column.Enabled = True
                lblY2Column.Enabled = True
                Y2Column.Enabled = True
                lblWKTColumn.Enabled = True
                WKTColumn.Enabled = True
                LblValueColumn.Enabled = True
                ValueColumn.Enabled = True
                LblValueScale.Enabled = True
                ValueScale.Enabled = True
                lblLabelColumn.Enabled = True
                LabelColumn.Enabled = True
                ' Everything was just enabled, so the shape type handler runs again to disable the
                ' boxes that the current type does not use.
                ShapeType_SelectedValueChanged(sender, e)
            End If
        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Closes either the form itself or the dock window hosting it.
    ''' </summary>
    Private Sub bExit_Click(sender As Object, e As EventArgs) Handles bExit.Click

        If IsNothing(Parent) Then
            Close()
        Else
            CType(Parent, Telerik.WinControls.UI.Docking.HostWindow).Close()
        End If

    End Sub

    ''' <summary>
    ''' Adds the form's data to the chosen map, then shows the result. The group and layer are
    ''' looked up by the list boxes' text, so typed names create new entries. Any exception is
    ''' swallowed and leaves the form open.
    ''' </summary>
    Private Sub bAdd_Click(sender As Object, e As EventArgs) Handles bAdd.Click

        'Variables
        Dim MapGroup As MapGroup
        Dim MapLayer As MapLayer
        Dim MapId As Guid
        Dim obj As Object
        Dim Node As Telerik.WinControls.UI.RadTreeNode
        Dim IsOpen As Boolean = False
        Dim IsNew As Boolean = False


        Try
            'Get Selected Map
            MapId = MapList.SelectedValue
            ' Looks for an already open map window showing the selected map; FormMap may point at
            ' a non-matching window after the loop, but that is replaced below when nothing
            ' matched.
            For Each DockWin As Telerik.WinControls.UI.Docking.DockWindow In GlobalSettings.cFormMain.DockMain.DockWindows
                If DockWin.HasChildren Then
                    obj = DockWin.Controls(0)
                    If TypeOf obj Is FormMap Then
                        FormMap = obj
                        If FormMap.Map.MapId = MapId Then
                            IsOpen = True
                            Exit For
                        End If
                    End If
                End If
            Next
            ' No matching window: creates one and docks it as a fill document.
            If IsOpen = False Then
                FormMap = New FormMap(Sys, MapId)
                Dim Wnd As Telerik.WinControls.UI.Docking.HostWindow = GlobalSettings.cFormMain.DockMain.DockControl(FormMap, Telerik.WinControls.UI.Docking.DockPosition.Fill, Telerik.WinControls.UI.Docking.DockType.Document)
                Wnd.Margin = New Padding(0)
                Wnd.DefaultFloatingSize = FormUtilities.FormResize(Me, New System.Drawing.Size(800, 600))
            End If

            'Get Selected Map and Get Map Group
            Map = FormMap.Map
            MapGroup = Map.MapGroups.Find(MapGroup.FindByGroupName(MapGroupList.Text))
            If IsNothing(MapGroup) Then
                MapGroup = New MapGroup(Map)
                ' A new group gets Sequence 2 and the typed name.
                MapGroup.Sequence = 2
                MapGroup.GroupName = MapGroupList.Text
                Map.MapGroups.Add(MapGroup)
            ElseIf MapGroup.Template Then
                Dim CopyMapGroupDataSet As New MapGroupDataSet(Map.ConnectMap, MapGroup.GroupId)
                Dim NewGroupId = CopyMapGroupDataSet.Copy
                Map.MapDataSet.LoadDataMapId(Map.MapId, Sys.Setup)
                Map.LoadMapObject()
                'Load Selected Map
                MapGroup = Map.MapGroups.Find(MapGroup.FindByGroupId(NewGroupId))
                MapGroup.DBId = FormData.DB.DBId
                MapGroup.Connect = FormData.DB.Connect
                ' The copy is pointed at this form's database and filled with parameters from the
                ' current row.
                MapGroup.GetParameters(DataRow)
            End If
            ' Makes the group visible and saves it before layers are added.
            MapGroup.Visible = True
            MapGroup.Save()

            'Add new Map Layer to Map Group
            IsNew = False
            ' Reuses a layer with the same name in the group; only when none exists is a new one
            ' created.
            MapLayer = MapGroup.MapLayers.Find(MapLayer.FindByLayerName(MapLayerList.Text))
            If IsNothing(MapLayer) Then
                ' New layers get a fresh id, the form relation id and the selected projection.
                MapLayer = New MapLayer(MapGroup, Guid.NewGuid, MapLayerList.Text, FormData.metaFormRelation.FormRelationId, EpsgList.SelectedValue)
                MapGroup.MapLayers.Add(MapLayer)
                ' Added to both the group's and the map's layer lists, so the map sees the layer
                ' without reloading.
                Map.MapLayers.Add(MapLayer)
                MapLayer.Sequence = 100
                IsNew = True
            End If
            ' The layer queries the same database and SQL as the form, so it shows the form's
            ' current selection.
            MapLayer.DBId = FormData.DB.DBId
            MapLayer.Connect = FormData.DB.Connect
            MapLayer.SQL = FormData.SQLSelect
            ' Labels are only configured when a label column is chosen; otherwise existing label
            ' settings are left as they are.
            If LabelColumn.SelectedValue <> "" Then
                MapLayer.LabelColumn = LabelColumn.SelectedValue
                MapLayer.LabelActive = True
                MapLayer.LabelPosition = MapUtilities2.MapLayer.Anchor.MiddleCenter
                MapLayer.LabelOffset = 2
            End If
            MapLayer.Visible = True
            MapLayer.Active = True
            MapLayer.EpsgColumn = EpsgColumn.SelectedValue
            ' Point/WKT (1) and circle (4) use the single X/Y columns, while line (2) and
            ' rectangle (3) use the two X/Y pairs. Each branch names the feature table after the
            ' layer id.
            If ShapeType.SelectedValue = 1 Then
                MapLayer.ShapeType = ShapeType.SelectedValue
                MapLayer.XColumn = X1Column.SelectedValue
                MapLayer.YColumn = Y1Column.SelectedValue
                MapLayer.WKTColumn = WKTColumn.SelectedValue
                MapLayer.FeatureDataTable.TableName = MapLayer.LayerId.ToString
            ElseIf ShapeType.SelectedValue = 2 Then
                MapLayer.ShapeType = ShapeType.SelectedValue
                MapLayer.X1Column = X1Column.SelectedValue
                MapLayer.Y1Column = Y1Column.SelectedValue
                MapLayer.X2Column = X2Column.SelectedValue
                MapLayer.Y2Column = Y2Column.SelectedValue
                MapLayer.FeatureDataTable.TableName = MapLayer.LayerId.ToString
            ElseIf ShapeType.SelectedValue = 3 Then
                MapLayer.ShapeType = ShapeType.SelectedValue
                MapLayer.X1Column = X1Column.SelectedValue
                MapLayer.Y1Column = Y1Column.SelectedValue
                MapLayer.X2Column = X2Column.SelectedValue
                MapLayer.Y2Column = Y2Column.SelectedValue
                MapLayer.FeatureDataTable.TableName = MapLayer.LayerId.ToString
            ElseIf ShapeType.SelectedValue = 4 Then
                MapLayer.ShapeType = ShapeType.SelectedValue
                MapLayer.XColumn = X1Column.SelectedValue
                MapLayer.YColumn = Y1Column.SelectedValue
                MapLayer.ValueColumn = ValueColumn.SelectedValue
                MapLayer.ValueScale = ValueScale.SelectedValue
                MapLayer.FeatureDataTable.TableName = MapLayer.LayerId.ToString
            End If
            ' Default labelling is applied only to new layers, so reused layers keep their own
            ' label settings.
            If IsNew Then MapLayer.DefaultLabel()
            ' The layer row is updated before Map.Save so the save includes these settings.
            MapLayer.UpdateRow()
            Map.Save()

            'Update Map Display
            MapLayer.LoadLayer()
            FormMap.LoadMapTree()

            'Select Created Item in Map Tree
            Node = FormMap.FindNode(MapLayer.LayerId)
            If IsNothing(Node) = False Then
                Node.Selected = True
            End If

            'Zoom to Layer
            MapLayer.Zoom()

            'Refresh Map Box
            FormMap.MapBox.Refresh()

            'Activate Form
            For Each DockWin As Telerik.WinControls.UI.Docking.DockWindow In GlobalSettings.cFormMain.DockMain.DockWindows
                If DockWin.HasChildren Then
                    obj = DockWin.Controls(0)
                    If TypeOf obj Is FormMap Then
                        GlobalSettings.cFormMain.DockMain.ActivateWindow(DockWin)
                        DockWin.Select()
                        Exit For
                    End If
                End If
            Next

            'Close Form
            If IsNothing(Parent) Then
                Close()
            Else
                CType(Parent, Telerik.WinControls.UI.Docking.HostWindow).Close()
            End If

        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Enables only the column boxes that the selected shape type uses; each branch sets all seven
    ''' boxes, so switching types never leaves stale states.
    ''' </summary>
    Private Sub ShapeType_SelectedValueChanged(sender As Object, e As EventArgs) Handles ShapeType.SelectedValueChanged

        Try
            Dim MapGroup As MapGroup = MapGroupList.SelectedItem.DataBoundItem
            ' For a template group nothing is changed, so the boxes disabled by the group handler
            ' stay disabled.
            If MapGroup.Template Then
            ElseIf ShapeType.SelectedValue = 1 Then
                X1Column.Enabled = True
                Y1Column.Enabled = True
                X2Column.Enabled = False
                Y2Column.Enabled = False
                ValueColumn.Enabled = False
                ValueScale.Enabled = False
                WKTColumn.Enabled = True
            ElseIf ShapeType.SelectedValue = 2 Then
                X1Column.Enabled = True
                Y1Column.Enabled = True
                X2Column.Enabled = True
                Y2Column.Enabled = True
                ValueColumn.Enabled = True
                ValueScale.Enabled = True
                WKTColumn.Enabled = False
            ElseIf ShapeType.SelectedValue = 3 Then
                X1Column.Enabled = True
                Y1Column.Enabled = True
                X2Column.Enabled = True
                Y2Column.Enabled = True
                ValueColumn.Enabled = False
                ValueScale.Enabled = False
                WKTColumn.Enabled = False
            ElseIf ShapeType.SelectedValue = 4 Then
                X1Column.Enabled = True
                Y1Column.Enabled = True
                X2Column.Enabled = False
                Y2Column.Enabled = False
                ValueColumn.Enabled = True
                ValueScale.Enabled = True
                WKTColumn.Enabled = False
            End If
        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Copies the chosen layer's name into the name box.
    ''' </summary>
    Private Sub MapLayerList_SelectedValueChanged(sender As Object, e As EventArgs) Handles MapLayerList.SelectedValueChanged

        Try
            Dim MapLayer As MapLayer
            MapLayer = MapLayerList.SelectedItem.DataBoundItem
            MapLayerName.Text = MapLayer.LayerName
        Catch ex As Exception
        End Try

    End Sub

End Class
