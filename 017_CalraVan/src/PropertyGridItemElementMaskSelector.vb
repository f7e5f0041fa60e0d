' Adds a " ... " button to a property grid value cell; the button opens a FormSelector in mask
' mode for the grid item's Tag. The click handler picks the database and data table by the Tag's
' type. The database comes from the matching chart, report, map or draw form, or from the
' feature's MBuilder. The selector is then docked as a floating document in the main form. Mouse
' down and up on the button set Data.Description to "CancelEdit" and clear it again around the
' click.
Imports System.Drawing
Imports Telerik.WinControls
Imports Telerik.WinControls.UI
Imports Telerik.WinControls.UI.Docking
Imports ChartUtilities2
Imports MetaDataUtilities2
Imports MBuilderUtilities
Imports ReportUtilities2
Imports MapUtilities2

Public Class PropertyGridItemElementMaskSelector
  Inherits PropertyGridItemElement

  Public DB As DB
  Public Parameters As List(Of metaParameter)
  ''' <summary>
  ''' Created in CreateChildElements, and the handlers below assume it exists.
  ''' </summary>
  Private button As RadButtonElement

  ' Methods
  Protected Overrides Sub CreateChildElements()
    MyBase.CreateChildElements()
    button = New RadButtonElement()
    button.Text = " ... "
    button.StretchHorizontally = False
    button.Margin = New Padding(2)
    button.Alignment = ContentAlignment.MiddleRight
    button.MinSize = New Size(20, 20)
    ' Placed inside the value element, aligned right with a 20x20 minimum, so it sits beside the
    ' value text.
    MyBase.ValueElement.Children.Add(button)
    AddHandler button.Click, AddressOf button_Click
    AddHandler button.MouseDown, AddressOf Button_MouseDown
    AddHandler button.MouseUp, AddressOf Button_MouseUp
  End Sub

  Protected Overrides Sub DisposeManagedResources()
    MyBase.DisposeManagedResources()
    RemoveHandler button.Click, AddressOf button_Click
  End Sub

  Public Overrides Function IsCompatible(data As PropertyGridItemBase, context As Object) As Boolean
    ' Returning False means the grid never judges this element compatible with any item.
    Return False
  End Function

  Private Sub Button_MouseUp(sender As Object, e As MouseEventArgs)
    Data.Description = Nothing
  End Sub

  Private Sub Button_MouseDown(sender As Object, e As MouseEventArgs)
    ' Marks the item while the button is held down; MouseUp clears the mark again.
    Data.Description = "CancelEdit"
  End Sub

  Private Sub button_Click(sender As Object, e As EventArgs)
    Try


      If TypeOf Data.Tag Is ChartSeries Then
        DB = cFormChart.DB
        Dim cs As ChartSeries = DirectCast(Data.Tag, ChartSeries)

        cFormSelector = New FormSelector(DB, DirectCast(cs.DTab, DataTable), Data, FormSelector.SelectorType.MaskSelector)
      ElseIf TypeOf Data.Tag Is ChartLimit Then
        DB = cFormChart.DB
        Dim cl As ChartLimit = DirectCast(Data.Tag, ChartLimit)

        cFormSelector = New FormSelector(DB, DirectCast(cl.LTab, DataTable), Data, FormSelector.SelectorType.MaskSelector)
      ElseIf TypeOf Data.Tag Is Report Then
        DB = cFormReport.DB
        Dim rp As Report = DirectCast(Data.Tag, Report)

        cFormSelector = New FormSelector(DB, DirectCast(rp.RTab, DataTable), Data, FormSelector.SelectorType.MaskSelector)
      ElseIf TypeOf Data.Tag Is MapLayer Then
        DB = cFormMap.DB
        Dim ftLayer As MapLayer = DirectCast(Data.Tag, MapLayer)

        cFormSelector = New FormSelector(DB, DirectCast(ftLayer.FeatureDataTable, DataTable), Data, FormSelector.SelectorType.MaskSelector)
      ElseIf TypeOf Data.Tag Is mFeature Then
        Dim mf As mFeature = DirectCast(Data.Tag, mFeature)
        ' Throws if the mFeature is not an MBuilderFeature; the Catch then shows the error.
        DB = DirectCast(mf, MBuilderFeature).MBuilder.DB

        cFormSelector = New FormSelector(DB, DirectCast(DirectCast(mf, mFeature).DTab, DataTable), Data, FormSelector.SelectorType.MaskSelector)
      ElseIf TypeOf Data.Tag Is DataTable Then
        DB = cFormDraw.DB
        Dim dt As DataTable = CType(Data.Tag, DataTable)

        cFormSelector = New FormSelector(DB, dt, Data, FormSelector.SelectorType.MaskSelector)
      Else
        ' Any other Tag type opens no selector.
        Exit Sub
      End If

      Dim oldDock As HostWindow = cFormMain.DockMain.ActiveWindow
      cFormMain.DockMain.DocumentManager.DocumentInsertOrder = DockWindowInsertOrder.InFront
      ' Docked first as a Fill document, then switched to floating below at a default size of
      ' 400x500.
      Dim Dock As HostWindow = cFormMain.DockMain.DockControl(cFormSelector, DockPosition.Fill, DockType.Document)
      Dock.DefaultFloatingSize = New Size(400, 500)
      Dock.DockState = DockState.Floating
      ' The old window is selected first and the new one last, which leaves the selector active.
      If Not IsNothing(oldDock) Then oldDock.Select()
      Dock.Select()
    Catch ex As Exception
      MsgBox(ex.ToString)
    End Try

  End Sub

  ' Properties
  Protected Overrides ReadOnly Property ThemeEffectiveType() As Type
    Get
      Return GetType(PropertyGridItemElement)
    End Get
  End Property
End Class
