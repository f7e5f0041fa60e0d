' Declares the WithEvents controls and private state fields of a Telerik RadForm, and overrides
' its Dispose method. The controls set dropdown lists beside checkboxes and load buttons. Results
' show in two grids inside a split container, and a web browser sits on a second page of a page
' view. Disposal releases the components container before the base form disposes itself.
Imports LogUtilities
Imports MetaDataUtilities2

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class FormHistory
    Inherits Telerik.WinControls.UI.RadForm

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' These fields are declared WithEvents so that handlers with Handles clauses can bind to the
    ''' controls' events.
    ''' </summary>
    Friend WithEvents RadSplitContainer As Telerik.WinControls.UI.RadSplitContainer
    Friend WithEvents SplitPanel1 As Telerik.WinControls.UI.SplitPanel
    Friend WithEvents SplitPanel2 As Telerik.WinControls.UI.SplitPanel
    Friend WithEvents HistoryValuesGrid As Telerik.WinControls.UI.RadGridView
    Friend WithEvents lblTransactionList As Label
    Friend WithEvents HistoryGrid As Telerik.WinControls.UI.RadGridView
    Friend WithEvents lblDBUser As Label
    Friend WithEvents lblKeyValueText As Label
    Friend WithEvents bRefresh As Telerik.WinControls.UI.RadButton
    Friend WithEvents bExit As Telerik.WinControls.UI.RadButton
    Friend WithEvents DBUserList As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents TransactionList As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents KeyValueText As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents bLoadUserTransactions As Telerik.WinControls.UI.RadButton
    Friend WithEvents bLoadHistory As Telerik.WinControls.UI.RadButton
    Friend WithEvents DBTableList As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents lblDBTableList As Label
    Friend WithEvents UserList As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents LblUserList As Label
    Friend WithEvents bLoadUsers As Telerik.WinControls.UI.RadButton
    Friend WithEvents bToggleHistory As Telerik.WinControls.UI.RadButton
    Friend WithEvents ActionList As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents lblActionList As Label
    Friend WithEvents bUndoSingleUpdate As Telerik.WinControls.UI.RadButton
    Friend WithEvents bUndoTransaction As Telerik.WinControls.UI.RadButton
    Friend WithEvents bLoadMyTransactions As Telerik.WinControls.UI.RadButton
    ''' <summary>
    ''' There are six checkboxes, one named after each dropdown list and one after the key value
    ''' text box.
    ''' </summary>
    Friend WithEvents cDBUser As Telerik.WinControls.UI.RadCheckBox
    Friend WithEvents cUser As Telerik.WinControls.UI.RadCheckBox
    Friend WithEvents cTransaction As Telerik.WinControls.UI.RadCheckBox
    Friend WithEvents cDBTable As Telerik.WinControls.UI.RadCheckBox
    Friend WithEvents cAction As Telerik.WinControls.UI.RadCheckBox
    Friend WithEvents cKeyValue As Telerik.WinControls.UI.RadCheckBox
    Friend WithEvents RadPageView As Telerik.WinControls.UI.RadPageView
    Friend WithEvents Page1 As Telerik.WinControls.UI.RadPageViewPage
    Friend WithEvents Page2 As Telerik.WinControls.UI.RadPageViewPage
    Friend WithEvents WebBrowser As WebBrowser
    Friend WithEvents bAlignUsers As Telerik.WinControls.UI.RadButton

    ''' <summary>
    ''' These are plain private fields, not WithEvents, so a Handles clause cannot target them. The
    ''' key field is a String, KeyValue is a Guid and TransactionId is a Long.
    ''' </summary>
    Private DB As DB
    Private MetaDB As metaDB
    Private ConnectData As String
    Private DBUsername As String
    Private UserId As Guid
    Private Mail As String
    Private DBTable As String
    Private Key As String
    Private Action As Integer
    Private TransactionId As Long
    Private KeyValue As Guid
    Private IsLoading As Boolean
    Private LogFile As LogFile
    Private LogFileName As String

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Because of the Finally block, MyBase.Dispose still runs if disposing the container
        ' throws.
        Try
            ' The container is disposed only on the explicit path, when disposing is True, because
            ' other managed objects may already be finalized. It is checked for Nothing because it
            ' may never have been created.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub
End Class
