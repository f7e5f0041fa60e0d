' Holds one borehole record as typed fields that mirror the columns of a borehole DataRow, and
' moves values between that row, this object and a PCJupiterXLProd.borehole. Each constructor
' stores a row and calls Load, which copies every column into the properties and then builds child
' objects from the row's named relations, passing Me as their parent. UpdateRow copies the
' properties back into the same row, and Save runs UpdateRow before asking the list's data set to
' save. JupiterObj reads the row itself, not the properties, so property edits reach it only after
' UpdateRow. The shared Find functions return predicates for searching a List(Of Borehole), and
' Option Compare Text makes their string test case-insensitive.
Option Compare Text
Option Explicit On

Imports System.Linq

Imports DBUtilities.PCJupiterXLProd

Imports Utilities
Imports Utilities.Strings
Imports Utilities.LogUtilities
Imports DBUtilities
Imports MetaDataUtilities2
Imports System.Data.Common

Partial Public Class Borehole
    Inherits JupiterObject

    ''' <summary>
    ''' Public field behind the GUID property. Load and UpdateRow go through the property, but the
    ''' property adds no logic, so code elsewhere that reads or writes this Public field directly
    ''' gets the same effect.
    ''' </summary>
    Public _GUID As System.Guid
    ''' <summary>
    ''' From here on each field backs a property of the same name without the underscore, and each
    ''' of those properties only returns or stores its field, so writing either form is equivalent.
    ''' The field types follow what Load assigns: text columns become String, whole-number columns
    ''' Long, measured values Double and date columns Date, and Load pairs each with -999, an empty
    ''' string or a fixed date literal by that type.
    ''' </summary>
    Public _BOREHOLEID As Long
    ''' <summary>
    ''' FindByBoreholeNo compares against this value under Option Compare Text, so letter case does
    ''' not affect a match. JupiterObj does not read this field; it sends a trimmed copy taken
    ''' straight from the row.
    ''' </summary>
    Public _BOREHOLENO As String
    Public _NAMINGSYS As String
    Public _PURPOSE As String
    Public _USE As String
    Public _STATUS As String
    ''' <summary>
    ''' Held as Double. JupiterObj copies the row value into drilldepth but sets no Specified flag
    ''' for it, while ELEVATION and CTRPELEVA just below are copied the same way and do get their
    ''' flags set.
    ''' </summary>
    Public _DRILLDEPTH As Double
    Public _ELEVATION As Double
    Public _CTRPELEVA As Double
    Public _VERTICAREF As String
    Public _CTRPDESCR As String
    Public _CTRPPRECIS As Double
    Public _CTRPZPRECIS As Double
    Public _CTRPHEIGHT As Double
    Public _ELEVAMETHO As String
    Public _ELEVAQUALI As String
    Public _ELEVASOURC As String
    Public _LOCATION As String
    Public _COMMENTS As String
    Public _VARIOUS As String
    ''' <summary>
    ''' XUTM and YUTM are copied by JupiterObj with no Specified flag. FindByCoords does not look at
    ''' this pair; it compares the XUTM32EUREF89 and YUTM32EUREF89 fields further down.
    ''' </summary>
    Public _XUTM As Double
    Public _YUTM As Double
    ''' <summary>
    ''' Declared Double, but JupiterObj sends it as CInt(CDbl(...)), which rounds to the nearest
    ''' whole number and sends ties to the even neighbour: a row value of 32.5 goes out as 32 and
    ''' 33.5 as 34.
    ''' </summary>
    Public _UTMZONE As Double
    Public _DATUM As String
    Public _MAPSHEET As String
    Public _MAPDISTX As Double
    Public _MAPDISTY As Double
    Public _SYS34X As Double
    Public _SYS34Y As Double
    ''' <summary>
    ''' Like the other Long fields, JupiterObj narrows the row value through CInt(CLng(...)). A
    ''' value outside the Integer range raises OverflowException there, and JupiterObj then returns
    ''' Nothing for the whole record rather than skipping this one column.
    ''' </summary>
    Public _SYS34ZONE As Long
    Public _LATITUDE As Double
    Public _LONGITUDE As Double
    Public _LOCATMETHO As String
    Public _LOCATQUALI As String
    Public _LOCATSOURC As String
    Public _BORHPOSTC As Long
    Public _BORHTOWNNO As Long
    Public _COUNTYNO As Long
    Public _MUNICIPAL As String
    Public _HOUSEOWNAS As Long
    Public _LANDREGNO As String
    Public _DRILLER As String
    Public _DRILLLOGNO As String
    Public _DRILLBORNO As String
    Public _REPORTEDBY As String
    Public _CONSULTANT As String
    Public _CONSULOGNO As String
    Public _CONSUBORNO As String
    Public _DRILLEDFOR As String
    Public _DRFORADRES As String
    Public _DRFORPOSTC As Long
    ''' <summary>
    ''' Load passes the same fixed date literal as its second argument for every Date column.
    ''' JupiterObj copies the row's date and sets the matching Specified flag only when the cell is
    ''' present and not DBNull.
    ''' </summary>
    Public _DRILSTDATE As Date
    Public _DRILENDATE As Date
    Public _ABANDONDAT As Date
    Public _PREVBORHNO As String
    Public _NUMSUPLBOR As Long
    Public _SAMRECEDAT As Date
    Public _SAMDESCDAT As Date
    Public _NUMOFSAMPL As Long
    Public _NUMSAMSTO As Long
    Public _LITHOLNOTE As String
    Public _TOGEUSDATE As Date
    ''' <summary>
    ''' JupiterObj copies this column without setting a Specified flag, while GRUMOBORNO,
    ''' GRUMOBORTYPE and GRUMOAREANO below each set theirs.
    ''' </summary>
    Public _GRUMOCOUNTYNO As Long
    Public _GRUMOBORNO As Long
    Public _GRUMOBORTYPE As Long
    Public _GRUMOAREANO As Long
    ''' <summary>
    ''' Also copied by JupiterObj with no Specified flag, unlike BORHTOWNNO above, which is narrowed
    ''' the same way and flagged.
    ''' </summary>
    Public _BORHTOWNNO2007 As Long
    Public _LOCQUALI As String
    Public _LOOPAREANO As Long
    Public _LOOPSTATION As Long
    Public _LOOPTYPE As Long
    Public _USECHANGEDATE As Date
    Public _ENVCEN As Long
    Public _ABANDCAUSE As String
    Public _ABANDCONTR As String
    Public _STARTDAYUNKNOWN As String
    Public _STARTMNTHUNKNWN As String
    Public _WWBOREHOLENO As String
    ''' <summary>
    ''' FindByCoords compares this pair, not XUTM and YUTM, against the requested point, allowing
    ''' less than 0.6 of difference on each axis separately.
    ''' </summary>
    Public _XUTM32EUREF89 As Double
    Public _YUTM32EUREF89 As Double
    Public _ZDVR90 As Double
    Public _INSTALLATION As String
    Public _WORKINGCONDITIONS As String
    Public _APPROACH As String
    ''' <summary>
    ''' The one text column that JupiterObj copies without Trim, so any leading or trailing spaces
    ''' in the row reach accessremark unchanged.
    ''' </summary>
    Public _ACCESSREMARK As String
    Public _LOCATEPERSONEMAIL As String
    Public _PRESERVATIONZONE As Long
    Public _PROTECTIONZONE As Long
    Public _REGION As Long
    Public _USECHANGECAUSE As Long
    ''' <summary>
    ''' No code in this class stamps INSERTDATE, UPDATEDATE or the two user fields; they carry
    ''' whatever the row held at Load, and UpdateRow writes back whatever the properties hold at
    ''' that moment.
    ''' </summary>
    Public _INSERTDATE As Date
    Public _UPDATEDATE As Date
    Public _INSERTUSER As String
    Public _UPDATEUSER As String
    Public _DATAOWNER As String

    ''' <summary>
    ''' Save reaches the data set through this list, and only the constructor that takes a
    ''' JupiterList assigns it; with the other constructors it stays Nothing, so Save is meant for
    ''' boreholes built from a list.
    ''' </summary>
    Public JupiterList As JupiterList
    ''' <summary>
    ''' Assigned by the data-set constructors and, in the list constructor, copied from the list.
    ''' The new-borehole constructor uses it to create and add the row; Save does not use this field
    ''' but goes through JupiterList instead.
    ''' </summary>
    Public JupiterDataSet As JupiterDataSet
    ''' <summary>
    ''' Copy of GUID taken in Load right after GUID is read, so it keeps the identifier as loaded
    ''' even if GUID is changed later; no other line in this class assigns it.
    ''' </summary>
    Public GUIDORG As System.Guid
    ''' <summary>
    ''' LocalityBorhole and DRWPlantIntake are not filled by Load or any constructor here, so they
    ''' stay Nothing unless another part of the program assigns them.
    ''' </summary>
    Public LocalityBorhole As LocalityBorhole
    Public DRWPlantIntake As DRWPlantIntake
    ''' <summary>
    ''' Child collections start empty and are filled only by Load, one list per named relation of
    ''' the borehole row. Load appends without clearing, and each constructor calls it once, so each
    ''' child row appears once.
    ''' </summary>
    Public BorhRemas As New List(Of BorhRema)
    Public BorhDiams As New List(Of BorhDiam)
    Public Casings As New List(Of Casing)
    Public DrilMeths As New List(Of DrilMeth)

    ''' <summary>
    ''' Filled from the LithSamps relation, after the drilling-method list and before the
    ''' stratigraphy lists.
    ''' </summary>
    Public LithSamps As New List(Of LithSamp)

    ''' <summary>
    ''' Filled from the relation named LithStras; the field's spelling differs only in letter case,
    ''' which Visual Basic identifiers ignore anyway.
    ''' </summary>
    Public Lithstras As New List(Of LithStra)

    ''' <summary>
    ''' BioStras, ChroStras, ClimStras and DeposEnvs are filled in that order, each from a relation
    ''' of the same name.
    ''' </summary>
    Public BioStras As New List(Of BioStra)

    Public ChroStras As New List(Of ChroStra)
    Public ClimStras As New List(Of ClimStra)
    Public DeposEnvs As New List(Of DeposEnv)

    ''' <summary>
    ''' Filled after the three groundwater sample lists, and Grouts, GravPacks and AbandGrouts
    ''' follow it in that order, so an exception from any earlier relation lookup in Load leaves
    ''' these later lists empty.
    ''' </summary>
    Public Intakes As New List(Of Intake)
    Public Gravpacks As New List(Of GravPack)

    Public Grouts As New List(Of Grout)

    Public AbandGrouts As New List(Of AbandGrout)

    ''' <summary>
    ''' The three groundwater sample lists are filled before Intakes even though they are declared
    ''' after it; the fill order in Load, not declaration order, decides which lists stay empty when
    ''' a relation lookup fails.
    ''' </summary>
    Public GRWAirSamples As New List(Of GRWAirSample)

    Public GRWChemSamples As New List(Of GRWChemSample)

    Public GRWSoilSamples As New List(Of GRWSoilSample)

    ''' <summary>
    ''' Plain get and set over _GUID. The new-borehole constructor assigns it after Load, because
    ''' Load sets it from the row and would otherwise replace the caller's value.
    ''' </summary>
    Public Property GUID As System.Guid
        Get
            Return Me._GUID
        End Get
        Set(value As System.Guid)
            Me._GUID = value
        End Set
    End Property

    ''' <summary>
    ''' Load assigns it from the BOREHOLEID column with -999 as the second argument; JupiterObj does
    ''' not read this property but narrows the row's value to Integer and sets boreholeidSpecified.
    ''' </summary>
    Public Property BOREHOLEID As Long
        Get
            Return _BOREHOLEID
        End Get
        Set(value As Long)
            _BOREHOLEID = value
        End Set
    End Property

    ''' <summary>
    ''' Read by FindByBoreholeNo through the lambda's Borehole2 parameter, so changing it changes
    ''' which searches match before UpdateRow or Save runs.
    ''' </summary>
    Public Property BOREHOLENO As String
        Get
            Return _BOREHOLENO
        End Get
        Set(value As String)
            _BOREHOLENO = value
        End Set
    End Property

    Public Property NAMINGSYS As String
        Get
            Return _NAMINGSYS
        End Get
        Set(value As String)
            _NAMINGSYS = value
        End Set
    End Property

    Public Property PURPOSE As String
        Get
            Return _PURPOSE
        End Get
        Set(value As String)
            _PURPOSE = value
        End Set
    End Property

    Public Property USE As String
        Get
            Return _USE
        End Get
        Set(value As String)
            _USE = value
        End Set
    End Property

    Public Property STATUS As String
        Get
            Return _STATUS
        End Get
        Set(value As String)
            _STATUS = value
        End Set
    End Property

    Public Property DRILLDEPTH As Double
        Get
            Return _DRILLDEPTH
        End Get
        Set(value As Double)
            _DRILLDEPTH = value
        End Set
    End Property

    Public Property ELEVATION As Double
        Get
            Return _ELEVATION
        End Get
        Set(value As Double)
            _ELEVATION = value
        End Set
    End Property

    Public Property CTRPELEVA As Double
        Get
            Return _CTRPELEVA
        End Get
        Set(value As Double)
            _CTRPELEVA = value
        End Set
    End Property

    Public Property VERTICAREF As String
        Get
            Return _VERTICAREF
        End Get
        Set(value As String)
            _VERTICAREF = value
        End Set
    End Property

    Public Property CTRPDESCR As String
        Get
            Return _CTRPDESCR
        End Get
        Set(value As String)
            _CTRPDESCR = value
        End Set
    End Property

    Public Property CTRPPRECIS As Double
        Get
            Return _CTRPPRECIS
        End Get
        Set(value As Double)
            _CTRPPRECIS = value
        End Set
    End Property

    Public Property CTRPZPRECIS As Double
        Get
            Return _CTRPZPRECIS
        End Get
        Set(value As Double)
            _CTRPZPRECIS = value
        End Set
    End Property

    Public Property CTRPHEIGHT As Double
        Get
            Return _CTRPHEIGHT
        End Get
        Set(value As Double)
            _CTRPHEIGHT = value
        End Set
    End Property

    Public Property ELEVAMETHO As String
        Get
            Return _ELEVAMETHO
        End Get
        Set(value As String)
            _ELEVAMETHO = value
        End Set
    End Property

    Public Property ELEVAQUALI As String
        Get
            Return _ELEVAQUALI
        End Get
        Set(value As String)
            _ELEVAQUALI = value
        End Set
    End Property

    Public Property ELEVASOURC As String
        Get
            Return _ELEVASOURC
        End Get
        Set(value As String)
            _ELEVASOURC = value
        End Set
    End Property

    Public Property LOCATION As String
        Get
            Return _LOCATION
        End Get
        Set(value As String)
            _LOCATION = value
        End Set
    End Property

    Public Property COMMENTS As String
        Get
            Return _COMMENTS
        End Get
        Set(value As String)
            _COMMENTS = value
        End Set
    End Property

    Public Property VARIOUS As String
        Get
            Return _VARIOUS
        End Get
        Set(value As String)
            _VARIOUS = value
        End Set
    End Property

    Public Property XUTM As Double
        Get
            Return _XUTM
        End Get
        Set(value As Double)
            _XUTM = value
        End Set
    End Property

    Public Property YUTM As Double
        Get
            Return _YUTM
        End Get
        Set(value As Double)
            _YUTM = value
        End Set
    End Property

    ''' <summary>
    ''' Double property over _UTMZONE; only the copy JupiterObj makes from the row is rounded to a
    ''' whole number.
    ''' </summary>
    Public Property UTMZONE As Double
        Get
            Return _UTMZONE
        End Get
        Set(value As Double)
            _UTMZONE = value
        End Set
    End Property

    Public Property DATUM As String
        Get
            Return _DATUM
        End Get
        Set(value As String)
            _DATUM = value
        End Set
    End Property

    Public Property MAPSHEET As String
        Get
            Return _MAPSHEET
        End Get
        Set(value As String)
            _MAPSHEET = value
        End Set
    End Property

    Public Property MAPDISTX As Double
        Get
            Return _MAPDISTX
        End Get
        Set(value As Double)
            _MAPDISTX = value
        End Set
    End Property

    Public Property MAPDISTY As Double
        Get
            Return _MAPDISTY
        End Get
        Set(value As Double)
            _MAPDISTY = value
        End Set
    End Property

    Public Property SYS34X As Double
        Get
            Return _SYS34X
        End Get
        Set(value As Double)
            _SYS34X = value
        End Set
    End Property

    Public Property SYS34Y As Double
        Get
            Return _SYS34Y
        End Get
        Set(value As Double)
            _SYS34Y = value
        End Set
    End Property

    Public Property SYS34ZONE As Long
        Get
            Return _SYS34ZONE
        End Get
        Set(value As Long)
            _SYS34ZONE = value
        End Set
    End Property

    Public Property LATITUDE As Double
        Get
            Return _LATITUDE
        End Get
        Set(value As Double)
            _LATITUDE = value
        End Set
    End Property

    Public Property LONGITUDE As Double
        Get
            Return _LONGITUDE
        End Get
        Set(value As Double)
            _LONGITUDE = value
        End Set
    End Property

    Public Property LOCATMETHO As String
        Get
            Return _LOCATMETHO
        End Get
        Set(value As String)
            _LOCATMETHO = value
        End Set
    End Property

    Public Property LOCATQUALI As String
        Get
            Return _LOCATQUALI
        End Get
        Set(value As String)
            _LOCATQUALI = value
        End Set
    End Property

    Public Property LOCATSOURC As String
        Get
            Return _LOCATSOURC
        End Get
        Set(value As String)
            _LOCATSOURC = value
        End Set
    End Property

    Public Property BORHPOSTC As Long
        Get
            Return _BORHPOSTC
        End Get
        Set(value As Long)
            _BORHPOSTC = value
        End Set
    End Property

    Public Property BORHTOWNNO As Long
        Get
            Return _BORHTOWNNO
        End Get
        Set(value As Long)
            _BORHTOWNNO = value
        End Set
    End Property

    Public Property COUNTYNO As Long
        Get
            Return _COUNTYNO
        End Get
        Set(value As Long)
            _COUNTYNO = value
        End Set
    End Property

    Public Property MUNICIPAL As String
        Get
            Return _MUNICIPAL
        End Get
        Set(value As String)
            _MUNICIPAL = value
        End Set
    End Property

    Public Property HOUSEOWNAS As Long
        Get
            Return _HOUSEOWNAS
        End Get
        Set(value As Long)
            _HOUSEOWNAS = value
        End Set
    End Property

    Public Property LANDREGNO As String
        Get
            Return _LANDREGNO
        End Get
        Set(value As String)
            _LANDREGNO = value
        End Set
    End Property

    Public Property DRILLER As String
        Get
            Return _DRILLER
        End Get
        Set(value As String)
            _DRILLER = value
        End Set
    End Property

    Public Property DRILLLOGNO As String
        Get
            Return _DRILLLOGNO
        End Get
        Set(value As String)
            _DRILLLOGNO = value
        End Set
    End Property

    Public Property DRILLBORNO As String
        Get
            Return _DRILLBORNO
        End Get
        Set(value As String)
            _DRILLBORNO = value
        End Set
    End Property

    Public Property REPORTEDBY As String
        Get
            Return _REPORTEDBY
        End Get
        Set(value As String)
            _REPORTEDBY = value
        End Set
    End Property

    Public Property CONSULTANT As String
        Get
            Return _CONSULTANT
        End Get
        Set(value As String)
            _CONSULTANT = value
        End Set
    End Property

    Public Property CONSULOGNO As String
        Get
            Return _CONSULOGNO
        End Get
        Set(value As String)
            _CONSULOGNO = value
        End Set
    End Property

    Public Property CONSUBORNO As String
        Get
            Return _CONSUBORNO
        End Get
        Set(value As String)
            _CONSUBORNO = value
        End Set
    End Property

    Public Property DRILLEDFOR As String
        Get
            Return _DRILLEDFOR
        End Get
        Set(value As String)
            _DRILLEDFOR = value
        End Set
    End Property

    Public Property DRFORADRES As String
        Get
            Return _DRFORADRES
        End Get
        Set(value As String)
            _DRFORADRES = value
        End Set
    End Property

    Public Property DRFORPOSTC As Long
        Get
            Return _DRFORPOSTC
        End Get
        Set(value As Long)
            _DRFORPOSTC = value
        End Set
    End Property

    Public Property DRILSTDATE As Date
        Get
            Return _DRILSTDATE
        End Get
        Set(value As Date)
            _DRILSTDATE = value
        End Set
    End Property

    Public Property DRILENDATE As Date
        Get
            Return _DRILENDATE
        End Get
        Set(value As Date)
            _DRILENDATE = value
        End Set
    End Property

    Public Property ABANDONDAT As Date
        Get
            Return _ABANDONDAT
        End Get
        Set(value As Date)
            _ABANDONDAT = value
        End Set
    End Property

    Public Property PREVBORHNO As String
        Get
            Return _PREVBORHNO
        End Get
        Set(value As String)
            _PREVBORHNO = value
        End Set
    End Property

    Public Property NUMSUPLBOR As Long
        Get
            Return _NUMSUPLBOR
        End Get
        Set(value As Long)
            _NUMSUPLBOR = value
        End Set
    End Property

    Public Property SAMRECEDAT As Date
        Get
            Return _SAMRECEDAT
        End Get
        Set(value As Date)
            _SAMRECEDAT = value
        End Set
    End Property

    Public Property SAMDESCDAT As Date
        Get
            Return _SAMDESCDAT
        End Get
        Set(value As Date)
            _SAMDESCDAT = value
        End Set
    End Property

    Public Property NUMOFSAMPL As Long
        Get
            Return _NUMOFSAMPL
        End Get
        Set(value As Long)
            _NUMOFSAMPL = value
        End Set
    End Property

    Public Property NUMSAMSTO As Long
        Get
            Return _NUMSAMSTO
        End Get
        Set(value As Long)
            _NUMSAMSTO = value
        End Set
    End Property

    Public Property LITHOLNOTE As String
        Get
            Return _LITHOLNOTE
        End Get
        Set(value As String)
            _LITHOLNOTE = value
        End Set
    End Property

    Public Property TOGEUSDATE As Date
        Get
            Return _TOGEUSDATE
        End Get
        Set(value As Date)
            _TOGEUSDATE = value
        End Set
    End Property

    Public Property GRUMOCOUNTYNO As Long
        Get
            Return _GRUMOCOUNTYNO
        End Get
        Set(value As Long)
            _GRUMOCOUNTYNO = value
        End Set
    End Property

    Public Property GRUMOBORNO As Long
        Get
            Return _GRUMOBORNO
        End Get
        Set(value As Long)
            _GRUMOBORNO = value
        End Set
    End Property

    Public Property GRUMOBORTYPE As Long
        Get
            Return _GRUMOBORTYPE
        End Get
        Set(value As Long)
            _GRUMOBORTYPE = value
        End Set
    End Property

    Public Property GRUMOAREANO As Long
        Get
            Return _GRUMOAREANO
        End Get
        Set(value As Long)
            _GRUMOAREANO = value
        End Set
    End Property

    Public Property BORHTOWNNO2007 As Long
        Get
            Return _BORHTOWNNO2007
        End Get
        Set(value As Long)
            _BORHTOWNNO2007 = value
        End Set
    End Property

    Public Property LOCQUALI As String
        Get
            Return _LOCQUALI
        End Get
        Set(value As String)
            _LOCQUALI = value
        End Set
    End Property

    Public Property LOOPAREANO As Long
        Get
            Return _LOOPAREANO
        End Get
        Set(value As Long)
            _LOOPAREANO = value
        End Set
    End Property

    Public Property LOOPSTATION As Long
        Get
            Return _LOOPSTATION
        End Get
        Set(value As Long)
            _LOOPSTATION = value
        End Set
    End Property

    Public Property LOOPTYPE As Long
        Get
            Return _LOOPTYPE
        End Get
        Set(value As Long)
            _LOOPTYPE = value
        End Set
    End Property

    Public Property USECHANGEDATE As Date
        Get
            Return _USECHANGEDATE
        End Get
        Set(value As Date)
            _USECHANGEDATE = value
        End Set
    End Property

    Public Property ENVCEN As Long
        Get
            Return _ENVCEN
        End Get
        Set(value As Long)
            _ENVCEN = value
        End Set
    End Property

    Public Property ABANDCAUSE As String
        Get
            Return _ABANDCAUSE
        End Get
        Set(value As String)
            _ABANDCAUSE = value
        End Set
    End Property

    Public Property ABANDCONTR As String
        Get
            Return _ABANDCONTR
        End Get
        Set(value As String)
            _ABANDCONTR = value
        End Set
    End Property

    Public Property STARTDAYUNKNOWN As String
        Get
            Return _STARTDAYUNKNOWN
        End Get
        Set(value As String)
            _STARTDAYUNKNOWN = value
        End Set
    End Property

    Public Property STARTMNTHUNKNWN As String
        Get
            Return _STARTMNTHUNKNWN
        End Get
        Set(value As String)
            _STARTMNTHUNKNWN = value
        End Set
    End Property

    Public Property WWBOREHOLENO As String
        Get
            Return _WWBOREHOLENO
        End Get
        Set(value As String)
            _WWBOREHOLENO = value
        End Set
    End Property

    ''' <summary>
    ''' FindByCoords reads this property together with YUTM32EUREF89, so a search sees edits made
    ''' here at once, without UpdateRow.
    ''' </summary>
    Public Property XUTM32EUREF89 As Double
        Get
            Return _XUTM32EUREF89
        End Get
        Set(value As Double)
            _XUTM32EUREF89 = value
        End Set
    End Property

    Public Property YUTM32EUREF89 As Double
        Get
            Return _YUTM32EUREF89
        End Get
        Set(value As Double)
            _YUTM32EUREF89 = value
        End Set
    End Property

    Public Property ZDVR90 As Double
        Get
            Return _ZDVR90
        End Get
        Set(value As Double)
            _ZDVR90 = value
        End Set
    End Property

    Public Property INSTALLATION As String
        Get
            Return _INSTALLATION
        End Get
        Set(value As String)
            _INSTALLATION = value
        End Set
    End Property

    Public Property WORKINGCONDITIONS As String
        Get
            Return _WORKINGCONDITIONS
        End Get
        Set(value As String)
            _WORKINGCONDITIONS = value
        End Set
    End Property

    Public Property APPROACH As String
        Get
            Return _APPROACH
        End Get
        Set(value As String)
            _APPROACH = value
        End Set
    End Property

    Public Property ACCESSREMARK As String
        Get
            Return _ACCESSREMARK
        End Get
        Set(value As String)
            _ACCESSREMARK = value
        End Set
    End Property

    Public Property LOCATEPERSONEMAIL As String
        Get
            Return _LOCATEPERSONEMAIL
        End Get
        Set(value As String)
            _LOCATEPERSONEMAIL = value
        End Set
    End Property

    Public Property PRESERVATIONZONE As Long
        Get
            Return _PRESERVATIONZONE
        End Get
        Set(value As Long)
            _PRESERVATIONZONE = value
        End Set
    End Property

    Public Property PROTECTIONZONE As Long
        Get
            Return _PROTECTIONZONE
        End Get
        Set(value As Long)
            _PROTECTIONZONE = value
        End Set
    End Property

    Public Property REGION As Long
        Get
            Return _REGION
        End Get
        Set(value As Long)
            _REGION = value
        End Set
    End Property

    Public Property USECHANGECAUSE As Long
        Get
            Return _USECHANGECAUSE
        End Get
        Set(value As Long)
            _USECHANGECAUSE = value
        End Set
    End Property

    Public Property INSERTDATE As Date
        Get
            Return _INSERTDATE
        End Get
        Set(value As Date)
            _INSERTDATE = value
        End Set
    End Property

    Public Property UPDATEDATE As Date
        Get
            Return _UPDATEDATE
        End Get
        Set(value As Date)
            _UPDATEDATE = value
        End Set
    End Property

    Public Property INSERTUSER As String
        Get
            Return _INSERTUSER
        End Get
        Set(value As String)
            _INSERTUSER = value
        End Set
    End Property

    Public Property UPDATEUSER As String
        Get
            Return _UPDATEUSER
        End Get
        Set(value As String)
            _UPDATEUSER = value
        End Set
    End Property

    Public Property DATAOWNER As String
        Get
            Return _DATAOWNER
        End Get
        Set(value As String)
            _DATAOWNER = value
        End Set
    End Property

    ''' <summary>
    ''' Leaves DataRow, JupiterDataSet and JupiterList unset and all child lists empty. UpdateRow,
    ''' JupiterObj and Save each dereference one of these, so they must be in place before any of
    ''' the three is used on such an object.
    ''' </summary>
    Public Sub New()

    End Sub

    ''' <summary>
    ''' Keeps the row and loads from it. Load shows its own message box for failures inside it, so
    ''' this Catch sees only a failure in storing the row; in either case the constructor returns
    ''' normally with a possibly partly filled object.
    ''' </summary>
    Public Sub New(ByVal DataRow As System.Data.DataRow)
        Try
            Me.DataRow = DataRow
            Load(DataRow)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Same as the row constructor but also keeps the data set, assigned before Load so it is
    ''' already in place while Load builds the child objects with this borehole as their parent.
    ''' </summary>
    Sub New(JupiterDataSet As JupiterDataSet, ByVal DataRow As System.Data.DataRow)
        Try
            Me.JupiterDataSet = JupiterDataSet
            Me.DataRow = DataRow
            Load(DataRow)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Creates a brand-new borehole row instead of reading an existing one, gives it the caller's
    ''' GUID and adds it to the Borehole table of the data set.
    ''' </summary>
    Sub New(JupiterDataSet As JupiterDataSet, ByVal JupiterGuid As System.Guid)
        Try
            Me.JupiterDataSet = JupiterDataSet
            ' Runs before the first use of BoreholeDataTab below, whose NewRow supplies the new
            ' row's column layout.
            Me.JupiterDataSet.LoadEmpty("Borehole")
            ' NewRow returns a row with the table's columns and their defaults that is not yet
            ' part of the table, so nothing is visible in the table until the Add below.
            DataRow = Me.JupiterDataSet.BoreholeDataTab.NewRow
            ' Reads the new row's default column values through the same second arguments as any
            ' other load, so the properties start out the same way as for an existing row with
            ' those values.
            Load(DataRow)
            ' Must follow Load: Load assigns GUID from the row's GUID column, and doing this first
            ' would let that overwrite the caller's value.
            Me.GUID = JupiterGuid
            ' Copies every property, including the new GUID, into the row while it is still
            ' detached, so the row holds this object's values before anything else can see it.
            Me.UpdateRow()
            ' Added last so the row enters the table already populated. If a key or unique
            ' constraint of the table rejects the values, Rows.Add throws, the Catch shows it, and
            ' the object exists while its row is not in the table.
            Me.JupiterDataSet.BoreholeDataTab.Rows.Add(DataRow)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Takes the data set from the list, so the list must already hold one. This is the only
    ''' constructor that sets JupiterList, which Save needs.
    ''' </summary>
    Sub New(ByVal JupiterList As JupiterList, ByVal DataRow As System.Data.DataRow)
        Try
            Me.JupiterList = JupiterList
            Me.JupiterDataSet = JupiterList.JupiterDataSet
            Me.DataRow = DataRow
            Load(DataRow)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Copies every column of the row into the matching property, then builds child objects from
    ''' the row's child relations. Reading a column by a name the table lacks throws
    ''' ArgumentException, and GetChildRows does the same for an unknown relation name; either ends
    ''' the method at that point, shows the exception, and leaves every later property at its type
    ''' default and every later child list empty.
    ''' </summary>
    Private Sub Load(ByVal DataRow As System.Data.DataRow)
        Dim sTemp As String = ""

        Try

            ' GUID is the one column read through ngz, with Guid.Empty as its second argument;
            ' every other column below goes through Nz.
            Me.GUID = ngz(DataRow("GUID"), System.Guid.Empty)
            ' Taken immediately after GUID, so it holds the identifier exactly as read from this
            ' row.
            Me.GUIDORG = Me.GUID

            ' Each Nz call pairs a column with a second argument chosen by type: -999 for numeric
            ' columns, an empty string for text and a fixed date literal for dates. UpdateRow
            ' passes the same value for each column to nulv and JupiterObj reads the same columns,
            ' so adding or renaming a column means changing all three lists together.
            Me.BOREHOLEID = Nz(DataRow("BOREHOLEID"), -999)
            Me.BOREHOLENO = Nz(DataRow("BOREHOLENO"), "")
            Me.NAMINGSYS = Nz(DataRow("NAMINGSYS"), "")
            Me.PURPOSE = Nz(DataRow("PURPOSE"), "")
            Me.USE = Nz(DataRow("USE"), "")
            Me.STATUS = Nz(DataRow("STATUS"), "")
            Me.DRILLDEPTH = Nz(DataRow("DRILLDEPTH"), -999)
            Me.ELEVATION = Nz(DataRow("ELEVATION"), -999)
            Me.CTRPELEVA = Nz(DataRow("CTRPELEVA"), -999)
            Me.VERTICAREF = Nz(DataRow("VERTICAREF"), "")
            Me.CTRPDESCR = Nz(DataRow("CTRPDESCR"), "")
            Me.CTRPPRECIS = Nz(DataRow("CTRPPRECIS"), -999)
            Me.CTRPZPRECIS = Nz(DataRow("CTRPZPRECIS"), -999)
            Me.CTRPHEIGHT = Nz(DataRow("CTRPHEIGHT"), -999)
            Me.ELEVAMETHO = Nz(DataRow("ELEVAMETHO"), "")
            Me.ELEVAQUALI = Nz(DataRow("ELEVAQUALI"), "")
            Me.ELEVASOURC = Nz(DataRow("ELEVASOURC"), "")
            Me.LOCATION = Nz(DataRow("LOCATION"), "")
            Me.COMMENTS = Nz(DataRow("COMMENTS"), "")
            Me.VARIOUS = Nz(DataRow("VARIOUS"), "")
            ' XUTM, YUTM and UTMZONE are read here like any other number; the coordinate search
            ' uses the EUREF89 columns read near the end of this list.
            Me.XUTM = Nz(DataRow("XUTM"), -999)
            Me.YUTM = Nz(DataRow("YUTM"), -999)
            Me.UTMZONE = Nz(DataRow("UTMZONE"), -999)
            Me.DATUM = Nz(DataRow("DATUM"), "")
            Me.MAPSHEET = Nz(DataRow("MAPSHEET"), "")
            Me.MAPDISTX = Nz(DataRow("MAPDISTX"), -999)
            Me.MAPDISTY = Nz(DataRow("MAPDISTY"), -999)
            Me.SYS34X = Nz(DataRow("SYS34X"), -999)
            Me.SYS34Y = Nz(DataRow("SYS34Y"), -999)
            Me.SYS34ZONE = Nz(DataRow("SYS34ZONE"), -999)
            Me.LATITUDE = Nz(DataRow("LATITUDE"), -999)
            Me.LONGITUDE = Nz(DataRow("LONGITUDE"), -999)
            Me.LOCATMETHO = Nz(DataRow("LOCATMETHO"), "")
            Me.LOCATQUALI = Nz(DataRow("LOCATQUALI"), "")
            Me.LOCATSOURC = Nz(DataRow("LOCATSOURC"), "")
            Me.BORHPOSTC = Nz(DataRow("BORHPOSTC"), -999)
            Me.BORHTOWNNO = Nz(DataRow("BORHTOWNNO"), -999)
            Me.COUNTYNO = Nz(DataRow("COUNTYNO"), -999)
            Me.MUNICIPAL = Nz(DataRow("MUNICIPAL"), "")
            Me.HOUSEOWNAS = Nz(DataRow("HOUSEOWNAS"), -999)
            Me.LANDREGNO = Nz(DataRow("LANDREGNO"), "")
            Me.DRILLER = Nz(DataRow("DRILLER"), "")
            Me.DRILLLOGNO = Nz(DataRow("DRILLLOGNO"), "")
            Me.DRILLBORNO = Nz(DataRow("DRILLBORNO"), "")
            Me.REPORTEDBY = Nz(DataRow("REPORTEDBY"), "")
            Me.CONSULTANT = Nz(DataRow("CONSULTANT"), "")
            Me.CONSULOGNO = Nz(DataRow("CONSULOGNO"), "")
            Me.CONSUBORNO = Nz(DataRow("CONSUBORNO"), "")
            Me.DRILLEDFOR = Nz(DataRow("DRILLEDFOR"), "")
            Me.DRFORADRES = Nz(DataRow("DRFORADRES"), "")
            Me.DRFORPOSTC = Nz(DataRow("DRFORPOSTC"), -999)
            ' Every Date column here and in UpdateRow uses the same fixed date literal as its
            ' second argument, keeping the two directions symmetric.
            Me.DRILSTDATE = Nz(DataRow("DRILSTDATE"), #1/1/1900#)
            Me.DRILENDATE = Nz(DataRow("DRILENDATE"), #1/1/1900#)
            Me.ABANDONDAT = Nz(DataRow("ABANDONDAT"), #1/1/1900#)
            Me.PREVBORHNO = Nz(DataRow("PREVBORHNO"), "")
            Me.NUMSUPLBOR = Nz(DataRow("NUMSUPLBOR"), -999)
            Me.SAMRECEDAT = Nz(DataRow("SAMRECEDAT"), #1/1/1900#)
            Me.SAMDESCDAT = Nz(DataRow("SAMDESCDAT"), #1/1/1900#)
            Me.NUMOFSAMPL = Nz(DataRow("NUMOFSAMPL"), -999)
            Me.NUMSAMSTO = Nz(DataRow("NUMSAMSTO"), -999)
            Me.LITHOLNOTE = Nz(DataRow("LITHOLNOTE"), "")
            Me.TOGEUSDATE = Nz(DataRow("TOGEUSDATE"), #1/1/1900#)
            Me.GRUMOCOUNTYNO = Nz(DataRow("GRUMOCOUNTYNO"), -999)
            Me.GRUMOBORNO = Nz(DataRow("GRUMOBORNO"), -999)
            Me.GRUMOBORTYPE = Nz(DataRow("GRUMOBORTYPE"), -999)
            Me.GRUMOAREANO = Nz(DataRow("GRUMOAREANO"), -999)
            Me.BORHTOWNNO2007 = Nz(DataRow("BORHTOWNNO2007"), -999)
            Me.LOCQUALI = Nz(DataRow("LOCQUALI"), "")
            Me.LOOPAREANO = Nz(DataRow("LOOPAREANO"), -999)
            Me.LOOPSTATION = Nz(DataRow("LOOPSTATION"), -999)
            Me.LOOPTYPE = Nz(DataRow("LOOPTYPE"), -999)
            Me.USECHANGEDATE = Nz(DataRow("USECHANGEDATE"), #1/1/1900#)
            Me.ENVCEN = Nz(DataRow("ENVCEN"), -999)
            Me.ABANDCAUSE = Nz(DataRow("ABANDCAUSE"), "")
            Me.ABANDCONTR = Nz(DataRow("ABANDCONTR"), "")
            Me.STARTDAYUNKNOWN = Nz(DataRow("STARTDAYUNKNOWN"), "")
            Me.STARTMNTHUNKNWN = Nz(DataRow("STARTMNTHUNKNWN"), "")
            Me.WWBOREHOLENO = Nz(DataRow("WWBOREHOLENO"), "")
            ' These two values are what FindByCoords compares, so a borehole whose row lacks them
            ' holds whatever this call returns with -999 as its second argument.
            Me.XUTM32EUREF89 = Nz(DataRow("XUTM32EUREF89"), -999)
            Me.YUTM32EUREF89 = Nz(DataRow("YUTM32EUREF89"), -999)
            Me.ZDVR90 = Nz(DataRow("ZDVR90"), -999)
            Me.INSTALLATION = Nz(DataRow("INSTALLATION"), "")
            Me.WORKINGCONDITIONS = Nz(DataRow("WORKINGCONDITIONS"), "")
            Me.APPROACH = Nz(DataRow("APPROACH"), "")
            Me.ACCESSREMARK = Nz(DataRow("ACCESSREMARK"), "")
            Me.LOCATEPERSONEMAIL = Nz(DataRow("LOCATEPERSONEMAIL"), "")
            Me.PRESERVATIONZONE = Nz(DataRow("PRESERVATIONZONE"), -999)
            Me.PROTECTIONZONE = Nz(DataRow("PROTECTIONZONE"), -999)
            Me.REGION = Nz(DataRow("REGION"), -999)
            Me.USECHANGECAUSE = Nz(DataRow("USECHANGECAUSE"), -999)
            Me.INSERTDATE = Nz(DataRow("INSERTDATE"), #1/1/1900#)
            Me.UPDATEDATE = Nz(DataRow("UPDATEDATE"), #1/1/1900#)
            Me.INSERTUSER = Nz(DataRow("INSERTUSER"), "")
            Me.UPDATEUSER = Nz(DataRow("UPDATEUSER"), "")
            Me.DATAOWNER = Nz(DataRow("DATAOWNER"), "")


            ' GetChildRows follows the DataRelation named BorhRemas, so the data set holding this
            ' row must define a relation of exactly that name. Each related row becomes a BorhRema
            ' whose parent is this borehole, kept in the order GetChildRows returns them.
            For Each dr As System.Data.DataRow In DataRow.GetChildRows("BorhRemas")
                Me.BorhRemas.Add(New BorhRema(Me, dr))
            Next

            ' Same pattern as above for each relation; every loop runs inside the one Try, so the
            ' first missing relation stops all loops after it.
            For Each dr As System.Data.DataRow In DataRow.GetChildRows("BorhDiams")
                Me.BorhDiams.Add(New BorhDiam(Me, dr))
            Next

            For Each dr As System.Data.DataRow In DataRow.GetChildRows("Casings")
                Me.Casings.Add(New Casing(Me, dr))
            Next

            For Each dr As System.Data.DataRow In DataRow.GetChildRows("DrilMeths")
                Me.DrilMeths.Add(New DrilMeth(Me, dr))
            Next

            For Each dr As System.Data.DataRow In DataRow.GetChildRows("LithSamps")
                Me.LithSamps.Add(New LithSamp(Me, dr))
            Next

            ' The relation name LithStras fills the Lithstras list; the loop variable dr is scoped
            ' to each For Each, so reusing the name in every loop is allowed.
            For Each dr As System.Data.DataRow In DataRow.GetChildRows("LithStras")
                Me.Lithstras.Add(New LithStra(Me, dr))
            Next

            For Each dr As System.Data.DataRow In DataRow.GetChildRows("BioStras")
                Me.BioStras.Add(New BioStra(Me, dr))
            Next

            For Each dr As System.Data.DataRow In DataRow.GetChildRows("ChroStras")
                Me.ChroStras.Add(New ChroStra(Me, dr))
            Next

            For Each dr As System.Data.DataRow In DataRow.GetChildRows("ClimStras")
                Me.ClimStras.Add(New ClimStra(Me, dr))
            Next

            For Each dr As System.Data.DataRow In DataRow.GetChildRows("DeposEnvs")
                Me.DeposEnvs.Add(New DeposEnv(Me, dr))
            Next


            ' The sample relations are read before Intakes, so a missing sample relation also
            ' leaves Intakes, Grouts, GravPacks and AbandGrouts empty.
            For Each dr As System.Data.DataRow In DataRow.GetChildRows("GRWAirSamples")
                Me.GRWAirSamples.Add(New GRWAirSample(Me, dr))
            Next

            For Each dr As System.Data.DataRow In DataRow.GetChildRows("GRWChemSamples")
                Me.GRWChemSamples.Add(New GRWChemSample(Me, dr))
            Next

            For Each dr As System.Data.DataRow In DataRow.GetChildRows("GRWSoilSamples")
                Me.GRWSoilSamples.Add(New GRWSoilSample(Me, dr))
            Next

            ' Intakes come after the samples and before the three grouting and gravel lists,
            ' matching neither the declaration order nor JupiterObj, which does not send children
            ' at all.
            For Each dr As System.Data.DataRow In DataRow.GetChildRows("Intakes")
                Me.Intakes.Add(New Intake(Me, dr))
            Next

            For Each dr As System.Data.DataRow In DataRow.GetChildRows("Grouts")
                Me.Grouts.Add(New Grout(Me, dr))
            Next

            For Each dr As System.Data.DataRow In DataRow.GetChildRows("GravPacks")
                Me.Gravpacks.Add(New GravPack(Me, dr))
            Next

            ' Last relation read; reaching the end of this loop means every column and every named
            ' relation was found.
            For Each dr As System.Data.DataRow In DataRow.GetChildRows("AbandGrouts")
                Me.AbandGrouts.Add(New AbandGrout(Me, dr))
            Next

        Catch ex As Exception
            ' The exception is shown in a message box and not rethrown, so the calling constructor
            ' carries on and returns an object that may be only partly loaded.
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Writes every property back into DataRow, the reverse of Load, over the same columns and with
    ''' the same second argument per column. DataRow must already be set; with no row the first
    ''' assignment throws NullReferenceException, which the Catch shows. Only the in-memory row
    ''' changes here; sending it anywhere is left to Save.
    ''' </summary>
    Sub UpdateRow()
        Dim sTemp As String = ""

        ' Storing a value into a column converts it to the column's DataType; a value that cannot
        ' be converted throws ArgumentException, which ends the method at that column with the
        ' earlier columns already written.
        Try
            ' GUID goes through nulv with Guid.Empty as the second argument, matching the ngz call
            ' in Load.
            DataRow("GUID") = nulv(Me.GUID, System.Guid.Empty)
            ' From here each numeric column gets -999, each text column an empty string and each
            ' date column the fixed date literal as the second argument, the same pairs Load uses.
            DataRow("BOREHOLEID") = nulv(Me.BOREHOLEID, -999)
            DataRow("BOREHOLENO") = nulv(Me.BOREHOLENO, "")
            DataRow("NAMINGSYS") = nulv(Me.NAMINGSYS, "")
            DataRow("PURPOSE") = nulv(Me.PURPOSE, "")
            DataRow("USE") = nulv(Me.USE, "")
            DataRow("STATUS") = nulv(Me.STATUS, "")
            DataRow("DRILLDEPTH") = nulv(Me.DRILLDEPTH, -999)
            DataRow("ELEVATION") = nulv(Me.ELEVATION, -999)
            DataRow("CTRPELEVA") = nulv(Me.CTRPELEVA, -999)
            DataRow("VERTICAREF") = nulv(Me.VERTICAREF, "")
            DataRow("CTRPDESCR") = nulv(Me.CTRPDESCR, "")
            DataRow("CTRPPRECIS") = nulv(Me.CTRPPRECIS, -999)
            DataRow("CTRPZPRECIS") = nulv(Me.CTRPZPRECIS, -999)
            DataRow("CTRPHEIGHT") = nulv(Me.CTRPHEIGHT, -999)
            DataRow("ELEVAMETHO") = nulv(Me.ELEVAMETHO, "")
            DataRow("ELEVAQUALI") = nulv(Me.ELEVAQUALI, "")
            DataRow("ELEVASOURC") = nulv(Me.ELEVASOURC, "")
            DataRow("LOCATION") = nulv(Me.LOCATION, "")
            DataRow("COMMENTS") = nulv(Me.COMMENTS, "")
            DataRow("VARIOUS") = nulv(Me.VARIOUS, "")
            DataRow("XUTM") = nulv(Me.XUTM, -999)
            DataRow("YUTM") = nulv(Me.YUTM, -999)
            DataRow("UTMZONE") = nulv(Me.UTMZONE, -999)
            DataRow("DATUM") = nulv(Me.DATUM, "")
            DataRow("MAPSHEET") = nulv(Me.MAPSHEET, "")
            DataRow("MAPDISTX") = nulv(Me.MAPDISTX, -999)
            DataRow("MAPDISTY") = nulv(Me.MAPDISTY, -999)
            DataRow("SYS34X") = nulv(Me.SYS34X, -999)
            DataRow("SYS34Y") = nulv(Me.SYS34Y, -999)
            DataRow("SYS34ZONE") = nulv(Me.SYS34ZONE, -999)
            DataRow("LATITUDE") = nulv(Me.LATITUDE, -999)
            DataRow("LONGITUDE") = nulv(Me.LONGITUDE, -999)
            DataRow("LOCATMETHO") = nulv(Me.LOCATMETHO, "")
            DataRow("LOCATQUALI") = nulv(Me.LOCATQUALI, "")
            DataRow("LOCATSOURC") = nulv(Me.LOCATSOURC, "")
            DataRow("BORHPOSTC") = nulv(Me.BORHPOSTC, -999)
            DataRow("BORHTOWNNO") = nulv(Me.BORHTOWNNO, -999)
            DataRow("COUNTYNO") = nulv(Me.COUNTYNO, -999)
            DataRow("MUNICIPAL") = nulv(Me.MUNICIPAL, "")
            DataRow("HOUSEOWNAS") = nulv(Me.HOUSEOWNAS, -999)
            DataRow("LANDREGNO") = nulv(Me.LANDREGNO, "")
            DataRow("DRILLER") = nulv(Me.DRILLER, "")
            DataRow("DRILLLOGNO") = nulv(Me.DRILLLOGNO, "")
            DataRow("DRILLBORNO") = nulv(Me.DRILLBORNO, "")
            DataRow("REPORTEDBY") = nulv(Me.REPORTEDBY, "")
            DataRow("CONSULTANT") = nulv(Me.CONSULTANT, "")
            DataRow("CONSULOGNO") = nulv(Me.CONSULOGNO, "")
            DataRow("CONSUBORNO") = nulv(Me.CONSUBORNO, "")
            DataRow("DRILLEDFOR") = nulv(Me.DRILLEDFOR, "")
            DataRow("DRFORADRES") = nulv(Me.DRFORADRES, "")
            DataRow("DRFORPOSTC") = nulv(Me.DRFORPOSTC, -999)
            ' The date columns are written in the same order as Load reads them, which keeps the
            ' two lists easy to compare line by line when a column is added.
            DataRow("DRILSTDATE") = nulv(Me.DRILSTDATE, #1/1/1900#)
            DataRow("DRILENDATE") = nulv(Me.DRILENDATE, #1/1/1900#)
            DataRow("ABANDONDAT") = nulv(Me.ABANDONDAT, #1/1/1900#)
            DataRow("PREVBORHNO") = nulv(Me.PREVBORHNO, "")
            DataRow("NUMSUPLBOR") = nulv(Me.NUMSUPLBOR, -999)
            DataRow("SAMRECEDAT") = nulv(Me.SAMRECEDAT, #1/1/1900#)
            DataRow("SAMDESCDAT") = nulv(Me.SAMDESCDAT, #1/1/1900#)
            DataRow("NUMOFSAMPL") = nulv(Me.NUMOFSAMPL, -999)
            DataRow("NUMSAMSTO") = nulv(Me.NUMSAMSTO, -999)
            DataRow("LITHOLNOTE") = nulv(Me.LITHOLNOTE, "")
            DataRow("TOGEUSDATE") = nulv(Me.TOGEUSDATE, #1/1/1900#)
            DataRow("GRUMOCOUNTYNO") = nulv(Me.GRUMOCOUNTYNO, -999)
            DataRow("GRUMOBORNO") = nulv(Me.GRUMOBORNO, -999)
            DataRow("GRUMOBORTYPE") = nulv(Me.GRUMOBORTYPE, -999)
            DataRow("GRUMOAREANO") = nulv(Me.GRUMOAREANO, -999)
            DataRow("BORHTOWNNO2007") = nulv(Me.BORHTOWNNO2007, -999)
            DataRow("LOCQUALI") = nulv(Me.LOCQUALI, "")
            DataRow("LOOPAREANO") = nulv(Me.LOOPAREANO, -999)
            DataRow("LOOPSTATION") = nulv(Me.LOOPSTATION, -999)
            DataRow("LOOPTYPE") = nulv(Me.LOOPTYPE, -999)
            DataRow("USECHANGEDATE") = nulv(Me.USECHANGEDATE, #1/1/1900#)
            DataRow("ENVCEN") = nulv(Me.ENVCEN, -999)
            DataRow("ABANDCAUSE") = nulv(Me.ABANDCAUSE, "")
            DataRow("ABANDCONTR") = nulv(Me.ABANDCONTR, "")
            DataRow("STARTDAYUNKNOWN") = nulv(Me.STARTDAYUNKNOWN, "")
            DataRow("STARTMNTHUNKNWN") = nulv(Me.STARTMNTHUNKNWN, "")
            DataRow("WWBOREHOLENO") = nulv(Me.WWBOREHOLENO, "")
            ' Writes back the coordinate pair that FindByCoords searches, so an edited position
            ' reaches the row only once this method runs.
            DataRow("XUTM32EUREF89") = nulv(Me.XUTM32EUREF89, -999)
            DataRow("YUTM32EUREF89") = nulv(Me.YUTM32EUREF89, -999)
            DataRow("ZDVR90") = nulv(Me.ZDVR90, -999)
            DataRow("INSTALLATION") = nulv(Me.INSTALLATION, "")
            DataRow("WORKINGCONDITIONS") = nulv(Me.WORKINGCONDITIONS, "")
            DataRow("APPROACH") = nulv(Me.APPROACH, "")
            DataRow("ACCESSREMARK") = nulv(Me.ACCESSREMARK, "")
            DataRow("LOCATEPERSONEMAIL") = nulv(Me.LOCATEPERSONEMAIL, "")
            DataRow("PRESERVATIONZONE") = nulv(Me.PRESERVATIONZONE, -999)
            DataRow("PROTECTIONZONE") = nulv(Me.PROTECTIONZONE, -999)
            DataRow("REGION") = nulv(Me.REGION, -999)
            DataRow("USECHANGECAUSE") = nulv(Me.USECHANGECAUSE, -999)
            DataRow("INSERTDATE") = nulv(Me.INSERTDATE, #1/1/1900#)
            DataRow("UPDATEDATE") = nulv(Me.UPDATEDATE, #1/1/1900#)
            DataRow("INSERTUSER") = nulv(Me.INSERTUSER, "")
            DataRow("UPDATEUSER") = nulv(Me.UPDATEUSER, "")
            ' Last column written; on success every property has been copied and the row's values
            ' match the object.
            DataRow("DATAOWNER") = nulv(Me.DATAOWNER, "")

        Catch ex As Exception
            ' A failure partway leaves the row mixed: columns before the failing one hold the new
            ' values and the rest keep their old ones, with no rollback.
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Builds a PCJupiterXLProd.borehole from the current DataRow, not from the properties, so it
    ''' reflects property changes only after UpdateRow has copied them into the row. Each column is
    ''' copied only when the table has it and the cell is not DBNull, so tables with fewer columns
    ''' still work here, whereas Load and UpdateRow index every column and stop at the first one
    ''' that is missing.
    ''' </summary>
    Function JupiterObj() As PCJupiterXLProd.borehole
        Dim DT As System.Data.DataTable
        Dim Obj As PCJupiterXLProd.borehole

        ' Runs before the Try, so when DataRow is Nothing the NullReferenceException reaches the
        ' caller instead of turning into a Nothing result.
        DT = DataRow.Table


        ' A fresh object on every call. A member whose column is missing or DBNull keeps the value
        ' it has after construction, and its Specified flag, where one exists, is never set to
        ' True by this function.
        Obj = New PCJupiterXLProd.borehole
        Try
            If DT.Columns.Contains("GUID") Then
                If Not IsDBNull(DataRow("GUID")) Then
                    ' The GUID is sent as text from ToString; for a Guid-typed column that is the
                    ' 36-character form with hyphens. No Specified flag exists for this string
                    ' member.
                    Obj.guid = DataRow("GUID").ToString
                End If
            End If

            If DT.Columns.Contains("BOREHOLEID") Then
                If Not IsDBNull(DataRow("BOREHOLEID")) Then
                    ' Narrowed in two steps, CLng then CInt, so a cell above Integer.MaxValue, for
                    ' example 3000000000, throws OverflowException and the Catch returns Nothing
                    ' for the whole record.
                    Obj.boreholeid = CInt(CLng(DataRow("BOREHOLEID")))
                    ' Set only here, so an absent or DBNull BOREHOLEID leaves boreholeidSpecified
                    ' unset and a reader of the object can tell it apart from a real zero.
                    Obj.boreholeidSpecified = True
                End If
            End If

            If DT.Columns.Contains("BOREHOLENO") Then
                If Not IsDBNull(DataRow("BOREHOLENO")) Then
                    ' Text values lose leading and trailing spaces before being sent: a cell
                    ' holding "  ab " is sent as "ab". The object's property is not changed by
                    ' this.
                    Obj.boreholeno = Trim(CStr(DataRow("BOREHOLENO")))
                End If
            End If

            If DT.Columns.Contains("NAMINGSYS") Then
                If Not IsDBNull(DataRow("NAMINGSYS")) Then
                    Obj.namingsys = Trim(CStr(DataRow("NAMINGSYS")))
                End If
            End If

            If DT.Columns.Contains("PURPOSE") Then
                If Not IsDBNull(DataRow("PURPOSE")) Then
                    Obj.purpose = Trim(CStr(DataRow("PURPOSE")))
                End If
            End If

            If DT.Columns.Contains("USE") Then
                If Not IsDBNull(DataRow("USE")) Then
                    Obj.use = Trim(CStr(DataRow("USE")))
                End If
            End If

            If DT.Columns.Contains("STATUS") Then
                If Not IsDBNull(DataRow("STATUS")) Then
                    Obj.status = Trim(CStr(DataRow("STATUS")))
                End If
            End If

            If DT.Columns.Contains("DRILLDEPTH") Then
                If Not IsDBNull(DataRow("DRILLDEPTH")) Then
                    ' No drilldepthSpecified flag is set for this member, whereas elevation just
                    ' below sets its flag.
                    Obj.drilldepth = CDbl(DataRow("DRILLDEPTH"))
                End If
            End If

            If DT.Columns.Contains("ELEVATION") Then
                If Not IsDBNull(DataRow("ELEVATION")) Then
                    Obj.elevation = CDbl(DataRow("ELEVATION"))
                    Obj.elevationSpecified = True
                End If
            End If

            If DT.Columns.Contains("CTRPELEVA") Then
                If Not IsDBNull(DataRow("CTRPELEVA")) Then
                    Obj.ctrpeleva = CDbl(DataRow("CTRPELEVA"))
                    Obj.ctrpelevaSpecified = True
                End If
            End If

            If DT.Columns.Contains("VERTICAREF") Then
                If Not IsDBNull(DataRow("VERTICAREF")) Then
                    Obj.verticaref = Trim(CStr(DataRow("VERTICAREF")))
                End If
            End If

            If DT.Columns.Contains("CTRPDESCR") Then
                If Not IsDBNull(DataRow("CTRPDESCR")) Then
                    Obj.ctrpdescr = Trim(CStr(DataRow("CTRPDESCR")))
                End If
            End If

            If DT.Columns.Contains("CTRPPRECIS") Then
                If Not IsDBNull(DataRow("CTRPPRECIS")) Then
                    Obj.ctrpprecis = CDbl(DataRow("CTRPPRECIS"))
                    Obj.ctrpprecisSpecified = True
                End If
            End If

            If DT.Columns.Contains("CTRPZPRECIS") Then
                If Not IsDBNull(DataRow("CTRPZPRECIS")) Then
                    Obj.ctrpzprecis = CDbl(DataRow("CTRPZPRECIS"))
                    Obj.ctrpzprecisSpecified = True
                End If
            End If

            If DT.Columns.Contains("CTRPHEIGHT") Then
                If Not IsDBNull(DataRow("CTRPHEIGHT")) Then
                    Obj.ctrpheight = CDbl(DataRow("CTRPHEIGHT"))
                    Obj.ctrpheightSpecified = True
                End If
            End If

            If DT.Columns.Contains("ELEVAMETHO") Then
                If Not IsDBNull(DataRow("ELEVAMETHO")) Then
                    Obj.elevametho = Trim(CStr(DataRow("ELEVAMETHO")))
                End If
            End If

            If DT.Columns.Contains("ELEVAQUALI") Then
                If Not IsDBNull(DataRow("ELEVAQUALI")) Then
                    Obj.elevaquali = Trim(CStr(DataRow("ELEVAQUALI")))
                End If
            End If

            If DT.Columns.Contains("ELEVASOURC") Then
                If Not IsDBNull(DataRow("ELEVASOURC")) Then
                    Obj.elevasourc = Trim(CStr(DataRow("ELEVASOURC")))
                End If
            End If

            If DT.Columns.Contains("LOCATION") Then
                If Not IsDBNull(DataRow("LOCATION")) Then
                    Obj.location = Trim(CStr(DataRow("LOCATION")))
                End If
            End If

            If DT.Columns.Contains("COMMENTS") Then
                If Not IsDBNull(DataRow("COMMENTS")) Then
                    Obj.comments = Trim(CStr(DataRow("COMMENTS")))
                End If
            End If

            If DT.Columns.Contains("VARIOUS") Then
                If Not IsDBNull(DataRow("VARIOUS")) Then
                    Obj.various = Trim(CStr(DataRow("VARIOUS")))
                End If
            End If

            If DT.Columns.Contains("XUTM") Then
                If Not IsDBNull(DataRow("XUTM")) Then
                    ' xutm and yutm are copied with no Specified flag, the same as drilldepth.
                    Obj.xutm = CDbl(DataRow("XUTM"))
                End If
            End If

            If DT.Columns.Contains("YUTM") Then
                If Not IsDBNull(DataRow("YUTM")) Then
                    Obj.yutm = CDbl(DataRow("YUTM"))
                End If
            End If

            If DT.Columns.Contains("UTMZONE") Then
                If Not IsDBNull(DataRow("UTMZONE")) Then
                    ' The Double is rounded to Integer with ties to even: 32.4 becomes 32, 32.5
                    ' becomes 32 and 32.6 becomes 33.
                    Obj.utmzone = CInt(CDbl(DataRow("UTMZONE")))
                End If
            End If

            If DT.Columns.Contains("DATUM") Then
                If Not IsDBNull(DataRow("DATUM")) Then
                    Obj.datum = Trim(CStr(DataRow("DATUM")))
                End If
            End If

            If DT.Columns.Contains("MAPSHEET") Then
                If Not IsDBNull(DataRow("MAPSHEET")) Then
                    Obj.mapsheet = Trim(CStr(DataRow("MAPSHEET")))
                End If
            End If

            If DT.Columns.Contains("MAPDISTX") Then
                If Not IsDBNull(DataRow("MAPDISTX")) Then
                    Obj.mapdistx = CDbl(DataRow("MAPDISTX"))
                    Obj.mapdistxSpecified = True
                End If
            End If

            If DT.Columns.Contains("MAPDISTY") Then
                If Not IsDBNull(DataRow("MAPDISTY")) Then
                    Obj.mapdisty = CDbl(DataRow("MAPDISTY"))
                    Obj.mapdistySpecified = True
                End If
            End If

            If DT.Columns.Contains("SYS34X") Then
                If Not IsDBNull(DataRow("SYS34X")) Then
                    Obj.sys34x = CDbl(DataRow("SYS34X"))
                    Obj.sys34xSpecified = True
                End If
            End If

            If DT.Columns.Contains("SYS34Y") Then
                If Not IsDBNull(DataRow("SYS34Y")) Then
                    Obj.sys34y = CDbl(DataRow("SYS34Y"))
                    Obj.sys34ySpecified = True
                End If
            End If

            If DT.Columns.Contains("SYS34ZONE") Then
                If Not IsDBNull(DataRow("SYS34ZONE")) Then
                    ' SYS34ZONE is stored as Long and narrowed to Integer here, so it follows the
                    ' same overflow rule as BOREHOLEID.
                    Obj.sys34zone = CInt(CLng(DataRow("SYS34ZONE")))
                    Obj.sys34zoneSpecified = True
                End If
            End If

            If DT.Columns.Contains("LATITUDE") Then
                If Not IsDBNull(DataRow("LATITUDE")) Then
                    Obj.latitude = CDbl(DataRow("LATITUDE"))
                    Obj.latitudeSpecified = True
                End If
            End If

            If DT.Columns.Contains("LONGITUDE") Then
                If Not IsDBNull(DataRow("LONGITUDE")) Then
                    Obj.longitude = CDbl(DataRow("LONGITUDE"))
                    Obj.longitudeSpecified = True
                End If
            End If

            If DT.Columns.Contains("LOCATMETHO") Then
                If Not IsDBNull(DataRow("LOCATMETHO")) Then
                    Obj.locatmetho = Trim(CStr(DataRow("LOCATMETHO")))
                End If
            End If

            If DT.Columns.Contains("LOCATQUALI") Then
                If Not IsDBNull(DataRow("LOCATQUALI")) Then
                    Obj.locatquali = Trim(CStr(DataRow("LOCATQUALI")))
                End If
            End If

            If DT.Columns.Contains("LOCATSOURC") Then
                If Not IsDBNull(DataRow("LOCATSOURC")) Then
                    Obj.locatsourc = Trim(CStr(DataRow("LOCATSOURC")))
                End If
            End If

            If DT.Columns.Contains("BORHPOSTC") Then
                If Not IsDBNull(DataRow("BORHPOSTC")) Then
                    Obj.borhpostc = CInt(CLng(DataRow("BORHPOSTC")))
                    Obj.borhpostcSpecified = True
                End If
            End If

            If DT.Columns.Contains("BORHTOWNNO") Then
                If Not IsDBNull(DataRow("BORHTOWNNO")) Then
                    Obj.borhtownno = CInt(CLng(DataRow("BORHTOWNNO")))
                    Obj.borhtownnoSpecified = True
                End If
            End If

            If DT.Columns.Contains("COUNTYNO") Then
                If Not IsDBNull(DataRow("COUNTYNO")) Then
                    Obj.countyno = CInt(CLng(DataRow("COUNTYNO")))
                    Obj.countynoSpecified = True
                End If
            End If

            If DT.Columns.Contains("MUNICIPAL") Then
                If Not IsDBNull(DataRow("MUNICIPAL")) Then
                    Obj.municipal = Trim(CStr(DataRow("MUNICIPAL")))
                End If
            End If

            If DT.Columns.Contains("HOUSEOWNAS") Then
                If Not IsDBNull(DataRow("HOUSEOWNAS")) Then
                    Obj.houseownas = CInt(CLng(DataRow("HOUSEOWNAS")))
                    Obj.houseownasSpecified = True
                End If
            End If

            If DT.Columns.Contains("LANDREGNO") Then
                If Not IsDBNull(DataRow("LANDREGNO")) Then
                    Obj.landregno = Trim(CStr(DataRow("LANDREGNO")))
                End If
            End If

            If DT.Columns.Contains("DRILLER") Then
                If Not IsDBNull(DataRow("DRILLER")) Then
                    Obj.driller = Trim(CStr(DataRow("DRILLER")))
                End If
            End If

            If DT.Columns.Contains("DRILLLOGNO") Then
                If Not IsDBNull(DataRow("DRILLLOGNO")) Then
                    Obj.drilllogno = Trim(CStr(DataRow("DRILLLOGNO")))
                End If
            End If

            If DT.Columns.Contains("DRILLBORNO") Then
                If Not IsDBNull(DataRow("DRILLBORNO")) Then
                    Obj.drillborno = Trim(CStr(DataRow("DRILLBORNO")))
                End If
            End If

            If DT.Columns.Contains("REPORTEDBY") Then
                If Not IsDBNull(DataRow("REPORTEDBY")) Then
                    Obj.reportedby = Trim(CStr(DataRow("REPORTEDBY")))
                End If
            End If

            If DT.Columns.Contains("CONSULTANT") Then
                If Not IsDBNull(DataRow("CONSULTANT")) Then
                    Obj.consultant = Trim(CStr(DataRow("CONSULTANT")))
                End If
            End If

            If DT.Columns.Contains("CONSULOGNO") Then
                If Not IsDBNull(DataRow("CONSULOGNO")) Then
                    Obj.consulogno = Trim(CStr(DataRow("CONSULOGNO")))
                End If
            End If

            If DT.Columns.Contains("CONSUBORNO") Then
                If Not IsDBNull(DataRow("CONSUBORNO")) Then
                    Obj.consuborno = Trim(CStr(DataRow("CONSUBORNO")))
                End If
            End If

            If DT.Columns.Contains("DRILLEDFOR") Then
                If Not IsDBNull(DataRow("DRILLEDFOR")) Then
                    Obj.drilledfor = Trim(CStr(DataRow("DRILLEDFOR")))
                End If
            End If

            If DT.Columns.Contains("DRFORADRES") Then
                If Not IsDBNull(DataRow("DRFORADRES")) Then
                    Obj.drforadres = Trim(CStr(DataRow("DRFORADRES")))
                End If
            End If

            If DT.Columns.Contains("DRFORPOSTC") Then
                If Not IsDBNull(DataRow("DRFORPOSTC")) Then
                    Obj.drforpostc = CInt(CLng(DataRow("DRFORPOSTC")))
                    Obj.drforpostcSpecified = True
                End If
            End If

            If DT.Columns.Contains("DRILSTDATE") Then
                If Not IsDBNull(DataRow("DRILSTDATE")) Then
                    ' CDate accepts a Date cell as it is; a text cell would be parsed with the
                    ' current culture's date rules, and text it cannot parse throws, making the
                    ' whole result Nothing.
                    Obj.drilstdate = CDate(DataRow("DRILSTDATE"))
                    Obj.drilstdateSpecified = True
                End If
            End If

            If DT.Columns.Contains("DRILENDATE") Then
                If Not IsDBNull(DataRow("DRILENDATE")) Then
                    Obj.drilendate = CDate(DataRow("DRILENDATE"))
                    Obj.drilendateSpecified = True
                End If
            End If

            If DT.Columns.Contains("ABANDONDAT") Then
                If Not IsDBNull(DataRow("ABANDONDAT")) Then
                    Obj.abandondat = CDate(DataRow("ABANDONDAT"))
                    Obj.abandondatSpecified = True
                End If
            End If

            If DT.Columns.Contains("PREVBORHNO") Then
                If Not IsDBNull(DataRow("PREVBORHNO")) Then
                    Obj.prevborhno = Trim(CStr(DataRow("PREVBORHNO")))
                End If
            End If

            If DT.Columns.Contains("NUMSUPLBOR") Then
                If Not IsDBNull(DataRow("NUMSUPLBOR")) Then
                    Obj.numsuplbor = CInt(CLng(DataRow("NUMSUPLBOR")))
                    Obj.numsuplborSpecified = True
                End If
            End If

            If DT.Columns.Contains("SAMRECEDAT") Then
                If Not IsDBNull(DataRow("SAMRECEDAT")) Then
                    Obj.samrecedat = CDate(DataRow("SAMRECEDAT"))
                    Obj.samrecedatSpecified = True
                End If
            End If

            If DT.Columns.Contains("SAMDESCDAT") Then
                If Not IsDBNull(DataRow("SAMDESCDAT")) Then
                    Obj.samdescdat = CDate(DataRow("SAMDESCDAT"))
                    Obj.samdescdatSpecified = True
                End If
            End If

            If DT.Columns.Contains("NUMOFSAMPL") Then
                If Not IsDBNull(DataRow("NUMOFSAMPL")) Then
                    Obj.numofsampl = CInt(CLng(DataRow("NUMOFSAMPL")))
                    Obj.numofsamplSpecified = True
                End If
            End If

            If DT.Columns.Contains("NUMSAMSTO") Then
                If Not IsDBNull(DataRow("NUMSAMSTO")) Then
                    Obj.numsamsto = CInt(CLng(DataRow("NUMSAMSTO")))
                    Obj.numsamstoSpecified = True
                End If
            End If

            If DT.Columns.Contains("LITHOLNOTE") Then
                If Not IsDBNull(DataRow("LITHOLNOTE")) Then
                    Obj.litholnote = Trim(CStr(DataRow("LITHOLNOTE")))
                End If
            End If

            If DT.Columns.Contains("TOGEUSDATE") Then
                If Not IsDBNull(DataRow("TOGEUSDATE")) Then
                    Obj.togeusdate = CDate(DataRow("TOGEUSDATE"))
                    Obj.togeusdateSpecified = True
                End If
            End If

            If DT.Columns.Contains("GRUMOCOUNTYNO") Then
                If Not IsDBNull(DataRow("GRUMOCOUNTYNO")) Then
                    ' grumocountyno receives a value without a Specified flag, unlike the other
                    ' GRUMO members just below.
                    Obj.grumocountyno = CInt(CLng(DataRow("GRUMOCOUNTYNO")))
                End If
            End If

            If DT.Columns.Contains("GRUMOBORNO") Then
                If Not IsDBNull(DataRow("GRUMOBORNO")) Then
                    Obj.grumoborno = CInt(CLng(DataRow("GRUMOBORNO")))
                    Obj.grumobornoSpecified = True
                End If
            End If

            If DT.Columns.Contains("GRUMOBORTYPE") Then
                If Not IsDBNull(DataRow("GRUMOBORTYPE")) Then
                    Obj.grumobortype = CInt(CLng(DataRow("GRUMOBORTYPE")))
                    Obj.grumobortypeSpecified = True
                End If
            End If

            If DT.Columns.Contains("GRUMOAREANO") Then
                If Not IsDBNull(DataRow("GRUMOAREANO")) Then
                    Obj.grumoareano = CInt(CLng(DataRow("GRUMOAREANO")))
                    Obj.grumoareanoSpecified = True
                End If
            End If

            If DT.Columns.Contains("BORHTOWNNO2007") Then
                If Not IsDBNull(DataRow("BORHTOWNNO2007")) Then
                    ' borhtownno2007 is also set without a Specified flag, while borhtownno above
                    ' sets borhtownnoSpecified.
                    Obj.borhtownno2007 = CInt(CLng(DataRow("BORHTOWNNO2007")))
                End If
            End If

            If DT.Columns.Contains("LOCQUALI") Then
                If Not IsDBNull(DataRow("LOCQUALI")) Then
                    Obj.locquali = Trim(CStr(DataRow("LOCQUALI")))
                End If
            End If

            If DT.Columns.Contains("LOOPAREANO") Then
                If Not IsDBNull(DataRow("LOOPAREANO")) Then
                    Obj.loopareano = CInt(CLng(DataRow("LOOPAREANO")))
                    Obj.loopareanoSpecified = True
                End If
            End If

            If DT.Columns.Contains("LOOPSTATION") Then
                If Not IsDBNull(DataRow("LOOPSTATION")) Then
                    Obj.loopstation = CInt(CLng(DataRow("LOOPSTATION")))
                    Obj.loopstationSpecified = True
                End If
            End If

            If DT.Columns.Contains("LOOPTYPE") Then
                If Not IsDBNull(DataRow("LOOPTYPE")) Then
                    Obj.looptype = CInt(CLng(DataRow("LOOPTYPE")))
                    Obj.looptypeSpecified = True
                End If
            End If

            If DT.Columns.Contains("USECHANGEDATE") Then
                If Not IsDBNull(DataRow("USECHANGEDATE")) Then
                    Obj.usechangedate = CDate(DataRow("USECHANGEDATE"))
                    Obj.usechangedateSpecified = True
                End If
            End If

            If DT.Columns.Contains("ENVCEN") Then
                If Not IsDBNull(DataRow("ENVCEN")) Then
                    Obj.envcen = CInt(CLng(DataRow("ENVCEN")))
                    Obj.envcenSpecified = True
                End If
            End If

            If DT.Columns.Contains("ABANDCAUSE") Then
                If Not IsDBNull(DataRow("ABANDCAUSE")) Then
                    Obj.abandcause = Trim(CStr(DataRow("ABANDCAUSE")))
                End If
            End If

            If DT.Columns.Contains("ABANDCONTR") Then
                If Not IsDBNull(DataRow("ABANDCONTR")) Then
                    Obj.abandcontr = Trim(CStr(DataRow("ABANDCONTR")))
                End If
            End If

            If DT.Columns.Contains("STARTDAYUNKNOWN") Then
                If Not IsDBNull(DataRow("STARTDAYUNKNOWN")) Then
                    Obj.startdayunknown = Trim(CStr(DataRow("STARTDAYUNKNOWN")))
                End If
            End If

            If DT.Columns.Contains("STARTMNTHUNKNWN") Then
                If Not IsDBNull(DataRow("STARTMNTHUNKNWN")) Then
                    Obj.startmnthunknwn = Trim(CStr(DataRow("STARTMNTHUNKNWN")))
                End If
            End If

            If DT.Columns.Contains("WWBOREHOLENO") Then
                If Not IsDBNull(DataRow("WWBOREHOLENO")) Then
                    Obj.wwboreholeno = Trim(CStr(DataRow("WWBOREHOLENO")))
                End If
            End If

            If DT.Columns.Contains("XUTM32EUREF89") Then
                If Not IsDBNull(DataRow("XUTM32EUREF89")) Then
                    Obj.xutm32euref89 = CDbl(DataRow("XUTM32EUREF89"))
                    Obj.xutm32euref89Specified = True
                End If
            End If

            If DT.Columns.Contains("YUTM32EUREF89") Then
                If Not IsDBNull(DataRow("YUTM32EUREF89")) Then
                    Obj.yutm32euref89 = CDbl(DataRow("YUTM32EUREF89"))
                    Obj.yutm32euref89Specified = True
                End If
            End If

            If DT.Columns.Contains("ZDVR90") Then
                If Not IsDBNull(DataRow("ZDVR90")) Then
                    Obj.zdvr90 = CDbl(DataRow("ZDVR90"))
                    Obj.zdvr90Specified = True
                End If
            End If

            If DT.Columns.Contains("INSTALLATION") Then
                If Not IsDBNull(DataRow("INSTALLATION")) Then
                    Obj.installation = Trim(CStr(DataRow("INSTALLATION")))
                End If
            End If

            If DT.Columns.Contains("WORKINGCONDITIONS") Then
                If Not IsDBNull(DataRow("WORKINGCONDITIONS")) Then
                    Obj.workingconditions = Trim(CStr(DataRow("WORKINGCONDITIONS")))
                End If
            End If

            If DT.Columns.Contains("APPROACH") Then
                If Not IsDBNull(DataRow("APPROACH")) Then
                    Obj.approach = Trim(CStr(DataRow("APPROACH")))
                End If
            End If

            If DT.Columns.Contains("ACCESSREMARK") Then
                If Not IsDBNull(DataRow("ACCESSREMARK")) Then
                    ' Copied with CStr only, so spaces around the remark are kept, unlike every
                    ' other text column in this function.
                    Obj.accessremark = CStr(DataRow("ACCESSREMARK"))
                End If
            End If

            If DT.Columns.Contains("LOCATEPERSONEMAIL") Then
                If Not IsDBNull(DataRow("LOCATEPERSONEMAIL")) Then
                    Obj.locatepersonemail = Trim(CStr(DataRow("LOCATEPERSONEMAIL")))
                End If
            End If

            If DT.Columns.Contains("PRESERVATIONZONE") Then
                If Not IsDBNull(DataRow("PRESERVATIONZONE")) Then
                    Obj.preservationzone = CInt(CLng(DataRow("PRESERVATIONZONE")))
                    Obj.preservationzoneSpecified = True
                End If
            End If

            If DT.Columns.Contains("PROTECTIONZONE") Then
                If Not IsDBNull(DataRow("PROTECTIONZONE")) Then
                    Obj.protectionzone = CInt(CLng(DataRow("PROTECTIONZONE")))
                    Obj.protectionzoneSpecified = True
                End If
            End If

            If DT.Columns.Contains("REGION") Then
                If Not IsDBNull(DataRow("REGION")) Then
                    Obj.region = CInt(CLng(DataRow("REGION")))
                    Obj.regionSpecified = True
                End If
            End If

            If DT.Columns.Contains("USECHANGECAUSE") Then
                If Not IsDBNull(DataRow("USECHANGECAUSE")) Then
                    Obj.usechangecause = CInt(CLng(DataRow("USECHANGECAUSE")))
                    Obj.usechangecauseSpecified = True
                End If
            End If

            If DT.Columns.Contains("INSERTDATE") Then
                If Not IsDBNull(DataRow("INSERTDATE")) Then
                    ' The audit dates are copied from the row like any other date; this function
                    ' does not stamp them with the current time.
                    Obj.insertdate = CDate(DataRow("INSERTDATE"))
                    Obj.insertdateSpecified = True
                End If
            End If

            If DT.Columns.Contains("UPDATEDATE") Then
                If Not IsDBNull(DataRow("UPDATEDATE")) Then
                    Obj.updatedate = CDate(DataRow("UPDATEDATE"))
                    Obj.updatedateSpecified = True
                End If
            End If

            If DT.Columns.Contains("INSERTUSER") Then
                If Not IsDBNull(DataRow("INSERTUSER")) Then
                    Obj.insertuser = Trim(CStr(DataRow("INSERTUSER")))
                End If
            End If

            If DT.Columns.Contains("UPDATEUSER") Then
                If Not IsDBNull(DataRow("UPDATEUSER")) Then
                    Obj.updateuser = Trim(CStr(DataRow("UPDATEUSER")))
                End If
            End If

            If DT.Columns.Contains("DATAOWNER") Then
                If Not IsDBNull(DataRow("DATAOWNER")) Then
                    Obj.dataowner = Trim(CStr(DataRow("DATAOWNER")))
                End If
            End If


            ' Reached only when every copy above succeeded; assigning to the function name sets
            ' the value returned.
            JupiterObj = Obj


        Catch ex As Exception
            ' Any conversion failure discards the partly filled object and returns Nothing with no
            ' message, unlike the other methods here, which show a message box, so callers must
            ' check the result for Nothing.
            JupiterObj = Nothing
        End Try

    End Function

    Sub UpdateRow(JObj As PCJupiterXLProd.borehole)
        Try

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub


    ''' <summary>
    ''' Copies the properties into DataRow first so the save sees the current values, then saves
    ''' through the data set reached via JupiterList rather than the JupiterDataSet field, passing
    ''' Nothing for both arguments. There is no Try here: a Nothing JupiterList or a failure inside
    ''' the data set's Save reaches the caller, while an UpdateRow failure is only shown in a
    ''' message box and the save still goes ahead.
    ''' </summary>
    Public Sub Save()
        UpdateRow()
        Me.JupiterList.JupiterDataSet.Save(Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' Returns a predicate for List(Of Borehole).Find, FindAll, Exists and similar methods; the
    ''' lambda captures BoreholeNo, so each call gets its own search value. Under Option Compare
    ''' Text the = test ignores letter case, so "abc" matches "ABC", and Visual Basic treats Nothing
    ''' and an empty string as equal. Spaces are not trimmed, so " abc" does not match "abc".
    ''' </summary>
    Public Shared Function FindByBoreholeNo(ByVal BoreholeNo As String) As Predicate(Of Borehole)
        Return Function(Borehole2 As Borehole) BoreholeNo = Borehole2.BOREHOLENO
    End Function

    ''' <summary>
    ''' Compares with Guid equality, all sixteen bytes at once, so FindAll returns every borehole
    ''' whose GUID equals the argument, more than one if the list holds repeats.
    ''' </summary>
    Public Shared Function FindByGuid(ByVal Guid As System.Guid) As Predicate(Of Borehole)
        Return Function(Borehole2 As Borehole) Guid = Borehole2.GUID
    End Function

    ''' <summary>
    ''' Matches a square window, not a circle: both axis differences must be below 0.6 separately.
    ''' Searching at x = 500000, y = 6200000, a borehole at 500000.5, 6199999.5 matches, while one
    ''' at 500000.6, 6200000 does not, because the x difference is not below 0.6.
    ''' </summary>
    Public Shared Function FindByCoords(ByVal x As Double, ByVal y As Double) As Predicate(Of Borehole)
        ' The test reads XUTM32EUREF89 and YUTM32EUREF89, not XUTM and YUTM, and uses strict
        ' less-than with AndAlso, so the y difference is checked only when the x difference is
        ' already below 0.6.
        Return Function(Borehole2 As Borehole) Math.Abs(Borehole2.XUTM32EUREF89 - x) < 0.6 AndAlso Math.Abs(Borehole2.YUTM32EUREF89 - y) < 0.6
    End Function

End Class
