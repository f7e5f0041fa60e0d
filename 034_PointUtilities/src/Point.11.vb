' Copies the fields of three kinds of Jupiter record (plant, borehole and sample site) onto this
' point, gives each the same projected X/Y from the record's UTM32 EUREF89 columns, and then calls
' UpdateRow. Each loader catches its own errors and shows them in a message box. Only the plant
' version reports success or failure. With Option Compare Text, string comparisons such as the
' prefix match below ignore case.
Option Compare Text

Imports System.Data.SqlClient
Imports DBUtilities
Imports JupiterUtilities3
Imports MetaDataUtilities2
Imports ProjectionUtilities
Imports SystemUtilities2
Imports Utilities

Partial Public Class Point : Inherits PointObject

#Region "Methods"

    Public Function LoadFromJupiter(DRWPlant As DRWPlant) As Boolean

        Try
            MunicipalityNo = DRWPlant.MUNICIPALITYNO2007
            ' Pads the municipality number to three digits and the plant id to five, so
            ' municipality 101 and plant 42 give "101-00042".
            PointNo = Format(DRWPlant.MUNICIPALITYNO2007, "000") & "-" & Format(DRWPlant.PLANTID, "00000")
            Description1 = DRWPlant.PLANTNAME
            Address = DRWPlant.PLANTADDRESS
            Postalcode = DRWPlant.PLANTPOSTALCODE
            DateStart = DRWPlant.STARTDATE
            DateEnd = DRWPlant.ENDDATE
            DataOwner = nz(DRWPlant.DATAOWNER, "KO")

            ' 25832 is the EPSG code for ETRS89 / UTM zone 32N, which matches the XUTM32EUREF89
            ' and YUTM32EUREF89 source columns.
            Projection1 = 25832
            X1 = DRWPlant.XUTM32EUREF89
            Y1 = DRWPlant.YUTM32EUREF89
            Active = True

            ' Runs after every field is assigned. An exception on any earlier line skips it.
            UpdateRow()

            Return True
        Catch ex As Exception
            ' The exception is shown to the user instead of being rethrown, and the caller gets
            ' False.
            MsgBox(ex.ToString)
            Return False
        End Try

    End Function

    Public Sub LoadFromJupiter(Borehole As Borehole)
        Try
            JupiterGuid = nz(Borehole.GUIDORG, Borehole.GUID, Guid.Empty)
            DataOwner = nz(Borehole.DATAOWNER, "GE")

            PublicNo = Borehole.BOREHOLENO
            PointNo = Trim(Borehole.BOREHOLENO)
            Change(PointNo, " ", "")
            Synonym = Trim(nz(Borehole.DRILLBORNO, Borehole.WWBOREHOLENO))
            Description1 = Borehole.COMMENTS
            PointType = "J"

            ' ContractorId is set only when a matching company is found, otherwise it keeps its
            ' earlier value. The Contractor text below is copied either way.
            Dim TmpCompany As Company = Project.ProjectList.Companies.Find(Company.FindByCompany(Borehole.DRILLER))
            If Not IsNothing(TmpCompany) Then ContractorId = TmpCompany.CompanyId

            Contractor = Borehole.DRILLER
            LocatorInitials = Borehole.LOCATEPERSONEMAIL

            Installation = Borehole.INSTALLATION
            WorkingConditions = Borehole.WORKINGCONDITIONS
            Approach = Borehole.APPROACH
            AccessRemark = Borehole.ACCESSREMARK

            ' PhaseId is read from the point's existing DataRow, not from the borehole record.
            PhaseId = nz(DataRow("PhaseId"), Guid.Empty)
            DateStart = Borehole.DRILSTDATE
            DateEnd = Borehole.DRILENDATE

            AbandonDate = Borehole.ABANDONDAT
            AbandonCause = Borehole.ABANDCAUSE

            TmpCompany = Project.ProjectList.Companies.Find(Company.FindByCompany(Borehole.ABANDCONTR))
            If Not IsNothing(TmpCompany) Then AbandonContractorId = TmpCompany.CompanyId

            Purpose = Borehole.PURPOSE
            Use = Borehole.USE

            Projection1 = 25832
            X1 = Borehole.XUTM32EUREF89
            Y1 = Borehole.YUTM32EUREF89
            CoordinateMethod1 = Borehole.LOCATMETHO
            VerticalRefId1 = Borehole.VERTICAREF
            Z1 = Borehole.ELEVATION
            ElevationMethod1 = Borehole.ELEVAMETHO

            XUTM32EUREF89 = Borehole.XUTM32EUREF89
            YUTM32EUREF89 = Borehole.YUTM32EUREF89
            ZDVR90 = Borehole.ZDVR90
            Latitude = Borehole.LATITUDE
            Longitude = Borehole.LONGITUDE

            ' The depth interval always starts at 0 and ends at the drilled depth.
            Top = 0
            Bottom = Borehole.DRILLDEPTH

            MunicipalityNo = Borehole.BORHTOWNNO2007
            Address = Trim(Borehole.LOCATION)
            Postalcode = Borehole.BORHPOSTC

            UpdateRow()

        Catch ex As Exception
            ' This Sub has no return value, so callers cannot detect that loading failed.
            MsgBox(ex.ToString)
        End Try

    End Sub

    Public Sub LoadFromJupiter(SampleSite As SampleSite)
        Try
            PointId = SampleSite.GUID

            MunicipalityNo = SampleSite.MUNICIPALITYNO2007
            JupiterId = SampleSite.SAMPLESITEID
            PointNo = SampleSite.SAMPLESITENAME
            Address = SampleSite.SAMPLESITEADDRESS
            Postalcode = SampleSite.SAMPLESITEPOSTALCODE
            ' Finds the longest prefix match by trying prefix lengths 5 down to 1 among point
            ' types whose Jupiter value is 2. For PointNo "ab12" with prefixes "AB" and "A",
            ' length 2 matches "AB" first, ignoring case. If nothing matches, PointType keeps its
            ' previous value.
            For N As Integer = 5 To 1 Step -1
                If PointNo.Length >= N Then
                    For Each Item As PointType In Project.PointTypes
                        If Item.Prefix.Length = N And Item.Jupiter = 2 Then
                            If Mid(PointNo, 1, N) = Item.Prefix Then
                                PointType = Item.PointType
                                ' Leaves both loops at the first match, so a longer prefix always
                                ' beats a shorter one.
                                GoTo PointTypeFound
                            End If
                        End If
                    Next
                End If
            Next
PointTypeFound:

            Projection1 = 25832
            X1 = SampleSite.XUTM32EUREF89
            Y1 = SampleSite.YUTM32EUREF89
            VerticalRefId1 = SampleSite.VERTICAREF
            Z1 = SampleSite.ELEVATION
            ElevationMethod1 = SampleSite.ELEVAMETHO

            XUTM32EUREF89 = SampleSite.XUTM32EUREF89
            YUTM32EUREF89 = SampleSite.YUTM32EUREF89

            Description1 = SampleSite.REMARK
            DataOwner = nz(SampleSite.DATAOWNER, "GE")

            UpdateRow()

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

#End Region ' Methods

End Class
