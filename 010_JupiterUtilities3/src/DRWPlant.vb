' Wraps one plant row of a Jupiter data set. The constructors bind a DataRow, and Load copies each
' column into a typed property and builds child objects from the row's named relations. UpdateRow
' writes the properties back into that same row. JupiterObj builds a PCJupiterXLProd.drwplant from
' the row's current cell values, not from the properties, so property edits reach it only after
' UpdateRow has run. The DataRow inherited from JupiterObject is the state that every row-based
' method reads or writes, so a constructor must set it before any of them is called. Errors in the
' constructors, Load and UpdateRow are caught and shown in a message box rather than thrown.
Imports System.Data.SqlClient
Imports JupiterUtilities3.ProjectData
Imports DBUtilities.PCJupiterXLProd
Imports System.Xml.Serialization
Imports Utilities

Partial Public Class DRWPlant
  Inherits JupiterObject

  ''' <summary>
  ''' Public backing fields for the properties below. The properties add no checks, so writing a
  ''' field directly has the same effect as writing its property. None of these values touches the
  ''' DataRow until Load fills them or UpdateRow copies them back.
  ''' </summary>
  Public _GUID As System.Guid
  Public _PLANTID As Long
  Public _MUNICIPALITYNO2007 As Long
  Public _ENVCEN As Long
  Public _REGION As Long
  Public _ADMINISTRATORID As Long
  Public _ACTIVE As Long
  Public _PLANTTYPE As Long
  Public _PERMIT As Long
  Public _UTMZONE As Long
  Public _DATUM As String
  Public _XUTM As Double
  Public _YUTM As Double
  Public _PLANTNAME As String
  Public _PLANTADDRESS As String
  Public _PLANTPOSTALCODE As Long
  Public _WATERTYPE As String
  Public _OWNER As String
  Public _CTRLPROGRAM As Long
  Public _VRRPURPOSE As Long
  Public _DISCHARGETO As String
  Public _SUPPLANT As Long
  Public _LOCATREMARK As String
  Public _STARTDATE As Date
  Public _ENDDATE As Date
  Public _VERTICAREF As String
  Public _GRIDTYPE As String
  Public _LOCATMETHO As String
  Public _ELEVAMETHO As String
  Public _AREAHA As Double
  Public _XUTM32EUREF89 As Double
  Public _YUTM32EUREF89 As Double
  Public _PROPERTYNO As String
  Public _DATAOWNER As String
  Public _CTRLMUNICIPALNO As Long
  Public _METHOD As Long
  Public _CONVERSIONFACTOR As Double
  Public _WWW As String
  Public _GUID_DRWFIRM As System.Guid
  Public _PARTICIPANTVATNO As String
  Public _INSERTDATE As Date
  Public _UPDATEDATE As Date
  Public _INSERTUSER As String
  Public _UPDATEUSER As String

  ''' <summary>
  ''' Every property here is a plain pass-through to its field, with no validation or change
  ''' notification. For a value read from the row, the relevant sentinels are the second arguments
  ''' that Load hands to nz and ngz: -999 for numbers, an empty string for text, 1/1/1900 for dates
  ''' and Guid.Empty for GUIDs.
  ''' </summary>
  Public Property GUID() As System.Guid
    Get
      Return _GUID
    End Get
    Set(value As System.Guid)
      _GUID = value
    End Set
  End Property

  ''' <summary>
  ''' PLANTID is the key used by FindById and forms the second, six-digit part of ProjectNo.
  ''' </summary>
  Public Property PLANTID() As Long
    Get
      Return _PLANTID
    End Get
    Set(Value As Long)
      _PLANTID = Value
    End Set
  End Property

  ''' <summary>
  ''' MUNICIPALITYNO2007 forms the first, three-digit part of ProjectNo.
  ''' </summary>
  Public Property MUNICIPALITYNO2007() As Long
    Get
      Return _MUNICIPALITYNO2007
    End Get
    Set(Value As Long)
      _MUNICIPALITYNO2007 = Value
    End Set
  End Property

  Public Property ENVCEN() As Long
    Get
      Return _ENVCEN
    End Get
    Set(Value As Long)
      _ENVCEN = Value
    End Set
  End Property

  Public Property REGION() As Long
    Get
      Return _REGION
    End Get
    Set(Value As Long)
      _REGION = Value
    End Set
  End Property

  Public Property ADMINISTRATORID() As Long
    Get
      Return _ADMINISTRATORID
    End Get
    Set(Value As Long)
      _ADMINISTRATORID = Value
    End Set
  End Property

  Public Property ACTIVE() As Long
    Get
      Return _ACTIVE
    End Get
    Set(Value As Long)
      _ACTIVE = Value
    End Set
  End Property

  Public Property PLANTTYPE() As Long
    Get
      Return _PLANTTYPE
    End Get
    Set(Value As Long)
      _PLANTTYPE = Value
    End Set
  End Property

  Public Property PERMIT() As Long
    Get
      Return _PERMIT
    End Get
    Set(Value As Long)
      _PERMIT = Value
    End Set
  End Property

  Public Property UTMZONE() As Long
    Get
      Return _UTMZONE
    End Get
    Set(Value As Long)
      _UTMZONE = Value
    End Set
  End Property

  Public Property DATUM() As String
    Get
      Return _DATUM
    End Get
    Set(Value As String)
      _DATUM = Value
    End Set
  End Property

  ''' <summary>
  ''' XUTM/YUTM and XUTM32EUREF89/YUTM32EUREF89 are separate coordinate pairs, each loaded, written
  ''' and exported on its own. Nothing in this class converts one pair into the other, so changing
  ''' one pair leaves the other as it was.
  ''' </summary>
  Public Property XUTM() As Double
    Get
      Return _XUTM
    End Get
    Set(Value As Double)
      _XUTM = Value
    End Set
  End Property

  Public Property YUTM() As Double
    Get
      Return _YUTM
    End Get
    Set(Value As Double)
      _YUTM = Value
    End Set
  End Property

  Public Property PLANTNAME() As String
    Get
      Return _PLANTNAME
    End Get
    Set(Value As String)
      _PLANTNAME = Value
    End Set
  End Property

  Public Property PLANTADDRESS() As String
    Get
      Return _PLANTADDRESS
    End Get
    Set(Value As String)
      _PLANTADDRESS = Value
    End Set
  End Property

  Public Property PLANTPOSTALCODE() As Long
    Get
      Return _PLANTPOSTALCODE
    End Get
    Set(Value As Long)
      _PLANTPOSTALCODE = Value
    End Set
  End Property

  Public Property WATERTYPE() As String
    Get
      Return _WATERTYPE
    End Get
    Set(Value As String)
      _WATERTYPE = Value
    End Set
  End Property

  Public Property OWNER() As String
    Get
      Return _OWNER
    End Get
    Set(Value As String)
      _OWNER = Value
    End Set
  End Property

  Public Property CTRLPROGRAM() As Long
    Get
      Return _CTRLPROGRAM
    End Get
    Set(Value As Long)
      _CTRLPROGRAM = Value
    End Set
  End Property

  Public Property VRRPURPOSE() As Long
    Get
      Return _VRRPURPOSE
    End Get
    Set(Value As Long)
      _VRRPURPOSE = Value
    End Set
  End Property

  Public Property DISCHARGETO() As String
    Get
      Return _DISCHARGETO
    End Get
    Set(Value As String)
      _DISCHARGETO = Value
    End Set
  End Property

  Public Property SUPPLANT() As Long
    Get
      Return _SUPPLANT
    End Get
    Set(Value As Long)
      _SUPPLANT = Value
    End Set
  End Property

  Public Property LOCATREMARK() As String
    Get
      Return _LOCATREMARK
    End Get
    Set(Value As String)
      _LOCATREMARK = Value
    End Set
  End Property

  Public Property STARTDATE() As Date
    Get
      Return _STARTDATE
    End Get
    Set(Value As Date)
      _STARTDATE = Value
    End Set
  End Property

  Public Property ENDDATE() As Date
    Get
      Return _ENDDATE
    End Get
    Set(Value As Date)
      _ENDDATE = Value
    End Set
  End Property

  Public Property VERTICAREF() As String
    Get
      Return _VERTICAREF
    End Get
    Set(Value As String)
      _VERTICAREF = Value
    End Set
  End Property

  Public Property GRIDTYPE() As String
    Get
      Return _GRIDTYPE
    End Get
    Set(Value As String)
      _GRIDTYPE = Value
    End Set
  End Property

  Public Property LOCATMETHO() As String
    Get
      Return _LOCATMETHO
    End Get
    Set(Value As String)
      _LOCATMETHO = Value
    End Set
  End Property

  Public Property ELEVAMETHO() As String
    Get
      Return _ELEVAMETHO
    End Get
    Set(Value As String)
      _ELEVAMETHO = Value
    End Set
  End Property

  Public Property AREAHA() As Double
    Get
      Return _AREAHA
    End Get
    Set(Value As Double)
      _AREAHA = Value
    End Set
  End Property

  Public Property XUTM32EUREF89() As Double
    Get
      Return _XUTM32EUREF89
    End Get
    Set(Value As Double)
      _XUTM32EUREF89 = Value
    End Set
  End Property

  Public Property YUTM32EUREF89() As Double
    Get
      Return _YUTM32EUREF89
    End Get
    Set(Value As Double)
      _YUTM32EUREF89 = Value
    End Set
  End Property

  Public Property PROPERTYNO() As String
    Get
      Return _PROPERTYNO
    End Get
    Set(Value As String)
      _PROPERTYNO = Value
    End Set
  End Property

  Public Property DATAOWNER() As String
    Get
      Return _DATAOWNER
    End Get
    Set(Value As String)
      _DATAOWNER = Value
    End Set
  End Property

  Public Property CTRLMUNICIPALNO() As Long
    Get
      Return _CTRLMUNICIPALNO
    End Get
    Set(Value As Long)
      _CTRLMUNICIPALNO = Value
    End Set
  End Property

  Public Property METHOD() As Long
    Get
      Return _METHOD
    End Get
    Set(Value As Long)
      _METHOD = Value
    End Set
  End Property

  Public Property CONVERSIONFACTOR() As Double
    Get
      Return _CONVERSIONFACTOR
    End Get
    Set(Value As Double)
      _CONVERSIONFACTOR = Value
    End Set
  End Property

  Public Property WWW() As String
    Get
      Return _WWW
    End Get
    Set(Value As String)
      _WWW = Value
    End Set
  End Property

  Public Property GUID_DRWFIRM() As System.Guid
    Get
      Return _GUID_DRWFIRM
    End Get
    Set(Value As System.Guid)
      _GUID_DRWFIRM = Value
    End Set
  End Property

  Public Property PARTICIPANTVATNO() As String
    Get
      Return _PARTICIPANTVATNO
    End Get
    Set(Value As String)
      _PARTICIPANTVATNO = Value
    End Set
  End Property

  Public Property INSERTDATE() As Date
    Get
      Return _INSERTDATE
    End Get
    Set(Value As Date)
      _INSERTDATE = Value
    End Set
  End Property

  Public Property UPDATEDATE() As Date
    Get
      Return _UPDATEDATE
    End Get
    Set(Value As Date)
      _UPDATEDATE = Value
    End Set
  End Property

  Public Property INSERTUSER() As String
    Get
      Return _INSERTUSER
    End Get
    Set(Value As String)
      _INSERTUSER = Value
    End Set
  End Property

  Public Property UPDATEUSER() As String
    Get
      Return _UPDATEUSER
    End Get
    Set(Value As String)
      _UPDATEUSER = Value
    End Set
  End Property

  'parent relations
  Public JupiterList As JupiterList
  ''' <summary>
  ''' Only the second and third constructors set this; the third uses it to reach SampleSiteDataTab
  ''' for a new row.
  ''' </summary>
  Public JupiterDataSet As JupiterDataSet
  ''' <summary>
  ''' This class never assigns LocalityPlant, so whatever builds the object graph must set it before
  ''' anything relies on it.
  ''' </summary>
  Public LocalityPlant As LocalityPlant

  'child relations
  Public DRWPlantCompanyTypes As New List(Of DRWPlantCompanyType)
  ''' <summary>
  ''' The child lists start empty, and Load fills them once at construction, one object per related
  ''' row, each built with Me as its parent. They are not linked to the data set afterwards, so
  ''' related rows added later do not appear here.
  ''' </summary>
  Public DRWPlantIntakes As New List(Of DRWPlantIntake)
  Public PLTAirSamples As New List(Of PLTAirSample)
  Public PLTChemSamples As New List(Of PLTChemSample)
  Public CatchPerms As New List(Of CatchPerm)
  Public WRRCatchments As New List(Of WRRCatchment)
  Public WRRExports As New List(Of WRRExport)
  Public WRRSupplies As New List(Of WRRSupply)


  ''' <summary>
  ''' No DataRow is assigned here, so Load, UpdateRow and JupiterObj depend on a row being set by
  ''' other means before they run.
  ''' </summary>
  Public Sub New()
  End Sub

  ''' <summary>
  ''' Wraps an existing row without a data set reference. Load runs at once, so the properties and
  ''' child lists reflect the row and its related rows as they are at construction time.
  ''' </summary>
  Public Sub New(ByVal DataRow As DataRow)
    Try
      Me.DataRow = DataRow
      Load(DataRow)

    Catch ex As Exception
      MsgBox(ex.ToString)
    End Try

  End Sub

  ''' <summary>
  ''' Same as the row-only constructor, but it also records the owning data set before loading.
  ''' </summary>
  Public Sub New(ByVal JupiterDataSet As JupiterDataSet, ByVal DataRow As DataRow)
    Try
      Me.JupiterDataSet = JupiterDataSet
      Me.DataRow = DataRow
      Load(DataRow)
    Catch ex As Exception
      MsgBox(ex.ToString)
    End Try
  End Sub

  ''' <summary>
  ''' Creates a new plant row for the given GUID. A fresh row comes from SampleSiteDataTab, Load
  ''' reads its initial cell values into the properties, and the GUID then overwrites the loaded
  ''' value. UpdateRow then pushes every property into the row, which is added to the table only at
  ''' the end, once filled. Load and UpdateRow catch their own errors, so a failure inside them
  ''' still lets the row be added. Only a failure in NewRow, the GUID assignment or Rows.Add, such
  ''' as a constraint violation, reaches this catch and leaves the row out of the table.
  ''' </summary>
  Public Sub New(ByVal JupiterDataSet As JupiterDataSet, ByVal JupiterGuid As System.Guid)
    Try
      Me.JupiterDataSet = JupiterDataSet
      DataRow = Me.JupiterDataSet.SampleSiteDataTab.NewRow()
      Load(DataRow)
      Me.GUID = JupiterGuid
      UpdateRow()
      Me.JupiterDataSet.SampleSiteDataTab.Rows.Add(DataRow)
    Catch ex As Exception
      MsgBox(ex.ToString)
    End Try
  End Sub

  ''' <summary>
  ''' Reads every column by name, so the row's table must contain each listed column. A missing
  ''' column throws, the catch shows it, and every property from that point on keeps its prior
  ''' value, which on a new object is its type default (0, Nothing or Date.MinValue).
  ''' </summary>
  Private Sub Load(ByVal DataRow As DataRow)
    Dim ErrorMessage As String = ""
    Try
      ' GUID columns go through ngz with Guid.Empty as the second argument. All other columns go
      ' through nz with -999, an empty string or 1/1/1900, chosen by the property's type.
      GUID = ngz(DataRow.Item("GUID"), System.Guid.Empty)
      PLANTID = nz(DataRow.Item("PLANTID"), -999)
      MUNICIPALITYNO2007 = nz(DataRow.Item("MUNICIPALITYNO2007"), -999)
      ENVCEN = nz(DataRow.Item("ENVCEN"), -999)
      REGION = nz(DataRow.Item("REGION"), -999)
      ADMINISTRATORID = nz(DataRow.Item("ADMINISTRATORID"), -999)
      ACTIVE = nz(DataRow.Item("ACTIVE"), -999)
      PLANTTYPE = nz(DataRow.Item("PLANTTYPE"), -999)
      PERMIT = nz(DataRow.Item("PERMIT"), -999)
      UTMZONE = nz(DataRow.Item("UTMZONE"), -999)
      DATUM = nz(DataRow.Item("DATUM"), "")
      XUTM = nz(DataRow.Item("XUTM"), -999)
      YUTM = nz(DataRow.Item("YUTM"), -999)
      PLANTNAME = nz(DataRow.Item("PLANTNAME"), "")
      PLANTADDRESS = nz(DataRow.Item("PLANTADDRESS"), "")
      PLANTPOSTALCODE = nz(DataRow.Item("PLANTPOSTALCODE"), -999)
      WATERTYPE = nz(DataRow.Item("WATERTYPE"), "")
      OWNER = nz(DataRow.Item("OWNER"), "")
      CTRLPROGRAM = nz(DataRow.Item("CTRLPROGRAM"), -999)
      VRRPURPOSE = nz(DataRow.Item("VRRPURPOSE"), -999)
      DISCHARGETO = nz(DataRow.Item("DISCHARGETO"), "")
      SUPPLANT = nz(DataRow.Item("SUPPLANT"), -999)
      LOCATREMARK = nz(DataRow.Item("LOCATREMARK"), "")
      ' Date columns get 1/1/1900 as the second argument, so code testing for an unset STARTDATE
      ' or ENDDATE after loading should compare against that date rather than Date.MinValue.
      STARTDATE = nz(DataRow.Item("STARTDATE"), #1/1/1900#)
      ENDDATE = nz(DataRow.Item("ENDDATE"), #1/1/1900#)
      VERTICAREF = nz(DataRow.Item("VERTICAREF"), "")
      GRIDTYPE = nz(DataRow.Item("GRIDTYPE"), "")
      LOCATMETHO = nz(DataRow.Item("LOCATMETHO"), "")
      ELEVAMETHO = nz(DataRow.Item("ELEVAMETHO"), "")
      AREAHA = nz(DataRow.Item("AREAHA"), -999)
      XUTM32EUREF89 = nz(DataRow.Item("XUTM32EUREF89"), -999)
      YUTM32EUREF89 = nz(DataRow.Item("YUTM32EUREF89"), -999)
      PROPERTYNO = nz(DataRow.Item("PROPERTYNO"), "")
      DATAOWNER = nz(DataRow.Item("DATAOWNER"), "")
      CTRLMUNICIPALNO = nz(DataRow.Item("CTRLMUNICIPALNO"), -999)
      METHOD = nz(DataRow.Item("METHOD"), -999)
      CONVERSIONFACTOR = nz(DataRow.Item("CONVERSIONFACTOR"), -999)
      WWW = nz(DataRow.Item("WWW"), "")
      GUID_DRWFIRM = ngz(DataRow.Item("GUID_DRWFIRM"), System.Guid.Empty)
      PARTICIPANTVATNO = nz(DataRow.Item("PARTICIPANTVATNO"), "")
      INSERTDATE = nz(DataRow.Item("INSERTDATE"), #1/1/1900#)
      UPDATEDATE = nz(DataRow.Item("UPDATEDATE"), #1/1/1900#)
      INSERTUSER = nz(DataRow.Item("INSERTUSER"), "")
      UPDATEUSER = nz(DataRow.Item("UPDATEUSER"), "")

      'All child rows
      For Each ChildRow As DataRow In DataRow.GetChildRows("CatchPerms")
        ' GetChildRows looks up a DataRelation with this exact name in the row's data set and
        ' throws if there is none. The catch turns that into a message box and leaves this list
        ' and every later child list unfilled.
        CatchPerms.Add(New CatchPerm(Me, ChildRow))
      Next

      ' The relation loops run in this fixed order, so one failing relation stops all the loops
      ' after it. Each child receives Me, and child order follows the order GetChildRows returns.
      For Each ChildRow As DataRow In DataRow.GetChildRows("DRWPlantCompanyTypes")
        DRWPlantCompanyTypes.Add(New DRWPlantCompanyType(Me, ChildRow))
      Next

      For Each ChildRow As DataRow In DataRow.GetChildRows("DRWPlantIntakes")
        DRWPlantIntakes.Add(New DRWPlantIntake(Me, ChildRow))
      Next

      For Each ChildRow As DataRow In DataRow.GetChildRows("PLTAirSamples")
        PLTAirSamples.Add(New PLTAirSample(Me, ChildRow))
      Next

      For Each ChildRow As DataRow In DataRow.GetChildRows("PLTChemSamples")
        PLTChemSamples.Add(New PLTChemSample(Me, ChildRow))
      Next

      For Each ChildRow As DataRow In DataRow.GetChildRows("WRRCatchments")
        WRRCatchments.Add(New WRRCatchment(Me, ChildRow))
      Next

      For Each ChildRow As DataRow In DataRow.GetChildRows("WRRExports")
        WRRExports.Add(New WRRExport(Me, ChildRow))
      Next

      For Each ChildRow As DataRow In DataRow.GetChildRows("WRRSupplies")
        WRRSupplies.Add(New WRRSupply(Me, ChildRow))
      Next
    Catch ex As Exception
      MsgBox(ex.ToString)
    End Try
  End Sub

  ''' <summary>
  ''' Writes every property back into the bound row by column name, through nulv with a per-type
  ''' second argument. It must run before JupiterObj or anything else reads the row, or property
  ''' changes stay only in memory. As in Load, a missing column or a value the column's type rejects
  ''' stops the writes at that point, and the earlier columns keep their new values.
  ''' </summary>
  Public Sub UpdateRow()
    Dim ErrorMessage As String = ""
    Try
      ' The GUID property is written first, so on the new-row path the GUID given to the third
      ' constructor is in the row before any later column can fail.
      DataRow.Item("GUID") = nulv(GUID, System.Guid.Empty)
      DataRow.Item("PLANTID") = nulv(PLANTID, -999)
      DataRow.Item("MUNICIPALITYNO2007") = nulv(MUNICIPALITYNO2007, -999)
      DataRow.Item("ENVCEN") = nulv(ENVCEN, -999)
      DataRow.Item("REGION") = nulv(REGION, -999)
      DataRow.Item("ADMINISTRATORID") = nulv(ADMINISTRATORID, -999)
      DataRow.Item("ACTIVE") = nulv(ACTIVE, -999)
      DataRow.Item("PLANTTYPE") = nulv(PLANTTYPE, -999)
      DataRow.Item("PERMIT") = nulv(PERMIT, -999)
      DataRow.Item("UTMZONE") = nulv(UTMZONE, -999)
      DataRow.Item("DATUM") = nulv(DATUM, "")
      DataRow.Item("XUTM") = nulv(XUTM, -999)
      DataRow.Item("YUTM") = nulv(YUTM, -999)
      DataRow.Item("PLANTNAME") = nulv(PLANTNAME, "")
      DataRow.Item("PLANTADDRESS") = nulv(PLANTADDRESS, "")
      DataRow.Item("PLANTPOSTALCODE") = nulv(PLANTPOSTALCODE, -999)
      DataRow.Item("WATERTYPE") = nulv(WATERTYPE, "")
      DataRow.Item("OWNER") = nulv(OWNER, "")
      DataRow.Item("CTRLPROGRAM") = nulv(CTRLPROGRAM, -999)
      DataRow.Item("VRRPURPOSE") = nulv(VRRPURPOSE, -999)
      DataRow.Item("DISCHARGETO") = nulv(DISCHARGETO, "")
      DataRow.Item("SUPPLANT") = nulv(SUPPLANT, -999)
      DataRow.Item("LOCATREMARK") = nulv(LOCATREMARK, "")
      DataRow.Item("STARTDATE") = nulv(STARTDATE, #1/1/1900#)
      DataRow.Item("ENDDATE") = nulv(ENDDATE, #1/1/1900#)
      DataRow.Item("VERTICAREF") = nulv(VERTICAREF, "")
      DataRow.Item("GRIDTYPE") = nulv(GRIDTYPE, "")
      DataRow.Item("LOCATMETHO") = nulv(LOCATMETHO, "")
      DataRow.Item("ELEVAMETHO") = nulv(ELEVAMETHO, "")
      DataRow.Item("AREAHA") = nulv(AREAHA, -999)
      DataRow.Item("XUTM32EUREF89") = nulv(XUTM32EUREF89, -999)
      DataRow.Item("YUTM32EUREF89") = nulv(YUTM32EUREF89, -999)
      DataRow.Item("PROPERTYNO") = nulv(PROPERTYNO, "")
      DataRow.Item("DATAOWNER") = nulv(DATAOWNER, "")
      DataRow.Item("CTRLMUNICIPALNO") = nulv(CTRLMUNICIPALNO, -999)
      DataRow.Item("METHOD") = nulv(METHOD, -999)
      DataRow.Item("CONVERSIONFACTOR") = nulv(CONVERSIONFACTOR, -999)
      DataRow.Item("WWW") = nulv(WWW, "")
      DataRow.Item("GUID_DRWFIRM") = nulv(GUID_DRWFIRM, "")
      DataRow.Item("PARTICIPANTVATNO") = nulv(PARTICIPANTVATNO, "")
      DataRow.Item("INSERTDATE") = nulv(INSERTDATE, #1/1/1900#)
      DataRow.Item("UPDATEDATE") = nulv(UPDATEDATE, #1/1/1900#)
      DataRow.Item("INSERTUSER") = nulv(INSERTUSER, "")
      DataRow.Item("UPDATEUSER") = nulv(UPDATEUSER, "")
    Catch ex As Exception
      MsgBox(ex.ToString)
    End Try
  End Sub

  ''' <summary>
  ''' Builds a PCJupiterXLProd.drwplant from the row's cells, skipping any column the table lacks
  ''' and any cell holding DBNull, so it works on tables that carry only some of the columns.
  ''' DataRow.Table is read before the Try, so a missing row raises to the caller. A failure inside
  ''' the Try returns Nothing without any message, unlike the other methods.
  ''' </summary>
  Public Function JupiterObj() As PCJupiterXLProd.drwplant
    Dim pDataTable As DataTable = DataRow.Table
    Dim JObj As New PCJupiterXLProd.drwplant
    Try
      ' The GUID is passed as text in the standard 36-character hyphenated form, for example
      ' 8-4-4-4-12 hexadecimal groups.
      If pDataTable.Columns.Contains("GUID") Then If Not IsDBNull(DataRow.Item("GUID")) Then JObj.guid = DataRow.Item("GUID").ToString()
      ' Each numeric and date member has a matching Specified flag that is set to True only when a
      ' value is copied. A null or absent column therefore leaves the value at its default and the
      ' flag False. String members have no flag and simply stay Nothing.
      If pDataTable.Columns.Contains("PLANTID") Then If Not IsDBNull(DataRow.Item("PLANTID")) Then JObj.plantid = CLng(DataRow.Item("PLANTID")) : JObj.plantidSpecified = True
      If pDataTable.Columns.Contains("MUNICIPALITYNO2007") Then If Not IsDBNull(DataRow.Item("MUNICIPALITYNO2007")) Then JObj.municipalityno2007 = CLng(DataRow.Item("MUNICIPALITYNO2007")) : JObj.municipalityno2007Specified = True
      If pDataTable.Columns.Contains("ENVCEN") Then If Not IsDBNull(DataRow.Item("ENVCEN")) Then JObj.envcen = CLng(DataRow.Item("ENVCEN")) : JObj.envcenSpecified = True
      If pDataTable.Columns.Contains("REGION") Then If Not IsDBNull(DataRow.Item("REGION")) Then JObj.region = CLng(DataRow.Item("REGION")) : JObj.regionSpecified = True
      If pDataTable.Columns.Contains("ADMINISTRATORID") Then If Not IsDBNull(DataRow.Item("ADMINISTRATORID")) Then JObj.administratorid = CLng(DataRow.Item("ADMINISTRATORID")) : JObj.administratoridSpecified = True
      If pDataTable.Columns.Contains("ACTIVE") Then If Not IsDBNull(DataRow.Item("ACTIVE")) Then JObj.active = CLng(DataRow.Item("ACTIVE")) : JObj.activeSpecified = True
      If pDataTable.Columns.Contains("PLANTTYPE") Then If Not IsDBNull(DataRow.Item("PLANTTYPE")) Then JObj.planttype = CLng(DataRow.Item("PLANTTYPE")) : JObj.planttypeSpecified = True
      If pDataTable.Columns.Contains("PERMIT") Then If Not IsDBNull(DataRow.Item("PERMIT")) Then JObj.permit = CLng(DataRow.Item("PERMIT")) : JObj.permitSpecified = True
      If pDataTable.Columns.Contains("UTMZONE") Then If Not IsDBNull(DataRow.Item("UTMZONE")) Then JObj.utmzone = CLng(DataRow.Item("UTMZONE")) : JObj.utmzoneSpecified = True
      ' Text cells pass through Trim, so padded values lose their outer spaces; for example "ABC
      ' " becomes "ABC".
      If pDataTable.Columns.Contains("DATUM") Then If Not IsDBNull(DataRow.Item("DATUM")) Then JObj.datum = Trim(DataRow.Item("DATUM"))
      If pDataTable.Columns.Contains("XUTM") Then If Not IsDBNull(DataRow.Item("XUTM")) Then JObj.xutm = CDbl(DataRow.Item("XUTM")) : JObj.xutmSpecified = True
      If pDataTable.Columns.Contains("YUTM") Then If Not IsDBNull(DataRow.Item("YUTM")) Then JObj.yutm = CDbl(DataRow.Item("YUTM")) : JObj.yutmSpecified = True
      If pDataTable.Columns.Contains("PLANTNAME") Then If Not IsDBNull(DataRow.Item("PLANTNAME")) Then JObj.plantname = Trim(DataRow.Item("PLANTNAME"))
      If pDataTable.Columns.Contains("PLANTADDRESS") Then If Not IsDBNull(DataRow.Item("PLANTADDRESS")) Then JObj.plantaddress = Trim(DataRow.Item("PLANTADDRESS"))
      If pDataTable.Columns.Contains("PLANTPOSTALCODE") Then If Not IsDBNull(DataRow.Item("PLANTPOSTALCODE")) Then JObj.plantpostalcode = CLng(DataRow.Item("PLANTPOSTALCODE")) : JObj.plantpostalcodeSpecified = True
      If pDataTable.Columns.Contains("WATERTYPE") Then If Not IsDBNull(DataRow.Item("WATERTYPE")) Then JObj.watertype = Trim(DataRow.Item("WATERTYPE"))
      If pDataTable.Columns.Contains("OWNER") Then If Not IsDBNull(DataRow.Item("OWNER")) Then JObj.owner = Trim(DataRow.Item("OWNER"))
      If pDataTable.Columns.Contains("DISCHARGETO") Then If Not IsDBNull(DataRow.Item("DISCHARGETO")) Then JObj.dischargeto = Trim(DataRow.Item("DISCHARGETO"))
      If pDataTable.Columns.Contains("SUPPLANT") Then If Not IsDBNull(DataRow.Item("SUPPLANT")) Then JObj.supplant = CLng(DataRow.Item("SUPPLANT")) : JObj.supplantSpecified = True
      ' LOCATREMARK is copied without Trim, and the date cells below are assigned as they are,
      ' relying on implicit conversion of the cell value to the member's type.
      If pDataTable.Columns.Contains("LOCATREMARK") Then If Not IsDBNull(DataRow.Item("LOCATREMARK")) Then JObj.locatremark = DataRow.Item("LOCATREMARK")
      If pDataTable.Columns.Contains("STARTDATE") Then If Not IsDBNull(DataRow.Item("STARTDATE")) Then JObj.startdate = DataRow.Item("STARTDATE") : JObj.startdateSpecified = True
      If pDataTable.Columns.Contains("ENDDATE") Then If Not IsDBNull(DataRow.Item("ENDDATE")) Then JObj.enddate = DataRow.Item("ENDDATE") : JObj.enddateSpecified = True
      If pDataTable.Columns.Contains("VERTICAREF") Then If Not IsDBNull(DataRow.Item("VERTICAREF")) Then JObj.verticaref = Trim(DataRow.Item("VERTICAREF"))
      If pDataTable.Columns.Contains("GRIDTYPE") Then If Not IsDBNull(DataRow.Item("GRIDTYPE")) Then JObj.gridtype = Trim(DataRow.Item("GRIDTYPE"))
      If pDataTable.Columns.Contains("LOCATMETHO") Then If Not IsDBNull(DataRow.Item("LOCATMETHO")) Then JObj.locatmetho = Trim(DataRow.Item("LOCATMETHO"))
      If pDataTable.Columns.Contains("ELEVAMETHO") Then If Not IsDBNull(DataRow.Item("ELEVAMETHO")) Then JObj.elevametho = Trim(DataRow.Item("ELEVAMETHO"))
      If pDataTable.Columns.Contains("AREAHA") Then If Not IsDBNull(DataRow.Item("AREAHA")) Then JObj.areaha = CDbl(DataRow.Item("AREAHA")) : JObj.areahaSpecified = True
      If pDataTable.Columns.Contains("XUTM32EUREF89") Then If Not IsDBNull(DataRow.Item("XUTM32EUREF89")) Then JObj.xutm32euref89 = CDbl(DataRow.Item("XUTM32EUREF89")) : JObj.xutm32euref89Specified = True
      If pDataTable.Columns.Contains("YUTM32EUREF89") Then If Not IsDBNull(DataRow.Item("YUTM32EUREF89")) Then JObj.yutm32euref89 = CDbl(DataRow.Item("YUTM32EUREF89")) : JObj.yutm32euref89Specified = True
      If pDataTable.Columns.Contains("PROPERTYNO") Then If Not IsDBNull(DataRow.Item("PROPERTYNO")) Then JObj.propertyno = Trim(DataRow.Item("PROPERTYNO"))
      If pDataTable.Columns.Contains("DATAOWNER") Then If Not IsDBNull(DataRow.Item("DATAOWNER")) Then JObj.dataowner = Trim(DataRow.Item("DATAOWNER"))
      If pDataTable.Columns.Contains("CTRLMUNICIPALNO") Then If Not IsDBNull(DataRow.Item("CTRLMUNICIPALNO")) Then JObj.ctrlmunicipalno = CLng(DataRow.Item("CTRLMUNICIPALNO")) : JObj.ctrlmunicipalnoSpecified = True
      If pDataTable.Columns.Contains("METHOD") Then If Not IsDBNull(DataRow.Item("METHOD")) Then JObj.method = CLng(DataRow.Item("METHOD")) : JObj.methodSpecified = True
      If pDataTable.Columns.Contains("CONVERSIONFACTOR") Then If Not IsDBNull(DataRow.Item("CONVERSIONFACTOR")) Then JObj.conversionfactor = CDbl(DataRow.Item("CONVERSIONFACTOR")) : JObj.conversionfactorSpecified = True
      If pDataTable.Columns.Contains("WWW") Then If Not IsDBNull(DataRow.Item("WWW")) Then JObj.www = Trim(DataRow.Item("WWW"))
      If pDataTable.Columns.Contains("PARTICIPANTVATNO") Then If Not IsDBNull(DataRow.Item("PARTICIPANTVATNO")) Then JObj.participantvatno = Trim(DataRow.Item("PARTICIPANTVATNO"))
      If pDataTable.Columns.Contains("INSERTDATE") Then If Not IsDBNull(DataRow.Item("INSERTDATE")) Then JObj.insertdate = DataRow.Item("INSERTDATE") : JObj.insertdateSpecified = True
      If pDataTable.Columns.Contains("UPDATEDATE") Then If Not IsDBNull(DataRow.Item("UPDATEDATE")) Then JObj.updatedate = DataRow.Item("UPDATEDATE") : JObj.updatedateSpecified = True
      If pDataTable.Columns.Contains("INSERTUSER") Then If Not IsDBNull(DataRow.Item("INSERTUSER")) Then JObj.insertuser = Trim(DataRow.Item("INSERTUSER"))
      If pDataTable.Columns.Contains("UPDATEUSER") Then If Not IsDBNull(DataRow.Item("UPDATEUSER")) Then JObj.updateuser = Trim(DataRow.Item("UPDATEUSER"))
      ' Reaching this return means every present, non-null column converted without error. A
      ' single CLng or CDbl failure, such as text in a numeric column, discards the whole object.
      Return JObj
    Catch ex As Exception
      Return Nothing
    End Try
  End Function

  Public Sub UpdateRow(ByVal JObj As PCJupiterXLProd.drwplant)
    Try
    Catch ex As Exception
      MsgBox(ex.ToString)
    End Try
  End Sub

  ''' <summary>
  ''' Joins the municipality and plant numbers, padded to 3 and 6 digits. For example,
  ''' MUNICIPALITYNO2007 101 and PLANTID 1234 give "101-001234". Longer values are not cut, so 1234
  ''' and 1234567 give "1234-1234567". A value of -999 formats as "-999" in the first part and
  ''' "-000999" in the second.
  ''' </summary>
  Public Function ProjectNo() As String
    ProjectNo = Format(MUNICIPALITYNO2007, "000") & _
                "-" & Format(PLANTID, "000000")

  End Function


  ''' <summary>
  ''' Returns a predicate for List(Of DRWPlant).Find and similar calls, matching on PLANTID. The
  ''' lambda's parameter is named DRWPlant, so inside it that name refers to the list element, not
  ''' the class. For example, plants.Find(DRWPlant.FindById(42)) returns the first plant whose
  ''' PLANTID is 42, or Nothing if none matches.
  ''' </summary>
  Public Shared Function FindById(ByVal PlantId As Long) As System.Predicate(Of DRWPlant)
    Return Function(DRWPlant) PlantId = DRWPlant.PLANTID
  End Function

  ''' <summary>
  ''' Matches on GUID the same way. Guid equality compares values, so every element whose GUID holds
  ''' the same 128-bit value matches, and Find returns the first of them in list order.
  ''' </summary>
  Public Shared Function FindByGuid(ByVal Guid As System.Guid) As System.Predicate(Of DRWPlant)
    Return Function(DRWPlant) Guid = DRWPlant.GUID
  End Function
End Class
