' Declares part of a Telerik RadForm subclass: one designer-managed checkbox and private fields
' holding system, form-data and metadata objects for the rest of the class to use.
Imports MetaDataUtilities2
Imports Telerik.WinControls
Imports Telerik.WinControls.UI
Imports SystemUtilities2

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class FormPivotHelper
    Inherits Telerik.WinControls.UI.RadForm

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets Handles clauses anywhere in the class bind to this checkbox's events.
    ''' </summary>
    Friend WithEvents ColumnHeaderActive9 As Telerik.WinControls.UI.RadCheckBox

    ' *** Declare form, database and table classes
    Private Sys As sysDefinition
    Private FormData As FormData

    Private MetaDB As metaDB
    Private MetaDBTable As metaDBTable

    Private MetaForm As metaForm

    Private Loading As Boolean

End Class
