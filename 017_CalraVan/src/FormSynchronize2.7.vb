' Links locally held projects, points and their child records to matching records in the Jupiter
' lists held by JupiterList2, writing Jupiter IDs and GUIDs back and calling UpdateRowKeys on each
' object it changes. Control runs from project to locality, from point to borehole or sample site,
' then down through each child collection of the match. Nearly every lookup uses the same cascade:
' the stored Jupiter GUID, then the local ID tried as a GUID, then a natural key such as a number,
' depth, date or report. Option Compare Text makes the InStr type tests and the number and name
' comparisons case-insensitive.
Option Compare Text
#If _MAPINFO_ = 0 Then
Imports System.Net.Http
Imports System.Security.Policy
Imports DBUtilities
Imports DevDept.Eyeshot.Entities
Imports GeoAPI.Geometries
Imports CalraVan.FolderSelect
Imports GISUtilities2
Imports ImportUtilities2
Imports JupiterUtilities3
Imports KortforsyningenUtilities
Imports LicenseUtilities
Imports LogUtilities
Imports MetaDataUtilities2
Imports MailUtilities3
Imports MapUtilities2
Imports MBuilderUtilities
Imports Microsoft.VisualBasic.FileIO
Imports PointUtilities
Imports ProjectionUtilities
Imports QuickImportUtilities
Imports ReportUtilities2
Imports SegYUtilities
Imports SharpMap
Imports SharpMap.Data.Providers
Imports SharpMap.Geometries
Imports SharpMap.Styles
Imports SharpMap.UI
Imports SharpMap.UI.Forms
Imports SharpMap.Utilities
Imports System.Data.SqlClient
Imports System.Drawing.Drawing2D
Imports System.Web
Imports System.Xml.XPath
Imports Telerik.WinControls.UI
Imports TelerikExport
Imports Utilities

