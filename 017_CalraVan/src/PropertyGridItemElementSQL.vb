' This property grid row element adds a " ... " button to the value area. Clicking it opens
' FormSQLManager in Advanced mode for the object stored in the grid item's Tag. The Tag's type
' decides the source: draw, builder and chart forms pass their DB and form parameters; imports and
' import definitions choose one of two connection and MetaDB pairs; reports and report tables pass
' the report's connection; map groups and layers pass a DB. The new manager is stored in
' GlobalSettings.cFormSQLManager, docked as a document, switched to floating, and selected. While
' the button is held down, the item's Description holds "CancelEdit".
Imports ImportUtilities2
Imports MapUtilities2
Imports MetaDataUtilities2
Imports ReportUtilities2
Imports System.Collections.Generic
Imports Telerik.WinControls
Imports Telerik.WinControls.UI
Imports Utilities
Imports Telerik.WinControls.Primitives
Imports Telerik.WinControls.Paint
Imports System.Drawing
Imports System.ComponentModel
Imports Telerik.WinControls.UI.Design
Imports Telerik.WinControls.UI.Docking

Public Class PropertyGridItemElementSQL
    Inherits PropertyGridItemElement
    ''' <summary>
    ''' Assigned only for Tag types that supply one DB (FormDraw, FormMBuilder, FormChart); for the
    ''' other types it keeps whatever a previous click left in it.
    ''' </summary>
    Public DB As DB
    ''' <summary>
    ''' Replaced on every click with the parameter list belonging to the Tag object, then handed to
    ''' the manager.
    ''' </summary>
    Public Parameters As List(Of metaParameter)
    Private button As RadButtonElement

    Protected Overrides Sub CreateChildElements()
        MyBase.CreateChildElements()
        ' The button is built once per element and added inside ValueElement. Right alignment, no
        ' horizontal stretch and a 20x20 minimum keep it a small fixed target beside the value
        ' text.
        Me.button = New RadButtonElement()
        Me.button.Text = " ... "
        Me.button.StretchHorizontally = False
        Me.button.Margin = New Padding(2)
        Me.button.Alignment = ContentAlignment.MiddleRight
        Me.button.MinSize = New Size(20, 20)
        Me.ValueElement.Children.Add(Me.button)
        AddHandler Me.button.Click, AddressOf button_Click
        AddHandler Me.button.MouseDown, AddressOf button_MouseDown
        AddHandler Me.button.MouseUp, AddressOf button_MouseUp
    End Sub

    Protected Overrides Sub DisposeManagedResources()
        MyBase.DisposeManagedResources()
        RemoveHandler Me.button.Click, AddressOf button_Click
    End Sub

    ''' <summary>
    ''' Returning False reports this element as compatible with no item, so the grid's compatibility
    ''' check never picks it to show an arbitrary row.
    ''' </summary>
    Public Overrides Function IsCompatible(data As Telerik.WinControls.UI.PropertyGridItemBase, context As Object) As Boolean
        Return False
    End Function

    Private Sub button_MouseUp(sender As Object, e As MouseEventArgs)
        ' Releasing the mouse clears the marker that MouseDown set, so Description is "CancelEdit"
        ' only for the length of a press.
        Me.Data.Description = Nothing
    End Sub

    Private Sub button_MouseDown(sender As Object, e As MouseEventArgs)
        Me.Data.Description = "CancelEdit"
    End Sub

    Private Sub button_Click(ByVal sender As Object, ByVal e As EventArgs)
        Try
            ' The Tag types are tested in order and the first match wins. If the Tag is none of
            ' these types, no new manager is built, and the docking steps below run with the
            ' current value of GlobalSettings.cFormSQLManager.
            If (TypeOf Me.Data.Tag Is FormDraw) Then
                Me.DB = CType(Me.Data.Tag, FormDraw).DB
                Me.Parameters = CType(Me.Data.Tag, FormDraw).FormParameters.Parameters
                GlobalSettings.cFormSQLManager = New FormSQLManager(GlobalSettings.sys, Me.DB, Me.Data, Me.Parameters, FormSQLManager.SQLManagerDisplayType.Advanced)
            ElseIf (TypeOf Me.Data.Tag Is FormMBuilder) Then
                Me.DB = CType(Me.Data.Tag, FormMBuilder).DB
                Me.Parameters = CType(Me.Data.Tag, FormMBuilder).FormParameters.Parameters
                GlobalSettings.cFormSQLManager = New FormSQLManager(GlobalSettings.sys, Me.DB, Me.Data, Me.Parameters, FormSQLManager.SQLManagerDisplayType.Advanced)
            ElseIf (TypeOf Me.Data.Tag Is Import) Then
                Dim cImport As Import = CType(Me.Data.Tag, Import)
                Me.Parameters = cImport.Parameters
                ' An empty Connect1 sends the manager to Connect2 with MetaDB2; any non-empty
                ' Connect1 uses Connect1 with MetaDB1.
                If cImport.Connect1 = "" Then
                    GlobalSettings.cFormSQLManager = New FormSQLManager(GlobalSettings.sys, cImport.Connect2, cImport.MetaDB2, Me.Data, Me.Parameters, FormSQLManager.SQLManagerDisplayType.Advanced)
                Else
                    GlobalSettings.cFormSQLManager = New FormSQLManager(GlobalSettings.sys, cImport.Connect1, cImport.MetaDB1, Me.Data, Me.Parameters, FormSQLManager.SQLManagerDisplayType.Advanced)
                End If
            ElseIf (TypeOf Me.Data.Tag Is ImportDefinition) Then
                Dim cImportDefinition As ImportDefinition = CType(Me.Data.Tag, ImportDefinition)
                Me.Parameters = cImportDefinition.Import.Parameters
                ' Only SourceDatabase selects the first connection pair; every other SQLSource
                ' value selects the second.
                If cImportDefinition.SQLSource = Import.SQLSource.SourceDatabase Then
                    GlobalSettings.cFormSQLManager = New FormSQLManager(GlobalSettings.sys, cImportDefinition.Import.Connect1, cImportDefinition.Import.MetaDB1, Me.Data, Me.Parameters, FormSQLManager.SQLManagerDisplayType.Advanced)
                Else
                    GlobalSettings.cFormSQLManager = New FormSQLManager(GlobalSettings.sys, cImportDefinition.Import.Connect2, cImportDefinition.Import.MetaDB2, Me.Data, Me.Parameters, FormSQLManager.SQLManagerDisplayType.Advanced)
                End If
            ElseIf (TypeOf Me.Data.Tag Is Report) Then
                Dim cReport As Report = CType(Me.Data.Tag, Report)
                Me.Parameters = cReport.Parameters
                GlobalSettings.cFormSQLManager = New FormSQLManager(GlobalSettings.sys, cReport.ConnectData, cReport.MetaDB, Me.Data, Me.Parameters, FormSQLManager.SQLManagerDisplayType.Advanced)
            ElseIf (TypeOf Me.Data.Tag Is ReportTable) Then
                Dim cReportTable As ReportTable = CType(Me.Data.Tag, ReportTable)
                ' A report table takes its parent report's parameters and connection, so all
                ' tables of one report edit SQL against the same source.
                Me.Parameters = cReportTable.Report.Parameters
                GlobalSettings.cFormSQLManager = New FormSQLManager(GlobalSettings.sys, cReportTable.Report.ConnectData, cReportTable.Report.MetaDB, Me.Data, Me.Parameters, FormSQLManager.SQLManagerDisplayType.Advanced)
            ElseIf (TypeOf Me.Data.Tag Is FormChart) Then
                Me.DB = CType(Me.Data.Tag, FormChart).DB
                Me.Parameters = CType(Me.Data.Tag, FormChart).FormParameters.Parameters
                GlobalSettings.cFormSQLManager = New FormSQLManager(GlobalSettings.sys, Me.DB, Me.Data, Me.Parameters, FormSQLManager.SQLManagerDisplayType.Advanced)
            ElseIf (TypeOf Me.Data.Tag Is MapGroup) Then
                Dim cMapGroup As MapGroup = CType(Me.Data.Tag, MapGroup)
                Me.Parameters = cMapGroup.Parameters
                GlobalSettings.cFormSQLManager = New FormSQLManager(GlobalSettings.sys, cMapGroup.DB, Me.Data, Me.Parameters, FormSQLManager.SQLManagerDisplayType.Advanced)
            ElseIf (TypeOf Me.Data.Tag Is MapLayer) Then
                Dim cMapLayer As MapLayer = CType(Me.Data.Tag, MapLayer)
                ' Parameters come from the layer's map group, not the layer itself; the DB passed
                ' is the result of nz over the layer's and the group's DB, cast to DB.
                Me.Parameters = cMapLayer.MapGroup.Parameters
                GlobalSettings.cFormSQLManager = New FormSQLManager(GlobalSettings.sys, DirectCast(nz(cMapLayer.DB, cMapLayer.MapGroup.DB), DB), Me.Data, Me.Parameters, FormSQLManager.SQLManagerDisplayType.Advanced)
            End If

            ' The previously active window is captured before docking. DirectCast yields Nothing
            ' when no window is active, but throws if the active window is not a HostWindow, which
            ' ends in the message box.
            Dim hwx As HostWindow = DirectCast(GlobalSettings.cFormMain.DockMain.ActiveWindow, HostWindow)

            ' InFront makes the new document go in ahead of the existing documents rather than
            ' after them.
            GlobalSettings.cFormMain.DockMain.DocumentManager.DocumentInsertOrder = DockWindowInsertOrder.InFront
            Dim hw As HostWindow = GlobalSettings.cFormMain.DockMain.DockControl(GlobalSettings.cFormSQLManager, DockPosition.Fill, DockType.Document)
            ' DefaultFloatingSize is set before DockState becomes Floating, so the window floats
            ' at 800x600 as adjusted by FormResize instead of a default size.
            hw.DefaultFloatingSize = FormUtilities.FormResize(GlobalSettings.cFormMain, New Size(800, 600))
            hw.DockState = DockState.Floating

            ' Selecting the earlier window first and the manager last leaves the manager as the
            ' active, focused window.
            If Not IsNothing(hwx) Then hwx.Select()
            hw.Select()

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    Protected Overrides ReadOnly Property ThemeEffectiveType() As Type
        Get
            ' Theme lookups resolve as for the base PropertyGridItemElement, so this subclass is
            ' styled like standard grid rows.
            Return GetType(PropertyGridItemElement)
        End Get
    End Property

End Class
