' Builds and reads back the Telerik property grid's contents for the chart-definition objects
' shown in ChartTreeView. Each object type gets a builder that copies its fields into a
' RadPropertyStore under fixed item names and numbered categories. A matching reader copies the
' same names back into the object and saves it. Save picks the reader by the type held in the
' selected node's Tag. The grid must still show the store built for that same node, because every
' reader looks items up by the exact names its builder used.
Imports System.Drawing.Drawing2D
Imports System.Web
Imports System.Windows.Forms.VisualStyles.VisualStyleElement
Imports ChartUtilities2
Imports Telerik.WinControls
Imports Telerik.WinControls.Data
Imports Telerik.WinControls.Enumerations
Imports Telerik.WinControls.Export
Imports Telerik.WinControls.UI
Imports Telerik.WinControls.UI.Docking

Partial Public Class FormChart
  Inherits RadForm

  ''' <summary>
  ''' Writes the grid's edited values back into whichever object the selected tree node carries,
  ''' then refreshes that node's caption and, for most types, its checkbox. With no selected node,
  ''' reading TreeNode.Tag throws and the exception text is shown in a message box.
  ''' PropertyGrid.SelectedObject is passed as a RadPropertyStore, so the grid must be holding a
  ''' store, not some other object. A Tag of any other type changes nothing but still reaches
  ''' ColorNodes.
  ''' </summary>
  Public Sub Save()    'Propertygrid Save

    Try

      Dim TreeNode As RadTreeNode
      TreeNode = ChartTreeView.SelectedNode

      If TypeOf TreeNode.Tag Is Chart Then
        Dim Chart As Chart = TreeNode.Tag
        ' ApplyDefault runs before the grid values are copied in, so any field present in the
        ' store ends up with the grid's value rather than the default.
        Chart.ApplyDefault()
        GetChartPropertyStore(PropertyGrid.SelectedObject, Chart)
        ' The node caption comes from dd, the same field the grid shows under the item name
        ' "Chart".
        TreeNode.Text = Chart.dd

      ElseIf TypeOf TreeNode.Tag Is ChartBlock Then
        Dim ChartBlock As ChartBlock = TreeNode.Tag
        ChartBlock.ApplyDefault()
        GetChartBlockPropertyStore(PropertyGrid.SelectedObject, ChartBlock)
        TreeNode.Text = ChartBlock.BlockName
        ' The node checkbox mirrors the Active flag, so toggling Active in the grid shows up in
        ' the tree after Save.
        TreeNode.Checked = ChartBlock.Active

      ElseIf TypeOf TreeNode.Tag Is ChartArea Then
        Dim ChartArea As ChartArea = TreeNode.Tag
        GetChartAreaPropertyStore(PropertyGrid.SelectedObject, ChartArea)
        TreeNode.Text = ChartArea.Area
        TreeNode.Checked = ChartArea.Visible

      ElseIf TypeOf TreeNode.Tag Is ChartSeries Then
        Dim ChartSeries As ChartSeries = TreeNode.Tag
        GetChartSeriesPropertyStore(PropertyGrid.SelectedObject, ChartSeries)
        TreeNode.Text = ChartSeries.Series
        TreeNode.Checked = ChartSeries.Visible

      ElseIf TypeOf TreeNode.Tag Is ChartLimit Then
        Dim ChartLimit As ChartLimit = TreeNode.Tag
        GetChartLimitPropertyStore(PropertyGrid.SelectedObject, ChartLimit)
        TreeNode.Text = ChartLimit.Limit
        TreeNode.Checked = ChartLimit.Active

      ElseIf TypeOf TreeNode.Tag Is ChartShape Then
        Dim ChartShape As ChartShape = TreeNode.Tag
        GetChartShapePropertyStore(PropertyGrid.SelectedObject, ChartShape)
        TreeNode.Text = ChartShape.ShapeName
        TreeNode.Checked = ChartShape.Active

      ElseIf TypeOf TreeNode.Tag Is ChartTable Then
        Dim ChartTable As ChartTable = TreeNode.Tag
        GetChartTablePropertyStore(PropertyGrid.SelectedObject, ChartTable)
        TreeNode.Text = ChartTable.Table
        TreeNode.Checked = ChartTable.Active

      ElseIf TypeOf TreeNode.Tag Is ChartPageSize Then
        Dim ChartPageSize As ChartPageSize = TreeNode.Tag
        GetChartPageSizePropertyStore(PropertyGrid.SelectedObject, ChartPageSize)
        TreeNode.Text = ChartPageSize.PageSize

      End If

      ' Runs after every branch so node colours match the values just saved.
      ColorNodes(ChartTreeView)   'ikonen opdateres med farver i ChartTreeView

    Catch EX As Exception
      MsgBox(EX.ToString)
    End Try

  End Sub

  ''' <summary>
  ''' Records each grid group's Expanded flag by position, plus how many were expanded.
  ''' SetPropertyGridGroupsExpanded uses this to restore the layout after the grid is refilled.
  ''' Because groups are matched by index, the restore fits only when the next store lists its
  ''' categories in the same order. GridGroupsExpanded must have room for every group index the grid
  ''' holds.
  ''' </summary>
  Public Sub GetPropertyGridGroupsExpanded()

    ' Reset so the count covers only the current grid, not earlier snapshots.
    GridGroupsExpandedCount = 0

    For I = 0 To PropertyGrid.Groups.Count - 1
      GridGroupsExpanded(I) = PropertyGrid.Groups(I).Expanded
      If GridGroupsExpanded(I) = True Then GridGroupsExpandedCount += 1
    Next

  End Sub

  ''' <summary>
  ''' Reapplies the saved Expanded flags by index. When the last snapshot had nothing expanded, the
  ''' first two groups are opened so the grid is not fully collapsed. Example: a snapshot of 3
  ''' groups, all collapsed, gives count 0, so groups 0 and 1 are expanded and group 2 stays closed.
  ''' </summary>
  Public Sub SetPropertyGridGroupsExpanded()

    For I = 0 To PropertyGrid.Groups.Count - 1
      PropertyGrid.Groups(I).Expanded = GridGroupsExpanded(I)
    Next

    ' The Count checks guard index 0 and index 1 separately, so a grid with only one group opens
    ' just that one.
    If PropertyGrid.Groups.Count > 0 And GridGroupsExpandedCount = 0 Then
      PropertyGrid.Groups(0).Expanded = True
    End If

    If PropertyGrid.Groups.Count > 1 And GridGroupsExpandedCount = 0 Then
      PropertyGrid.Groups(1).Expanded = True
    End If

  End Sub

  ''' <summary>
  ''' Builds the grid contents for a Chart. Every item name here is a key that GetChartPropertyStore
  ''' reads back, so renaming one side without the other breaks the round trip. On any exception it
  ''' shows the message and returns Nothing, which callers must allow for.
  ''' </summary>
  Private Function ChartPropertyStore(Chart As Chart) As RadPropertyStore

    Try

      Dim PropertyStore As RadPropertyStore = New RadPropertyStore

      ' The two-digit prefixes on category names keep the groups in numeric order when the names
      ' are sorted as text.
      PropertyStore.Add(New PropertyStoreItem(GetType(Guid), "ChartId", Chart.ChartId, "", "01. General"))
      PropertyStore.Add(New PropertyStoreItem(GetType(Integer), "Sequence", Chart.Sequence, "", "01. General"))
      ' The item is named "Chart" but carries the dd field; GetChartPropertyStore and Save rely on
      ' this name.
      PropertyStore.Add(New PropertyStoreItem(GetType(String), "Chart", Chart.dd, "", "01. General"))
      PropertyStore.Add(New PropertyStoreItem(GetType(String), "Title", Chart.Title, "", "01. General"))
      PropertyStore.Add(New PropertyStoreItem(GetType(Font), "TitleFont", Chart.TitleFont, "", "01. General"))
      PropertyStore.Add(New PropertyStoreItem(GetType(Color), "TitleForeColor", Chart.TitleForeColor, "", "01. General"))
      PropertyStore.Add(New PropertyStoreItem(GetType(Boolean), "DisplayTitle", Chart.DisplayTitle, "", "01. General"))
      PropertyStore.Add(New PropertyStoreItem(GetType(String), "Description", Chart.Description, "", "01. General"))

      'eksport
      PropertyStore.Add(New PropertyStoreItem(GetType(Guid), "PageSizeId", Chart.PageSizeId, "", "02. Paper Size"))
      ' Margin is edited as a Padding value; PageSizeId above is the key later used to resolve
      ' ChartPageSize.
      PropertyStore.Add(New PropertyStoreItem(GetType(Padding), "Margin", Chart.Margin, "", "02. Paper Size"))
      PropertyStore.Add(New PropertyStoreItem(GetType(ChartUtilities2.Chart.StackDirectionType), "StackDirection", Chart.StackDirection, "", "03. Table Layout"))
      PropertyStore.Add(New PropertyStoreItem(GetType(Integer), "Rows", Chart.Rows, "", "03. Table Layout"))
      PropertyStore.Add(New PropertyStoreItem(GetType(Integer), "Columns", Chart.Columns, "", "03. Table Layout"))
      PropertyStore.Add(New PropertyStoreItem(GetType(Boolean), "AlignXAxes", Chart.AlignXAxes, "", "03. Table Layout"))
      PropertyStore.Add(New PropertyStoreItem(GetType(Boolean), "AlignYAxes", Chart.AlignYAxes, "", "03. Table Layout"))
      PropertyStore.Add(New PropertyStoreItem(GetType(Boolean), "DisplayData", Chart.DisplayData, "", "04. Display Settings"))
      PropertyStore.Add(New PropertyStoreItem(GetType(Boolean), "DisplayLegends", Chart.DisplayLegends, "", "04. Display Settings"))
      PropertyStore.Add(New PropertyStoreItem(GetType(Single), "LegendWidth", Chart.LegendWidth, "", "04. Display Settings"))
      PropertyStore.Add(New PropertyStoreItem(GetType(Boolean), "DisplayLabels", Chart.DisplayLabels, "", "04. Display Settings"))
      PropertyStore.Add(New PropertyStoreItem(GetType(Boolean), "DisplayLimits", Chart.DisplayLimits, "", "04. Display Settings"))
      PropertyStore.Add(New PropertyStoreItem(GetType(Boolean), "DisplayShapes", Chart.DisplayShapes, "", "04. Display Settings"))
      PropertyStore.Add(New PropertyStoreItem(GetType(Boolean), "DisplayLogo", Chart.DisplayLogo, "", "05. Logo"))
      PropertyStore.Add(New PropertyStoreItem(GetType(ChartUtilities2.Chart.Anchor), "LogoAnchor", Chart.LogoAnchor, "", "05. Logo"))
      PropertyStore.Add(New PropertyStoreItem(GetType(Single), "LogoX", Chart.LogoX, "", "05. Logo"))
      PropertyStore.Add(New PropertyStoreItem(GetType(Single), "LogoY", Chart.LogoY, "", "05. Logo"))
      PropertyStore.Add(New PropertyStoreItem(GetType(Single), "LogoAngle", Chart.LogoAngle, "", "05. Logo"))
      PropertyStore.Add(New PropertyStoreItem(GetType(Single), "LogoWidth", Chart.LogoWidth, "", "05. Logo"))
      PropertyStore.Add(New PropertyStoreItem(GetType(Single), "LogoHeight", Chart.LogoHeight, "", "05. Logo"))
      PropertyStore.Add(New PropertyStoreItem(GetType(Color), "FillColor", Chart.FillColor, "", "06. Style"))
      PropertyStore.Add(New PropertyStoreItem(GetType(Boolean), "EnableOutline", Chart.EnableOutline, "", "06. Style"))
      PropertyStore.Add(New PropertyStoreItem(GetType(Color), "OutlineColor", Chart.OutlineColor, "", "06. Style"))
      PropertyStore.Add(New PropertyStoreItem(GetType(Single), "OutlineWidth", Chart.OutlineWidth, "", "06. Style"))

      ' Category numbering jumps from 06 to 10, which still sorts after the style group as text.
      PropertyStore.Add(New PropertyStoreItem(GetType(Guid), "DBId", Chart.DBId, "", "10. Data"))
      PropertyStore.Add(New PropertyStoreItem(GetType(String), "Connect", Chart.Connect, "", "10. Data"))

      ' Each parameter gets six items whose names end in its ParameterId, grouped under its own
      ' category. For example, ParameterId 3 yields "Parameter3", "Caption3", "Datatype3",
      ' "Value3", "Description3" and "Combo3" under "Parameter 3". Two parameters with the same id
      ' would produce clashing item names.
      For Each Parameter In Chart.Parameters
        PropertyStore.Add(New PropertyStoreItem(GetType(String), "Parameter" & Parameter.ParameterId.ToString, Parameter.Parameter, "", "Parameter " + Parameter.ParameterId.ToString))
        PropertyStore.Add(New PropertyStoreItem(GetType(String), "Caption" & Parameter.ParameterId.ToString, Parameter.Caption, "", "Parameter " + Parameter.ParameterId.ToString))
        PropertyStore.Add(New PropertyStoreItem(GetType(String), "Datatype" & Parameter.ParameterId.ToString, Parameter.DataType, "", "Parameter " + Parameter.ParameterId.ToString))
        PropertyStore.Add(New PropertyStoreItem(GetType(String), "Value" & Parameter.ParameterId.ToString, Parameter.Value, "", "Parameter " + Parameter.ParameterId.ToString))
        PropertyStore.Add(New PropertyStoreItem(GetType(String), "Description" & Parameter.ParameterId.ToString, Parameter.Description, "", "Parameter " + Parameter.ParameterId.ToString))
        PropertyStore.Add(New PropertyStoreItem(GetType(String), "Combo" & Parameter.ParameterId.ToString, Parameter.Combo, "", "Parameter " + Parameter.ParameterId.ToString))
      Next

      ' Building a store also clears RadTextBox as a side effect, which applies to each builder in
      ' this class.
      RadTextBox.Text = ""

      Return PropertyStore

    Catch EX As Exception
      MsgBox(EX.ToString)
      Return Nothing
    End Try

  End Function

  ''' <summary>
  ''' Copies every item of a store built by ChartPropertyStore back into Chart, then saves it. Each
  ''' name read here must exist in that store. If a lookup or conversion throws partway, fields
  ''' already assigned stay changed and Chart.Save is not reached.
  ''' </summary>
  Public Sub GetChartPropertyStore(ps As RadPropertyStore, Chart As Chart)

    Try

      Chart.ChartId = ps("ChartId").Value
      Chart.Sequence = ps("Sequence").Value
      Chart.dd = ps("Chart").Value
      Chart.Title = ps("Title").Value
      Chart.TitleFont = ps("TitleFont").Value
      Chart.TitleForeColor = ps("TitleForeColor").Value
      Chart.DisplayTitle = ps("DisplayTitle").Value
      Chart.Description = ps("Description").Value

      'eksport
      Chart.PageSizeId = ps("PageSizeId").Value
      ' Margin is read back as the Padding value the grid edited.
      Chart.Margin = ps("Margin").Value
      Chart.StackDirection = ps("StackDirection").Value
      Chart.Rows = ps("Rows").Value
      Chart.Columns = ps("Columns").Value
      Chart.AlignXAxes = ps("AlignXAxes").Value
      Chart.AlignYAxes = ps("AlignYAxes").Value
      Chart.FillColor = ps("FillColor").Value
      Chart.EnableOutline = ps("EnableOutline").Value
      Chart.OutlineColor = ps("OutlineColor").Value
      Chart.OutlineWidth = ps("OutlineWidth").Value
      Chart.DisplayData = ps("DisplayData").Value
      Chart.DisplayLegends = ps("DisplayLegends").Value
      Chart.LegendWidth = ps("LegendWidth").Value
      Chart.DisplayLabels = ps("DisplayLabels").Value
      Chart.DisplayLimits = ps("DisplayLimits").Value
      Chart.DisplayShapes = ps("DisplayShapes").Value
      Chart.DisplayLogo = ps("DisplayLogo").Value
      Chart.LogoAnchor = ps("LogoAnchor").Value
      Chart.LogoX = ps("LogoX").Value
      Chart.LogoY = ps("LogoY").Value
      Chart.LogoAngle = ps("LogoAngle").Value
      Chart.LogoWidth = ps("LogoWidth").Value
      Chart.LogoHeight = ps("LogoHeight").Value

      Chart.DBId = ps("DBId").Value
      Chart.Connect = ps("Connect").Value

      ' Resolves the page-size object from the just-assigned PageSizeId using the predicate from
      ' FindByPageSizeId. When no entry matches, Find gives Nothing and a new ChartPageSize is
      ' used instead, so the property is not left Nothing.
      Chart.ChartPageSize = Chart.ChartPageSizes.Find(ChartPageSize.FindByPageSizeId(Chart.PageSizeId))
      If IsNothing(Chart.ChartPageSize) Then Chart.ChartPageSize = New ChartPageSize

      ' Loops over the chart's current Parameters, so the list must be the same as when the store
      ' was built. A parameter added since then has no matching key.
      For Each Parameter In Chart.Parameters
        Parameter.Parameter = ps("Parameter" & Parameter.ParameterId.ToString).Value
        Parameter.Caption = ps("Caption" & Parameter.ParameterId.ToString).Value
        ' The key is spelled "Datatype" on both the build and read sides, while the property is
        ' DataType; both spellings must be kept in step.
        Parameter.DataType = ps("Datatype" & Parameter.ParameterId.ToString).Value
        Parameter.Value = ps("Value" & Parameter.ParameterId.ToString).Value
        Parameter.Description = ps("Description" & Parameter.ParameterId.ToString).Value
        Parameter.Combo = ps("Combo" & Parameter.ParameterId.ToString).Value
      Next

      ' Saving happens only after every field, the page size and all parameters are copied.
      Chart.Save()

    Catch EX As Exception
      MsgBox(EX.ToString)
    End Try

  End Sub

  ''' <summary>
  ''' Builds the six-item grid store for a ChartBlock, all in one "01. General" category. Its names
  ''' must match those read by GetChartBlockPropertyStore. On error it shows the message and returns
  ''' Nothing.
  ''' </summary>
  Private Function ChartBlockPropertyStore(ChartBlock As ChartBlock) As RadPropertyStore

    Try

      Dim PropertyStore As RadPropertyStore = New RadPropertyStore

      PropertyStore.Add(New PropertyStoreItem(GetType(Guid), "BlockId", ChartBlock.BlockId, "", "01. General"))
      PropertyStore.Add(New PropertyStoreItem(GetType(Integer), "Sequence", ChartBlock.Sequence, "", "01. General"))
      PropertyStore.Add(New PropertyStoreItem(GetType(String), "BlockName", ChartBlock.BlockName, "", "01. General"))
      PropertyStore.Add(New PropertyStoreItem(GetType(String), "Description", ChartBlock.Description, "", "01. General"))
      PropertyStore.Add(New PropertyStoreItem(GetType(Boolean), "Locked", ChartBlock.Locked, "", "01. General"))
      ' Active is the value Save shows as the block node's checkbox.
      PropertyStore.Add(New PropertyStoreItem(GetType(Boolean), "Active", ChartBlock.Active, "", "01. General"))

      RadTextBox.Text = ""

      Return PropertyStore

    Catch EX As Exception
      MsgBox(EX.ToString)
      Return Nothing
    End Try

  End Function

  ''' <summary>
  ''' Reverse of ChartBlockPropertyStore: copies the six items back into the block, then saves it.
  ''' An exception before ChartBlock.Save leaves earlier fields changed but unsaved.
  ''' </summary>
  Public Sub GetChartBlockPropertyStore(ps As RadPropertyStore, ChartBlock As ChartBlock)

    Try

      ChartBlock.BlockId = ps("BlockId").Value
      ChartBlock.Sequence = ps("Sequence").Value
      ChartBlock.BlockName = ps("BlockName").Value
      ChartBlock.Description = ps("Description").Value
      ChartBlock.Locked = ps("Locked").Value
      ChartBlock.Active = ps("Active").Value

      ChartBlock.Save()
    Catch EX As Exception
      MsgBox(EX.ToString)
    End Try

  End Sub

  ''' <summary>
  ''' Builds the grid store for a ChartArea with a General group and a "02. Style" group. Item names
  ''' must match what GetChartAreaPropertyStore reads, since Save passes the grid's store to that
  ''' reader. On error it shows the message and returns Nothing.
  ''' </summary>
  Private Function ChartAreaPropertyStore(ChartArea As ChartArea) As RadPropertyStore

    Try

      Dim PropertyStore As RadPropertyStore = New RadPropertyStore

      PropertyStore.Add(New PropertyStoreItem(GetType(Guid), "AreaId", ChartArea.AreaId, "", "01. General"))
      PropertyStore.Add(New PropertyStoreItem(GetType(String), "Area", ChartArea.Area, "", "01. General"))
      PropertyStore.Add(New PropertyStoreItem(GetType(Integer), "Sequence", ChartArea.Sequence, "", "01. General"))
      PropertyStore.Add(New PropertyStoreItem(GetType(String), "Title", ChartArea.Title, "", "01. General"))
      PropertyStore.Add(New PropertyStoreItem(GetType(Font), "TitleFont", ChartArea.TitleFont, "", "01. General"))
      PropertyStore.Add(New PropertyStoreItem(GetType(Color), "TitleForeColor", ChartArea.TitleForeColor, "", "01. General"))
      PropertyStore.Add(New PropertyStoreItem(GetType(Boolean), "DisplayTitle", ChartArea.DisplayTitle, "", "01. General"))
      PropertyStore.Add(New PropertyStoreItem(GetType(Boolean), "AutoTitle", ChartArea.AutoTitle, "", "01. General"))
      PropertyStore.Add(New PropertyStoreItem(GetType(String), "Description", ChartArea.Description, "", "01. General"))
      ' Holds the area's PrimaryAxisDirection as the enum type declared on ChartUtilities2.Chart,
      ' so the grid edits it as that enum.
      PropertyStore.Add(New PropertyStoreItem(GetType(ChartUtilities2.Chart.AxisDirection), "PrimaryAxisDirection", ChartArea.PrimaryAxisDirection, "", "01. General"))
      PropertyStore.Add(New PropertyStoreItem(GetType(Boolean), "AlignXAxes", ChartArea.AlignXAxes, "", "01. General"))
      PropertyStore.Add(New PropertyStoreItem(GetType(Boolean), "AlignYAxes", ChartArea.AlignYAxes, "", "01. General"))
      PropertyStore.Add(New PropertyStoreItem(GetType(Boolean), "DisplayData", ChartArea.DisplayData, "", "01. General"))
      PropertyStore.Add(New PropertyStoreItem(GetType(Boolean), "DisplayLegend", ChartArea.DisplayLegend, "", "01. General"))
      PropertyStore.Add(New PropertyStoreItem(GetType(Boolean), "DisplayLabels", ChartArea.DisplayLabels, "", "01. General"))
      PropertyStore.Add(New PropertyStoreItem(GetType(Boolean), "DisplayLimits", ChartArea.DisplayLimits, "", "01. General"))
      ' Visible is the flag Save copies to the area node's checkbox.
      PropertyStore.Add(New PropertyStoreItem(GetType(Boolean), "Visible", ChartArea.Visible, "", "01. General"))
      ' Style settings go in their own category, numbered 02 so it follows General.
      PropertyStore.Add(New PropertyStoreItem(GetType(Color), "FillColor", ChartArea.FillColor, "", "02. Style"))
      PropertyStore.Add(New PropertyStoreItem(GetType(Boolean), "EnableOutline", ChartArea.EnableOutline, "", "02. Style"))
      PropertyStore.Add(New PropertyStoreItem(GetType(Color), "OutlineColor", ChartArea.OutlineColor, "", "02. Style"))
      PropertyStore.Add(New PropertyStoreItem(GetType(Single), "OutlineWidth", ChartArea.OutlineWidth, "", "02. Style"))

      ' As in the other builders, building this store clears RadTextBox.
      RadTextBox.Text = ""

      Return PropertyStore

    Catch EX As Exception
      MsgBox(EX.ToString)
      Return Nothing
    End Try

  End Function

End Class
