' Holds the full record of one point as a flat set of public fields. Each field has a same-named
' property whose getter and setter only read and write that field, so code may use either the
' underscore field or the property with the same effect. Two constructors fill the object from a
' project: one takes a point id and builds its own PointDataSet to fetch the row, and the other
' takes a row already read and reuses the project's PointDataSet. Both copy the project's syntax,
' layer series and connection string first and then hand the row to Load. Any failure during
' construction is shown in a message box instead of being thrown, so a caller can get back an
' object that is only partly set.
Partial Public Class Point
    Inherits PointObject

#Region "Declarations"

    ''' <summary>
    ''' Connection string copied from the project by both loading constructors. The id constructor
    ''' passes it on to PointDataSet, so it must be set before that call. The parameterless
    ''' constructor leaves it Nothing.
    ''' </summary>
    Public ConnectData As String

    ''' <summary>
    ''' Public like every backing field here, so writes through the field and through ProjectId
    ''' reach the same storage. The constructors in this class set the Project reference but do not
    ''' assign this id themselves, so the reference and the id are not kept in step here.
    ''' </summary>
    Public _ProjectId As Guid

    ''' <summary>
    ''' No validation: any Guid is accepted. The getter returns by assigning to the property name,
    ''' which in Visual Basic gives the same result as Return.
    ''' </summary>
    Public Property ProjectId() As Guid
        Get
            ProjectId = _ProjectId
        End Get
        Set(value As Guid)
            _ProjectId = value
        End Set
    End Property

    Public _PointId As Guid

    ''' <summary>
    ''' The id constructor sets this before it builds the PointDataSet and before Load. The id is
    ''' therefore in place even when Load is skipped because no row was found.
    ''' </summary>
    Public Property PointId() As Guid
        Get
            PointId = _PointId
        End Get
        Set(value As Guid)
            _PointId = value
        End Set
    End Property

    Public _PointNo As String

    Public Property PointNo() As String
        Get
            PointNo = _PointNo
        End Get
        Set(value As String)
            _PointNo = value
        End Set
    End Property

    ''' <summary>
    ''' Stored independently of the SPoint reference field further down, so setting one does not
    ''' change the other.
    ''' </summary>
    Public _sPointId As Guid

    Public Property sPointId() As Guid
        Get
            sPointId = _sPointId
        End Get
        Set(value As Guid)
            _sPointId = value
        End Set
    End Property

    ''' <summary>
    ''' An unset Sequence reads as 0, because Integer fields start at zero.
    ''' </summary>
    Public _Sequence As Integer

    Public Property Sequence() As Integer
        Get
            Sequence = _Sequence
        End Get
        Set(value As Integer)
            _Sequence = value
        End Set
    End Property

    Public _PublicNo As String

    Public Property PublicNo() As String
        Get
            PublicNo = _PublicNo
        End Get
        Set(value As String)
            _PublicNo = value
        End Set
    End Property

    Public _Synonym As String

    Public Property Synonym As String
        Get
            Synonym = _Synonym
        End Get
        Set(value As String)
            _Synonym = value
        End Set
    End Property

    ''' <summary>
    ''' Five separate description slots with no shared logic. Each starts as Nothing until set, so
    ''' callers that concatenate or compare them must allow for Nothing.
    ''' </summary>
    Public _Description1 As String

    Public Property Description1 As String
        Get
            Description1 = _Description1
        End Get
        Set(value As String)
            _Description1 = value
        End Set
    End Property

    Public _Description2 As String

    Public Property Description2 As String
        Get
            Description2 = _Description2
        End Get
        Set(value As String)
            _Description2 = value
        End Set
    End Property

    Public _Description3 As String

    Public Property Description3 As String
        Get
            Description3 = _Description3
        End Get
        Set(value As String)
            _Description3 = value
        End Set
    End Property

    Public _Description4 As String

    Public Property Description4 As String
        Get
            Description4 = _Description4
        End Get
        Set(value As String)
            _Description4 = value
        End Set
    End Property

    Public _Description5 As String

    Public Property Description5 As String
        Get
            Description5 = _Description5
        End Get
        Set(value As String)
            _Description5 = value
        End Set
    End Property

    ''' <summary>
    ''' From here on, some getters use Return and others assign to the property name. Both forms
    ''' give the same result, so the mix carries no meaning.
    ''' </summary>
    Public _PointType As String

    Public Property PointType As String
        Get
            Return _PointType
        End Get
        Set(value As String)
            _PointType = value
        End Set
    End Property

    ''' <summary>
    ''' The contractor id, name and initials are three unrelated fields. Changing ContractorId does
    ''' not refresh Contractor or ContractorInitials, and the reverse holds too.
    ''' </summary>
    Public _ContractorId As Guid

    Public Property ContractorId As Guid
        Get
            Return _ContractorId
        End Get
        Set(value As Guid)
            _ContractorId = value
        End Set
    End Property

    Public _Contractor As String

    Public Property Contractor As String
        Get
            Return _Contractor
        End Get
        Set(value As String)
            _Contractor = value
        End Set
    End Property

    Public _ContractorInitials As String

    Public Property ContractorInitials As String
        Get
            Return _ContractorInitials
        End Get
        Set(value As String)
            _ContractorInitials = value
        End Set
    End Property

    Public _GeoCompany As String

    Public Property GeoCompany As String
        Get
            Return _GeoCompany
        End Get
        Set(value As String)
            _GeoCompany = value
        End Set
    End Property

    Public _GeoInitials As String

    Public Property GeoInitials As String
        Get
            Return _GeoInitials
        End Get
        Set(value As String)
            _GeoInitials = value
        End Set
    End Property

    Public _LocatorInitials As String

    Public Property LocatorInitials As String
        Get
            LocatorInitials = _LocatorInitials
        End Get
        Set(value As String)
            _LocatorInitials = value
        End Set
    End Property

    Public _Installation As String '(Installation not included in B-doc)

    Public Property Installation As String
        Get
            Return _Installation
        End Get
        Set(value As String)
            _Installation = value
        End Set
    End Property

    Public _WorkingConditions As String

    Public Property WorkingConditions As String
        Get
            WorkingConditions = _WorkingConditions
        End Get
        Set(value As String)
            _WorkingConditions = value
        End Set
    End Property

    Public _Approach As String

    Public Property Approach As String
        Get
            Approach = _Approach
        End Get
        Set(value As String)
            _Approach = value
        End Set
    End Property

    Public _AccessRemark As String

    Public Property AccessRemark As String
        Get
            AccessRemark = _AccessRemark
        End Get
        Set(value As String)
            _AccessRemark = value
        End Set
    End Property

    Public _PhaseId As Guid

    Public Property PhaseId As Guid
        Get
            Return _PhaseId
        End Get
        Set(value As Guid)
            _PhaseId = value
        End Set
    End Property

    ''' <summary>
    ''' Date is a value type, so an unset date holds Date.MinValue rather than Nothing. Code that
    ''' checks for a missing start, end or close date has to compare against that value.
    ''' </summary>
    Public _DateStart As Date

    Public Property DateStart As Date
        Get
            Return _DateStart
        End Get
        Set(value As Date)
            _DateStart = value
        End Set
    End Property

    Public _DateEnd As Date

    Public Property DateEnd As Date
        Get
            Return _DateEnd
        End Get
        Set(value As Date)
            _DateEnd = value
        End Set
    End Property

    Public _DateClose As Date

    Public Property DateClose As Date
        Get
            Return _DateClose
        End Get
        Set(value As Date)
            _DateClose = value
        End Set
    End Property

    ''' <summary>
    ''' The abandon date, cause, material id and contractor id are stored separately. Setting one
    ''' does not require or clear the others.
    ''' </summary>
    Public _AbandonDate As Date

    Public Property AbandonDate As Date
        Get
            Return _AbandonDate
        End Get
        Set(value As Date)
            _AbandonDate = value
        End Set
    End Property

    Public _AbandonCause As String

    Public Property AbandonCause As String
        Get
            Return _AbandonCause
        End Get
        Set(value As String)
            _AbandonCause = value
        End Set
    End Property

    Public _AbandonMaterialId As Guid

    Public Property AbandonMaterialId As Guid
        Get
            Return _AbandonMaterialId
        End Get
        Set(value As Guid)
            _AbandonMaterialId = value
        End Set
    End Property

    Public _AbandonContractorId As Guid

    Public Property AbandonContractorId As Guid
        Get
            Return _AbandonContractorId
        End Get
        Set(value As Guid)
            _AbandonContractorId = value
        End Set
    End Property

    Public _Purpose As String

    Public Property Purpose As String
        Get
            Return _Purpose
        End Get
        Set(value As String)
            _Purpose = value
        End Set
    End Property

    Public _Method As String

    Public Property Method As String
        Get
            Return _Method
        End Get
        Set(value As String)
            _Method = value
        End Set
    End Property

    ''' <summary>
    ''' Kept as text rather than a number, so any numeric comparison or sort needs parsing by the
    ''' caller.
    ''' </summary>
    Public _Diameter As String

    Public Property Diameter As String
        Get
            Return _Diameter
        End Get
        Set(value As String)
            _Diameter = value
        End Set
    End Property

    Public _Use As String

    Public Property Use As String
        Get
            Use = _Use
        End Get
        Set(value As String)
            _Use = value
        End Set
    End Property

    ''' <summary>
    ''' Projection1 through ElevationMethod1 form the first coordinate set, and a parallel second
    ''' set ends in 2. Each set has its own projection code, so X1/Y1 and X2/Y2 can be in different
    ''' systems, and nothing here converts one set into the other.
    ''' </summary>
    Public _Projection1 As Integer

    Public Property Projection1 As Integer
        Get
            Projection1 = _Projection1
        End Get
        Set(value As Integer)
            _Projection1 = value
        End Set
    End Property

    Public _X1 As Double

    Public Property X1 As Double
        Get
            X1 = _X1
        End Get
        Set(value As Double)
            _X1 = value
        End Set
    End Property

    Public _Y1 As Double

    Public Property Y1 As Double
        Get
            Y1 = _Y1
        End Get
        Set(value As Double)
            _Y1 = value
        End Set
    End Property

    Public _CoordinateMethod1 As String

    Public Property CoordinateMethod1 As String
        Get
            CoordinateMethod1 = _CoordinateMethod1
        End Get
        Set(value As String)
            _CoordinateMethod1 = value
        End Set
    End Property

    Public _CoordinateSource1 As String

    Public Property CoordinateSource1 As String
        Get
            CoordinateSource1 = _CoordinateSource1
        End Get
        Set(value As String)
            _CoordinateSource1 = value
        End Set
    End Property

    Public _CoordinateQuality1 As String

    Public Property CoordinateQuality1 As String
        Get
            CoordinateQuality1 = _CoordinateQuality1
        End Get
        Set(value As String)
            _CoordinateQuality1 = value
        End Set
    End Property

    Public _VerticalRefId1 As String

    Public Property VerticalRefId1 As String
        Get
            Return _VerticalRefId1
        End Get
        Set(value As String)
            _VerticalRefId1 = value
        End Set
    End Property

    ''' <summary>
    ''' Z1 is Single while X1 and Y1 are Double, so heights keep only about seven significant
    ''' digits. For example, 1234.56789 is stored as roughly 1234.568.
    ''' </summary>
    Public _Z1 As Single

    Public Property Z1 As Single
        Get
            Return _Z1
        End Get
        Set(value As Single)
            _Z1 = value
        End Set
    End Property

    Public _VerticalPrecision1 As Single

    Public Property VerticalPrecision1 As Single
        Get
            Return _VerticalPrecision1
        End Get
        Set(value As Single)
            _VerticalPrecision1 = value
        End Set
    End Property

    Public _VerticalDate1 As Date

    Public Property VerticalDate1 As Date
        Get
            Return _VerticalDate1
        End Get
        Set(value As Date)
            _VerticalDate1 = value
        End Set
    End Property

    Public _ElevationMethod1 As String

    Public Property ElevationMethod1 As String
        Get
            ElevationMethod1 = _ElevationMethod1
        End Get
        Set(value As String)
            _ElevationMethod1 = value
        End Set
    End Property

    ''' <summary>
    ''' The second set declares its members in a different order from the first, but they match one
    ''' for one: eleven members each, from projection code to elevation method.
    ''' </summary>
    Public _Projection2 As Integer

    Public Property Projection2 As Integer
        Get
            Projection2 = _Projection2
        End Get
        Set(value As Integer)
            _Projection2 = value
        End Set
    End Property

    Public _X2 As Double

    Public Property X2 As Double
        Get
            X2 = _X2
        End Get
        Set(value As Double)
            _X2 = value
        End Set
    End Property

    Public _Y2 As Double

    Public Property Y2 As Double
        Get
            Y2 = _Y2
        End Get
        Set(value As Double)
            _Y2 = value
        End Set
    End Property

    Public _VerticalPrecision2 As Single

    Public Property VerticalPrecision2 As Single
        Get
            Return _VerticalPrecision2
        End Get
        Set(value As Single)
            _VerticalPrecision2 = value
        End Set
    End Property

    Public _VerticalDate2 As Date

    Public Property VerticalDate2 As Date
        Get
            Return _VerticalDate2
        End Get
        Set(value As Date)
            _VerticalDate2 = value
        End Set
    End Property

    Public _CoordinateMethod2 As String

    Public Property CoordinateMethod2 As String
        Get
            CoordinateMethod2 = _CoordinateMethod2
        End Get
        Set(value As String)
            _CoordinateMethod2 = value
        End Set
    End Property

    Public _CoordinateSource2 As String

    Public Property CoordinateSource2 As String
        Get
            CoordinateSource2 = _CoordinateSource2
        End Get
        Set(value As String)
            _CoordinateSource2 = value
        End Set
    End Property

    Public _CoordinateQuality2 As String

    Public Property CoordinateQuality2 As String
        Get
            CoordinateQuality2 = _CoordinateQuality2
        End Get
        Set(value As String)
            _CoordinateQuality2 = value
        End Set
    End Property

    Public _VerticalRefId2 As String

    Public Property VerticalRefId2 As String
        Get
            Return _VerticalRefId2
        End Get
        Set(value As String)
            _VerticalRefId2 = value
        End Set
    End Property

    Public _Z2 As Single

    Public Property Z2 As Single
        Get
            Return _Z2
        End Get
        Set(value As Single)
            _Z2 = value
        End Set
    End Property

    Public _ElevationMethod2 As String

    Public Property ElevationMethod2 As String
        Get
            ElevationMethod2 = _ElevationMethod2
        End Get
        Set(value As String)
            _ElevationMethod2 = value
        End Set
    End Property

    ''' <summary>
    ''' These fixed-system coordinates sit alongside the numbered sets, the local values and
    ''' latitude/longitude. Nothing in this class derives any of them from another, so each must be
    ''' written by whatever code computes it.
    ''' </summary>
    Public _XUTM32EUREF89 As Double

    Public Property XUTM32EUREF89 As Double
        Get
            XUTM32EUREF89 = _XUTM32EUREF89
        End Get
        Set(value As Double)
            _XUTM32EUREF89 = value
        End Set
    End Property

    Public _YUTM32EUREF89 As Double

    Public Property YUTM32EUREF89 As Double
        Get
            YUTM32EUREF89 = _YUTM32EUREF89
        End Get
        Set(value As Double)
            _YUTM32EUREF89 = value
        End Set
    End Property

    ''' <summary>
    ''' This height is Double, unlike Z1, Z2, ZLocal and ZDTM, which are Single.
    ''' </summary>
    Public _ZDVR90 As Double

    Public Property ZDVR90 As Double
        Get
            ZDVR90 = _ZDVR90
        End Get
        Set(value As Double)
            _ZDVR90 = value
        End Set
    End Property

    Public _XLocal As Double

    Public Property XLocal As Double
        Get
            XLocal = _XLocal
        End Get
        Set(value As Double)
            _XLocal = value
        End Set
    End Property

    Public _YLocal As Double

    Public Property YLocal As Double
        Get
            YLocal = _YLocal
        End Get
        Set(value As Double)
            _YLocal = value
        End Set
    End Property

    Public _ZLocal As Single

    Public Property ZLocal As Single
        Get
            ZLocal = _ZLocal
        End Get
        Set(value As Single)
            _ZLocal = value
        End Set
    End Property

    Public _ZDTM As Single

    Public Property ZDTM As Single
        Get
            ZDTM = _ZDTM
        End Get
        Set(value As Single)
            _ZDTM = value
        End Set
    End Property

    ''' <summary>
    ''' Latitude and Longitude are plain Doubles with no range check, so a value outside -90..90 or
    ''' -180..180 is stored as given.
    ''' </summary>
    Public _Latitude As Double

    Public Property Latitude As Double
        Get
            Latitude = _Latitude
        End Get
        Set(value As Double)
            _Latitude = value
        End Set
    End Property

    Public _Longitude As Double

    Public Property Longitude As Double
        Get
            Longitude = _Longitude
        End Get
        Set(value As Double)
            _Longitude = value
        End Set
    End Property

    ''' <summary>
    ''' Top and Bottom are independent Singles. Nothing here requires Top to lie above Bottom or
    ''' checks their order.
    ''' </summary>
    Public _Top As Single

    Public Property Top As Single
        Get
            Top = _Top
        End Get
        Set(value As Single)
            _Top = value
        End Set
    End Property

    Public _Bottom As Single

    Public Property Bottom As Single
        Get
            Bottom = _Bottom
        End Get
        Set(value As Single)
            _Bottom = value
        End Set
    End Property

    Public _AlignmentId As Guid

    Public Property AlignmentId As Guid
        Get
            AlignmentId = _AlignmentId
        End Get
        Set(value As Guid)
            _AlignmentId = value
        End Set
    End Property

    ''' <summary>
    ''' Station is Double while Offset is Single, and neither is tied to AlignmentId by any check. A
    ''' station can be set with no alignment id, and the reverse is also allowed.
    ''' </summary>
    Public _Station As Double

    Public Property Station As Double
        Get
            Station = _Station
        End Get
        Set(value As Double)
            _Station = value
        End Set
    End Property

    Public _Offset As Single

    Public Property Offset As Single
        Get
            Offset = _Offset
        End Get
        Set(value As Single)
            _Offset = value
        End Set
    End Property

    ''' <summary>
    ''' Stored as an Integer, so a number written with leading zeros loses them: 0101 becomes 101.
    ''' Postalcode is a String and keeps such zeros.
    ''' </summary>
    Public _MunicipalityNo As Integer

    Public Property MunicipalityNo As Integer
        Get
            MunicipalityNo = _MunicipalityNo
        End Get
        Set(value As Integer)
            _MunicipalityNo = value
        End Set
    End Property

    Public _Address As String

    Public Property Address As String
        Get
            Address = _Address
        End Get
        Set(value As String)
            _Address = value
        End Set
    End Property

    Public _Town As String

    Public Property Town As String
        Get
            Town = _Town
        End Get
        Set(value As String)
            _Town = value
        End Set
    End Property

    Public _Postalcode As String

    Public Property Postalcode As String
        Get
            Postalcode = _Postalcode
        End Get
        Set(value As String)
            _Postalcode = value
        End Set
    End Property

    ''' <summary>
    ''' NMunicipalityNo, NAddress and NPostalcode parallel MunicipalityNo, Address and Postalcode
    ''' but are separate fields. Town has no counterpart in this group, and writing one group does
    ''' not copy into the other.
    ''' </summary>
    Public _NMunicipalityNo As Integer

    Public Property NMunicipalityNo() As Integer
        Get
            NMunicipalityNo = _NMunicipalityNo
        End Get
        Set(value As Integer)
            _NMunicipalityNo = value
        End Set
    End Property

    Public _NAddress As String

    Public Property NAddress() As String
        Get
            NAddress = _NAddress
        End Get
        Set(value As String)
            _NAddress = value
        End Set
    End Property

    Public _NPostalcode As String

    Public Property NPostalcode() As String
        Get
            NPostalcode = _NPostalcode
        End Get
        Set(value As String)
            _NPostalcode = value
        End Set
    End Property

    Public _AreaId As Guid

    Public Property AreaId As Guid
        Get
            AreaId = _AreaId
        End Get
        Set(value As Guid)
            _AreaId = value
        End Set
    End Property


    Public _Marking As String

    Public Property Marking As String
        Get
            Marking = _Marking
        End Get
        Set(value As String)
            _Marking = value
        End Set
    End Property

    Public _ICSLink As String

    Public Property ICSLink() As String
        Get
            ICSLink = _ICSLink
        End Get
        Set(value As String)
            _ICSLink = value
        End Set
    End Property

    Public _Rig As String

    Public Property Rig As String
        Get
            Rig = _Rig
        End Get
        Set(value As String)
            _Rig = value
        End Set
    End Property

    ''' <summary>
    ''' The three angles are Singles with no normalisation. A value of 370 stays 370 and is not
    ''' folded to 10.
    ''' </summary>
    Public _AngleX As Single

    Public Property AngleX As Single
        Get
            AngleX = _AngleX
        End Get
        Set(value As Single)
            _AngleX = value
        End Set
    End Property

    Public _AngleY As Single

    Public Property AngleY As Single
        Get
            AngleY = _AngleY
        End Get
        Set(value As Single)
            _AngleY = value
        End Set
    End Property

    Public _AngleZ As Single

    Public Property AngleZ As Single
        Get
            AngleZ = _AngleZ
        End Get
        Set(value As Single)
            _AngleZ = value
        End Set
    End Property

    Public _Enclosure As String

    Public Property Enclosure As String
        Get
            Enclosure = _Enclosure
        End Get
        Set(value As String)
            _Enclosure = value
        End Set
    End Property

    ''' <summary>
    ''' Each of the executed, checked and approved steps pairs a name with a date. The setters do
    ''' not require a date to accompany a name, or the three dates to run in order.
    ''' </summary>
    Public _ExecutedBy As String

    Public Property ExecutedBy As String
        Get
            ExecutedBy = _ExecutedBy
        End Get
        Set(value As String)
            _ExecutedBy = value
        End Set
    End Property

    Public _ExecutedDate As Date

    Public Property ExecutedDate As Date
        Get
            ExecutedDate = _ExecutedDate
        End Get
        Set(value As Date)
            _ExecutedDate = value
        End Set
    End Property

    Public _CheckedBy As String

    Public Property CheckedBy As String
        Get
            CheckedBy = _CheckedBy
        End Get
        Set(value As String)
            _CheckedBy = value
        End Set
    End Property

    Public _CheckedDate As Date

    Public Property CheckedDate() As Date
        Get
            CheckedDate = _CheckedDate
        End Get
        Set(value As Date)
            _CheckedDate = value
        End Set
    End Property

    Public _ApprovedBy As String

    Public Property ApprovedBy As String
        Get
            ApprovedBy = _ApprovedBy
        End Get
        Set(value As String)
            _ApprovedBy = value
        End Set
    End Property

    Public _ApprovedDate As Date

    Public Property ApprovedDate As Date
        Get
            ApprovedDate = _ApprovedDate
        End Get
        Set(value As Date)
            _ApprovedDate = value
        End Set
    End Property

    Public _PlanEnclosure As String

    Public Property PlanEnclosure As String
        Get
            PlanEnclosure = _PlanEnclosure
        End Get
        Set(value As String)
            _PlanEnclosure = value
        End Set
    End Property

    Public _Owner As String

    Public Property Owner As String
        Get
            Owner = _Owner
        End Get
        Set(value As String)
            _Owner = value
        End Set
    End Property

    'Point Status
    'o) Not Active
    '1) Connected		(Stempeldybde: SE68=infinity
    'e.g. No G-Log)
    '2) In Progress	(Inclining as piezo, SE68=known <infinity)
    '3) Detached		(Stempeldybde: SE68= infinity e.g. No G-Log).
    Public _Status As Integer 'Connected Layer

    ''' <summary>
    ''' The setter accepts any Integer, including values outside the states listed above. Nothing in
    ''' this class ties Status to the Active flag.
    ''' </summary>
    Public Property Status As Integer
        Get
            Status = _Status
        End Get
        Set(value As Integer)
            _Status = value
        End Set
    End Property

    ''' <summary>
    ''' WaterSampling and WaterSounding start as False and are not linked to each other.
    ''' </summary>
    Public _WaterSampling As Boolean

    Public Property WaterSampling As Boolean
        Get
            WaterSampling = _WaterSampling
        End Get
        Set(value As Boolean)
            _WaterSampling = value
        End Set
    End Property

    Public _WaterSounding As Boolean

    Public Property WaterSounding As Boolean
        Get
            WaterSounding = _WaterSounding
        End Get
        Set(value As Boolean)
            _WaterSounding = value
        End Set
    End Property

    ''' <summary>
    ''' Held regardless of the WaterSampling and WaterSounding flags, since the setter reads neither
    ''' of them.
    ''' </summary>
    Public _WaterDepth As Single

    Public Property WaterDepth As Single
        Get
            WaterDepth = _WaterDepth
        End Get
        Set(value As Single)
            _WaterDepth = value
        End Set
    End Property

    ''' <summary>
    ''' Only a stored flag. The strata lists below stay public and writable whatever its value.
    ''' </summary>
    Public _LockGeology As Boolean

    Public Property LockGeology As Boolean
        Get
            LockGeology = _LockGeology
        End Get
        Set(value As Boolean)
            _LockGeology = value
        End Set
    End Property

    Public _Active As Boolean

    Public Property Active As Boolean
        Get
            Active = _Active
        End Get
        Set(value As Boolean)
            _Active = value
        End Set
    End Property

    ''' <summary>
    ''' Integer, unlike JupiterId, which is Long and so holds values beyond the Integer range of
    ''' about 2.1 billion.
    ''' </summary>
    Public _LinkId As Integer

    Public Property LinkId As Integer
        Get
            LinkId = _LinkId
        End Get
        Set(value As Integer)
            _LinkId = value
        End Set
    End Property

    ''' <summary>
    ''' Both geometry fields are plain strings with no parsing or format check. Geom and Wkt are not
    ''' derived from each other or from the coordinate fields.
    ''' </summary>
    Public _Geom As String
    Public Property Geom As String
        Get
            Geom = _Geom
        End Get
        Set(value As String)
            _Geom = value
        End Set
    End Property

    Public _Wkt As String

    Public Property Wkt() As String
        Get
            Wkt = _Wkt
        End Get
        Set(value As String)
            _Wkt = value
        End Set
    End Property

    Public _JupiterId As Long

    Public Property JupiterId As Long
        Get
            JupiterId = _JupiterId
        End Get
        Set(value As Long)
            _JupiterId = value
        End Set
    End Property

    ''' <summary>
    ''' JupiterId, JupiterGuid and JupiterDate are three independent fields, and setting one leaves
    ''' the others untouched.
    ''' </summary>
    Public _JupiterGuid As Guid

    Public Property JupiterGuid As Guid
        Get
            JupiterGuid = _JupiterGuid
        End Get
        Set(value As Guid)
            _JupiterGuid = value
        End Set
    End Property

    Public _JupiterDate As Date

    Public Property JupiterDate As Date
        Get
            JupiterDate = _JupiterDate
        End Get
        Set(value As Date)
            _JupiterDate = value
        End Set
    End Property

    Public _DataOwner As String

    Public Property DataOwner As String
        Get
            Return _DataOwner
        End Get
        Set(value As String)
            _DataOwner = value
        End Set
    End Property

    ''' <summary>
    ''' The FRef strings are stored side by side with no shared rule. Each can be set or left
    ''' Nothing on its own.
    ''' </summary>
    Public _FRef As String

    Public Property FRef As String
        Get
            Return _FRef
        End Get
        Set(value As String)
            _FRef = value
        End Set
    End Property

    Public _FRefCom As String

    Public Property FRefCom As String
        Get
            Return _FRefCom
        End Get
        Set(value As String)
            _FRefCom = value
        End Set
    End Property

    Public _FRefJob As String

    Public Property FRefJob As String
        Get
            Return _FRefJob
        End Get
        Set(value As String)
            _FRefJob = value
        End Set
    End Property

    Public _FRefBor As String

    Public Property FRefBor As String
        Get
            Return _FRefBor
        End Get
        Set(value As String)
            _FRefBor = value
        End Set
    End Property

    Public _FRefBor2 As String

    Public Property FRefBor2 As String
        Get
            Return _FRefBor2
        End Get
        Set(value As String)
            _FRefBor2 = value
        End Set
    End Property

    Public _FRefDB As String

    Public Property FRefDB As String
        Get
            Return _FRefDB
        End Get
        Set(value As String)
            _FRefDB = value
        End Set
    End Property

    Public _DataSourceId As Guid

    Public Property DataSourceId As Guid
        Get
            DataSourceId = _DataSourceId
        End Get
        Set(value As Guid)
            _DataSourceId = value
        End Set
    End Property

    ''' <summary>
    ''' Taken by reference from the project in both loading constructors, so it is the same object
    ''' the project holds.
    ''' </summary>
    Public Syntax As Syntax

    ''' <summary>
    ''' The four layer series are taken from the project by reference, so points built from the same
    ''' project share them.
    ''' </summary>
    Public LayerSeries As LayerSeries

    Public LayerSeries2 As LayerSeries

    Public LayerSeriesCalc As LayerSeries

    Public LayerSeriesClass As LayerSeries

    ''' <summary>
    ''' Its source depends on the constructor. The id constructor creates one for this point alone,
    ''' while the row constructor points at the project's set, so changes made through it are
    ''' visible to every point built from rows.
    ''' </summary>
    Public PointDataSet As PointDataSet

    'Many to one
    Public Project As Project

    ''' <summary>
    ''' Not set by either constructor, so it stays Nothing until other code assigns it. It is also
    ''' not kept in step with sPointId.
    ''' </summary>
    Public SPoint As Point

    ''' <summary>
    ''' Every List from here down to PointEvents is created with New at construction. Each therefore
    ''' starts empty rather than Nothing, even after the parameterless constructor.
    ''' </summary>
    Public Samples As New List(Of Sample)

    ''' <summary>
    ''' The six strata lists are distinct objects, so adding a stratum to one does not place it in
    ''' any of the others.
    ''' </summary>
    Public Strata As New List(Of Stratum)

    Public Strata1 As New List(Of Stratum)

    Public Strata2 As New List(Of Stratum)

    Public StrataClass As New List(Of Stratum)

    Public StrataCalc As New List(Of Stratum)

    Public StrataField As New List(Of Stratum)

    Public ClassificationTests As New List(Of ClassificationTest)

    Public GrainSizes As New List(Of GrainSize)

    Public ProctorTests As New List(Of ProctorTest)

    Public VibrationTests As New List(Of VibrationTest)

    Public FieldLogs As New List(Of FieldLog)

    Public HoleDiameters As New List(Of HoleDiameter)

    Public Inclinations As New List(Of Inclination)

    Public Casings As New List(Of Casing)

    Public DrillingObservations As New List(Of DrillingObservation)

    Public Intakes As New List(Of Intake)

    Public BackFills As New List(Of BackFill)

    Public PointPermits As New List(Of PointPermit)

    Public WaterVolumes As New List(Of WaterVolume)

    Public CPTPushes As New List(Of CPTPush)

    ''' <summary>
    ''' A single object, not a list, so it stays Nothing until assigned.
    ''' </summary>
    Public CPTSetting As CPTSetting

    Public GLogs As New List(Of GLog)

    Public PointSummaries As New List(Of PointSummary)

    Public InsituVaneTests As New List(Of InsituVaneTest)

    Public SPTTests As New List(Of SPTData)

    Public PenetrationTests As New List(Of PenetrationTest)

    Public AnalysisAmberValues As New List(Of AnalysisAmberValue)

    Public AnalysisSamples As New List(Of AnalysisSample)

    Public AnalysisPlannings As New List(Of AnalysisPlanning)

    Public Measurements As New List(Of Measurement)

    Public Documents As New List(Of Document)

    Public PointEvents As New List(Of PointEvent)

    ''' <summary>
    ''' Unlike the lists above, this one has no New. It is Nothing until assigned, and calling Add
    ''' on it before then throws a NullReferenceException.
    ''' </summary>
    Public Lithologies As List(Of Lithology)

    ''' <summary>
    ''' Not written by the constructors here, so it reads 0 until set.
    ''' </summary>
    Public R As Double 'Random number

