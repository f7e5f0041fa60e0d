' Declares the designer half of a Telerik RadForm: the labels, drop-down lists, buttons and check
' box on the form, plus private data state that the class's methods can share. Controls are
' declared WithEvents so that methods with Handles clauses can attach to their events. Most data
' fields pair a DBUtilities.dbTable with a System.Data.DataTable, and DataSet fields sit alongside
' them. Dispose releases the designer's component container before the base form tears itself
' down.
Imports DrawUtilities2
Imports ReportUtilities2
Imports Telerik.WinControls.UI

Imports DataTable = System.Data.DataTable

Imports JupiterUtilities3
Imports DBUtilities.dbTable
Imports DBUtilities

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class FormJupiterAnalysisPlanning
    Inherits Telerik.WinControls.UI.RadForm

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block makes sure the base RadForm still disposes if releasing the component
        ' container throws.
        Try
            ' The container is released only on explicit disposal, when disposing is True, and
            ' only if it was created; during finalization other managed objects must not be
            ' touched.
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
    ''' WithEvents lets Handles clauses bind to these controls, and assigning a new control to a
    ''' field moves those handlers to the new instance.
    ''' </summary>
    Friend WithEvents LblMunicipality As Telerik.WinControls.UI.RadLabel
    Friend WithEvents MunicipalitiesList As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents LblCompanyType As Telerik.WinControls.UI.RadLabel
    Friend WithEvents CompanyTypesList As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents bLoadPlanning As Telerik.WinControls.UI.RadButton
    Friend WithEvents bExit As Telerik.WinControls.UI.RadButton
    Friend WithEvents LblYear1 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents Year1 As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents LblYear2 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents Year2 As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents JDBList As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents LblJDB As Telerik.WinControls.UI.RadLabel
    Friend WithEvents ADBList As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents LblADB As Telerik.WinControls.UI.RadLabel
    Friend WithEvents bLoadSamples1 As Telerik.WinControls.UI.RadButton
    Friend WithEvents bLoadGroups As Telerik.WinControls.UI.RadButton
    Friend WithEvents bLoadSamples2 As Telerik.WinControls.UI.RadButton
    Friend WithEvents bUpdatePeriods As Telerik.WinControls.UI.RadButton
    Friend WithEvents bUpdateSamples As Telerik.WinControls.UI.RadButton
    Friend WithEvents lblIncludeMeasuringStations As Telerik.WinControls.UI.RadLabel
    Friend WithEvents IncludeMeasuringStations As Telerik.WinControls.UI.RadCheckBox
    Friend WithEvents LblPeriodTypes As Telerik.WinControls.UI.RadLabel
    Friend WithEvents PeriodTypesList As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents bCreateAnalysisGroup As Telerik.WinControls.UI.RadButton
    Friend WithEvents bCopyAnalysisGroup As Telerik.WinControls.UI.RadButton

    ''' <summary>
    ''' This field is public, so code outside the form can set or read it directly.
    ''' </summary>
    Public FormData As FormData

    ''' <summary>
    ''' Both handles share one declaration and stay Nothing until they are assigned.
    ''' </summary>
    Private JDB, ADB As MetaDataUtilities2.DB
    Private JConnectData, AConnectData As String

    Private DRWPlantTable As DBUtilities.dbTable
    Private DRWPlantTab As DataTable

    Private MunicipalitiesTable As DBUtilities.dbTable
    Private MunicipalitiesTab, CompanyTypesTab, PeriodTypesTab As DataTable

    Private Loading As Boolean

    Private JPTab, JCTab, JMTab, JBTab As DataTable
    Private JDSet As DataSet

    Private APTable As DBUtilities.dbTable
    ''' <summary>
    ''' Only some of these DataTables have a dbTable counterpart on the next line, so not every
    ''' table here has a wrapper.
    ''' </summary>
    Private APTab, APLTab, APETab, APPTab, APGTab, APGPTab, APATab, APSTab, APSATab, APDTab, APUTab, AEXTab As DataTable
    Private APLTable, APETable, APPTable, APGTable, APGPTable, APATable, APSTable, APSATable As DBUtilities.dbTable


    Private ADSet As DataSet

    'Analysis Groups objects
    Private ALTable As DBUtilities.dbTable
    Private ALTab, ALVTab, AGrTab, AGPTab As DataTable
    Private ALVTable, AGrTable, AGPTable As DBUtilities.dbTable


    Private AGDSet As DataSet

    Private ErrMessage As String

End Class
