' Compares this Point's values with a Jupiter record, either a Borehole or a SampleSite, and
' returns True only when every applicable check finds the record matching. Checks run in a fixed
' order. The first mismatch writes one "Check" message to the supplied LogFile and returns False,
' so at most one difference is logged per call. Local values at the -999 sentinel, blank strings,
' empty Guids and dates not after 1900 count as unset and skip their check. The method also
' changes the caller's object by trimming its DATAOWNER. Option Compare Text makes every string =
' and <> in the file case-insensitive, so "dvr90" matches "DVR90".
Option Compare Text

Imports Utilities
Imports LogUtilities
Imports ProjectionUtilities
Imports JupiterUtilities3
Imports SystemUtilities2

Partial Public Class Point
    Inherits PointObject



    ''' <summary>
    ''' Returns False for any type other than Borehole or SampleSite and for any exception, so False
    ''' means "not shown to match" rather than "known to differ". DataOwner is the owner the caller
    ''' expects the Jupiter record to carry.
    ''' </summary>
    Public Function EqualJupiter(
        ByVal JupiterObject As JupiterObject,
        ByVal DataOwner As String,
        ByVal LogFile As LogFile) As Boolean

        ' Any exception thrown by a check, such as a failed conversion or a Nothing member on the
        ' Jupiter object, is caught at the end and turns into False. The checks after it do not
        ' run.
        Try

            ' Dispatch is on the runtime type, so a subclass of Borehole or SampleSite takes the
            ' matching branch.
            If TypeOf (JupiterObject) Is Borehole Then

                Dim JupiterBorehole As Borehole = CType(JupiterObject, Borehole)

                ' Trim DataOwner field
                JupiterBorehole.DATAOWNER = Trim(JupiterBorehole.DATAOWNER)

                ' Check DataOwner
                If Nz(DataOwner, "GE") <> Nz(JupiterBorehole.DATAOWNER, "GE") Then
                    ' Both sides go through Nz with the same second argument, so the owner test is
                    ' symmetric. Unlike the sample-site branch, this branch only blocks updates
                    ' and keeps comparing.
                    LogFile.AddMessage("Check", "PointNo: " & PointNo,
                                                "PublicNo: " & PublicNo,
                                                "Different DATAOWNER",
                                                "", "", "", "", "", "", "", "", "", "", "", "")
                    ' Because the borehole branch does not return here, the method can still
                    ' return True while JupiterUpdateAllowed is False. Callers must read the flag
                    ' separately from the result.
                    Me.JupiterUpdateAllowed = False
                End If

                ' Check PointNo
                ' Note (as of 2011.09.15): Jupiter does not contain WELLSITENO, only BOREHOLENO (one field).
                ' The field BOREHOLENO has priority over DRILLBORNO. There is a sync from WWBOREHOLENO to DRILLBORNO.
                If Trim(JupiterBorehole.BOREHOLENO).Replace(" ", "") = FlatString(PointNo) Then

                ElseIf Trim(Nz(JupiterBorehole.DRILLBORNO, JupiterBorehole.WWBOREHOLENO)) = FlatString(PointNo) Then

                Else
                    ' Reached only when neither identifier matches FlatString(PointNo). BOREHOLENO
                    ' is trimmed and has all inner spaces removed, so " 123. 45 " becomes
                    ' "123.45". The drill number is only trimmed. The second test takes DRILLBORNO
                    ' or WWBOREHOLENO through Nz.
                    LogFile.AddMessage("Check", "PointNo: " & PointNo,
                                                "PublicNo: " & PublicNo,
                                                "Different PointNo",
                                                "", "", "", "", "", "", "", "", "", "", "", "")
                    ' An identity mismatch leaves JupiterUpdateAllowed unchanged. Only the
                    ' DataOwner test touches that flag.
                    Return False
                End If

                ' Check Synonym
                ' Note (as of 2011.09.15): Jupiter does not contain WELLNO, only DRILLBORNO (one field).
                ' The field BOREHOLENO has priority over DRILLBORNO. There is a sync from WWBOREHOLENO to DRILLBORNO.
                If Trim(Nz(JupiterBorehole.DRILLBORNO, JupiterBorehole.WWBOREHOLENO)) = FlatString(PointNo) Then

                ElseIf Trim(Nz(JupiterBorehole.DRILLBORNO, JupiterBorehole.WWBOREHOLENO)) <> FlatString(Synonym) Then
                    ' This check is skipped when the drill number equals FlatString(PointNo).
                    ' Otherwise the drill number must equal FlatString(Synonym). So even when
                    ' PointNo matched through BOREHOLENO, the drill number has to equal PointNo or
                    ' Synonym.
                    LogFile.AddMessage("Check", "PointNo: " & PointNo,
                                                "PublicNo: " & PublicNo,
                                                "Different Synonym",
                                                "", "", "", "", "", "", "", "", "", "", "", "")
                    Return False
                End If


                ' Check PublicNo
                If Nz(PublicNo, PointNo) <> JupiterBorehole.BOREHOLENO Then
                    ' The local side is PublicNo passed through Nz with PointNo. BOREHOLENO is
                    ' compared here untrimmed and with its spaces kept, unlike the PointNo test
                    ' above, so stray spaces in BOREHOLENO fail this test.
                    LogFile.AddMessage("Check", "PointNo: " & PointNo,
                                                "PublicNo: " & PublicNo,
                                                "Different BOREHOLENO",
                                                "", "", "", "", "", "", "", "", "", "", "", "")
                    Return False
                End If


                ' Check Postalcode
                ' Note: Only update non-empty and numeric values.
                If Nz(Postalcode, Me.Project.Postalcode) <> "" Then
                    ' The postal code is taken from the point through Nz with the project's postal
                    ' code. Non-numeric text, such as a code with letters, skips the test instead
                    ' of failing it.
                    If IsNumeric(Nz(Postalcode, Me.Project.Postalcode)) Then
                        ' CInt rounds a fractional numeric string to the nearest even integer:
                        ' "8000.5" becomes 8000 and "8001.5" becomes 8002. A numeric string beyond
                        ' the Int32 range throws here and ends in the Catch block.
                        If CInt(Nz(Postalcode, Me.Project.Postalcode)) <> JupiterBorehole.BORHPOSTC Then
                            LogFile.AddMessage("Check", "PointNo: " & PointNo,
                                                        "PublicNo: " & PublicNo,
                                                        "Update on BORHPOSTC",
                                                        "", "", "", "", "", "", "", "", "", "", "", "")
                            Return False
                        End If
                    End If
                End If

                ' Check Municipalityno
                ' Note: Only update non-empty and numeric values.
                If MunicipalityNo > -999 Then
                    ' Any value at or below -999 counts as unset and skips the test. Any other
                    ' value, including 0, must equal BORHTOWNNO2007 exactly.
                    If MunicipalityNo <> JupiterBorehole.BORHTOWNNO2007 Then
                        LogFile.AddMessage("Check", "PointNo: " & PointNo,
                                                    "PublicNo: " & PublicNo,
                                                    "Update on BORHTOWNNO2007",
                                                    "", "", "", "", "", "", "", "", "", "", "", "")
                        Return False
                    End If
                End If

                ' Check VerticalRefId1
                If Trim(VerticalRefId1) <> "" Then
                    ' Only the two named references are compared; any other non-blank value skips
                    ' the test. The local value is trimmed but VERTICAREF is not, so "DVR90 " in
                    ' Jupiter fails.
                    If Trim(VerticalRefId1) = "DNN" Or Trim(VerticalRefId1) = "DVR90" Then
                        If Trim(VerticalRefId1) <> JupiterBorehole.VERTICAREF Then
                            LogFile.AddMessage("Check", "PointNo: " & PointNo,
                                                       "PublicNo: " & PublicNo,
                                                       "Update on VERTICAREF",
                                                       "", "", "", "", "", "", "", "", "", "", "", "")
                            Return False
                        End If
                    End If
                End If

                ' Check Elevation
                If Z1 > -999 Then
                    ' The tolerance is 0.01. For example, Z1 = 12.345 against ELEVATION 12.34
                    ' differs by 0.005 and passes, while 12.36 against 12.34 differs by 0.02 and
                    ' is logged.
                    If Math.Abs(Z1 - JupiterBorehole.ELEVATION) > 0.01 Then
                        LogFile.AddMessage("Check", "PointNo: " & PointNo,
                                                   "PublicNo: " & PublicNo,
                                                   "Update on ELEVATION",
                                                   "", "", "", "", "", "", "", "", "", "", "", "")
                        Return False
                    End If
                End If

                ' Check ElevationMethod
                If Trim(ElevationMethod1) <> "" Then
                    ' The trimmed local method is compared with the untrimmed ELEVAMETHO, so
                    ' trailing spaces on the Jupiter side cause a mismatch.
                    If Trim(ElevationMethod1) <> JupiterBorehole.ELEVAMETHO Then
                        LogFile.AddMessage("Check", "PointNo: " & PointNo,
                                                   "PublicNo: " & PublicNo,
                                                   "Update on ELEVAMETHO",
                                                   "", "", "", "", "", "", "", "", "", "", "", "")
                        Return False
                    End If
                End If

                ' Check Bottom
                If Bottom > -999 Then
                    ' Depth uses the wider tolerance of 0.15. Bottom 30.0 against DRILLDEPTH 30.1
                    ' passes, and against 30.2 it is logged.
                    If Math.Abs(Bottom - JupiterBorehole.DRILLDEPTH) > 0.15 Then
                        LogFile.AddMessage("Check", "PointNo: " & PointNo,
                                                   "PublicNo: " & PublicNo,
                                                   "Update on DRILLDEPTH",
                                                   "", "", "", "", "", "", "", "", "", "", "", "")
                        Return False
                    End If
                End If

                ' Check DateStart. Jupiter field is of type DATE, but only the year is updated.
                ' So needless differences should not be reported. Also skip 'dates' below 1900.
                If DateStart > #1/1/1900# Then
                    ' The absolute day difference must be at most 1. DateStart on 5 March against
                    ' 6 March gives 1 and passes; against 8 March it gives 3 and is logged.
                    ' DRILSTDATE goes through Nz with 1900-01-01 before the difference.
                    If Math.Abs(DateDiff(DateInterval.Day, DateStart, Nz(JupiterBorehole.DRILSTDATE, #1/1/1900#))) > 1 Then
                        LogFile.AddMessage("Check", "PointNo: " & PointNo,
                                                   "PublicNo: " & PublicNo,
                                                   "Update on DRILSTDATE",
                                                   "", "", "", "", "", "", "", "", "", "", "", "")
                        Return False
                    End If
                End If

                ' Check DateEnd. Jupiter field is of type DATE, but only the year is updated.
                ' So needless differences should not be reported. Also skip 'dates' below 1900.
                If DateEnd > #1/1/1900# Then
                    ' This is the same day-tolerance rule as DateStart, applied to DateEnd and
                    ' DRILENDATE.
                    If Math.Abs(DateDiff(DateInterval.Day, DateEnd, Nz(JupiterBorehole.DRILENDATE, #1/1/1900#))) > 1 Then
                        LogFile.AddMessage("Check", "PointNo: " & PointNo,
                                                   "PublicNo: " & PublicNo,
                                                   "Update on DRILENDATE",
                                                   "", "", "", "", "", "", "", "", "", "", "", "")
                        Return False
                    End If
                End If

                ' Check AbandonDate. Jupiter field is of type DATE, but only the year is updated.
                ' So needless differences should not be reported.
                If Math.Abs(DateDiff(DateInterval.Day, AbandonDate, Nz(JupiterBorehole.ABANDONDAT, #1/1/1900#))) > 1 Then
                    ' This date test has no guard on the local value, so it runs on every call. An
                    ' unset AbandonDate passes only when it falls within one day of the Nz result
                    ' for ABANDONDAT.
                    LogFile.AddMessage("Check", "PointNo: " & PointNo,
                                               "PublicNo: " & PublicNo,
                                               "Update on ABANDONDAT",
                                               "", "", "", "", "", "", "", "", "", "", "", "")
                    Return False
                End If

                ' Check AbandonCause
                If Trim(AbandonCause) <> "" Then
                    ' The abandon cause is looked up in the project's shared list. If no entry
                    ' matches, or the entry has a blank JupiterId, the test is skipped, not
                    ' failed.
                    Dim PointAbandonCause As PointAbandonCause = Me.Project.ProjectList.PointAbandonCauses.Find(PointAbandonCause.FindByAbandonCause(AbandonCause))
                    If Not IsNothing(PointAbandonCause) Then
                        If PointAbandonCause.JupiterId <> "" Then
                            ' The list's JupiterId is trimmed before the comparison but ABANDCAUSE
                            ' is not.
                            If JupiterBorehole.ABANDCAUSE <> Trim(PointAbandonCause.JupiterId) Then
                                LogFile.AddMessage("Check", "PointNo: " & PointNo,
                                                           "PublicNo: " & PublicNo,
                                                           "Update on ABANDCAUSE",
                                                           "", "", "", "", "", "", "", "", "", "", "", "")
                                Return False
                            End If
                        End If
                    End If
                End If

                ' Check AbandonContractorId
                If AbandonContractorId <> System.Guid.Empty Then
                    ' Guid.Empty marks "no contractor". A Guid with no matching company, or a
                    ' company with a blank JupiterId, skips the test.
                    Dim Company As Company = Me.Project.ProjectList.Companies.Find(Company.FindByCompanyId(AbandonContractorId))
                    If Not IsNothing(Company) Then
                        If Company.JupiterId <> "" Then
                            ' Company.JupiterId is compared untrimmed here, unlike the cause,
                            ' purpose and coordinate-method lookups.
                            If JupiterBorehole.ABANDCONTR <> Company.JupiterId Then
                                LogFile.AddMessage("Check", "PointNo: " & PointNo,
                                                           "PublicNo: " & PublicNo,
                                                           "Update on ABANDCONTR",
                                                           "", "", "", "", "", "", "", "", "", "", "", "")
                                Return False
                            End If
                        End If
                    End If
                End If

                ' Check ContractorId
                If ContractorId <> System.Guid.Empty Then
                    ' This uses the same company lookup as the abandon contractor, but compares
                    ' against the DRILLER field instead.
                    Dim Company As Company = Me.Project.ProjectList.Companies.Find(Company.FindByCompanyId(ContractorId))
                    If Not IsNothing(Company) Then
                        If Company.JupiterId <> "" Then
                            If JupiterBorehole.DRILLER <> Company.JupiterId Then
                                LogFile.AddMessage("Check", "PointNo: " & PointNo,
                                                           "PublicNo: " & PublicNo,
                                                           "Update on DRILLER",
                                                           "", "", "", "", "", "", "", "", "", "", "", "")
                                Return False
                            End If
                        End If
                    End If
                End If

                ' Check Client
                If Trim(Me.Project.Client) <> "" Then
                    ' The client comes from the owning Project, not from the point, so every point
                    ' in a project is checked against the same DRILLEDFOR value.
                    If Trim(Me.Project.Client) <> JupiterBorehole.DRILLEDFOR Then
                        LogFile.AddMessage("Check", "PointNo: " & PointNo,
                                                   "PublicNo: " & PublicNo,
                                                   "Update on DRILLEDFOR",
                                                   "", "", "", "", "", "", "", "", "", "", "", "")
                        Return False
                    End If
                End If

                ' Check CoordinateMethod1
                If Trim(CoordinateMethod1) <> "" Then
                    ' The coordinate method is looked up by its trimmed value. An unknown method,
                    ' or one whose JupiterId is blank, skips the test.
                    Dim PointCoordinateMethod As PointCoordinateMethod = Me.Project.ProjectList.PointCoordinateMethods.Find(PointCoordinateMethod.FindByMethod(Trim(Nz(CoordinateMethod1, "A"))))
                    If Not IsNothing(PointCoordinateMethod) Then
                        If PointCoordinateMethod.JupiterId <> "" Then
                            ' Here JupiterId is compared untrimmed against LOCATMETHO, so a padded
                            ' code in either place fails.
                            If PointCoordinateMethod.JupiterId <> JupiterBorehole.LOCATMETHO Then
                                LogFile.AddMessage("Check", "PointNo: " & PointNo,
                                                           "PublicNo: " & PublicNo,
                                                           "Update on LOCATMETHO",
                                                           "", "", "", "", "", "", "", "", "", "", "", "")
                                Return False
                            End If
                        End If
                    End If
                End If

                ' Check Purpose
                If Purpose <> "" Then
                    ' Only an exact empty string skips this test. A whitespace-only Purpose still
                    ' runs the lookup, which then most likely finds nothing and skips the
                    ' comparison.
                    Dim PointPurpose As PointPurpose = Me.Project.ProjectList.PointPurposes.Find(PointPurpose.FindByPurpose(Purpose))
                    If Not IsNothing(PointPurpose) Then
                        If PointPurpose.JupiterId <> "" Then
                            ' The list's JupiterId is trimmed before it is compared with PURPOSE.
                            If JupiterBorehole.PURPOSE <> Trim(PointPurpose.JupiterId) Then
                                LogFile.AddMessage("Check", "PointNo: " & PointNo,
                                                           "PublicNo: " & PublicNo,
                                                           "Update on PURPOSE",
                                                           "", "", "", "", "", "", "", "", "", "", "", "")
                                Return False
                            End If
                        End If
                    End If
                End If

                ' Check Use
                If Trim(Use) <> "" Then
                    ' The next four checks share one pattern: a blank local value skips the test,
                    ' the local value is trimmed, and the Jupiter field is compared as it stands.
                    If Trim(Use) <> JupiterBorehole.USE Then
                        LogFile.AddMessage("Check", "PointNo: " & PointNo,
                                                   "PublicNo: " & PublicNo,
                                                   "Update on USE",
                                                   "", "", "", "", "", "", "", "", "", "", "", "")
                        Return False
                    End If
                End If

                ' Check Installation
                If Trim(Installation) <> "" Then
                    ' A non-blank Installation must equal INSTALLATION exactly, apart from case.
                    If Trim(Installation) <> JupiterBorehole.INSTALLATION Then
                        LogFile.AddMessage("Check", "PointNo: " & PointNo,
                                                   "PublicNo: " & PublicNo,
                                                   "Update on INSTALLATION",
                                                   "", "", "", "", "", "", "", "", "", "", "", "")
                        Return False
                    End If
                End If

                ' Check WorkingConditions
                If Trim(WorkingConditions) <> "" Then
                    ' A non-blank WorkingConditions must equal WORKINGCONDITIONS exactly, apart
                    ' from case.
                    If Trim(WorkingConditions) <> JupiterBorehole.WORKINGCONDITIONS Then
                        LogFile.AddMessage("Check", "PointNo: " & PointNo,
                                                   "PublicNo: " & PublicNo,
                                                   "Update on WORKINGCONDITIONS",
                                                   "", "", "", "", "", "", "", "", "", "", "", "")
                        Return False
                    End If
                End If

                ' Check Approach
                If Trim(Approach) <> "" Then
                    ' A non-blank Approach must equal APPROACH exactly, apart from case.
                    If Trim(Approach) <> JupiterBorehole.APPROACH Then
                        LogFile.AddMessage("Check", "PointNo: " & PointNo,
                                                   "PublicNo: " & PublicNo,
                                                   "Update on APPROACH",
                                                   "", "", "", "", "", "", "", "", "", "", "", "")
                        Return False
                    End If
                End If

                ' Check AccessRemark
                If FlatString(AccessRemark) <> FlatString(JupiterBorehole.ACCESSREMARK) Then
                    ' This test is unconditional: both remarks pass through FlatString, so a blank
                    ' local remark passes only when the Jupiter remark also reduces to the same
                    ' value.
                    LogFile.AddMessage("Check", "PointNo: " & PointNo,
                                               "PublicNo: " & PublicNo,
                                               "Update on ACCESSREMARK",
                                               "", "", "", "", "", "", "", "", "", "", "", "")
                    Return False
                End If

                ' Check Address
                If FlatString(JupiterBorehole.LOCATION) <> FlatString(Nz(Address, Nz(Me.Project.Address, Nz(Me.Project.Title, Me.Project.ProjectNo)))) Then
                    ' This test is unconditional too. The expected LOCATION is the nested Nz chain
                    ' over the point Address, Project.Address, Project.Title and
                    ' Project.ProjectNo, and both sides pass through FlatString.
                    LogFile.AddMessage("Check", "PointNo: " & PointNo,
                                               "PublicNo: " & PublicNo,
                                               "Update on LOCATION",
                                               "", "", "", "", "", "", "", "", "", "", "", "")
                    Return False
                End If

                ' Check XY
                If Projection1 = 25832 Then

                    ' Check XUTM32EUREF89
                    If X1 > -999 Then
                        ' Projection1 takes priority. When both projections equal 25832, only X1
                        ' and Y1 are compared. When neither does, no coordinate test runs and the
                        ' method can return True without checking position.
                        If Math.Abs(X1 - JupiterBorehole.XUTM32EUREF89) > 0.01 Then
                            LogFile.AddMessage("Check", "PointNo: " & PointNo,
                                                   "PublicNo: " & PublicNo,
                                                   "Update on XUTM",
                                                   "", "", "", "", "", "", "", "", "", "", "", "")
                            Return False
                        End If
                    End If

                    ' Check YUTM32EUREF89
                    If Y1 > -999 Then
                        ' Y1 uses the same 0.01 tolerance and -999 sentinel as X1. X and Y are
                        ' checked independently, so an unset X1 does not stop Y1 from being
                        ' checked.
                        If Math.Abs(Y1 - JupiterBorehole.YUTM32EUREF89) > 0.01 Then
                            LogFile.AddMessage("Check", "PointNo: " & PointNo,
                                                   "PublicNo: " & PublicNo,
                                                   "Update on YUTM",
                                                   "", "", "", "", "", "", "", "", "", "", "", "")
                            Return False
                        End If
                    End If

                ElseIf Projection2 = 25832 Then

                    ' Check XUTM32EUREF89
                    If X2 > -999 Then
                        ' This branch is used only when Projection1 is not 25832. X2 and Y2 are
                        ' then compared against the same Jupiter UTM fields.
                        If Math.Abs(X2 - JupiterBorehole.XUTM32EUREF89) > 0.01 Then
                            LogFile.AddMessage("Check", "PointNo: " & PointNo,
                                                       "PublicNo: " & PublicNo,
                                                       "Update on XUTM",
                                                       "", "", "", "", "", "", "", "", "", "", "", "")
                            Return False
                        End If
                    End If

                    ' Check YUTM32EUREF89
                    If Y2 > -999 Then
                        If Math.Abs(Y2 - JupiterBorehole.YUTM32EUREF89) > 0.01 Then
                            LogFile.AddMessage("Check", "PointNo: " & PointNo,
                                                       "PublicNo: " & PublicNo,
                                                       "Update on YUTM",
                                                       "", "", "", "", "", "", "", "", "", "", "", "")
                            Return False
                        End If
                    End If
                End If

                ' Reaching here means every applicable borehole test passed or was skipped.
                ' JupiterUpdateAllowed may still have been cleared above.
                Return True

            ElseIf TypeOf (JupiterObject) Is SampleSite Then

                ' The sample-site branch checks fewer fields than the borehole branch. Its log
                ' lines carry JupiterId instead of PublicNo as the second identifier.
                Dim JupiterSampleSite As SampleSite = CType(JupiterObject, SampleSite)

                ' Trim DataOwner field
                JupiterSampleSite.DATAOWNER = Trim(JupiterSampleSite.DATAOWNER)

                ' Check DataOwner
                If DataOwner <> Nz(JupiterSampleSite.DATAOWNER, "GE") Then
                    ' Unlike the borehole branch, the local DataOwner is not passed through Nz. A
                    ' mismatch here both clears the update flag and stops the comparison.
                    LogFile.AddMessage("Check", "PointNo: " & PointNo,
                                                "SAMPLESITENAME: " & JupiterSampleSite.SAMPLESITENAME,
                                                "Different DATAOWNER",
                                                "", "", "", "", "", "", "", "", "", "", "", "")
                    Me.JupiterUpdateAllowed = False
                    Return False
                End If

                ' Check PointNo
                If FlatString(PointNo) <> FlatString(JupiterSampleSite.SAMPLESITENAME) Then
                    ' PointNo and SAMPLESITENAME both pass through FlatString, so only differences
                    ' that FlatString keeps count as a mismatch.
                    LogFile.AddMessage("Check", "PointNo: " & PointNo,
                                                "JupiterId: " & JupiterId.ToString,
                                                "Different SAMPLESITENAME",
                                                "", "", "", "", "", "", "", "", "", "", "", "")
                    Return False
                End If

                ' Check MunicipalityNo
                If MunicipalityNo > -999 Then
                    ' This uses the same -999 sentinel rule as the borehole branch, but compares
                    ' against MUNICIPALITYNO2007.
                    If MunicipalityNo <> JupiterSampleSite.MUNICIPALITYNO2007 Then
                        LogFile.AddMessage("Check", "PointNo: " & PointNo,
                                                    "JupiterId: " & JupiterId.ToString,
                                                    "Update on MUNICIPALITYNO2007",
                                                    "", "", "", "", "", "", "", "", "", "", "", "")
                        Return False
                    End If
                End If

                ' Check Description
                If FlatString(Description1) <> FlatString(JupiterSampleSite.REMARK) Then
                    ' The remark is compared unconditionally. A blank Description1 passes only
                    ' when REMARK reduces to the same value under FlatString.
                    LogFile.AddMessage("Check", "PointNo: " & PointNo,
                                                "JupiterId: " & JupiterId.ToString,
                                                "Update on REMARK",
                                                "", "", "", "", "", "", "", "", "", "", "", "")
                    Return False
                End If

                ' Check Address
                If Mid(FlatString(Nz(Address, Me.Project.Address)), 1, 64) <> JupiterSampleSite.SAMPLESITEADDRESS Then
                    LogFile.AddMessage("Check", "PointNo: " & PointNo,
                                                "JupiterId: " & JupiterId.ToString,
                                                "Update on SAMPLESITEADDRESS",
                                                "", "", "", "", "", "", "", "", "", "", "", "")
                    Return False
                End If

                ' Check Postalcode
                ' Note: Only update non-empty and numeric values.
                If Nz(Postalcode, Me.Project.Postalcode) <> "" Then
                    If IsNumeric(Nz(Postalcode, Me.Project.Postalcode)) Then
                        ' CInt rounds and may overflow here exactly as in the borehole branch. An
                        ' overflow ends in the Catch block and returns False.
                        If CInt(Nz(Postalcode, Me.Project.Postalcode)) <> JupiterSampleSite.SAMPLESITEPOSTALCODE Then
                            LogFile.AddMessage("Check", "PointNo: " & PointNo,
                                                        "JupiterId: " & JupiterId.ToString,
                                                        "Update on SAMPLESITEPOSTALCODE",
                                                        "", "", "", "", "", "", "", "", "", "", "", "")
                            Return False
                        End If
                    End If
                End If

                ' Check VerticalRefId1
                If Trim(VerticalRefId1) <> "" Then
                    If Trim(VerticalRefId1) = "DNN" Or Trim(VerticalRefId1) = "DVR90" Then
                        ' Only DNN and DVR90 are compared. The local value is trimmed and
                        ' VERTICAREF is not.
                        If Trim(VerticalRefId1) <> JupiterSampleSite.VERTICAREF Then
                            LogFile.AddMessage("Check", "PointNo: " & PointNo,
                                                        "JupiterId: " & JupiterId.ToString,
                                                        "Update on VERTICAREF",
                                                        "", "", "", "", "", "", "", "", "", "", "", "")
                            Return False
                        End If
                    End If
                End If

                ' Check ElevationMethod
                If Trim(JupiterSampleSite.ELEVAMETHO) <> ElevationMethod1 Then
                    ' Unlike the borehole branch, this test has no blank guard. The Jupiter value
                    ' is trimmed and ElevationMethod1 is not, so a blank local method fails
                    ' against any non-blank ELEVAMETHO.
                    LogFile.AddMessage("Check", "PointNo: " & PointNo,
                                                "JupiterId: " & JupiterId.ToString,
                                                "Update on ELEVAMETHO",
                                                "", "", "", "", "", "", "", "", "", "", "", "")
                    Return False
                End If

                ' Check Elevation
                If Z1 > -999 Then
                    ' The tolerance is 0.01, the same as for boreholes. The subtraction order does
                    ' not matter because of Math.Abs.
                    If Math.Abs(JupiterSampleSite.ELEVATION - Z1) > 0.01 Then
                        LogFile.AddMessage("Check", "PointNo: " & PointNo,
                                                    "JupiterId: " & JupiterId.ToString,
                                                    "Update on ELEVATION",
                                                    "", "", "", "", "", "", "", "", "", "", "", "")
                        Return False
                    End If
                End If

                'Check XY
                If Projection1 = 25832 Then

                    ' Check XUTM
                    If X1 > -999 Then
                        ' The same projection priority applies: Projection1 wins, and with neither
                        ' projection equal to 25832 no coordinate test runs. Here the fields are
                        ' XUTM and YUTM.
                        If Math.Abs(X1 - JupiterSampleSite.XUTM) > 0.01 Then
                            LogFile.AddMessage("Check", "PointNo: " & PointNo,
                                                        "JupiterId: " & JupiterId.ToString,
                                                        "Update on XUTM",
                                                        "", "", "", "", "", "", "", "", "", "", "", "")
                            Return False
                        End If
                    End If

                    ' Check YUTM
                    If Y1 > -999 Then
                        ' Y1 is checked even when X1 is unset, each coordinate against its own
                        ' -999 sentinel.
                        If Math.Abs(Y1 - JupiterSampleSite.YUTM) > 0.01 Then
                            LogFile.AddMessage("Check", "PointNo: " & PointNo,
                                                        "JupiterId: " & JupiterId.ToString,
                                                        "Update on YUTM",
                                                        "", "", "", "", "", "", "", "", "", "", "", "")
                            Return False
                        End If
                    End If

                ElseIf Projection2 = 25832 Then

                    ' Check XUTM
                    If X2 > -999 Then
                        ' This branch is used only when Projection1 is not 25832. X2 and Y2 use
                        ' the same 0.01 tolerance.
                        If Math.Abs(X2 - JupiterSampleSite.XUTM) > 0.01 Then
                            LogFile.AddMessage("Check", "PointNo: " & PointNo,
                                                        "JupiterId: " & JupiterId.ToString,
                                                        "Update on XUTM",
                                                        "", "", "", "", "", "", "", "", "", "", "", "")
                            Return False
                        End If
                    End If

                    ' Check YUTM
                    If Y2 > -999 Then
                        If Math.Abs(Y2 - JupiterSampleSite.YUTM) > 0.01 Then
                            LogFile.AddMessage("Check", "PointNo: " & PointNo,
                                                        "JupiterId: " & JupiterId.ToString,
                                                        "Update on YUTM",
                                                        "", "", "", "", "", "", "", "", "", "", "", "")
                            Return False
                        End If
                    End If

                End If

                ' All applicable sample-site tests passed. Any DataOwner mismatch would already
                ' have returned False above.
                Return True

            Else

                ' Other types are not compared.
                Return False

            End If

        Catch ex As Exception

            ' The full exception text is shown in a blocking message box and nothing is written to
            ' LogFile. The caller sees only False, the same result as a real mismatch.
            MsgBox(ex.ToString)
            Return False

        End Try

    End Function

End Class
