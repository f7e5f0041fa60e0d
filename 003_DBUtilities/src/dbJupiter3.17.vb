' Converts a single DataRow into one of three PCJupiterXLProd objects: a water-level measuring
' point, a pumping test, or a recovery reading. All three readers follow the same steps. They pick
' the row version, copy each column that exists and is not DBNull into the matching property,
' normalise the borehole number, and return the object. Any exception during conversion makes the
' reader return Nothing instead of a partly filled object, so callers must check for Nothing.
' Option Compare Text makes string comparisons such as the borehole-number test case-insensitive.
Option Compare Text

Imports System.Data.SqlClient
Imports Microsoft.VisualBasic.FileIO
Imports VB = Microsoft.VisualBasic
Imports System.Math


Partial Public Class dbJupiter3


    ''' <summary>
    ''' Builds a watlevmp from the row. Properties whose column is absent or null keep the defaults
    ''' of a newly constructed object. Nothing is returned on any failure.
    ''' </summary>
    Public Function WatlevmpRead(ByVal DataRow As DataRow) As PCJupiterXLProd.watlevmp

        Dim dt As DataTable = DataRow.Table
        Dim pc As New PCJupiterXLProd.watlevmp

        Try

            ' A row in the Deleted state throws if its Current version is read, so its Original
            ' values are used instead. This lets deleted rows still be mapped, for example to
            ' describe what is being removed.
            Dim DRV As DataRowVersion
            If DataRow.RowState = DataRowState.Deleted Then
                DRV = DataRowVersion.Original
            Else
                DRV = DataRowVersion.Current
            End If

            ' Every column is guarded by Columns.Contains. Reading a missing column throws, and
            ' the Catch would then return Nothing for the whole row. The guard lets one reader
            ' serve tables that select only some of these columns.
            If dt.Columns.Contains("GUID_INTAKE") Then
                If Not IsDBNull(DataRow("GUID_INTAKE", DRV)) Then
                    ' ToString gives the GUID's text form whether the column holds a Guid value or
                    ' a string.
                    pc.guidIntake = DataRow("GUID_INTAKE", DRV).ToString
                End If
            End If

            If dt.Columns.Contains("BOREHOLEID") Then
                If Not IsDBNull(DataRow("BOREHOLEID", DRV)) Then
                    ' CLng accepts integer, decimal, double or numeric-string values, rounding
                    ' fractions half to even (12.5 becomes 12, 13.5 becomes 14). CInt then fails
                    ' for anything outside the Int32 range, which ends in Nothing.
                    pc.boreholeid = CInt(CLng(DataRow("BOREHOLEID", DRV)))
                    ' The Specified flag records that the integer was actually read. Without it, a
                    ' default 0 could not be told apart from a missing value.
                    pc.boreholeidSpecified = True
                End If
            End If

            If dt.Columns.Contains("BOREHOLENO") Then
                If Not IsDBNull(DataRow("BOREHOLENO", DRV)) Then
                    ' The borehole number is not trimmed here because it is normalised as a whole
                    ' after all columns are read.
                    pc.boreholeno = CStr(DataRow("BOREHOLENO", DRV))
                End If
            End If

            If dt.Columns.Contains("INTAKEID") Then
                If Not IsDBNull(DataRow("INTAKEID", DRV)) Then
                    pc.intakeid = CInt(CLng(DataRow("INTAKEID", DRV)))
                    pc.intakeidSpecified = True
                End If
            End If

            If dt.Columns.Contains("INTAKENO") Then
                If Not IsDBNull(DataRow("INTAKENO", DRV)) Then
                    pc.intakeno = CInt(CLng(DataRow("INTAKENO", DRV)))
                    pc.intakenoSpecified = True
                End If
            End If

            If dt.Columns.Contains("GUID") Then
                If Not IsDBNull(DataRow("GUID", DRV)) Then
                    pc.guid = DataRow("GUID", DRV).ToString
                End If
            End If

            If dt.Columns.Contains("WATLEVMPID") Then
                If Not IsDBNull(DataRow("WATLEVMPID", DRV)) Then
                    ' This ID goes through CDbl rather than CLng. CInt of a Double still rounds
                    ' half to even, so 7.5 becomes 8 and 6.5 becomes 6.
                    pc.watlevmpid = CInt(CDbl(DataRow("WATLEVMPID", DRV)))
                    pc.watlevmpidSpecified = True
                End If
            End If

            If dt.Columns.Contains("WATLEVMPNO") Then
                If Not IsDBNull(DataRow("WATLEVMPNO", DRV)) Then
                    ' Only the value is assigned here; no Specified flag is set for this property
                    ' in this method.
                    pc.watlevmpno = CInt(CDbl(DataRow("WATLEVMPNO", DRV)))
                End If
            End If

            If dt.Columns.Contains("STARTDATE") Then
                If Not IsDBNull(DataRow("STARTDATE", DRV)) Then
                    ' As with the number above, the start date is assigned without setting a
                    ' Specified flag.
                    pc.startdate = CDate(DataRow("STARTDATE", DRV))
                End If
            End If

            If dt.Columns.Contains("ENDDATE") Then
                If Not IsDBNull(DataRow("ENDDATE", DRV)) Then
                    pc.enddate = CDate(DataRow("ENDDATE", DRV))
                    pc.enddateSpecified = True
                End If
            End If

            If dt.Columns.Contains("DESCRIPTIO") Then
                If Not IsDBNull(DataRow("DESCRIPTIO", DRV)) Then
                    ' Trim strips leading and trailing spaces, such as padding from fixed-width
                    ' character columns. " Pejlepunkt  " is stored as "Pejlepunkt".
                    pc.descriptio = CStr(Trim(DataRow("DESCRIPTIO", DRV)))
                End If
            End If

            If dt.Columns.Contains("ELEVATION") Then
                If Not IsDBNull(DataRow("ELEVATION", DRV)) Then
                    ' The conversion passes through Double before Decimal, so the stored value
                    ' carries only Double precision. Converting a Double to Decimal keeps at most
                    ' about 15 significant digits.
                    pc.elevation = CDec(CDbl(DataRow("ELEVATION", DRV)))
                End If
            End If

            If dt.Columns.Contains("LEVPRECIS") Then
                If Not IsDBNull(DataRow("LEVPRECIS", DRV)) Then
                    pc.levprecis = CDec(CDbl(DataRow("LEVPRECIS", DRV)))
                    ' Precision, height and the depth below measuring point are flagged as
                    ' Specified; elevation above is not.
                    pc.levprecisSpecified = True
                End If
            End If

            If dt.Columns.Contains("VERTICAREF") Then
                If Not IsDBNull(DataRow("VERTICAREF", DRV)) Then
                    pc.verticaref = CStr(Trim(DataRow("VERTICAREF", DRV)))
                End If
            End If

            If dt.Columns.Contains("HEIGHT") Then
                If Not IsDBNull(DataRow("HEIGHT", DRV)) Then
                    pc.height = CDec(CDbl(DataRow("HEIGHT", DRV)))
                    pc.heightSpecified = True
                End If
            End If

            If dt.Columns.Contains("MUNDERCTRP") Then
                If Not IsDBNull(DataRow("MUNDERCTRP", DRV)) Then
                    pc.munderctrp = CDec(CDbl(DataRow("MUNDERCTRP", DRV)))
                    pc.munderctrpSpecified = True
                End If
            End If

            If dt.Columns.Contains("ELEVAMETHO") Then
                If Not IsDBNull(DataRow("ELEVAMETHO", DRV)) Then
                    pc.elevametho = CStr(Trim(DataRow("ELEVAMETHO", DRV)))
                End If
            End If


            If dt.Columns.Contains("INSERTDATE") Then
                If Not IsDBNull(DataRow("INSERTDATE", DRV)) Then
                    ' Audit dates are taken as stored, with no time-zone or format change; CDate
                    ' fails on values that are not dates.
                    pc.insertdate = CDate(DataRow("INSERTDATE", DRV))
                    pc.insertdateSpecified = True
                End If
            End If

            If dt.Columns.Contains("UPDATEDATE") Then
                If Not IsDBNull(DataRow("UPDATEDATE", DRV)) Then
                    pc.updatedate = CDate(DataRow("UPDATEDATE", DRV))
                    pc.updatedateSpecified = True
                End If
            End If

            If dt.Columns.Contains("INSERTUSER") Then
                If Not IsDBNull(DataRow("INSERTUSER", DRV)) Then
                    pc.insertuser = CStr(Trim(DataRow("INSERTUSER", DRV)))
                End If
            End If

            If dt.Columns.Contains("UPDATEUSER") Then
                If Not IsDBNull(DataRow("UPDATEUSER", DRV)) Then
                    pc.updateuser = CStr(Trim(DataRow("UPDATEUSER", DRV)))
                End If
            End If

            ' In Visual Basic a Nothing string compares equal to "", so this skips normalisation
            ' both when the column is missing and when it is null. GetDGUNr is only called with a
            ' non-empty number.
            If pc.boreholeno <> "" Then
                pc.boreholeno = Utilities.Strings.GetDGUNr(pc.boreholeno)
            End If


            Return pc
        Catch ex As Exception
            ' The exception is discarded. A caller sees only Nothing and cannot tell a bad value
            ' from a row in an unreadable state.
            Return Nothing
        End Try

    End Function


    ''' <summary>
    ''' Builds a pumping object from the row with the same column-by-column mapping and the same
    ''' Nothing-on-failure contract as WatlevmpRead.
    ''' </summary>
    Public Function PumpingRead(ByVal DataRow As DataRow) As PCJupiterXLProd.pumping

        Dim dt As DataTable = DataRow.Table
        Dim pc As New PCJupiterXLProd.pumping

        Try

            Dim DRV As DataRowVersion
            ' Deleted rows are again read through their Original version so a removed pumping
            ' record can still be mapped.
            If DataRow.RowState = DataRowState.Deleted Then
                DRV = DataRowVersion.Original
            Else
                DRV = DataRowVersion.Current
            End If

            ' The intake GUID and the numeric borehole and intake IDs identify the intake that
            ' this pumping belongs to.
            If dt.Columns.Contains("GUID_INTAKE") Then
                If Not IsDBNull(DataRow("GUID_INTAKE", DRV)) Then
                    pc.guidIntake = DataRow("GUID_INTAKE", DRV).ToString
                End If
            End If

            If dt.Columns.Contains("BOREHOLEID") Then
                If Not IsDBNull(DataRow("BOREHOLEID", DRV)) Then
                    pc.boreholeid = CInt(CLng(DataRow("BOREHOLEID", DRV)))
                    pc.boreholeidSpecified = True
                End If
            End If

            If dt.Columns.Contains("BOREHOLENO") Then
                If Not IsDBNull(DataRow("BOREHOLENO", DRV)) Then
                    pc.boreholeno = CStr(DataRow("BOREHOLENO", DRV))
                End If
            End If

            If dt.Columns.Contains("INTAKEID") Then
                If Not IsDBNull(DataRow("INTAKEID", DRV)) Then
                    pc.intakeid = CInt(CLng(DataRow("INTAKEID", DRV)))
                    pc.intakeidSpecified = True
                End If
            End If

            If dt.Columns.Contains("INTAKENO") Then
                If Not IsDBNull(DataRow("INTAKENO", DRV)) Then
                    pc.intakeno = CInt(CLng(DataRow("INTAKENO", DRV)))
                    pc.intakenoSpecified = True
                End If
            End If

            If dt.Columns.Contains("GUID") Then
                If Not IsDBNull(DataRow("GUID", DRV)) Then
                    pc.guid = DataRow("GUID", DRV).ToString
                End If
            End If

            If dt.Columns.Contains("PUMPINGID") Then
                If Not IsDBNull(DataRow("PUMPINGID", DRV)) Then
                    ' Pumping ID and number both pass through CLng, so fractional values are
                    ' rounded half to even before the Int32 narrowing.
                    pc.pumpingid = CInt(CLng(DataRow("PUMPINGID", DRV)))
                    pc.pumpingidSpecified = True
                End If
            End If

            If dt.Columns.Contains("PUMPINGNO") Then
                If Not IsDBNull(DataRow("PUMPINGNO", DRV)) Then
                    pc.pumpingno = CInt(CLng(DataRow("PUMPINGNO", DRV)))
                    pc.pumpingnoSpecified = True
                End If
            End If

            If dt.Columns.Contains("PUMPSTART") Then
                If Not IsDBNull(DataRow("PUMPSTART", DRV)) Then
                    ' The pump start date is flagged Specified only when present, so an absent
                    ' start is distinguishable from the default date.
                    pc.pumpstart = CDate(DataRow("PUMPSTART", DRV))
                    pc.pumpstartSpecified = True
                End If
            End If

            If dt.Columns.Contains("TOTDURATIO") Then
                If Not IsDBNull(DataRow("TOTDURATIO", DRV)) Then
                    ' Duration, transmissivity, storage coefficient and efficiency each take the
                    ' Double-then-Decimal route and get a Specified flag. A null in any of them
                    ' leaves that value unflagged rather than zero.
                    pc.totduratio = CDec(CDbl(DataRow("TOTDURATIO", DRV)))
                    pc.totduratioSpecified = True
                End If
            End If

            If dt.Columns.Contains("TRANSMISSI") Then
                If Not IsDBNull(DataRow("TRANSMISSI", DRV)) Then
                    pc.transmissi = CDec(CDbl(DataRow("TRANSMISSI", DRV)))
                    pc.transmissiSpecified = True
                End If
            End If

            If dt.Columns.Contains("STORACOEFF") Then
                If Not IsDBNull(DataRow("STORACOEFF", DRV)) Then
                    pc.storacoeff = CDec(CDbl(DataRow("STORACOEFF", DRV)))
                    pc.storacoeffSpecified = True
                End If
            End If

            If dt.Columns.Contains("EFFICIENCY") Then
                If Not IsDBNull(DataRow("EFFICIENCY", DRV)) Then
                    pc.efficiency = CDec(CDbl(DataRow("EFFICIENCY", DRV)))
                    pc.efficiencySpecified = True
                End If
            End If

            If dt.Columns.Contains("INSERTDATE") Then
                If Not IsDBNull(DataRow("INSERTDATE", DRV)) Then
                    pc.insertdate = CDate(DataRow("INSERTDATE", DRV))
                    pc.insertdateSpecified = True
                End If
            End If

            If dt.Columns.Contains("UPDATEDATE") Then
                If Not IsDBNull(DataRow("UPDATEDATE", DRV)) Then
                    pc.updatedate = CDate(DataRow("UPDATEDATE", DRV))
                    pc.updatedateSpecified = True
                End If
            End If

            If dt.Columns.Contains("INSERTUSER") Then
                If Not IsDBNull(DataRow("INSERTUSER", DRV)) Then
                    ' User names are trimmed in the same way as in the other readers.
                    pc.insertuser = CStr(Trim(DataRow("INSERTUSER", DRV)))
                End If
            End If

            If dt.Columns.Contains("UPDATEUSER") Then
                If Not IsDBNull(DataRow("UPDATEUSER", DRV)) Then
                    pc.updateuser = CStr(Trim(DataRow("UPDATEUSER", DRV)))
                End If
            End If


            ' The number is normalised after all columns are read, and only when a non-empty value
            ' was found.
            If pc.boreholeno <> "" Then
                pc.boreholeno = Utilities.Strings.GetDGUNr(pc.boreholeno)
            End If


            Return pc
        Catch ex As Exception
            ' Any conversion or column-access failure ends here and the half-filled pumping object
            ' is dropped.
            Return Nothing
        End Try

    End Function


    ''' <summary>
    ''' Builds a recovery reading. It links to its parent pumping through GUID_PUMPING and PUMPINGID
    ''' rather than to an intake.
    ''' </summary>
    Public Function RecoveryRead(ByVal DataRow As DataRow) As PCJupiterXLProd.recovery

        Dim dt As DataTable = DataRow.Table
        Dim pc As New PCJupiterXLProd.recovery

        Try

            Dim DRV As DataRowVersion
            ' The same Deleted-row rule applies; without it, mapping a deleted recovery row would
            ' always end in Nothing.
            If DataRow.RowState = DataRowState.Deleted Then
                DRV = DataRowVersion.Original
            Else
                DRV = DataRowVersion.Current
            End If

            If dt.Columns.Contains("GUID_PUMPING") Then
                If Not IsDBNull(DataRow("GUID_PUMPING", DRV)) Then
                    pc.guidPumping = DataRow("GUID_PUMPING", DRV).ToString
                End If
            End If

            If dt.Columns.Contains("BOREHOLENO") Then
                If Not IsDBNull(DataRow("BOREHOLENO", DRV)) Then
                    pc.boreholeno = CStr(DataRow("BOREHOLENO", DRV))
                End If
            End If

            ' The parent pumping ID and number carry Specified flags, so a recovery row without a
            ' parent leaves them unflagged.
            If dt.Columns.Contains("PUMPINGID") Then
                If Not IsDBNull(DataRow("PUMPINGID", DRV)) Then
                    pc.pumpingid = CInt(CLng(DataRow("PUMPINGID", DRV)))
                    pc.pumpingidSpecified = True
                End If
            End If

            If dt.Columns.Contains("PUMPINGNO") Then
                If Not IsDBNull(DataRow("PUMPINGNO", DRV)) Then
                    pc.pumpingno = CInt(CLng(DataRow("PUMPINGNO", DRV)))
                    pc.pumpingnoSpecified = True
                End If
            End If

            If dt.Columns.Contains("GUID") Then
                If Not IsDBNull(DataRow("GUID", DRV)) Then
                    pc.guid = DataRow("GUID", DRV).ToString
                End If
            End If

            If dt.Columns.Contains("RECOVERYID") Then
                If Not IsDBNull(DataRow("RECOVERYID", DRV)) Then
                    pc.recoveryid = CInt(CLng(DataRow("RECOVERYID", DRV)))
                    pc.recoveryidSpecified = True
                End If
            End If

            If dt.Columns.Contains("RECOVERYNO") Then
                If Not IsDBNull(DataRow("RECOVERYNO", DRV)) Then
                    ' The recovery number and the time after pumping are assigned without
                    ' Specified flags. A null leaves them at 0, which looks the same as a stored
                    ' 0.
                    pc.recoveryno = CInt(CLng(DataRow("RECOVERYNO", DRV)))
                End If
            End If

            If dt.Columns.Contains("TIMEAFTPUM") Then
                If Not IsDBNull(DataRow("TIMEAFTPUM", DRV)) Then
                    ' CLng rounds a fractional time to the nearest whole value, half to even (30.5
                    ' becomes 30), before the Int32 narrowing.
                    pc.timeaftpum = CInt(CLng(DataRow("TIMEAFTPUM", DRV)))
                End If
            End If

            If dt.Columns.Contains("WATERLEVEL") Then
                If Not IsDBNull(DataRow("WATERLEVEL", DRV)) Then
                    ' The water level is flagged Specified only when non-null, and it passes
                    ' through Double before Decimal like the other measurements.
                    pc.waterlevel = CDec(CDbl(DataRow("WATERLEVEL", DRV)))
                    pc.waterlevelSpecified = True
                End If
            End If

            If dt.Columns.Contains("INSERTDATE") Then
                If Not IsDBNull(DataRow("INSERTDATE", DRV)) Then
                    pc.insertdate = CDate(DataRow("INSERTDATE", DRV))
                    pc.insertdateSpecified = True
                End If
            End If

            If dt.Columns.Contains("UPDATEDATE") Then
                If Not IsDBNull(DataRow("UPDATEDATE", DRV)) Then
                    pc.updatedate = CDate(DataRow("UPDATEDATE", DRV))
                    pc.updatedateSpecified = True
                End If
            End If

            If dt.Columns.Contains("INSERTUSER") Then
                If Not IsDBNull(DataRow("INSERTUSER", DRV)) Then
                    pc.insertuser = CStr(Trim(DataRow("INSERTUSER", DRV)))
                End If
            End If

            If dt.Columns.Contains("UPDATEUSER") Then
                If Not IsDBNull(DataRow("UPDATEUSER", DRV)) Then
                    pc.updateuser = CStr(Trim(DataRow("UPDATEUSER", DRV)))
                End If
            End If

            ' The borehole number is normalised only when the column was present and non-null, as
            ' in the other two readers.
            If pc.boreholeno <> "" Then
                pc.boreholeno = Utilities.Strings.GetDGUNr(pc.boreholeno)
            End If

            Return pc

        Catch ex As Exception
            ' As in the other readers, the exception detail is not kept and Nothing signals that
            ' the row could not be mapped.
            Return Nothing
        End Try

    End Function

End Class