#End Region 'Declarations

#Region "New"

    ''' <summary>
    ''' Leaves every field at its default: no project, no data set, no connection string and empty
    ''' child lists. Callers must set whatever they need themselves.
    ''' </summary>
    Public Sub New()

    End Sub

    ''' <summary>
    ''' Loads one point by id. Project must not be Nothing, because Project.Syntax is read first; a
    ''' Nothing project throws inside the Try and ends in a message box, with almost nothing set.
    ''' </summary>
    Public Sub New(Project As Project, PointId As Guid)

        Try
            ' The parameter shadows the field, so Me is needed here. Later lines that say Project
            ' without Me reach the same object through the parameter.
            Me.Project = Project
            Me.Syntax = Me.Project.Syntax

            ' Only this line uses Me, but the next three also assign to fields of this object,
            ' because no local or parameter has those names.
            Me.LayerSeries = Me.Project.LayerSeries
            LayerSeries2 = Me.Project.LayerSeries2
            LayerSeriesCalc = Me.Project.LayerSeriesCalc
            LayerSeriesClass = Me.Project.LayerSeriesClass

            ' Must come before the PointDataSet line, which reads ConnectData.
            ConnectData = Project.ConnectData

            ' Me is required because the parameter PointId shadows the property of the same name.
            Me.PointId = PointId
            ' A new data set is created on every call and is not shared with the project. Each
            ' point loaded this way therefore holds its own.
            PointDataSet = New PointDataSet(ConnectData, PointId, Project.MetaDB, Nothing)

            ' Guards against both a missing table and an empty one, since AndAlso skips the Rows
            ' check when the table is Nothing. For example, an id with no row gives Count = 0, so
            ' Load is skipped and only the project links, PointId and the data set are filled.
            If Not IsNothing(PointDataSet.PointsDataTab) AndAlso PointDataSet.PointsDataTab.Rows.Count > 0 Then

                ' Only the first row is used. If the table holds more rows, the rest are ignored.
                DataRow = PointDataSet.PointsDataTab.Rows(0)
                Load(DataRow)

            Else

                ' The constructor still returns normally here. Callers get a Point with default
                ' field values and cannot tell from the result alone that loading failed.
                MsgBox("Error loading point")

            End If

        Catch ex As Exception

            ' Any exception, including one thrown by Load, is shown in full and then swallowed.
            ' The object keeps whatever fields were set before the failure.
            MsgBox(ex.ToString)

        End Try

    End Sub

    ''' <summary>
    ''' Builds a point from a row the caller already holds, so no new query is made. The same
    ''' project links are copied as in the id constructor.
    ''' </summary>
    Public Sub New(Project As Project, DataRow As DataRow)

        Try

            Me.Project = Project
            Me.Syntax = Me.Project.Syntax

            Me.LayerSeries = Me.Project.LayerSeries
            LayerSeries2 = Me.Project.LayerSeries2
            LayerSeriesCalc = Me.Project.LayerSeriesCalc
            LayerSeriesClass = Me.Project.LayerSeriesClass

            ConnectData = Project.ConnectData

            ' Shares the project's data set instead of creating a new one. The row passed in is
            ' not checked against this set.
            Me.PointDataSet = Project.PointDataSet

            ' Kept on the object ahead of Load, so the row stays available even if Load throws.
            Me.DataRow = DataRow

            ' The row is passed on unchecked, including when it is Nothing. Any exception raised
            ' inside Load lands in the Catch below.
            Load(DataRow)

        Catch ex As Exception

            ' As in the id constructor, the error is shown and not rethrown, so the caller
            ' receives a partly loaded point.
            MsgBox(ex.ToString)

        End Try

    End Sub

#End Region 'New

End Class
