' Declares the controls of a search form as the designer half of a partial Telerik RadForm, plus
' four private fields that the class's other half can use. Most criteria follow one pattern: a
' RadLabel caption, a RadCheckBox, and either a RadDropDownList for picking one value or a
' RadTextBox for typing a list. Often a single-value and a multi-value variant of the same
' criterion are declared side by side. Every control is declared WithEvents, so procedures in any
' part of the class can bind to its events through Handles clauses. The Imports apply only to this
' file, because in Visual Basic each partial file carries its own namespace imports.
Imports System.Data.SqlClient
Imports DBUtilities
Imports Utilities
Imports MetaDataUtilities2
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class FormJSearch
    Inherits Telerik.WinControls.UI.RadForm

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' The first criterion trio is SampleSiteList with lblSampleSite and cSampleSite, and the same
    ''' label, check box and value control grouping repeats for most of the controls below.
    ''' </summary>
    Friend WithEvents SampleSiteList As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents lblSampleSite As Telerik.WinControls.UI.RadLabel
    Friend WithEvents cSampleSite As Telerik.WinControls.UI.RadCheckBox
    Friend WithEvents cRegion As Telerik.WinControls.UI.RadCheckBox
    ''' <summary>
    ''' ExportList has a caption in lblExport but no matching check box, so unlike the criterion
    ''' trios it is not paired with an on/off switch.
    ''' </summary>
    Friend WithEvents ExportList As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents RegionList As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents MunicipalityList As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents LocalityList As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents CompoundNoList As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents BoreholeList As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents IntakeList As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents UnitList As Telerik.WinControls.UI.RadDropDownList
    ''' <summary>
    ''' lblDB and DBList, like lblMaxRows and MaxRowsList further on, are a caption and drop-down
    ''' pair without a check box.
    ''' </summary>
    Friend WithEvents lblDB As Telerik.WinControls.UI.RadLabel
    Friend WithEvents DBList As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents MaxRowsList As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents cMunicipality As Telerik.WinControls.UI.RadCheckBox
    Friend WithEvents cLocality As Telerik.WinControls.UI.RadCheckBox
    Friend WithEvents cBorehole As Telerik.WinControls.UI.RadCheckBox
    Friend WithEvents ActiveList As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents cIntake As Telerik.WinControls.UI.RadCheckBox
    Friend WithEvents cActive As Telerik.WinControls.UI.RadCheckBox
    Friend WithEvents cPurpose As Telerik.WinControls.UI.RadCheckBox
    ''' <summary>
    ''' StartDate and EndDate are RadDateTimePicker controls rather than drop-downs, each with its
    ''' own check box (cStartDate, cEndDate) and label, so the two ends of the range can be switched
    ''' separately.
    ''' </summary>
    Friend WithEvents StartDate As Telerik.WinControls.UI.RadDateTimePicker
    Friend WithEvents EndDate As Telerik.WinControls.UI.RadDateTimePicker
    Friend WithEvents cStartDate As Telerik.WinControls.UI.RadCheckBox
    Friend WithEvents cEndDate As Telerik.WinControls.UI.RadCheckBox
    Friend WithEvents cCompoundNo As Telerik.WinControls.UI.RadCheckBox
    Friend WithEvents cCompoundNos As Telerik.WinControls.UI.RadCheckBox
    Friend WithEvents cUnit As Telerik.WinControls.UI.RadCheckBox
    Friend WithEvents cCriteria As Telerik.WinControls.UI.RadCheckBox
    Friend WithEvents lblExport As Telerik.WinControls.UI.RadLabel
    Friend WithEvents lblRegion As Telerik.WinControls.UI.RadLabel
    Friend WithEvents lblMunicipality As Telerik.WinControls.UI.RadLabel
    Friend WithEvents lblLocality As Telerik.WinControls.UI.RadLabel
    Friend WithEvents lblBorehole As Telerik.WinControls.UI.RadLabel
    Friend WithEvents lblIntake As Telerik.WinControls.UI.RadLabel
    Friend WithEvents lblActive As Telerik.WinControls.UI.RadLabel
    Friend WithEvents bExit As Telerik.WinControls.UI.RadButton
    Friend WithEvents bExecute As Telerik.WinControls.UI.RadButton
    Friend WithEvents bSQL As Telerik.WinControls.UI.RadButton
    Friend WithEvents lblPurpose As Telerik.WinControls.UI.RadLabel
    Friend WithEvents lblStartDate As Telerik.WinControls.UI.RadLabel
    Friend WithEvents lblEndDate As Telerik.WinControls.UI.RadLabel
    Friend WithEvents lblCompoundNo As Telerik.WinControls.UI.RadLabel
    Friend WithEvents lblCompoundNos As Telerik.WinControls.UI.RadLabel
    Friend WithEvents lblUnit As Telerik.WinControls.UI.RadLabel
    Friend WithEvents lblCriteria As Telerik.WinControls.UI.RadLabel
    Friend WithEvents lblExcludeAttribute As Telerik.WinControls.UI.RadLabel
    Friend WithEvents lblMaxRows As Telerik.WinControls.UI.RadLabel
    Friend WithEvents PurposeList As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents cExcludeAttribute As Telerik.WinControls.UI.RadCheckBox
    ''' <summary>
    ''' The coordinate criterion uses a free-text RadTextBox together with the bGetCoord button,
    ''' instead of a drop-down.
    ''' </summary>
    Friend WithEvents LblCoordinateBoundaries As Telerik.WinControls.UI.RadLabel
    Friend WithEvents cCoordinateBoundaries As Telerik.WinControls.UI.RadCheckBox
    Friend WithEvents CoordinateBoundaries As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents bGetCoord As Telerik.WinControls.UI.RadButton
    Friend WithEvents LblDRWPlant As Telerik.WinControls.UI.RadLabel
    Friend WithEvents cDRWPlant As Telerik.WinControls.UI.RadCheckBox
    Friend WithEvents DRWPlantList As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents LblMeasuringstation As Telerik.WinControls.UI.RadLabel
    Friend WithEvents cMeasuringstation As Telerik.WinControls.UI.RadCheckBox
    Friend WithEvents MeasuringstationList As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents LblProjectPhase As Telerik.WinControls.UI.RadLabel
    Friend WithEvents cProjectPhase As Telerik.WinControls.UI.RadCheckBox
    Friend WithEvents ProjectPhaseList As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents LblCompanyType As Telerik.WinControls.UI.RadLabel
    Friend WithEvents cCompanyType As Telerik.WinControls.UI.RadCheckBox
    Friend WithEvents CompanyTypeList As Telerik.WinControls.UI.RadDropDownList
    ''' <summary>
    ''' For boreholes, the Boreholes text box is the plural counterpart of BoreholeList, with its
    ''' own check box and label. DRWPlants, Purposes, CompanyTypes, IntakeUsages and Extents repeat
    ''' this with their single-value lists.
    ''' </summary>
    Friend WithEvents LblBoreholes As Telerik.WinControls.UI.RadLabel
    Friend WithEvents cBoreholes As Telerik.WinControls.UI.RadCheckBox
    Friend WithEvents Boreholes As Telerik.WinControls.UI.RadTextBox
    ''' <summary>
    ''' Criteria is a free-text box switched by cCriteria and captioned by lblCriteria.
    ''' </summary>
    Friend WithEvents Criteria As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents ExtentList As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents lblExtent As Telerik.WinControls.UI.RadLabel
    Friend WithEvents cExtent As Telerik.WinControls.UI.RadCheckBox
    Friend WithEvents lblDRWPlants As Telerik.WinControls.UI.RadLabel
    Friend WithEvents cDRWPlants As Telerik.WinControls.UI.RadCheckBox
    Friend WithEvents DRWPlants As Telerik.WinControls.UI.RadTextBox
    ''' <summary>
    ''' CompoundNoGroups is a drop-down list without its own check box or label among these
    ''' declarations.
    ''' </summary>
    Friend WithEvents CompoundNoGroups As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents lblPurposes As Telerik.WinControls.UI.RadLabel
    Friend WithEvents cPurposes As Telerik.WinControls.UI.RadCheckBox
    Friend WithEvents Purposes As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents LblCompanyTypes As Telerik.WinControls.UI.RadLabel
    Friend WithEvents cCompanyTypes As Telerik.WinControls.UI.RadCheckBox
    Friend WithEvents CompanyTypes As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents lblIntakeUsages As Telerik.WinControls.UI.RadLabel
    Friend WithEvents cIntakeUsages As Telerik.WinControls.UI.RadCheckBox
    Friend WithEvents IntakeUsages As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents lblIntakeUsage As Telerik.WinControls.UI.RadLabel
    Friend WithEvents cIntakeUsage As Telerik.WinControls.UI.RadCheckBox
    Friend WithEvents IntakeUsageList As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents lblExtents As Telerik.WinControls.UI.RadLabel
    Friend WithEvents cExtents As Telerik.WinControls.UI.RadCheckBox
    Friend WithEvents Extents As Telerik.WinControls.UI.RadTextBox
    ''' <summary>
    ''' The approved-values criterion has only a check box and a label, so its state is the check
    ''' box's own value.
    ''' </summary>
    Friend WithEvents cApprovedValues As Telerik.WinControls.UI.RadCheckBox
    Friend WithEvents LblApprovedValues As Telerik.WinControls.UI.RadLabel
    Friend WithEvents RadLabel1 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents lblStatus As Telerik.WinControls.UI.RadLabel
    Friend WithEvents cStatus As Telerik.WinControls.UI.RadCheckBox
    Friend WithEvents StatusList As Telerik.WinControls.UI.RadDropDownList

    ''' <summary>
    ''' Sys and DB hold objects from the imported utility libraries. DB is declared with its
    ''' namespace-qualified type name even though MetaDataUtilities2 is imported above.
    ''' </summary>
    Private Sys As SystemUtilities2.sysDefinition
    Private DB As MetaDataUtilities2.DB
    ''' <summary>
    ''' ConnectData is a String field that starts as Nothing until some code in the class assigns
    ''' it.
    ''' </summary>
    Private ConnectData As String
    ''' <summary>
    ''' Loading is a Boolean that starts as False, because Visual Basic initializes Boolean fields
    ''' to False.
    ''' </summary>
    Private Loading As Boolean

End Class
