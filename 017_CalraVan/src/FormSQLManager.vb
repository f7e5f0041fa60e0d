' Designer-generated half of a Telerik RadForm. Its Dispose override releases the form's component
' container before the base class cleans up. It also declares, with WithEvents, the menu items,
' grids and buttons the form shows, and the database, metadata, window and parameter objects the
' form works with.
Imports SystemUtilities2
Imports Telerik.WinControls.UI.Docking
Imports MetaDataUtilities2

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class FormSQLManager
    Inherits Telerik.WinControls.UI.RadForm

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Try/Finally makes the base class cleanup run even if disposing the container throws.
        Try
            ' When disposing is False the call comes from the finalizer, so the managed container
            ' is left alone. It is also skipped when the container was never created.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets methods bind to these controls' events through Handles clauses.
    ''' </summary>
    Friend WithEvents DeleteViewItem As Telerik.WinControls.UI.RadMenuItem
    Friend WithEvents RadMenuSeparatorItem2 As Telerik.WinControls.UI.RadMenuSeparatorItem
    Friend WithEvents ReloadViewItem As Telerik.WinControls.UI.RadMenuItem
    Friend WithEvents RadMenuSeparatorItem3 As Telerik.WinControls.UI.RadMenuSeparatorItem
    Friend WithEvents ScriptViewItem As Telerik.WinControls.UI.RadMenuItem
    Friend WithEvents CREATEVIEWItem As Telerik.WinControls.UI.RadMenuItem
    Friend WithEvents ALTERVIEWItem As Telerik.WinControls.UI.RadMenuItem
    Friend WithEvents DROPVIEWItem As Telerik.WinControls.UI.RadMenuItem
    Friend WithEvents ViewListGrid As Telerik.WinControls.UI.RadGridView
    Friend WithEvents TableListGrid As Telerik.WinControls.UI.RadGridView
    Friend WithEvents bClearAll As Telerik.WinControls.UI.RadButton
    Friend WithEvents bClearWhere As Telerik.WinControls.UI.RadButton
    Friend WithEvents bExecute As Telerik.WinControls.UI.RadButton
    Friend WithEvents bUpdateForm As Telerik.WinControls.UI.RadButton
    Friend WithEvents bCancel As Telerik.WinControls.UI.RadButton
    Friend WithEvents RoleListGrid As Telerik.WinControls.UI.RadGridView
    Friend WithEvents RemoveTableItem As Telerik.WinControls.UI.RadMenuItem
    Friend WithEvents RadMenuSeparatorItem4 As Telerik.WinControls.UI.RadMenuSeparatorItem
    Friend WithEvents CREATETriggerItem As Telerik.WinControls.UI.RadMenuItem
    Friend WithEvents RadMenuSeparatorItem5 As Telerik.WinControls.UI.RadMenuSeparatorItem
    Friend WithEvents ScriptTableClassItem As Telerik.WinControls.UI.RadMenuItem
    Friend WithEvents REORGANIZEIndexItem As Telerik.WinControls.UI.RadMenuItem

    ''' <summary>
    ''' These fields get no value here, so each stays Nothing until other code assigns it.
    ''' </summary>
    Public Sys As sysDefinition
    Public DB As DB
    Public metaDB As metaDB
    ''' <summary>
    ''' Unlike metaDB, these two metaDB fields are private and can only be reached from inside this
    ''' class.
    ''' </summary>
    Private metaDB1 As metaDB
    Private metaDB2 As metaDB
    Public Form As Object
    Public ConnectData As String
    Public MetaDBQuery As metaDBQuery
    Public DataWindow As HostWindow
    Public FormData As FormData

    Public FormParameters As FormParameters

End Class
