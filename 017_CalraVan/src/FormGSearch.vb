' Declares the designer-side half of a Telerik search form: a Dispose override that releases the
' designer's component container, the WithEvents fields for the form's controls, and a few state
' fields. Most filter options appear as a label, a checkbox and a dropdown list or text box, such
' as lblMedium, cMedium and MediumList. Because these fields are WithEvents, handlers in other
' parts of this partial class can attach to them with Handles clauses.
Imports System.Xml.Serialization
Imports MapUtilities2
Imports MetaDataUtilities2
Imports SQLUtilities
Imports SystemUtilities2

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class FormGSearch
    Inherits Telerik.WinControls.UI.RadForm

    'Formen overskriver Dispose for at rydde op i komponentlisten.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Try/Finally makes sure the base form's Dispose still runs if disposing the component
        ' container throws.
        Try
            ' Managed components are released only on explicit disposal, when disposing is True,
            ' and only if a container exists; on the finalizer path, where disposing is False,
            ' they are left alone.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Krævet af Windows Formular-designeren
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Declaring these controls WithEvents lets methods bind to their events by a Handles clause
    ''' instead of by AddHandler.
    ''' </summary>
    Friend WithEvents lblExcludeAttribute As Telerik.WinControls.UI.RadLabel
    Friend WithEvents lblMaxRows As Telerik.WinControls.UI.RadLabel
    Friend WithEvents PurposeList As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents cExcludeAttribute As Telerik.WinControls.UI.RadCheckBox
    Friend WithEvents lblMedium As Telerik.WinControls.UI.RadLabel
    Friend WithEvents cMedium As Telerik.WinControls.UI.RadCheckBox
    Friend WithEvents MediumList As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents LblCoordinateBoundaries As Telerik.WinControls.UI.RadLabel
    Friend WithEvents cCoordinateBoundaries As Telerik.WinControls.UI.RadCheckBox
    Friend WithEvents CoordinateBoundaries As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents bGetCoord As Telerik.WinControls.UI.RadButton
    Friend WithEvents Criteria As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents ParameterList As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents bRefresh As Telerik.WinControls.UI.RadButton
    Friend WithEvents lblProjectPhase As Telerik.WinControls.UI.RadLabel
    Friend WithEvents cProjectPhase As Telerik.WinControls.UI.RadCheckBox
    Friend WithEvents ProjectPhaseList As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents lblAquifer As Telerik.WinControls.UI.RadLabel
    Friend WithEvents cAquifer As Telerik.WinControls.UI.RadCheckBox
    Friend WithEvents AquiferList As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents bClear As Telerik.WinControls.UI.RadButton
    Friend WithEvents lblAttribute As Telerik.WinControls.UI.RadLabel
    Friend WithEvents cAttribute As Telerik.WinControls.UI.RadCheckBox
    Friend WithEvents AttributeList As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents bClearMinusParameters As Telerik.WinControls.UI.RadButton
    Friend WithEvents lblMinusGroup As Telerik.WinControls.UI.RadLabel
    Friend WithEvents lblMinusParameters As Telerik.WinControls.UI.RadLabel
    Friend WithEvents cMinusGroup As Telerik.WinControls.UI.RadCheckBox
    Friend WithEvents cMinusParameters As Telerik.WinControls.UI.RadCheckBox
    Friend WithEvents MinusParameters As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents MinusGroupList As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents ParameterList2 As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents cCoordinates As Telerik.WinControls.UI.RadCheckBox
    Friend WithEvents lblCoordinates As Telerik.WinControls.UI.RadLabel
    Friend WithEvents CoordinatesList As Telerik.WinControls.UI.RadDropDownList

    ''' <summary>
    ''' Except for SQL, these fields are Private, so only this partial class can read or change
    ''' them.
    ''' </summary>
    Private Sys As SystemUtilities2.sysDefinition
    Private DB As MetaDataUtilities2.DB
    Private ConnectData As String
    Private PageId As Guid
    ''' <summary>
    ''' SQL is Public, so any code holding a form instance can read or assign this string directly.
    ''' </summary>
    Public SQL As String
    ''' <summary>
    ''' Loading is False until the code assigns it, because a Boolean field defaults to False.
    ''' </summary>
    Private Loading As Boolean

End Class
