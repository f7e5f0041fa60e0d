' Copies a point's data into Jupiter records: JupiterUtilities3 borehole and sample-site rows, and
' BBoring web-service content structures from JupiterUtilities2. Point values are preferred, with
' the owning project's values used as fallbacks, and local codes for companies, abandon causes,
' purposes and coordinate methods are looked up in the project's lists. Unmatched codes become
' "ukendt" for companies or "A" for the others. Coordinates come from Projection1 first and from
' Projection2 only when Projection1 is not a handled code. Row writers end with UpdateRow, and
' every method reports an exception in a message box instead of rethrowing. Option Compare Text
' makes all string = and <> tests here case-insensitive.
Option Compare Text

Imports JupiterUtilities3.DBObjects
Imports Point = PointUtilities.Point
Imports JupiterUtilities3

Partial Public Class Point
    Inherits PointObject

#Region "Properties"

#End Region

    ''' <summary>
    ''' Fills the borehole row from the point, rounding elevations to 3 decimals and coordinates to
    ''' 2, then commits it with UpdateRow. It returns True on success. An exception in any lookup or
    ''' assignment skips the remaining assignments and UpdateRow, shows the exception text and
    ''' returns False.
    ''' </summary>
    Public Function SaveToJupiter(ByVal Borehole As JupiterUtilities3.Borehole, ByVal DataOwner As String) As Boolean

        Try

            'tblBorehole
            If PublicNo <> "" Then
                Borehole.BOREHOLENO = PublicNo
            End If
            Borehole.NAMINGSYS = "ATLASBLAD"
            Borehole.STATUS = "W"

            Dim oPointAbandonCause As PointUtilities.PointAbandonCause
            ' A matched cause with a Jupiter id writes that id, trimmed. A non-empty cause with no
            ' usable match writes "A". An empty cause with no match leaves ABANDCAUSE as it was.
            oPointAbandonCause = Me.Project.ProjectList.PointAbandonCauses.Find(PointAbandonCause.FindByAbandonCause(AbandonCause))
            If Not IsNothing(oPointAbandonCause) AndAlso oPointAbandonCause.JupiterId <> "" Then
                Borehole.ABANDCAUSE = Trim(oPointAbandonCause.JupiterId)
            ElseIf AbandonCause <> "" Then
                Borehole.ABANDCAUSE = "A"
            End If
            Borehole.ABANDONDAT = AbandonDate
            Dim oCompany As Company
            ' If the abandon contractor is not found or has no Jupiter id, "ukendt" is written, so
            ' ABANDCONTR is set on either path.
            oCompany = Me.Project.ProjectList.Companies.Find(Company.FindByCompanyId(AbandonContractorId))
            If Not IsNothing(oCompany) AndAlso oCompany.JupiterId <> "" Then
                Borehole.ABANDCONTR = oCompany.JupiterId
            Else
                Borehole.ABANDCONTR = "ukendt"
            End If


            'boreholePrimaryLocation
            If Postalcode <> "" AndAlso IsNumeric(Postalcode) AndAlso Val(Postalcode) > 0 Then
                Borehole.BORHPOSTC = Postalcode
            ElseIf Me.Project.Postalcode <> "" AndAlso IsNumeric(Me.Project.Postalcode) AndAlso Val(Me.Project.Postalcode) > 0 Then
                Borehole.BORHPOSTC = Me.Project.Postalcode
            End If
            ' The point's municipality wins when positive, otherwise the project's. If neither is
            ' positive, the field is not touched.
            If MunicipalityNo > 0 Then
                Borehole.BORHTOWNNO2007 = MunicipalityNo
            ElseIf Me.Project.MunicipalityNo > 0 Then
                Borehole.BORHTOWNNO2007 = Me.Project.MunicipalityNo
            End If
            ' -999 marks a missing Z1, so the control-point elevation and its "T" description are
            ' only written for a real value.
            If Z1 > -999 Then
                Borehole.CTRPELEVA = Math.Round(Z1, 3)
                Borehole.CTRPDESCR = "T"
            End If
            ' These fixed values replace whatever the row held on every save.
            Borehole.CTRPPRECIS = -999
            Borehole.CTRPHEIGHT = 0
            Borehole.CTRPZPRECIS = Math.Round(VerticalPrecision1, 3)
            ' Me.DataOwner is the point's own property; the Me qualifier is needed because the
            ' parameter of the same name shadows it.
            Borehole.DATAOWNER = Trim(Utilities.Strings.nz(Me.DataOwner, DataOwner))
            Borehole.DRILLBORNO = Utilities.Strings.FlatString(PointNo)

            Borehole.DRILLDEPTH = Math.Round(Utilities.Strings.nz(Bottom, 0, -999), 3)
            Borehole.DRILLEDFOR = Trim(Me.Project.Client)
            Dim oCompanies As List(Of Company) = Me.Project.ProjectList.Companies
            ' The driller falls back to "ukendt" exactly like the abandon contractor when no
            ' company with a Jupiter id is found.
            Dim oCompany1 As Company = oCompanies.Find(Company.FindByCompanyId(Utilities.Strings.nz(ContractorId, Me.Project.ContractorId, Guid.Empty)))
            If Not IsNothing(oCompany1) AndAlso oCompany1.JupiterId <> "" Then
                Borehole.DRILLER = oCompany1.JupiterId
            Else
                Borehole.DRILLER = "ukendt"
            End If
            Borehole.DRILLLOGNO = Me.Project.ProjectNo
            Borehole.DRILSTDATE = DateStart
            Borehole.DRILENDATE = DateEnd

            'tblPointLocation
            Borehole.ELEVAMETHO = Trim(Utilities.Strings.nz(ElevationMethod1, "A"))
            ' The row's vertical reference is restricted to DNN, DVR90 or HAV, and anything else,
            ' including an empty value, becomes DVR90. Because of Option Compare Text, "dvr90"
            ' passes the test and is stored in its lower-case form.
            Borehole.VERTICAREF = Trim(VerticalRefId1)
            If Not (Borehole.VERTICAREF = "DNN" Or Borehole.VERTICAREF = "DVR90" Or Borehole.VERTICAREF = "HAV") Then
                Borehole.VERTICAREF = "DVR90"
            End If
            ' ELEVATION is written outside the Z1 > -999 guard, so a missing Z1 reaches the row as
            ' -999.
            Borehole.ELEVATION = Math.Round(Z1, 3)

            Borehole.LOCATION = Utilities.Strings.FlatString(Utilities.Strings.nz(Address, Utilities.Strings.nz(Me.Project.Address, Utilities.Strings.nz(Me.Project.Title, Me.Project.ProjectNo))))
            ' An empty CoordinateMethod1 is looked up as "A". A lookup with no match or an empty
            ' Jupiter id also writes "A".
            Dim oPointCoordinateMethod As PointCoordinateMethod = Me.Project.ProjectList.PointCoordinateMethods.Find(PointCoordinateMethod.FindByMethod(Trim(Utilities.Strings.nz(CoordinateMethod1, "A"))))
            If Not IsNothing(oPointCoordinateMethod) AndAlso oPointCoordinateMethod.JupiterId <> "" Then
                Borehole.LOCATMETHO = Trim(oPointCoordinateMethod.JupiterId)
            Else
                Borehole.LOCATMETHO = "A"
            End If
            Dim oPurpose As PointPurpose
            ' The purpose uses the same rule: the matched, trimmed Jupiter id, or "A" otherwise.
            oPurpose = Me.Project.ProjectList.PointPurposes.Find(PointPurpose.FindByPurpose(Purpose))
            If Not IsNothing(oPurpose) AndAlso oPurpose.JupiterId <> "" Then
                Borehole.PURPOSE = Trim(oPurpose.JupiterId)
            Else
                Borehole.PURPOSE = "A"
            End If
            Borehole.INSTALLATION = Installation
            Borehole.WORKINGCONDITIONS = WorkingConditions
            Borehole.APPROACH = Approach
            Borehole.ACCESSREMARK = Utilities.Strings.FlatString(AccessRemark)

            'tblProjPrimaryLocality
            If Me.Project.RegionNo > -1 Then
                Borehole.REGION = Me.Project.RegionNo
            End If
            ' An empty Use keeps the row's existing USE.
            If Use <> "" Then
                Borehole.USE = Trim(Use)
            End If
            ' Projection1 is tested against 25832, 25833 and 23032 before Projection2 is
            ' considered, so a set Projection2 is ignored whenever Projection1 matches.
            ' Coordinates are only written when both are strictly positive, but datum and zone are
            ' written regardless. For example, Projection1 = 25833 with X1 = 500000.456 gives zone
            ' "33" and XUTM 500000.46.
            If Projection1 = 25832 Then
                Borehole.DATUM = "EUREF89"
                Borehole.UTMZONE = "32"
                ' With 25832 the point coordinates are already the zone-32 EUREF89 pair the code
                ' expects, so they also fill XUTM32EUREF89/YUTM32EUREF89.
                If X1 > 0 And Y1 > 0 Then
                    Borehole.XUTM = Math.Round(X1, 2)
                    Borehole.YUTM = Math.Round(Y1, 2)
                    Borehole.XUTM32EUREF89 = Math.Round(X1, 2)
                    Borehole.YUTM32EUREF89 = Math.Round(Y1, 2)
                End If
            ElseIf Projection1 = 25833 Then
                Borehole.DATUM = "EUREF89"
                Borehole.UTMZONE = "33"
                If X1 > 0 And Y1 > 0 Then
                    Borehole.XUTM = Math.Round(X1, 2)
                    Borehole.YUTM = Math.Round(Y1, 2)
                    ' In this zone the zone-32 EUREF89 fields come from the point's separately
                    ' stored pair, copied only when both values are positive.
                    If XUTM32EUREF89 > 0 And YUTM32EUREF89 > 0 Then
                        Borehole.XUTM32EUREF89 = Math.Round(XUTM32EUREF89, 2)
                        Borehole.YUTM32EUREF89 = Math.Round(YUTM32EUREF89, 2)
                    End If
                End If
            ElseIf Projection1 = 23032 Then
                Borehole.DATUM = "ED50"
                Borehole.UTMZONE = "32"
                If X1 > 0 And Y1 > 0 Then
                    Borehole.XUTM = Math.Round(X1, 2)
                    Borehole.YUTM = Math.Round(Y1, 2)
                    If XUTM32EUREF89 > 0 And YUTM32EUREF89 > 0 Then
                        Borehole.XUTM32EUREF89 = Math.Round(XUTM32EUREF89, 2)
                        Borehole.YUTM32EUREF89 = Math.Round(YUTM32EUREF89, 2)
                    End If
                End If
            ElseIf Projection2 = 25832 Then
                Borehole.DATUM = "EUREF89"
                Borehole.UTMZONE = "32"
                If X2 > 0 And Y2 > 0 Then
                    Borehole.XUTM = Math.Round(X2, 2)
                    Borehole.YUTM = Math.Round(Y2, 2)
                    Borehole.XUTM32EUREF89 = Math.Round(X2, 2)
                    Borehole.YUTM32EUREF89 = Math.Round(Y2, 2)
                End If
            ElseIf Projection2 = 25833 Then
                Borehole.DATUM = "EUREF89"
                Borehole.UTMZONE = "33"
                If X2 > 0 And Y2 > 0 Then
                    Borehole.XUTM = Math.Round(X2, 2)
                    Borehole.YUTM = Math.Round(Y2, 2)
                End If
            Else
                If XUTM32EUREF89 > 0 And YUTM32EUREF89 > 0 Then
                    Borehole.DATUM = "EUREF89"
                    Borehole.UTMZONE = "32"
                    Borehole.XUTM32EUREF89 = Math.Round(XUTM32EUREF89, 2)
                    Borehole.YUTM32EUREF89 = Math.Round(YUTM32EUREF89, 2)
                End If
            End If
            ' The map sheet is cleared and the map distances are reset to -999 on every save.
            Borehole.MAPSHEET = ""
            Borehole.MAPDISTX = -999
            Borehole.MAPDISTY = -999


            ' The row is committed only after every assignment above has succeeded.
            Borehole.UpdateRow()

            Return True

        Catch ex As Exception
            MsgBox(ex.ToString)
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Updates only the elevation and coordinate fields of the borehole, with unrounded values.
    ''' ELEVAMETHO and VERTICAREF are copied as they are, with no trimming, defaults or
    ''' DNN/DVR90/HAV check. It returns True after UpdateRow, or False after showing the exception.
    ''' </summary>
    Public Function SaveToJupiterCoordinates(ByVal Borehole As JupiterUtilities3.Borehole) As Boolean

        Try

            Borehole.CTRPELEVA = Z1
            ' A Top of -999 counts as missing and leaves CTRPHEIGHT unchanged.
            If Top > -999 Then
                Borehole.CTRPHEIGHT = Top
            End If
            Borehole.ELEVAMETHO = ElevationMethod1
            Borehole.VERTICAREF = VerticalRefId1
            Borehole.ELEVATION = Z1
            ' Only 25832 and 25833 are handled here. A Projection1 of 23032 falls through to the
            ' Projection2 tests, and if none match, datum, zone and XUTM/YUTM are left as they
            ' were.
            If Projection1 = 25832 Then
                Borehole.DATUM = "EUREF89"
                Borehole.UTMZONE = "32"
                If X1 > 0 And Y1 > 0 Then
                    Borehole.XUTM = X1
                    Borehole.YUTM = Y1
                End If
            ElseIf Projection1 = 25833 Then
                Borehole.DATUM = "EUREF89"
                Borehole.UTMZONE = "33"
                If X1 > 0 And Y1 > 0 Then
                    Borehole.XUTM = X1
                    Borehole.YUTM = Y1
                End If
            ElseIf Projection2 = 25832 Then
                Borehole.DATUM = "EUREF89"
                Borehole.UTMZONE = "32"
                If X2 > 0 And Y2 > 0 Then
                    Borehole.XUTM = X2
                    Borehole.YUTM = Y2
                End If
            ElseIf Projection2 = 25833 Then
                Borehole.DATUM = "EUREF89"
                Borehole.UTMZONE = "33"
                If X2 > 0 And Y2 > 0 Then
                    Borehole.XUTM = X2
                    Borehole.YUTM = Y2
                End If
            End If
            ' The stored zone-32 EUREF89 pair is applied after whichever branch ran, as long as
            ' both values are positive.
            If XUTM32EUREF89 > 0 And YUTM32EUREF89 > 0 Then
                Borehole.XUTM32EUREF89 = XUTM32EUREF89
                Borehole.YUTM32EUREF89 = YUTM32EUREF89
            End If
            Borehole.MAPDISTX = -999
            Borehole.MAPDISTY = -999

            Borehole.UpdateRow()

            Return True

        Catch ex As Exception
            MsgBox(ex.ToString)
            Return False
        End Try

    End Function


    ''' <summary>
    ''' Mirrors the borehole coordinate update for a sample site, without the control-point and
    ''' map-distance fields, and commits with UpdateRow.
    ''' </summary>
    Public Function SaveToJupiterCoordinates(ByVal SampleSite As JupiterUtilities3.SampleSite) As Boolean

        Try


            SampleSite.VERTICAREF = VerticalRefId1
            SampleSite.ELEVAMETHO = ElevationMethod1
            SampleSite.ELEVATION = Z1
            If Projection1 = 25832 Then
                SampleSite.DATUM = "EUREF89"
                SampleSite.UTMZONE = "32"
                If X1 > 0 And Y1 > 0 Then
                    SampleSite.XUTM = X1
                    SampleSite.YUTM = Y1
                End If
            ElseIf Projection1 = 25833 Then
                SampleSite.DATUM = "EUREF89"
                SampleSite.UTMZONE = "33"
                If X1 > 0 And Y1 > 0 Then
                    SampleSite.XUTM = X1
                    SampleSite.YUTM = Y1
                End If
            ElseIf Projection2 = 25832 Then
                SampleSite.DATUM = "EUREF89"
                SampleSite.UTMZONE = "32"
                If X2 > 0 And Y2 > 0 Then
                    SampleSite.XUTM = X2
                    SampleSite.YUTM = Y2
                End If
            ElseIf Projection2 = 25833 Then
                SampleSite.DATUM = "EUREF89"
                SampleSite.UTMZONE = "33"
                If X2 > 0 And Y2 > 0 Then
                    SampleSite.XUTM = X2
                    SampleSite.YUTM = Y2
                End If
            End If
            If XUTM32EUREF89 > 0 And YUTM32EUREF89 > 0 Then
                SampleSite.XUTM32EUREF89 = XUTM32EUREF89
                SampleSite.YUTM32EUREF89 = YUTM32EUREF89
            End If

            SampleSite.UpdateRow()

            Return True

        Catch ex As Exception
            MsgBox(ex.ToString)
            Return False
        End Try

    End Function
    ''' <summary>
    '''  Denne rutine sluger fejl
    ''' </summary>
    ''' <param name="Borehole"></param>
    Public Sub xSaveToJupiter(ByVal Borehole As JupiterUtilities3.Borehole)

        ' Unlike SaveToJupiter, this writes identifiers, the raw AbandonCause and REGION without
        ' emptiness or range checks. It then reads several values back from the borehole into the
        ' point, so the point is changed too. No result is returned; an exception stops the
        ' remaining steps and is only shown in a message box.
        Try

            ' These identifiers are overwritten even when the point values are empty.
            Borehole.GUID = PointId
            Borehole.BOREHOLENO = PublicNo
            Borehole.DRILLBORNO = PointNo
            Borehole.WWBOREHOLENO = Synonym
            Dim oCompany As Company
            oCompany = Me.Project.ProjectList.Companies.Find(Company.FindByCompanyId(ContractorId))
            If Not IsNothing(oCompany) AndAlso oCompany.JupiterId <> "" Then
                Borehole.DRILLER = oCompany.JupiterId
            Else
                Borehole.DRILLER = "ukendt"
            End If
            Borehole.DRILLLOGNO = Me.Project.ProjectNo
            ' DRILLEDFOR takes the contractor initials here, where the function overload uses the
            ' project's client.
            Borehole.DRILLEDFOR = ContractorInitials
            Borehole.DRILSTDATE = DateStart
            Borehole.DRILENDATE = DateEnd
            Borehole.ABANDONDAT = AbandonDate
            Borehole.ABANDCAUSE = AbandonCause
            Dim oCompany2 As Company
            oCompany2 = Me.Project.ProjectList.Companies.Find(Company.FindByCompanyId(AbandonContractorId))
            If Not IsNothing(oCompany2) AndAlso oCompany2.JupiterId <> "" Then
                Borehole.ABANDCONTR = oCompany2.JupiterId
            Else
                Borehole.ABANDCONTR = "ukendt"
            End If


            Dim oPointPurpose As PointUtilities.PointPurpose
            oPointPurpose = Me.Project.ProjectList.PointPurposes.Find(PointPurpose.FindByPurpose(Purpose))
            If Not IsNothing(oPointPurpose) AndAlso oPointPurpose.JupiterId <> "" Then
                Borehole.PURPOSE = Trim(oPointPurpose.JupiterId)
            Else
                Borehole.PURPOSE = "A"
            End If
            Borehole.REGION = Me.Project.RegionNo
            Borehole.USE = Trim(Use)
            ' Only 25832 and 23032 in Projection1, and 25832 in Projection2, are handled. A 25833
            ' in either one lands in the final branch, which sets only the zone-32 EUREF89 pair
            ' and leaves datum and zone alone.
            If Projection1 = 25832 Then
                Borehole.DATUM = "EUREF89"
                Borehole.UTMZONE = "32"
                If X1 > 0 And Y1 > 0 Then
                    Borehole.XUTM = X1
                    Borehole.YUTM = Y1
                    Borehole.XUTM32EUREF89 = X1
                    Borehole.YUTM32EUREF89 = Y1
                End If
            ElseIf Projection1 = 23032 Then
                Borehole.DATUM = "ED50"
                Borehole.UTMZONE = "32"
                If X1 > 0 And Y1 > 0 Then
                    Borehole.XUTM = X1
                    Borehole.YUTM = Y1
                    If XUTM32EUREF89 > 0 And YUTM32EUREF89 > 0 Then
                        Borehole.XUTM32EUREF89 = XUTM32EUREF89
                        Borehole.YUTM32EUREF89 = YUTM32EUREF89
                    End If
                End If
            ElseIf Projection2 = 25832 Then
                Borehole.DATUM = "EUREF89"
                Borehole.UTMZONE = "32"
                If X2 > 0 And Y2 > 0 Then
                    Borehole.XUTM = X2
                    Borehole.YUTM = Y2
                    Borehole.XUTM32EUREF89 = X2
                    Borehole.YUTM32EUREF89 = Y2
                End If
            Else
                If XUTM32EUREF89 > 0 And YUTM32EUREF89 > 0 Then
                    Borehole.XUTM32EUREF89 = XUTM32EUREF89
                    Borehole.YUTM32EUREF89 = YUTM32EUREF89
                End If
            End If
            ' The point adopts the row's current vertical reference before the Z1 block, so the
            ' VERTICAREF assignment inside that block writes the row's own value back, trimmed and
            ' then checked against DNN/DVR90/HAV.
            VerticalRefId1 = Borehole.VERTICAREF
            ' All elevation fields, and the vertical-reference check, are skipped when Z1 is the
            ' -999 missing marker.
            If Z1 > -999 Then
                Borehole.CTRPELEVA = Z1
                Borehole.CTRPDESCR = "T"
                Borehole.ELEVATION = Z1
                Borehole.CTRPZPRECIS = VerticalPrecision1
                Borehole.ELEVAMETHO = Trim(Utilities.Strings.nz(ElevationMethod1, "A"))
                Borehole.VERTICAREF = Trim(VerticalRefId1)

                If Not (Borehole.VERTICAREF = "DNN" Or Borehole.VERTICAREF = "DVR90" Or Borehole.VERTICAREF = "HAV") Then
                    Borehole.VERTICAREF = "DVR90"
                End If

            End If
            ' These point properties take whatever the borehole holds after the assignments above,
            ' replacing the point's previous values.
            XUTM32EUREF89 = Borehole.XUTM32EUREF89
            YUTM32EUREF89 = Borehole.YUTM32EUREF89
            ZDVR90 = Borehole.ZDVR90
            Latitude = Borehole.LATITUDE
            Longitude = Borehole.LONGITUDE
            ' The drill depth is not rounded here, unlike in SaveToJupiter.
            Borehole.DRILLDEPTH = Utilities.Strings.nz(Bottom, 0, -999)
            If MunicipalityNo > 0 Then
                Borehole.BORHTOWNNO2007 = MunicipalityNo
            ElseIf Me.Project.MunicipalityNo > 0 Then
                Borehole.BORHTOWNNO2007 = Me.Project.MunicipalityNo
            End If
            Borehole.LOCATION = Utilities.Strings.FlatString(Utilities.Strings.nz(Address, Utilities.Strings.nz(Me.Project.Address, Utilities.Strings.nz(Me.Project.Title, Me.Project.ProjectNo))))
            If Postalcode <> "" AndAlso IsNumeric(Postalcode) AndAlso Val(Postalcode) > 0 Then
                Borehole.BORHPOSTC = Postalcode
            ElseIf Me.Project.Postalcode <> "" AndAlso IsNumeric(Me.Project.Postalcode) AndAlso Val(Me.Project.Postalcode) > 0 Then
                Borehole.BORHPOSTC = Me.Project.Postalcode
            End If

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub

    ''' <summary>
    ''' Fills and commits a sample-site row; as a Sub it gives the caller no success flag, and an
    ''' exception is only shown in a message box.
    ''' </summary>
    Public Sub SaveToJupiter(ByVal SampleSite As JupiterUtilities3.SampleSite, ByVal DataOwner As String)

        Try

            SampleSite.MUNICIPALITYNO2007 = Utilities.Strings.nz(MunicipalityNo, Me.Project.MunicipalityNo, -999)
            SampleSite.SAMPLESITENAME = Utilities.Strings.FlatString(PointNo)
            ' Mid(..., 1, 64) keeps at most the first 64 characters: a 70-character address loses
            ' its last 6, and a shorter one is unchanged.
            SampleSite.SAMPLESITEADDRESS = Mid(Utilities.Strings.FlatString(Utilities.Strings.nz(Me.Address, Me.Project.Address)), 1, 64)

            SampleSite.DATAOWNER = Trim(Utilities.Strings.nz(Me.DataOwner, DataOwner))


            ' The same combined postal-code value is tested for being non-empty, numeric and
            ' positive before it is written; otherwise SAMPLESITEPOSTALCODE is left unchanged.
            If Utilities.Strings.nz(Postalcode, Me.Project.Postalcode) <> "" _
                AndAlso IsNumeric(Utilities.Strings.nz(Postalcode, Me.Project.Postalcode)) _
                        AndAlso Val(Utilities.Strings.nz(Postalcode, Me.Project.Postalcode)) > 0 Then
                SampleSite.SAMPLESITEPOSTALCODE = Utilities.Strings.nz(Postalcode, Me.Project.Postalcode)
            End If

            ' The same DNN/DVR90/HAV restriction as for boreholes applies, defaulting to DVR90.
            SampleSite.VERTICAREF = Trim(VerticalRefId1)
            If Not (SampleSite.VERTICAREF = "DNN" Or SampleSite.VERTICAREF = "DVR90" Or SampleSite.VERTICAREF = "HAV") Then
                SampleSite.VERTICAREF = "DVR90"
            End If

            SampleSite.ELEVAMETHO = Trim(ElevationMethod1)
            ' Sample-site elevation is rounded to 2 decimals, where the borehole writer uses 3.
            If Z1 > -999 Then
                SampleSite.ELEVATION = Math.Round(Z1, 2)
            End If

            ' The guards differ by projection. The 25832/25833 branches accept anything above
            ' -999, so X1 = 0 is written, while 23032 needs strictly positive values. In the 25832
            ' branches the zone-32 fields come from the stored pair, not from X/Y, even when that
            ' pair is zero.
            If Projection1 = 25832 Then
                SampleSite.DATUM = "EUREF89"
                SampleSite.UTMZONE = "32"
                If X1 > -999 And Y1 > -999 Then
                    SampleSite.XUTM = Math.Round(X1, 2)
                    SampleSite.YUTM = Math.Round(Y1, 2)
                    SampleSite.XUTM32EUREF89 = Math.Round(XUTM32EUREF89, 2)
                    SampleSite.YUTM32EUREF89 = Math.Round(YUTM32EUREF89, 2)
                End If
            ElseIf Projection1 = 25833 Then
                SampleSite.DATUM = "EUREF89"
                SampleSite.UTMZONE = "33"
                If X1 > -999 And Y1 > -999 Then
                    SampleSite.XUTM = Math.Round(X1, 2)
                    SampleSite.YUTM = Math.Round(Y1, 2)
                End If
            ElseIf Projection1 = 23032 Then
                SampleSite.DATUM = "ED50"
                SampleSite.UTMZONE = "32"
                If X1 > 0 And Y1 > 0 Then
                    SampleSite.XUTM = Math.Round(X1, 2)
                    SampleSite.YUTM = Math.Round(Y1, 2)
                End If
            ElseIf Projection2 = 25832 Then
                SampleSite.DATUM = "EUREF89"
                SampleSite.UTMZONE = "32"
                If X2 > -999 And Y2 > -999 Then
                    SampleSite.XUTM = Math.Round(X2, 2)
                    SampleSite.YUTM = Math.Round(Y2, 2)
                    SampleSite.XUTM32EUREF89 = Math.Round(XUTM32EUREF89, 2)
                    SampleSite.YUTM32EUREF89 = Math.Round(YUTM32EUREF89, 2)
                End If
            ElseIf Projection2 = 25833 Then
                SampleSite.DATUM = "EUREF89"
                SampleSite.UTMZONE = "33"
                If X2 > -999 And Y2 > -999 Then
                    SampleSite.XUTM = Math.Round(X2, 2)
                    SampleSite.YUTM = Math.Round(Y2, 2)
                End If
            End If
            ' The stored zone-32 pair is reapplied after any branch when both values are positive,
            ' so it wins over the 25832 branch's copy.
            If XUTM32EUREF89 > 0 And YUTM32EUREF89 > 0 Then
                SampleSite.XUTM32EUREF89 = Math.Round(XUTM32EUREF89, 2)
                SampleSite.YUTM32EUREF89 = Math.Round(YUTM32EUREF89, 2)
            End If

            ' The remark is set from Description1 just before the row is committed.
            SampleSite.REMARK = Utilities.Strings.FlatString(Description1)
            SampleSite.UpdateRow()

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub

    ''' <summary>
    ''' Datum, UTM zone and coordinates (rounded to 2 decimals) for the BBoring web-service contents,
    ''' from the first of Projection1 (25832, 25833, 23032) and Projection2 (25832, 25833) that is
    ''' set. False when neither is set or its coordinates are not positive.
    ''' </summary>
    Private Function JupiterCoordinates(ByRef Datum As String, ByRef UtmZone As Integer, ByRef X As Double, ByRef Y As Double) As Boolean
        ' Projection1 wins over Projection2. For example, Projection1 = 23032 with X1 = 512345.678
        ' gives "ED50", zone 32 and X = 512345.68. Any other Projection1, such as 0, hands the
        ' decision to Projection2.
        If Projection1 = 25832 Or Projection1 = 25833 Or Projection1 = 23032 Then
            Datum = If(Projection1 = 23032, "ED50", "EUREF89")
            UtmZone = If(Projection1 = 25833, 33, 32)
            X = X1
            Y = Y1
        ElseIf Projection2 = 25832 Or Projection2 = 25833 Then
            Datum = "EUREF89"
            UtmZone = If(Projection2 = 25833, 33, 32)
            X = X2
            Y = Y2
        Else
            Return False
        End If
        X = Math.Round(X, 2)
        Y = Math.Round(Y, 2)
        ' The test runs after rounding, so X = 0.004 rounds to 0 and the result is False. The
        ' ByRef outputs still hold the rounded values in that case, but both callers ignore them
        ' when False comes back.
        Return X > 0 And Y > 0
    End Function

    ''' <summary>
    ''' The JupiterUtilities3.Borehole rules, for the content of a BBoring web-service borehole.
    ''' </summary>
    Public Function SaveToJupiter(ByVal Content As JupiterUtilities2.BBoringProd20.boreholeContentStruktur, ByVal DataOwner As String) As Boolean
        ' Applies a subset of the borehole-row rules to the web-service content: number,
        ' municipality, owner, driller, location, location method and purpose. No row is committed
        ' here. Coordinates are delegated, and that call's result becomes this method's result.
        Try
            If PublicNo <> "" Then Content.boreholeNo = PublicNo
            If MunicipalityNo > 0 Then
                Content.borhTownNo2007 = MunicipalityNo
            ElseIf Me.Project.MunicipalityNo > 0 Then
                Content.borhTownNo2007 = Me.Project.MunicipalityNo
            End If
            Content.dataOwner = Trim(Utilities.Strings.nz(Me.DataOwner, DataOwner))
            Content.drillBorNo = Utilities.Strings.FlatString(PointNo)
            Dim oCompany As Company = Me.Project.ProjectList.Companies.Find(Company.FindByCompanyId(Utilities.Strings.nz(ContractorId, Me.Project.ContractorId, Guid.Empty)))
            Content.driller = If(Not IsNothing(oCompany) AndAlso oCompany.JupiterId <> "", oCompany.JupiterId, "ukendt")
            Content.location = Utilities.Strings.FlatString(Utilities.Strings.nz(Address, Utilities.Strings.nz(Me.Project.Address, Utilities.Strings.nz(Me.Project.Title, Me.Project.ProjectNo))))
            Dim oPointCoordinateMethod As PointCoordinateMethod = Me.Project.ProjectList.PointCoordinateMethods.Find(PointCoordinateMethod.FindByMethod(Trim(Utilities.Strings.nz(CoordinateMethod1, "A"))))
            Content.locatMetho = If(Not IsNothing(oPointCoordinateMethod) AndAlso oPointCoordinateMethod.JupiterId <> "", Trim(oPointCoordinateMethod.JupiterId), "A")
            Dim oPurpose As PointPurpose = Me.Project.ProjectList.PointPurposes.Find(PointPurpose.FindByPurpose(Purpose))
            Content.purpose = If(Not IsNothing(oPurpose) AndAlso oPurpose.JupiterId <> "", Trim(oPurpose.JupiterId), "A")
            Return SaveToJupiterCoordinates(Content)
        Catch ex As Exception
            MsgBox(ex.ToString)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' When JupiterCoordinates returns False, the content keeps its earlier datum and coordinates
    ''' and True is still returned. The zone becomes a string such as "32".
    ''' </summary>
    Public Function SaveToJupiterCoordinates(ByVal Content As JupiterUtilities2.BBoringProd20.boreholeContentStruktur) As Boolean
        Try
            Dim Datum As String = "", UtmZone As Integer, X As Double, Y As Double
            If JupiterCoordinates(Datum, UtmZone, X, Y) Then
                Content.datum = Datum
                Content.utmZone = UtmZone.ToString
                ' Invariant culture keeps "." as the decimal separator, for example "512345.68",
                ' whatever the user's regional settings.
                Content.XUtm = X.ToString(Globalization.CultureInfo.InvariantCulture)
                Content.YUtm = Y.ToString(Globalization.CultureInfo.InvariantCulture)
            End If
            Return True
        Catch ex As Exception
            MsgBox(ex.ToString)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' The JupiterUtilities3.SampleSite rules, for the content of a BBoring web-service sample site.
    ''' </summary>
    Public Sub SaveToJupiter(ByVal Content As JupiterUtilities2.BBoringProd20.sampleSiteContentStruktur, ByVal DataOwner As String)
        ' Only municipality, name, address (cut to 64 characters) and owner are set before the
        ' coordinates. The Boolean returned by the coordinate call is discarded.
        Try
            Content.municipalityNo2007 = Utilities.Strings.nz(MunicipalityNo, Me.Project.MunicipalityNo, -999)
            Content.sampleSiteName = Utilities.Strings.FlatString(PointNo)
            Content.sampleSiteAddress = Mid(Utilities.Strings.FlatString(Utilities.Strings.nz(Me.Address, Me.Project.Address)), 1, 64)
            Content.dataOwner = Trim(Utilities.Strings.nz(Me.DataOwner, DataOwner))
            SaveToJupiterCoordinates(Content)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Uses the same selection as the borehole content, but assigns zone and coordinates without
    ''' formatting them as strings.
    ''' </summary>
    Public Function SaveToJupiterCoordinates(ByVal Content As JupiterUtilities2.BBoringProd20.sampleSiteContentStruktur) As Boolean
        Try
            Dim Datum As String = "", UtmZone As Integer, X As Double, Y As Double
            If JupiterCoordinates(Datum, UtmZone, X, Y) Then
                Content.datum = Datum
                Content.utmZone = UtmZone
                Content.XUtm = X
                Content.YUtm = Y
            End If
            Return True
        Catch ex As Exception
            MsgBox(ex.ToString)
            Return False
        End Try
    End Function

End Class
