' Adds a " ... " button to property grid cells for string properties and opens a FormSelector in
' value mode when the button is clicked. The Tag decides the source. A FormDraw supplies its own
' DB and parameters with an empty table argument. A chart series uses the chart form's DB and
' parameters with its DTab table. The selector is then docked as a floating 400x500 document in
' the main form.
Imports System.Drawing
Imports Telerik.WinControls
Imports Telerik.WinControls.Primitives
Imports Telerik.WinControls.UI
Imports Telerik.WinControls.UI.Docking
Imports MetaDataUtilities2
Imports MBuilderUtilities

Public Class PropertyGridItemElementSelector
  Inherits PropertyGridItemElement

  Public DB As DB
  Public Parameters As List(Of metaParameter)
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
    MyBase.ValueElement.Children.Add(button)
    AddHandler button.Click, AddressOf button_Click
  End Sub

  Protected Overrides Sub DisposeManagedResources()
    MyBase.DisposeManagedResources()
    RemoveHandler button.Click, AddressOf button_Click
  End Sub

  ''' <summary>
  ''' These empty overrides keep any inline editor out of this element, so values change only
  ''' through the selector.
  ''' </summary>
  Public Overrides Sub AddEditor(editor As IInputEditor)
  End Sub

  Public Overrides Sub RemoveEditor(editor As IInputEditor)
  End Sub

  Public Overrides Function IsCompatible(data As PropertyGridItemBase, context As Object) As Boolean
    Dim item As PropertyGridItem = TryCast(data, PropertyGridItem)
    ' Only PropertyGridItem instances whose property type is String qualify; null data or any
    ' other type returns False.
    Return ((Not (item) Is Nothing) AndAlso (item.PropertyType Is GetType(String)))
  End Function

  Private Sub button_Click(sender As Object, e As EventArgs)
    Try
      If TypeOf Data.Tag Is FormDraw Then

        DB = CType(Data.Tag, FormDraw).DB
        ' The DB and the parameter list both come from the same FormDraw.
        Parameters = CType(Data.Tag, FormDraw).FormParameters.Parameters
        cFormSelector = New FormSelector(DB, "", Data, FormSelector.SelectorType.ValueSelector)
      ElseIf TypeOf Data.Tag Is ChartUtilities2.ChartSeries Then
        DB = cFormChart.DB
        Dim cs As ChartUtilities2.ChartSeries = DirectCast(Data.Tag, ChartUtilities2.ChartSeries)
        Parameters = cFormChart.FormParameters.Parameters
        cFormSelector = New FormSelector(DB, DirectCast(cs.DTab, DataTable), Data, FormSelector.SelectorType.ValueSelector)
      End If

      Dim oldDock As HostWindow = cFormMain.DockMain.ActiveWindow
      cFormMain.DockMain.DocumentManager.DocumentInsertOrder = DockWindowInsertOrder.InFront
      ' Docked first as a Fill document in front of the others, then made floating.
      Dim Dock As HostWindow = cFormMain.DockMain.DockControl(cFormSelector, DockPosition.Fill, DockType.Document)
      Dock.DefaultFloatingSize = New Size(400, 500)
      Dock.DockState = DockState.Floating
      If Not IsNothing(oldDock) Then oldDock.Select()
      ' Selecting the new window last, after restoring the previous one, leaves the selector
      ' active.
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