Partial Public Class FormSynchronize2
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' Does the whole alignment in one pass over Projects1.Projects, reading JupiterList2 and
    ''' ActivePointsOnly and writing the sValid…PointTypes fields along the way. Links are written
    ''' straight into the objects as they are found, so nothing is held back for a later commit
    ''' step.
    ''' </summary>
    Private Sub AlignGeoGISJupiter()
        Try

            For Each oProject In Projects1.Projects

                ' Declared inside the loop with an explicit Nothing, so a locality found for one
                ' project never carries into the next; this also means the first IsNothing test
                ' below is always true.
                Dim oLocality As Locality = Nothing

                ' Locality lookup order: the project's own ProjectId as a GUID, then its stored
                ' JupiterGuid (skipped when empty), then ProjectNo as the locality ident; the
                ' first hit wins. Here the own ID is tried before the stored link, the reverse of
                ' the order used for points and their children.
                If IsNothing(oLocality) Then oLocality = JupiterList2.Localities.Find(Locality.FindByGuid(oProject.ProjectId))
                If IsNothing(oLocality) Then If oProject.JupiterGuid <> Guid.Empty Then oLocality = JupiterList2.Localities.Find(Locality.FindByGuid(oProject.JupiterGuid))
                If IsNothing(oLocality) Then oLocality = JupiterList2.Localities.Find(Locality.FindByLocalityIdent(oProject.ProjectNo))
                ' A found locality overwrites the project's link. When none is found the project
                ' keeps whatever JupiterId and JupiterGuid it had; unmatched boreholes below are
                ' handled differently and reset to -999.
                If Not IsNothing(oLocality) Then
                    oProject.JupiterId = oLocality.LOCALITYID
                    oProject.JupiterGuid = oLocality.GUID
                    oProject.UpdateRowKeys()
                End If

                ' The three type lists depend on the project's Setup, so they are rebuilt for each
                ' project before its points are read. The tests below search for the type wrapped
                ' in commas: for a list ",1,3," and PointType 3 the text ",3," is found at
                ' position 3, while PointType 13 gives ",13," and is not found, so a list only
                ' matches types it holds between commas.
                sValidPlantPointTypes = ValidPlantPointTypes(Projects1, oProject.Setup)
                sValidBoreholePointTypes = ValidBoreholePointTypes(Projects1, oProject.Setup)
                sValidSampleSitePointTypes = ValidSampleSitePointTypes(Projects1, oProject.Setup)

                For Each oPoint In oProject.Points

                    ' With ActivePointsOnly set, inactive points are left exactly as they are,
                    ' links included.
                    If ActivePointsOnly And Not oPoint.Active Then Continue For

                    ' Plant types are tested first, so a type listed both as plant and as borehole
                    ' or sample site is skipped. Types in none of the three lists fall through
                    ' every branch and are not changed.
                    If InStr(sValidPlantPointTypes, "," & oPoint.PointType & ",") > 0 Then Continue For

                    ' Borehole types win over sample-site types because the sample-site test is
                    ' the ElseIf of this one.
                    If InStr(sValidBoreholePointTypes, "," & oPoint.PointType & ",") > 0 Then

                        ' Each lookup variable in this method is declared with an explicit
                        ' Nothing; a local declared in a VB loop body without an initialiser keeps
                        ' its value between iterations, so the reset stops a match from one point
                        ' or child being reused for the next.
                        Dim oBorehole As Borehole = Nothing

                        ' Borehole lookup order: stored JupiterGuid when set, then PointId as a
                        ' GUID, then PublicNo as the borehole number when PublicNo is not empty.
                        If IsNothing(oBorehole) Then If oPoint.JupiterGuid <> Guid.Empty Then oBorehole = JupiterList2.Boreholes.Find(Borehole.FindByGuid(oPoint.JupiterGuid))
                        If IsNothing(oBorehole) Then oBorehole = JupiterList2.Boreholes.Find(Borehole.FindByGuid(oPoint.PointId))
                        If IsNothing(oBorehole) Then If oPoint.PublicNo <> "" Then oBorehole = JupiterList2.Boreholes.Find(Borehole.FindByBoreholeNo(oPoint.PublicNo))

                        ' Locality fallback, used only when the point has no PublicNo and a
                        ' locality was found for its project: the locality's boreholes are scanned
                        ' in order and the first whose BOREHOLENO equals nz(oPoint.PublicNo,
                        ' oPoint.PointNo) is taken. Entries without a loaded Borehole are skipped.
                        If IsNothing(oBorehole) Then
                            If oPoint.PublicNo = "" Then
                                If Not IsNothing(oLocality) Then
                                    For Each oLocalityBorehole In oLocality.LocalityBorholes
                                        If Not IsNothing(oLocalityBorehole.Borehole) Then
                                            If oLocalityBorehole.Borehole.BOREHOLENO = nz(oPoint.PublicNo, oPoint.PointNo) Then
                                                oBorehole = oLocalityBorehole.Borehole
                                                Exit For
                                            End If
                                        End If
                                    Next
                                End If
                            End If
                        End If

                        ' Last resort is a coordinate search, tried only for points with
                        ' Projection1 = 25832 and strictly positive X1 and Y1; a point at 0,0 or
                        ' in any other projection never reaches it. DateEnd is passed along with
                        ' the coordinates.
                        If IsNothing(oBorehole) Then
                            If oPoint.Projection1 = 25832 Then
                                If oPoint.X1 > 0 Then
                                    If oPoint.Y1 > 0 Then

                                        oBorehole = JupiterList2.GetBoreholeByCoords(oPoint.DateEnd, oPoint.X1, oPoint.Y1)

                                    End If
                                End If
                            End If
                        End If

                        ' No borehole found: the point's link is cleared to JupiterId -999 and an
                        ' empty GUID, so a link from an earlier run does not survive. Its children
                        ' are not visited here and keep whatever links they had.
                        If IsNothing(oBorehole) Then

                            oPoint.JupiterId = CLng("-999")
                            oPoint.JupiterGuid = Guid.Empty
                            oPoint.UpdateRowKeys()

                        Else
                            ' On a match both the numeric BOREHOLEID and the GUID are copied, and
                            ' PublicNo is overwritten with the borehole's number even when it held
                            ' a different one. DataOwner is filled from the borehole only when
                            ' empty; an owner already set is kept.
                            oPoint.JupiterId = oBorehole.BOREHOLEID
                            oPoint.JupiterGuid = oBorehole.GUID
                            oPoint.PublicNo = oBorehole.BOREHOLENO
                            If oPoint.DataOwner = "" Then oPoint.DataOwner = oBorehole.DATAOWNER
                            oPoint.UpdateRowKeys()

                            'Sæt remark JupiterGuid
                            For Each oFieldLog In oPoint.FieldLogs

                                Dim oBorholeRema As BorhRema = Nothing

                                oBorholeRema = Nothing
                                ' Field log lookup order: stored JupiterGuid, then RemarkId as a
                                ' GUID, then Type plus Sequence. A field log with no match keeps
                                ' its previous JupiterGuid.
                                If IsNothing(oBorholeRema) Then
                                    If oFieldLog.JupiterGuid <> Guid.Empty Then oBorholeRema = oBorehole.BorhRemas.Find(BorhRema.FindByGuid(oFieldLog.JupiterGuid))
                                End If
                                If IsNothing(oBorholeRema) Then oBorholeRema = oBorehole.BorhRemas.Find(BorhRema.FindByGuid(oFieldLog.RemarkId))
                                ' A Sequence of -1 or lower skips the number lookup; 0 and above
                                ' are searched.
                                If IsNothing(oBorholeRema) Then If oFieldLog.Sequence > -1 Then oBorholeRema = oBorehole.BorhRemas.Find(BorhRema.FindByNo(oFieldLog.Type, oFieldLog.Sequence))
                                If Not IsNothing(oBorholeRema) Then
                                    oFieldLog.JupiterGuid = oBorholeRema.GUID
                                    oFieldLog.UpdateRowKeys()
                                End If

                            Next

                            'Sæt HoleDiameter JupiterGuid
                            oPoint.AddHoleDiameter()
                            ' The loop works on HoleDiameters as it stands after AddHoleDiameter.
                            ' Each hole diameter links to two Jupiter records: a DrilMeth, whose
                            ' GUID goes into JupiterGuid, and a BorhDiam, whose GUID goes into
                            ' JupiterGuid2; both use the same cascade and the same depth key
                            ' Depth1.
                            For Each oHoleDiameter In oPoint.HoleDiameters

                                Dim oDrilMeth As DrilMeth = Nothing

                                oDrilMeth = Nothing
                                If IsNothing(oDrilMeth) Then
                                    If oHoleDiameter.JupiterGuid <> Guid.Empty Then oDrilMeth = oBorehole.DrilMeths.Find(DrilMeth.FindByGuid(oHoleDiameter.JupiterGuid))
                                End If
                                If IsNothing(oDrilMeth) Then oDrilMeth = oBorehole.DrilMeths.Find(DrilMeth.FindByGuid(oHoleDiameter.HoleDiameterId))
                                ' Depth1 of -1 or lower skips the top-depth lookup; a depth of 0
                                ' is still searched.
                                If IsNothing(oDrilMeth) Then If oHoleDiameter.Depth1 > -1 Then oDrilMeth = oBorehole.DrilMeths.Find(DrilMeth.FindByTop(oHoleDiameter.Depth1))
                                ' When both sides hold exactly one record the pair is linked
                                ' regardless of IDs or depth: one local hole diameter and one
                                ' DrilMeth are paired, but two local diameters and one DrilMeth
                                ' are not.
                                If IsNothing(oDrilMeth) Then If (oPoint.HoleDiameters.Count = 1 And oBorehole.DrilMeths.Count = 1) Then oDrilMeth = oBorehole.DrilMeths(0)
                                If Not IsNothing(oDrilMeth) Then
                                    oHoleDiameter.JupiterGuid = oDrilMeth.GUID
                                    oHoleDiameter.UpdateRowKeys()
                                End If

                                Dim oBorhDiam As BorhDiam = Nothing

                                oBorhDiam = Nothing
                                If IsNothing(oBorhDiam) Then
                                    If oHoleDiameter.JupiterGuid2 <> Guid.Empty Then oBorhDiam = oBorehole.BorhDiams.Find(BorhDiam.FindByGuid(oHoleDiameter.JupiterGuid2))
                                End If
                                If IsNothing(oBorhDiam) Then oBorhDiam = oBorehole.BorhDiams.Find(BorhDiam.FindByGuid(oHoleDiameter.HoleDiameterId))
                                If IsNothing(oBorhDiam) Then If oHoleDiameter.Depth1 > -1 Then oBorhDiam = oBorehole.BorhDiams.Find(BorhDiam.FindByTop(oHoleDiameter.Depth1))
                                ' Same single-pair rule for BorhDiam, counted on its own: one hole
                                ' diameter and one BorhDiam are linked even if the DrilMeth count
                                ' is different.
                                If IsNothing(oBorhDiam) Then If (oPoint.HoleDiameters.Count = 1 And oBorehole.BorhDiams.Count = 1) Then oBorhDiam = oBorehole.BorhDiams(0)
                                If Not IsNothing(oBorhDiam) Then
                                    oHoleDiameter.JupiterGuid2 = oBorhDiam.GUID
                                    ' Called a second time so the row keys also reflect
                                    ' JupiterGuid2.
                                    oHoleDiameter.UpdateRowKeys()
                                End If

                            Next

                            'Sæt Casing JupiterGuid
                            For Each oCasing In oPoint.Casings

                                Dim oJupiterCasing As JupiterUtilities3.Casing = Nothing

                                oJupiterCasing = Nothing
                                If IsNothing(oJupiterCasing) Then
                                    If oCasing.JupiterGuid <> Guid.Empty Then oJupiterCasing = oBorehole.Casings.Find(JupiterUtilities3.Casing.FindByGuid(oCasing.JupiterGuid))
                                End If
                                ' Casings use only the GUID, own-ID and top-depth steps; there is
                                ' no single-pair fallback as for hole diameters, so a casing
                                ' without a matching top depth stays unlinked.
                                If IsNothing(oJupiterCasing) Then oJupiterCasing = oBorehole.Casings.Find(JupiterUtilities3.Casing.FindByGuid(oCasing.CasingId))
                                If IsNothing(oJupiterCasing) Then If oCasing.Depth1 > -1 Then oJupiterCasing = oBorehole.Casings.Find(JupiterUtilities3.Casing.FindByTop(oCasing.Depth1))

                                If Not IsNothing(oJupiterCasing) Then
                                    oCasing.JupiterGuid = oJupiterCasing.GUID
                                    oCasing.UpdateRowKeys()
                                End If

                            Next

                            '-- - BOREHOLESAMPLE ------------------------------------------------

                            Dim i As Integer = 0

                            For Each oSample In oPoint.Samples
                                ' Counts local samples for which both nz(EDepth1, Depth1, -999)
                                ' and nz(EDepth2, Depth2, -999) are above -999; a sample failing
                                ' either test is not counted.
                                If nz(oSample.EDepth1, oSample.Depth1, -999) > CLng("-999") Then
                                    If nz(oSample.EDepth2, oSample.Depth2, -999) > CLng("-999") Then
                                        i += 1
                                    End If
                                End If
                            Next

                            ' If that count differs from the borehole's LithSamps count, every
                            ' sample's link is cleared before matching, so all are re-matched by
                            ' SampleId or depth instead of by stored GUID. For example 5 counted
                            ' samples against 4 LithSamps clears all five, while 4 against 4 keeps
                            ' the stored GUIDs. The row keys of the cleared samples are refreshed
                            ' in the next loop, which calls UpdateRowKeys for every sample.
                            If i <> oBorehole.LithSamps.Count Then
                                For Each oSample In oPoint.Samples
                                    oSample.JupiterGuid = Guid.Empty
                                    oSample.JupiterId = CLng("-999")
                                Next
                            End If

                            i = 0
                            For Each oSample In oPoint.Samples
                                i += 1

                                Dim oBorehsamp As LithSamp = Nothing

                                oBorehsamp = Nothing
                                If IsNothing(oBorehsamp) Then
                                    ' Sample lookup order: stored JupiterGuid, then SampleId as a
                                    ' GUID, then top and bottom depth.
                                    If oSample.JupiterGuid <> Guid.Empty Then oBorehsamp = oBorehole.LithSamps.Find(LithSamp.FindByGuid(oSample.JupiterGuid))
                                End If
                                If IsNothing(oBorehsamp) Then oBorehsamp = oBorehole.LithSamps.Find(LithSamp.FindByGuid(oSample.SampleId))
                                ' The depth match uses EDepth1 and EDepth2 only, and only when
                                ' both are greater than -1.
                                If IsNothing(oBorehsamp) Then If oSample.EDepth1 > -1 Then If oSample.EDepth2 > -1 Then oBorehsamp = oBorehole.LithSamps.Find(LithSamp.FindByTopBottom(oSample.EDepth1, oSample.EDepth2))

                                ' Unlike most other child records, an unmatched sample is actively
                                ' unlinked with an empty GUID and JupiterId -999 rather than left
                                ' with its old values.
                                If IsNothing(oBorehsamp) Then
                                    oSample.JupiterGuid = Guid.Empty
                                    oSample.JupiterId = CLng("-999")
                                Else
                                    oSample.JupiterGuid = oBorehsamp.GUID
                                End If

                                oSample.UpdateRowKeys()
                            Next

                            '-- - INTAKE ------------------------------------------------

                            Dim iCount As Integer = 0

                            ' iCount becomes the highest SCREENNO over every screen of every
                            ' intake of the borehole, or 0 when there are none, and seeds numbers
                            ' for new screens below. Screens 1, 2 and 4 give 4, so the next two
                            ' intakes that need a number get 5 and 6.
                            For Each oIntake In oBorehole.Intakes
                                For Each oScreen In oIntake.Screens
                                    If oScreen.SCREENNO > iCount Then iCount = oScreen.SCREENNO
                                Next
                            Next

                            ' Intake lookup order: stored JupiterGuid, IntakeId as a GUID, then
                            ' IntakeNo. When no intake matches, the screen, casing and water-level
                            ' steps are skipped and the intake's row keys are not refreshed, but
                            ' its abandon grouting below is still processed.
                            For Each oIntake In oPoint.Intakes

                                Dim oBorehInta As JupiterUtilities3.Intake = Nothing

                                oBorehInta = Nothing
                                If IsNothing(oBorehInta) Then
                                    If oIntake.JupiterGuid <> Guid.Empty Then oBorehInta = oBorehole.Intakes.Find(JupiterUtilities3.Intake.FindByGuid(oIntake.JupiterGuid))
                                End If
                                If IsNothing(oBorehInta) Then oBorehInta = oBorehole.Intakes.Find(JupiterUtilities3.Intake.FindByGuid(oIntake.IntakeId))
                                If IsNothing(oBorehInta) Then oBorehInta = oBorehole.Intakes.Find(JupiterUtilities3.Intake.FindByIntakeNo(oIntake.IntakeNo))
                                If Not IsNothing(oBorehInta) Then

                                    ' The row keys for these values are refreshed only after the
                                    ' screen, string number and casing fields are also set.
                                    oIntake.JupiterGuid = oBorehInta.GUID
                                    oIntake.JupiterId = oBorehInta.INTAKEID

                                    '-- - INTAKE - SCREEN ------------------------------------------------

                                    Dim oBorehScre As JupiterUtilities3.Screen = Nothing

                                    ' Screen lookup within the matched intake: stored
                                    ' JupiterScreenGuid, IntakeId as a GUID, ScreenNo, then the
                                    ' top and bottom depths Depth1 and Depth2.
                                    If IsNothing(oBorehScre) Then
                                        If oIntake.JupiterScreenGuid <> Guid.Empty Then oBorehScre = oBorehInta.Screens.Find(JupiterUtilities3.Screen.FindByGuid(oIntake.JupiterScreenGuid))
                                    End If
                                    If IsNothing(oBorehScre) Then oBorehScre = oBorehInta.Screens.Find(JupiterUtilities3.Screen.FindByGuid(oIntake.IntakeId))
                                    If IsNothing(oBorehScre) Then oBorehScre = oBorehInta.Screens.Find(JupiterUtilities3.Screen.FindByScreenNo(oIntake.ScreenNo))
                                    If IsNothing(oBorehScre) Then oBorehScre = oBorehInta.Screens.Find(JupiterUtilities3.Screen.FindByTopBottom(oIntake.Depth1, oIntake.Depth2))
                                    ' No screen found: an intake without a number (ScreenNo below
                                    ' 1) but with a top depth above -1 gets the next number after
                                    ' iCount, and iCount rises so later intakes of this borehole
                                    ' get distinct numbers. An intake that already has a number
                                    ' keeps it.
                                    If IsNothing(oBorehScre) Then
                                        If oIntake.ScreenNo < 1 Then
                                            If oIntake.Depth1 > -1 Then
                                                iCount = iCount + 1
                                                oIntake.ScreenNo = iCount
                                            End If
                                        End If
                                    Else
                                        ' A matched screen overwrites ScreenNo with the Jupiter
                                        ' SCREENNO, so local numbering follows the matched record.
                                        oIntake.JupiterScreenGuid = oBorehScre.GUID
                                        oIntake.ScreenNo = oBorehScre.SCREENNO
                                    End If

                                    Dim oAltCasing As JupiterUtilities3.Casing = Nothing

                                    ' A string number below 0 defaults to IntakeNo; the abandon
                                    ' grouting lookup below keys on the string number.
                                    If oIntake.StringNo < 0 Then oIntake.StringNo = oIntake.IntakeNo
                                    ' First casing link: a casing whose bottom equals the intake's
                                    ' top depth Depth1 is tried before the stored
                                    ' JupiterCasingGuid, so a depth match replaces the stored
                                    ' link; then IntakeId as a GUID. With no match the stored
                                    ' JupiterCasingGuid stays as it was.
                                    If IsNothing(oAltCasing) Then oAltCasing = oBorehole.Casings.Find(JupiterUtilities3.Casing.FindByBottom(oIntake.Depth1))
                                    If IsNothing(oAltCasing) Then
                                        If oIntake.JupiterCasingGuid <> Guid.Empty Then oAltCasing = oBorehole.Casings.Find(JupiterUtilities3.Casing.FindByGuid(oIntake.JupiterCasingGuid))
                                    End If
                                    If IsNothing(oAltCasing) Then oAltCasing = oBorehole.Casings.Find(JupiterUtilities3.Casing.FindByGuid(oIntake.IntakeId))
                                    If Not IsNothing(oAltCasing) Then oIntake.JupiterCasingGuid = oAltCasing.GUID

                                    Dim oAltCasing2 As JupiterUtilities3.Casing = Nothing

                                    ' Second casing link: a casing whose bottom equals the
                                    ' intake's Bottom, then the stored JupiterCasingGuid2; this
                                    ' link has no own-ID step.
                                    If IsNothing(oAltCasing2) Then oAltCasing2 = oBorehole.Casings.Find(JupiterUtilities3.Casing.FindByBottom(oIntake.Bottom))
                                    If IsNothing(oAltCasing2) Then If oIntake.JupiterCasingGuid2 <> Guid.Empty Then oAltCasing2 = oBorehole.Casings.Find(JupiterUtilities3.Casing.FindByGuid(oIntake.JupiterCasingGuid2))
                                    If Not IsNothing(oAltCasing2) Then oIntake.JupiterCasingGuid2 = oAltCasing2.GUID

                                    ' One refresh after JupiterGuid, JupiterId, screen fields,
                                    ' StringNo and both casing links have been set.
                                    oIntake.UpdateRowKeys()

                                    '-- - INTAKE - WATER LEVEL MP ------------------------------------------------

                                    For Each oWaterLevelMP In oIntake.WaterLevelMPs

                                        Dim oWATLevMP As WATLevMP = Nothing

                                        ' Water level MPs are searched in the matched intake's
                                        ' WATLevMPs: stored JupiterGuid, MPId as a GUID, then
                                        ' MPNo.
                                        oWATLevMP = Nothing
                                        If IsNothing(oWATLevMP) Then
                                            If oWaterLevelMP.JupiterGuid <> Guid.Empty Then oWATLevMP = oBorehInta.WATLevMPs.Find(WATLevMP.FindByGuid(oWaterLevelMP.JupiterGuid))
                                        End If
                                        If IsNothing(oWATLevMP) Then oWATLevMP = oBorehInta.WATLevMPs.Find(WATLevMP.FindByGuid(oWaterLevelMP.MPId))
                                        If IsNothing(oWATLevMP) Then oWATLevMP = oBorehInta.WATLevMPs.Find(WATLevMP.FindByNo(oWaterLevelMP.MPNo))
                                        If Not IsNothing(oWATLevMP) Then
                                            oWaterLevelMP.JupiterGuid = oWATLevMP.GUID
                                            oWaterLevelMP.UpdateRowKeys()
                                        End If

                                    Next

                                    '-- - INTAKE - PUMP TEST ------------------------------------------------

                                    For Each oPumpingTest In oIntake.PumpingTests
                                    Next

                                    '-- - INTAKE - WATER LEVEL ------------------------------------------------

                                    For Each oWaterLevel In oIntake.WaterLevels

                                        Dim oWATLevel As WATLevel = Nothing

                                        oWATLevel = Nothing
                                        If IsNothing(oWATLevel) Then
                                            If oWaterLevel.JupiterGuid <> Guid.Empty Then oWATLevel = oBorehInta.WATLevels.Find(WATLevel.FindByGuid(oWaterLevel.JupiterGuid))
                                        End If
                                        If IsNothing(oWATLevel) Then oWATLevel = oBorehInta.WATLevels.Find(WATLevel.FindByGuid(oWaterLevel.ValueId))
                                        ' Water levels match on stored JupiterGuid, then ValueId
                                        ' as a GUID, then situation plus time, with
                                        ' nz(oWaterLevel.SituationId, 0) passed as the situation.
                                        If IsNothing(oWATLevel) Then oWATLevel = oBorehInta.WATLevels.Find(WATLevel.FindByTime(nz(oWaterLevel.SituationId, 0), oWaterLevel.Time))
                                        If Not IsNothing(oWATLevel) Then
                                            oWaterLevel.JupiterGuid = oWATLevel.GUID
                                            oWaterLevel.UpdateRowKeys()
                                        End If

                                    Next

                                End If

                                '-- - INTAKE - ABANDON GROUT ------------------------------------------------

                                For Each oAbandGrout In oIntake.IntakeAbandonGrouting

                                    ' Abandon grouting is handled for every intake, matched or
                                    ' not, and searched in the borehole's AbandGrouts rather than
                                    ' under the intake.
                                    Dim oBorehAban As AbandGrout = Nothing

                                    oBorehAban = Nothing
                                    If IsNothing(oBorehAban) Then
                                        If oAbandGrout.JupiterGuid <> Guid.Empty Then oBorehAban = oBorehole.AbandGrouts.Find(AbandGrout.FindByGuid(oAbandGrout.JupiterGuid))
                                    End If
                                    ' The natural key is the string number nz(oIntake.StringNo,
                                    ' oIntake.IntakeNo) together with the grouting's top depth
                                    ' Depth1.
                                    If IsNothing(oBorehAban) Then oBorehAban = oBorehole.AbandGrouts.Find(AbandGrout.FindByTop(nz(oIntake.StringNo, oIntake.IntakeNo), oAbandGrout.Depth1))
                                    If Not IsNothing(oBorehAban) Then
                                        oAbandGrout.JupiterGuid = oBorehAban.GUID
                                        oAbandGrout.UpdateRowKeys()
                                    End If

                                Next

                            Next

                            '-- - BACKFILL ------------------------------------------------

                            For Each oBackFill In oPoint.BackFills

                                ' A backfill whose material has Filter set is matched against
                                ' GravPacks; anything else, including a backfill with no material
                                ' because AndAlso stops before Filter is read, is matched against
                                ' Grouts. Both branches store the numeric ID and the GUID.
                                If Not IsNothing(oBackFill.BackFillMaterial) AndAlso oBackFill.BackFillMaterial.Filter Then

                                    Dim oBorehGrav As GravPack = Nothing

                                    oBorehGrav = Nothing
                                    If IsNothing(oBorehGrav) Then
                                        If oBackFill.JupiterGuid <> Guid.Empty Then oBorehGrav = oBorehole.Gravpacks.Find(GravPack.FindByGuid(oBackFill.JupiterGuid))
                                    End If
                                    ' GravPack lookup order: stored JupiterGuid, BackFillId as a
                                    ' GUID, then top depth.
                                    If IsNothing(oBorehGrav) Then oBorehGrav = oBorehole.Gravpacks.Find(GravPack.FindByGuid(oBackFill.BackFillId))
                                    If IsNothing(oBorehGrav) Then oBorehGrav = oBorehole.Gravpacks.Find(GravPack.FindByTop(oBackFill.Depth1))
                                    If Not IsNothing(oBorehGrav) Then
                                        oBackFill.JupiterId = oBorehGrav.GRAVPACKID
                                        oBackFill.JupiterGuid = oBorehGrav.GUID
                                        oBackFill.UpdateRowKeys()
                                    End If

                                Else

                                    Dim oBorehGrou As Grout = Nothing

                                    ' The grout search tries top depth Depth1 first, so a grout
                                    ' starting at the same depth replaces a stored JupiterGuid
                                    ' link; the stored GUID and BackFillId are only tried when no
                                    ' grout starts there.
                                    oBorehGrou = oBorehole.Grouts.Find(Grout.FindByTop(oBackFill.Depth1))
                                    If IsNothing(oBorehGrou) Then
                                        If oBackFill.JupiterGuid <> Guid.Empty Then oBorehGrou = oBorehole.Grouts.Find(Grout.FindByGuid(oBackFill.JupiterGuid))
                                    End If
                                    If IsNothing(oBorehGrou) Then oBorehGrou = oBorehole.Grouts.Find(Grout.FindByGuid(oBackFill.BackFillId))
                                    If IsNothing(oBorehGrou) Then oBorehGrou = oBorehole.Grouts.Find(Grout.FindByTop(oBackFill.Depth1))
                                    If Not IsNothing(oBorehGrou) Then
                                        oBackFill.JupiterId = oBorehGrou.GROUTID
                                        oBackFill.JupiterGuid = oBorehGrou.GUID
                                        oBackFill.UpdateRowKeys()
                                    End If

                                End If
                            Next

                            '-- -ANALYSIS ------------------------------------------------

                            For Each oAnalysisSample In oPoint.AnalysisSamples

                                ' Duplicate guard: when this sample's stored JupiterGuid is shared
                                ' with any other analysis sample of the point, every holder, this
                                ' one included, is cleared so the samples are re-matched by
                                ' SampleId or report instead. iGuidCount includes the sample
                                ' itself, so three samples sharing one GUID give 3 and all three
                                ' are cleared; those later in the loop then skip the guard because
                                ' their GUID is empty.
                                If oAnalysisSample.JupiterGuid <> Guid.Empty Then
                                    Dim iGuidCount As Integer = 0
                                    Dim oSampleGuid As Guid = oAnalysisSample.JupiterGuid
                                    For Each oSample In oPoint.AnalysisSamples
                                        If oSample.JupiterGuid = oSampleGuid Then iGuidCount = iGuidCount + 1
                                    Next
                                    If iGuidCount > 1 Then
                                        For Each oSample In oPoint.AnalysisSamples
                                            If oSample.JupiterGuid = oSampleGuid Then
                                                oSample.JupiterGuid = Guid.Empty
                                            End If
                                        Next
                                        oAnalysisSample.JupiterGuid = Guid.Empty
                                    End If
                                End If


                                ' MediumId picks the Jupiter collection: 2, 4 and 5 go to
                                ' GRWChemSamples, 3 and 6 to GRWAirSamples, and 1 to
                                ' GRWSoilSamples. Samples with any other MediumId are left
                                ' unchanged.
                                If oAnalysisSample.MediumId = 2 Or oAnalysisSample.MediumId = 4 Or oAnalysisSample.MediumId = 5 Then

                                    Dim oGRWChemSamp As GRWChemSample = Nothing

                                    oGRWChemSamp = Nothing
                                    If IsNothing(oGRWChemSamp) Then If oAnalysisSample.JupiterGuid <> Guid.Empty Then oGRWChemSamp = oBorehole.GRWChemSamples.Find(GRWChemSample.FindByGuid(oAnalysisSample.JupiterGuid))
                                    If IsNothing(oGRWChemSamp) Then oGRWChemSamp = oBorehole.GRWChemSamples.Find(GRWChemSample.FindByGuid(oAnalysisSample.SampleId))
                                    ' Last fallback keys on LaboratoryId, JupiterReportNo() and
                                    ' SampleDate.
                                    If IsNothing(oGRWChemSamp) Then oGRWChemSamp = oBorehole.GRWChemSamples.Find(GRWChemSample.FindByReportNo(oAnalysisSample.LaboratoryId, oAnalysisSample.JupiterReportNo(), oAnalysisSample.SampleDate))

                                    ' Values and remarks of a matched sample are searched only
                                    ' within that Jupiter sample.
                                    If Not IsNothing(oGRWChemSamp) Then
                                        oAnalysisSample.JupiterGuid = oGRWChemSamp.GUID
                                        oAnalysisSample.UpdateRowKeys()

                                        '-- - ANALYSISVALUES ------------------------------------------------
                                        For Each oAnalysisValue In oAnalysisSample.AnalysisValues
                                            Dim oGRWChemAnal As GRWChemAnalysis = Nothing

                                            oGRWChemAnal = Nothing
                                            If IsNothing(oGRWChemAnal) Then If oAnalysisValue.JupiterId2 <> Guid.Empty Then oGRWChemAnal = oGRWChemSamp.GRWChemAnalyses.Find(GRWChemAnalysis.FindByGuid(oAnalysisValue.JupiterId2))
                                            If IsNothing(oGRWChemAnal) Then oGRWChemAnal = oGRWChemSamp.GRWChemAnalyses.Find(GRWChemAnalysis.FindByGuid(oAnalysisValue.AnalysisId))
                                            ' Chemistry values match on parameter, method,
                                            ' filtration and unit; the air and soil value keys
                                            ' leave FiltrationId out.
                                            If IsNothing(oGRWChemAnal) Then oGRWChemAnal = oGRWChemSamp.GRWChemAnalyses.Find(GRWChemAnalysis.FindByCompoundNo(oAnalysisValue.ParameterId, oAnalysisValue.MethodId, oAnalysisValue.FiltrationId, oAnalysisValue.UnitId))
                                            If Not IsNothing(oGRWChemAnal) Then
                                                oAnalysisValue.JupiterId2 = oGRWChemAnal.GUID
                                                oAnalysisValue.UpdateRowKeys()
                                            End If
                                        Next

                                        '-- - ANALYSISREMARK ------------------------------------------------

                                        For Each oAnalysisRemark In oAnalysisSample.AnalysisRemarks
                                            Dim oGRWSamplRema As GRWSampleRemark = Nothing

                                            oGRWSamplRema = Nothing
                                            If IsNothing(oGRWSamplRema) Then If oAnalysisRemark.JupiterGuid <> Guid.Empty Then oGRWSamplRema = oGRWChemSamp.GRWSampleRemarks.Find(GRWSampleRemark.FindByGuid(oAnalysisRemark.JupiterGuid))
                                            If IsNothing(oGRWSamplRema) Then oGRWSamplRema = oGRWChemSamp.GRWSampleRemarks.Find(GRWSampleRemark.FindByGuid(oAnalysisRemark.RemarkId))
                                            ' Remarks fall back to FindByRemarkId with 1 as its
                                            ' first argument and the remark's LineNo as the
                                            ' second.
                                            If IsNothing(oGRWSamplRema) Then oGRWSamplRema = oGRWChemSamp.GRWSampleRemarks.Find(GRWSampleRemark.FindByRemarkId(1, oAnalysisRemark.LineNo))
                                            If Not IsNothing(oGRWSamplRema) Then
                                                oAnalysisRemark.JupiterGuid = oGRWSamplRema.GUID
                                                oAnalysisRemark.UpdateRowKeys()
                                            End If
                                        Next
                                    Else

                                        ' No Jupiter sample matched: every value and remark link
                                        ' under it is cleared, so none points into a Jupiter
                                        ' sample the parent is not linked to. The sample's own
                                        ' JupiterGuid is left as it was.
                                        For Each oAnalysisValue In oAnalysisSample.AnalysisValues
                                            oAnalysisValue.JupiterId2 = Guid.Empty
                                            oAnalysisValue.UpdateRowKeys()
                                        Next
                                        For Each oAnalysisRemark In oAnalysisSample.AnalysisRemarks
                                            oAnalysisRemark.JupiterGuid = Guid.Empty
                                            oAnalysisRemark.UpdateRowKeys()
                                        Next

                                    End If

                                ElseIf oAnalysisSample.MediumId = 3 Or oAnalysisSample.MediumId = 6 Then

                                    Dim oGRWAirSa As GRWAirSample = Nothing

                                    oGRWAirSa = Nothing
                                    ' Air samples follow the same pattern against GRWAirSamples,
                                    ' with the same report fallback on SampleDate.
                                    If IsNothing(oGRWAirSa) Then If oAnalysisSample.JupiterGuid <> Guid.Empty Then oGRWAirSa = oBorehole.GRWAirSamples.Find(GRWAirSample.FindByGuid(oAnalysisSample.JupiterGuid))
                                    If IsNothing(oGRWAirSa) Then oGRWAirSa = oBorehole.GRWAirSamples.Find(GRWAirSample.FindByGuid(oAnalysisSample.SampleId))
                                    If IsNothing(oGRWAirSa) Then oGRWAirSa = oBorehole.GRWAirSamples.Find(GRWAirSample.FindByReportNo(oAnalysisSample.LaboratoryId, oAnalysisSample.JupiterReportNo(), oAnalysisSample.SampleDate))

                                    If Not IsNothing(oGRWAirSa) Then
                                        oAnalysisSample.JupiterGuid = oGRWAirSa.GUID
                                        oAnalysisSample.UpdateRowKeys()

                                        '-- - ANALYSISVALUES ------------------------------------------------
                                        For Each oAnalysisValue In oAnalysisSample.AnalysisValues
                                            Dim oGRWAirAnal As GRWAirAnalysis = Nothing

                                            oGRWAirAnal = Nothing
                                            If IsNothing(oGRWAirAnal) Then If oAnalysisValue.JupiterId2 <> Guid.Empty Then oGRWAirAnal = oGRWAirSa.GRWAirAnalyses.Find(GRWAirAnalysis.FindByGuid(oAnalysisValue.JupiterId2))
                                            If IsNothing(oGRWAirAnal) Then oGRWAirAnal = oGRWAirSa.GRWAirAnalyses.Find(GRWAirAnalysis.FindByGuid(oAnalysisValue.AnalysisId))
                                            ' Air values key on parameter, method and unit.
                                            If IsNothing(oGRWAirAnal) Then oGRWAirAnal = oGRWAirSa.GRWAirAnalyses.Find(GRWAirAnalysis.FindByCompoundNo(oAnalysisValue.ParameterId, oAnalysisValue.MethodId, oAnalysisValue.UnitId))
                                            If Not IsNothing(oGRWAirAnal) Then
                                                oAnalysisValue.JupiterId2 = oGRWAirAnal.GUID
                                                oAnalysisValue.UpdateRowKeys()
                                            End If
                                        Next

                                        '-- - ANALYSISREMARK ------------------------------------------------

                                        For Each oAnalysisRemark In oAnalysisSample.AnalysisRemarks
                                            Dim oGRWAirSamplRema As GRWAirSampleRemark = Nothing

                                            oGRWAirSamplRema = Nothing
                                            If IsNothing(oGRWAirSamplRema) Then If oAnalysisRemark.JupiterGuid <> Guid.Empty Then oGRWAirSamplRema = oGRWAirSa.GRWAirSampleRemarks.Find(GRWAirSampleRemark.FindByGuid(oAnalysisRemark.JupiterGuid))
                                            If IsNothing(oGRWAirSamplRema) Then oGRWAirSamplRema = oGRWAirSa.GRWAirSampleRemarks.Find(GRWAirSampleRemark.FindByGuid(oAnalysisRemark.RemarkId))
                                            ' Remark fallback uses the same fixed first argument 1
                                            ' and LineNo.
                                            If IsNothing(oGRWAirSamplRema) Then oGRWAirSamplRema = oGRWAirSa.GRWAirSampleRemarks.Find(GRWAirSampleRemark.FindByRemarkId(1, oAnalysisRemark.LineNo))
                                            If Not IsNothing(oGRWAirSamplRema) Then
                                                oAnalysisRemark.JupiterGuid = oGRWAirSamplRema.GUID
                                                oAnalysisRemark.UpdateRowKeys()
                                            End If
                                        Next
                                    Else
                                        ' Same clearing of value and remark links as for an
                                        ' unmatched chemistry sample.
                                        For Each oAnalysisValue In oAnalysisSample.AnalysisValues
                                            oAnalysisValue.JupiterId2 = Guid.Empty
                                            oAnalysisValue.UpdateRowKeys()
                                        Next
                                        For Each oAnalysisRemark In oAnalysisSample.AnalysisRemarks
                                            oAnalysisRemark.JupiterGuid = Guid.Empty
                                            oAnalysisRemark.UpdateRowKeys()
                                        Next
                                    End If

                                ElseIf oAnalysisSample.MediumId = 1 Then

                                    Dim oGRWSoilSa As GRWSoilSample = Nothing

                                    oGRWSoilSa = Nothing
                                    ' Soil samples are searched in GRWSoilSamples with the same
                                    ' GUID and own-ID steps.
                                    If IsNothing(oGRWSoilSa) Then If oAnalysisSample.JupiterGuid <> Guid.Empty Then oGRWSoilSa = oBorehole.GRWSoilSamples.Find(GRWSoilSample.FindByGuid(oAnalysisSample.JupiterGuid))
                                    If IsNothing(oGRWSoilSa) Then oGRWSoilSa = oBorehole.GRWSoilSamples.Find(GRWSoilSample.FindByGuid(oAnalysisSample.SampleId))
                                    ' The soil fallback passes Depth1 where the other media pass
                                    ' SampleDate.
                                    If IsNothing(oGRWSoilSa) Then oGRWSoilSa = oBorehole.GRWSoilSamples.Find(GRWSoilSample.FindByReportNo(oAnalysisSample.LaboratoryId, oAnalysisSample.JupiterReportNo(), oAnalysisSample.Depth1))

                                    If Not IsNothing(oGRWSoilSa) Then
                                        oAnalysisSample.JupiterGuid = oGRWSoilSa.GUID
                                        oAnalysisSample.UpdateRowKeys()

                                        '-- - ANALYSISVALUES ------------------------------------------------
                                        For Each oAnalysisValue In oAnalysisSample.AnalysisValues
                                            Dim oGRWSoilAnal As GRWSoilAnalysis = Nothing

                                            oGRWSoilAnal = Nothing
                                            If IsNothing(oGRWSoilAnal) Then If oAnalysisValue.JupiterId2 <> Guid.Empty Then oGRWSoilAnal = oGRWSoilSa.GRWSoilAnalyses.Find(GRWSoilAnalysis.FindByGuid(oAnalysisValue.JupiterId2))
                                            If IsNothing(oGRWSoilAnal) Then oGRWSoilAnal = oGRWSoilSa.GRWSoilAnalyses.Find(GRWSoilAnalysis.FindByGuid(oAnalysisValue.AnalysisId))
                                            ' Soil values key on parameter, method and unit.
                                            If IsNothing(oGRWSoilAnal) Then oGRWSoilAnal = oGRWSoilSa.GRWSoilAnalyses.Find(GRWSoilAnalysis.FindByCompoundNo(oAnalysisValue.ParameterId, oAnalysisValue.MethodId, oAnalysisValue.UnitId))
                                            If Not IsNothing(oGRWSoilAnal) Then
                                                oAnalysisValue.JupiterId2 = oGRWSoilAnal.GUID
                                                oAnalysisValue.UpdateRowKeys()
                                            End If
                                        Next

                                        '-- - ANALYSISREMARK ------------------------------------------------

                                        For Each oAnalysisRemark In oAnalysisSample.AnalysisRemarks
                                            Dim oGRWSoilSamplRema As GRWSoilSampleRemark = Nothing

                                            oGRWSoilSamplRema = Nothing
                                            If IsNothing(oGRWSoilSamplRema) Then If oAnalysisRemark.JupiterGuid <> Guid.Empty Then oGRWSoilSamplRema = oGRWSoilSa.GRWSoilSampleRemarks.Find(GRWSoilSampleRemark.FindByGuid(oAnalysisRemark.JupiterGuid))
                                            If IsNothing(oGRWSoilSamplRema) Then oGRWSoilSamplRema = oGRWSoilSa.GRWSoilSampleRemarks.Find(GRWSoilSampleRemark.FindByGuid(oAnalysisRemark.RemarkId))
                                            If IsNothing(oGRWSoilSamplRema) Then oGRWSoilSamplRema = oGRWSoilSa.GRWSoilSampleRemarks.Find(GRWSoilSampleRemark.FindByRemarkId(1, oAnalysisRemark.LineNo))
                                            If Not IsNothing(oGRWSoilSamplRema) Then
                                                oAnalysisRemark.JupiterGuid = oGRWSoilSamplRema.GUID
                                                oAnalysisRemark.UpdateRowKeys()
                                            End If
                                        Next
                                    Else
                                        ' Same clearing of value and remark links as for the other
                                        ' unmatched samples.
                                        For Each oAnalysisValue In oAnalysisSample.AnalysisValues
                                            oAnalysisValue.JupiterId2 = Guid.Empty
                                            oAnalysisValue.UpdateRowKeys()
                                        Next
                                        For Each oAnalysisRemark In oAnalysisSample.AnalysisRemarks
                                            oAnalysisRemark.JupiterGuid = Guid.Empty
                                            oAnalysisRemark.UpdateRowKeys()
                                        Next
                                    End If

                                End If

                            Next

                            '-- - DOCUMENT ------------------------------------------------

                            For Each oDocument In oPoint.Documents
                            Next

                        End If

                    ElseIf InStr(sValidSampleSitePointTypes, "," & oPoint.PointType & ",") > 0 Then

                        Dim oSampleSite As SampleSite = Nothing

                        oSampleSite = Nothing
                        ' Sample site lookup order: stored JupiterGuid, PointId as a GUID, then
                        ' the numeric JupiterId when above 0; the borehole lookup does not use the
                        ' numeric ID.
                        If IsNothing(oSampleSite) Then If oPoint.JupiterGuid <> Guid.Empty Then oSampleSite = JupiterList2.SampleSites.Find(SampleSite.FindByGuid(oPoint.JupiterGuid))
                        If IsNothing(oSampleSite) Then oSampleSite = JupiterList2.SampleSites.Find(SampleSite.FindByGuid(oPoint.PointId))
                        If IsNothing(oSampleSite) Then If oPoint.JupiterId > 0 Then oSampleSite = JupiterList2.SampleSites.Find(SampleSite.FindById(oPoint.JupiterId))
                        ' Locality fallback compares SAMPLESITENAME with nz(oPoint.PublicNo,
                        ' oPoint.PointNo) and, unlike the borehole branch, runs whether PublicNo
                        ' is empty or not.
                        If IsNothing(oSampleSite) Then
                            If Not IsNothing(oLocality) Then
                                For Each oLocalitySampleSite In oLocality.LocalitySampleSites
                                    If Not IsNothing(oLocalitySampleSite.SampleSite) Then
                                        If oLocalitySampleSite.SampleSite.SAMPLESITENAME = nz(oPoint.PublicNo, oPoint.PointNo) Then
                                            oSampleSite = oLocalitySampleSite.SampleSite
                                            Exit For
                                        End If
                                    End If
                                Next
                            End If
                        End If
                        ' Coordinate fallback under the same projection and positive-coordinate
                        ' rule as boreholes, but passing PointNo where boreholes pass DateEnd.
                        If IsNothing(oSampleSite) Then
                            If oPoint.Projection1 = 25832 Then
                                If oPoint.X1 > 0 Then
                                    If oPoint.Y1 > 0 Then

                                        oSampleSite = JupiterList2.GetSampleSiteByCoords(oPoint.PointNo, oPoint.X1, oPoint.Y1)

                                    End If
                                End If
                            End If
                        End If

                        ' There is no Else here: an unmatched sample-site point keeps its old
                        ' JupiterId and JupiterGuid, and its analysis samples are not visited.
                        If Not IsNothing(oSampleSite) Then
                            oPoint.JupiterId = oSampleSite.SAMPLESITEID
                            oPoint.JupiterGuid = oSampleSite.GUID
                            oPoint.UpdateRowKeys()

                            '-- -ANALYSIS ------------------------------------------------

                            For Each oAnalysisSample In oPoint.AnalysisSamples

                                ' Same medium split as for boreholes, searched in the sample
                                ' site's POI collections; this branch has no duplicate-GUID guard
                                ' before matching.
                                If oAnalysisSample.MediumId = 2 Or oAnalysisSample.MediumId = 4 Or oAnalysisSample.MediumId = 5 Then

                                    Dim oPOIWatSamp As POIWaterSample = Nothing

                                    oPOIWatSamp = Nothing
                                    If IsNothing(oPOIWatSamp) Then If oAnalysisSample.JupiterGuid <> Guid.Empty Then oPOIWatSamp = oSampleSite.POIWaterSamples.Find(POIWaterSample.FindByGuid(oAnalysisSample.JupiterGuid))
                                    If IsNothing(oPOIWatSamp) Then oPOIWatSamp = oSampleSite.POIWaterSamples.Find(POIWaterSample.FindByGuid(oAnalysisSample.SampleId))
                                    ' Report fallback on LaboratoryId, JupiterReportNo() and
                                    ' SampleDate, as for borehole samples.
                                    If IsNothing(oPOIWatSamp) Then oPOIWatSamp = oSampleSite.POIWaterSamples.Find(POIWaterSample.FindByReportNo(oAnalysisSample.LaboratoryId, oAnalysisSample.JupiterReportNo(), oAnalysisSample.SampleDate))

                                    If Not IsNothing(oPOIWatSamp) Then
                                        oAnalysisSample.JupiterGuid = oPOIWatSamp.GUID
                                        oAnalysisSample.UpdateRowKeys()

                                        '-- - ANALYSISVALUES ------------------------------------------------
                                        For Each oAnalysisValue In oAnalysisSample.AnalysisValues
                                            Dim oPOIWatAnal As POIWaterAnalysis = Nothing
                                            oPOIWatAnal = Nothing
                                            If IsNothing(oPOIWatAnal) Then If oAnalysisValue.JupiterId2 <> Guid.Empty Then oPOIWatAnal = oPOIWatSamp.POIWaterAnalyses.Find(POIWaterAnalysis.FindByGuid(oAnalysisValue.JupiterId2))
                                            If IsNothing(oPOIWatAnal) Then oPOIWatAnal = oPOIWatSamp.POIWaterAnalyses.Find(POIWaterAnalysis.FindByGuid(oAnalysisValue.AnalysisId))
                                            ' Water values key on parameter, method and unit,
                                            ' without FiltrationId.
                                            If IsNothing(oPOIWatAnal) Then oPOIWatAnal = oPOIWatSamp.POIWaterAnalyses.Find(POIWaterAnalysis.FindByCompoundNo(oAnalysisValue.ParameterId, oAnalysisValue.MethodId, oAnalysisValue.UnitId))
                                            If Not IsNothing(oPOIWatAnal) Then
                                                oAnalysisValue.JupiterId2 = oPOIWatAnal.GUID
                                                oAnalysisValue.UpdateRowKeys()
                                            End If
                                        Next

                                        '-- - ANALYSISREMARK ------------------------------------------------

                                        For Each oAnalysisRemark In oAnalysisSample.AnalysisRemarks
                                            Dim oPOIWaterSamRema As POIWaterSampleRemark = Nothing
                                            oPOIWaterSamRema = Nothing
                                            If IsNothing(oPOIWaterSamRema) Then If oAnalysisRemark.JupiterGuid <> Guid.Empty Then oPOIWaterSamRema = oPOIWatSamp.POIWaterSampleRemarks.Find(POIWaterSampleRemark.FindByGuid(oAnalysisRemark.JupiterGuid))
                                            If IsNothing(oPOIWaterSamRema) Then oPOIWaterSamRema = oPOIWatSamp.POIWaterSampleRemarks.Find(POIWaterSampleRemark.FindByGuid(oAnalysisRemark.RemarkId))
                                            ' Remark fallback with 1 as the first argument and
                                            ' LineNo.
                                            If IsNothing(oPOIWaterSamRema) Then oPOIWaterSamRema = oPOIWatSamp.POIWaterSampleRemarks.Find(POIWaterSampleRemark.FindByRemarkId(1, oAnalysisRemark.LineNo))
                                            If Not IsNothing(oPOIWaterSamRema) Then
                                                oAnalysisRemark.JupiterGuid = oPOIWaterSamRema.GUID
                                                oAnalysisRemark.UpdateRowKeys()
                                            End If
                                        Next
                                    Else

                                        ' No POI water sample matched: value and remark links are
                                        ' cleared while the sample's own JupiterGuid is kept.
                                        For Each oAnalysisValue In oAnalysisSample.AnalysisValues
                                            oAnalysisValue.JupiterId2 = Guid.Empty
                                            oAnalysisValue.UpdateRowKeys()
                                        Next

                                        For Each oAnalysisRemark In oAnalysisSample.AnalysisRemarks
                                            oAnalysisRemark.JupiterGuid = Guid.Empty
                                            oAnalysisRemark.UpdateRowKeys()
                                        Next

                                    End If

                                ElseIf oAnalysisSample.MediumId = 3 Or oAnalysisSample.MediumId = 6 Then

                                    Dim oPOIAirSa As POIAirSample = Nothing

                                    oPOIAirSa = Nothing
                                    ' Air samples are searched in POIAirSamples with the same
                                    ' cascade and SampleDate fallback.
                                    If IsNothing(oPOIAirSa) Then If oAnalysisSample.JupiterGuid <> Guid.Empty Then oPOIAirSa = oSampleSite.POIAirSamples.Find(POIAirSample.FindByGuid(oAnalysisSample.JupiterGuid))
                                    If IsNothing(oPOIAirSa) Then oPOIAirSa = oSampleSite.POIAirSamples.Find(POIAirSample.FindByGuid(oAnalysisSample.SampleId))
                                    If IsNothing(oPOIAirSa) Then oPOIAirSa = oSampleSite.POIAirSamples.Find(POIAirSample.FindByReportNo(oAnalysisSample.LaboratoryId, oAnalysisSample.JupiterReportNo(), oAnalysisSample.SampleDate))

                                    If Not IsNothing(oPOIAirSa) Then
                                        oAnalysisSample.JupiterGuid = oPOIAirSa.GUID
                                        oAnalysisSample.UpdateRowKeys()

                                        '-- - ANALYSISVALUES ------------------------------------------------
                                        For Each oAnalysisValue In oAnalysisSample.AnalysisValues
                                            Dim oPOIAirAnal As POIAirAnalysis = Nothing

                                            oPOIAirAnal = Nothing
                                            If IsNothing(oPOIAirAnal) Then If oAnalysisValue.JupiterId2 <> Guid.Empty Then oPOIAirAnal = oPOIAirSa.POIAirAnalyses.Find(POIAirAnalysis.FindByGuid(oAnalysisValue.JupiterId2))
                                            If IsNothing(oPOIAirAnal) Then oPOIAirAnal = oPOIAirSa.POIAirAnalyses.Find(POIAirAnalysis.FindByGuid(oAnalysisValue.AnalysisId))
                                            ' Air values key on parameter, method and unit.
                                            If IsNothing(oPOIAirAnal) Then oPOIAirAnal = oPOIAirSa.POIAirAnalyses.Find(POIAirAnalysis.FindByCompoundNo(oAnalysisValue.ParameterId, oAnalysisValue.MethodId, oAnalysisValue.UnitId))
                                            If Not IsNothing(oPOIAirAnal) Then
                                                oAnalysisValue.JupiterId2 = oPOIAirAnal.GUID
                                                oAnalysisValue.UpdateRowKeys()
                                            End If
                                        Next

                                        '-- - ANALYSISREMARK ------------------------------------------------

                                        For Each oAnalysisRemark In oAnalysisSample.AnalysisRemarks
                                            Dim oPOIAirSamplRema As POIAirSampleRemark = Nothing

                                            oPOIAirSamplRema = Nothing
                                            If IsNothing(oPOIAirSamplRema) Then If oAnalysisRemark.JupiterGuid <> Guid.Empty Then oPOIAirSamplRema = oPOIAirSa.POIAirSampleRemarks.Find(POIAirSampleRemark.FindByGuid(oAnalysisRemark.JupiterGuid))
                                            If IsNothing(oPOIAirSamplRema) Then oPOIAirSamplRema = oPOIAirSa.POIAirSampleRemarks.Find(POIAirSampleRemark.FindByGuid(oAnalysisRemark.RemarkId))
                                            If IsNothing(oPOIAirSamplRema) Then oPOIAirSamplRema = oPOIAirSa.POIAirSampleRemarks.Find(POIAirSampleRemark.FindByRemarkId(1, oAnalysisRemark.LineNo))
                                            If Not IsNothing(oPOIAirSamplRema) Then
                                                oAnalysisRemark.JupiterGuid = oPOIAirSamplRema.GUID
                                                oAnalysisRemark.UpdateRowKeys()
                                            End If
                                        Next

                                    Else
                                        ' Same clearing of value and remark links as for unmatched
                                        ' water samples.
                                        For Each oAnalysisValue In oAnalysisSample.AnalysisValues
                                            oAnalysisValue.JupiterId2 = Guid.Empty
                                            oAnalysisValue.UpdateRowKeys()
                                        Next
                                        For Each oAnalysisRemark In oAnalysisSample.AnalysisRemarks
                                            oAnalysisRemark.JupiterGuid = Guid.Empty
                                            oAnalysisRemark.UpdateRowKeys()
                                        Next
                                    End If

                                ElseIf oAnalysisSample.MediumId = 1 Then

                                    Dim oPOISoilSa As POISoilSample = Nothing

                                    oPOISoilSa = Nothing
                                    ' Soil samples are searched in POISoilSamples with the same
                                    ' GUID and own-ID steps.
                                    If IsNothing(oPOISoilSa) Then If oAnalysisSample.JupiterGuid <> Guid.Empty Then oPOISoilSa = oSampleSite.POISoilSamples.Find(POISoilSample.FindByGuid(oAnalysisSample.JupiterGuid))
                                    If IsNothing(oPOISoilSa) Then oPOISoilSa = oSampleSite.POISoilSamples.Find(POISoilSample.FindByGuid(oAnalysisSample.SampleId))
                                    ' As in the borehole branch, the soil fallback passes Depth1
                                    ' where the other media pass SampleDate.
                                    If IsNothing(oPOISoilSa) Then oPOISoilSa = oSampleSite.POISoilSamples.Find(POISoilSample.FindByReportNo(oAnalysisSample.LaboratoryId, oAnalysisSample.JupiterReportNo(), oAnalysisSample.Depth1))

                                    If Not IsNothing(oPOISoilSa) Then
                                        oAnalysisSample.JupiterGuid = oPOISoilSa.GUID
                                        oAnalysisSample.UpdateRowKeys()

                                        '-- - ANALYSISVALUES ------------------------------------------------
                                        For Each oAnalysisValue In oAnalysisSample.AnalysisValues
                                            Dim oPOISoilAnal As POISoilAnalysis = Nothing

                                            oPOISoilAnal = Nothing
                                            If IsNothing(oPOISoilAnal) Then If oAnalysisValue.JupiterId2 <> Guid.Empty Then oPOISoilAnal = oPOISoilSa.POISoilAnalyses.Find(POISoilAnalysis.FindByGuid(oAnalysisValue.JupiterId2))
                                            If IsNothing(oPOISoilAnal) Then oPOISoilAnal = oPOISoilSa.POISoilAnalyses.Find(POISoilAnalysis.FindByGuid(oAnalysisValue.AnalysisId))
                                            ' Soil values key on parameter, method and unit.
                                            If IsNothing(oPOISoilAnal) Then oPOISoilAnal = oPOISoilSa.POISoilAnalyses.Find(POISoilAnalysis.FindByCompoundNo(oAnalysisValue.ParameterId, oAnalysisValue.MethodId, oAnalysisValue.UnitId))
                                            If Not IsNothing(oPOISoilAnal) Then
                                                oAnalysisValue.JupiterId2 = oPOISoilAnal.GUID
                                                oAnalysisValue.UpdateRowKeys()
                                            End If
                                        Next

                                        '-- - ANALYSISREMARK ------------------------------------------------

                                        For Each oAnalysisRemark In oAnalysisSample.AnalysisRemarks
                                            Dim oPOISoilSamplRema As POISoilSampleRemark = Nothing

                                            oPOISoilSamplRema = Nothing
                                            If IsNothing(oPOISoilSamplRema) Then If oAnalysisRemark.JupiterGuid <> Guid.Empty Then oPOISoilSamplRema = oPOISoilSa.POISoilSampleRemarks.Find(POISoilSampleRemark.FindByGuid(oAnalysisRemark.JupiterGuid))
                                            If IsNothing(oPOISoilSamplRema) Then oPOISoilSamplRema = oPOISoilSa.POISoilSampleRemarks.Find(POISoilSampleRemark.FindByGuid(oAnalysisRemark.RemarkId))
                                            ' Remark fallback with 1 as the first argument and
                                            ' LineNo.
                                            If IsNothing(oPOISoilSamplRema) Then oPOISoilSamplRema = oPOISoilSa.POISoilSampleRemarks.Find(POISoilSampleRemark.FindByRemarkId(1, oAnalysisRemark.LineNo))
                                            If Not IsNothing(oPOISoilSamplRema) Then
                                                oAnalysisRemark.JupiterGuid = oPOISoilSamplRema.GUID
                                                oAnalysisRemark.UpdateRowKeys()
                                            End If
                                        Next
                                    Else
                                        ' Same clearing of value and remark links as for the other
                                        ' unmatched samples.
                                        For Each oAnalysisValue In oAnalysisSample.AnalysisValues
                                            oAnalysisValue.JupiterId2 = Guid.Empty
                                            oAnalysisValue.UpdateRowKeys()
                                        Next
                                        For Each oAnalysisRemark In oAnalysisSample.AnalysisRemarks
                                            oAnalysisRemark.JupiterGuid = Guid.Empty
                                            oAnalysisRemark.UpdateRowKeys()
                                        Next
                                    End If

                                End If

                            Next

                        End If

                    End If
                Next
            Next

        Catch ex As Exception
            ' Any exception ends the whole pass; ex.ToString shows type, message and stack trace.
            ' Objects handled before the failure keep their new links, and later points and
            ' projects are not processed.
            MsgBox(ex.ToString)
        End Try

    End Sub

End Class
#End If
