' Builds one grwchemsample object from one DataRow of a chemistry-sample table, field by field.
' Each column is read only when the class's DataTable has it and the row's value is not DBNull, so
' a table with fewer columns still works. Deleted rows are read from their original values.
' Whole-number, decimal and date fields also set a companion Specified flag when they receive a
' value. The borehole number is passed through Utilities.Strings.GetDGUNr at the end, and any
' exception makes the method return Nothing.
Option Compare Text
Option Strict Off
Option Explicit On

Partial Public Class dbJupiter3


    ''' <summary>
    ''' Returns a new grwchemsample filled from DataRow, or Nothing if any conversion or column read
    ''' throws. Column presence is checked against the class's DataTable member, not DataRow.Table.
    ''' A row from a table that lacks one of those columns therefore throws on access and ends up as
    ''' Nothing.
    ''' </summary>
    Public Function GrwchemsampleRead(ByVal DataRow As DataRow) As DBUtilities.PCJupiterXLProd.grwchemsample
        ' Starts from a fresh object, so any column that is missing or null leaves its property at
        ' the type default and its Specified flag False.
        Dim myObject As New DBUtilities.PCJupiterXLProd.grwchemsample
        ' Every read below passes this version, so one row is read consistently from a single
        ' version.
        Dim RowVersion As DataRowVersion
        Try
            ' A deleted row has no Current version, and reading it would throw; the Original
            ' values are the only ones still readable.
            If DataRow.RowState = DataRowState.Deleted Then
                RowVersion = DataRowVersion.Original
            Else
                RowVersion = DataRowVersion.Current
            End If
            ' The Contains guard lets the same method map a query that selects only some columns,
            ' such as a narrow SELECT, without throwing for the rest.
            If DataTable.Columns.Contains("GUID_BOREHOLE") Then
                ' Guid values are stored as their string form via ToString, so the object holds
                ' text rather than a Guid.
                If Not IsDBNull(DataRow("GUID_BOREHOLE", RowVersion)) Then myObject.guidBorehole = DataRow("GUID_BOREHOLE", RowVersion).ToString()
            End If
            If DataTable.Columns.Contains("BOREHOLEID") Then
                If Not IsDBNull(DataRow("BOREHOLEID", RowVersion)) Then
                    ' CLng throws InvalidCastException for non-numeric text, which the Catch turns
                    ' into a Nothing result for the whole row. The flag marks that the value was
                    ' really present, so a boreholeid of 0 can be told apart from an absent one.
                    myObject.boreholeid = CLng(DataRow("BOREHOLEID", RowVersion))
                    myObject.boreholeidSpecified = True
                End If
            End If
            If DataTable.Columns.Contains("BOREHOLENO") Then
                ' Assigned as the raw object under Option Strict Off, without Trim; the value is
                ' normalized later by GetDGUNr once all fields are read.
                If Not IsDBNull(DataRow("BOREHOLENO", RowVersion)) Then myObject.boreholeno = DataRow("BOREHOLENO", RowVersion)
            End If
            If DataTable.Columns.Contains("GUID_INTAKE") Then
                If Not IsDBNull(DataRow("GUID_INTAKE", RowVersion)) Then myObject.guidIntake = DataRow("GUID_INTAKE", RowVersion).ToString()
            End If
            If DataTable.Columns.Contains("INTAKEID") Then
                If Not IsDBNull(DataRow("INTAKEID", RowVersion)) Then
                    myObject.intakeid = CLng(DataRow("INTAKEID", RowVersion))
                    myObject.intakeidSpecified = True
                End If
            End If
            If DataTable.Columns.Contains("INTAKENO") Then
                If Not IsDBNull(DataRow("INTAKENO", RowVersion)) Then
                    ' CLng rounds fractional values to the nearest whole number, with halves going
                    ' to the even one. A stored 2.5 becomes 2 and 3.5 becomes 4.
                    myObject.intakeno = CLng(DataRow("INTAKENO", RowVersion))
                    myObject.intakenoSpecified = True
                End If
            End If
            If DataTable.Columns.Contains("GUID_OUTTAKE") Then
                If Not IsDBNull(DataRow("GUID_OUTTAKE", RowVersion)) Then myObject.guidOuttake = DataRow("GUID_OUTTAKE", RowVersion).ToString()
            End If
            If DataTable.Columns.Contains("OUTTAKEID") Then
                If Not IsDBNull(DataRow("OUTTAKEID", RowVersion)) Then
                    myObject.outtakeid = CLng(DataRow("OUTTAKEID", RowVersion))
                    myObject.outtakeidSpecified = True
                End If
            End If
            If DataTable.Columns.Contains("OUTTAKENO") Then
                If Not IsDBNull(DataRow("OUTTAKENO", RowVersion)) Then
                    myObject.outtakeno = CLng(DataRow("OUTTAKENO", RowVersion))
                    myObject.outtakenoSpecified = True
                End If
            End If
            ' Holds the sample's own GUID, while the GUID_ columns above hold the related
            ' borehole, intake and outtake keys.
            If DataTable.Columns.Contains("GUID") Then
                If Not IsDBNull(DataRow("GUID", RowVersion)) Then myObject.guid = DataRow("GUID", RowVersion).ToString()
            End If
            If DataTable.Columns.Contains("SAMPLEID") Then
                If Not IsDBNull(DataRow("SAMPLEID", RowVersion)) Then
                    ' SAMPLEID is set the same way as the other keys; a row with a null SAMPLEID
                    ' still produces an object, with sampleidSpecified left False.
                    myObject.sampleid = CLng(DataRow("SAMPLEID", RowVersion))
                    myObject.sampleidSpecified = True
                End If
            End If
            If DataTable.Columns.Contains("TOP") Then
                If Not IsDBNull(DataRow("TOP", RowVersion)) Then
                    ' CDbl keeps the depth as Double; both TOP and BOTTOM are copied as stored,
                    ' with no check that one lies above the other.
                    myObject.top = CDbl(DataRow("TOP", RowVersion))
                    myObject.topSpecified = True
                End If
            End If
            If DataTable.Columns.Contains("BOTTOM") Then
                If Not IsDBNull(DataRow("BOTTOM", RowVersion)) Then
                    myObject.bottom = CDbl(DataRow("BOTTOM", RowVersion))
                    myObject.bottomSpecified = True
                End If
            End If
            If DataTable.Columns.Contains("SAMPLEDATE") Then
                ' Unlike the other dates in this method, sampledate gets no Specified flag here,
                ' so its presence shows only through its value.
                If Not IsDBNull(DataRow("SAMPLEDATE", RowVersion)) Then myObject.sampledate = CDate(DataRow("SAMPLEDATE", RowVersion))
            End If
            If DataTable.Columns.Contains("PROJECT") Then
                ' Trim strips leading and trailing spaces and turns the object into a String. For
                ' example, "ABC   " becomes "ABC".
                If Not IsDBNull(DataRow("PROJECT", RowVersion)) Then myObject.project = Trim(DataRow("PROJECT", RowVersion))
            End If
            If DataTable.Columns.Contains("LABORATORY") Then
                If Not IsDBNull(DataRow("LABORATORY", RowVersion)) Then
                    myObject.laboratory = CLng(DataRow("LABORATORY", RowVersion))
                    myObject.laboratorySpecified = True
                End If
            End If
            ' The column name is matched exactly as spelled here, so a table spelling it
            ' differently leaves laboratoriyrefno empty.
            If DataTable.Columns.Contains("LABORATORIYREFNO") Then
                If Not IsDBNull(DataRow("LABORATORIYREFNO", RowVersion)) Then myObject.laboratoriyrefno = Trim(DataRow("LABORATORIYREFNO", RowVersion))
            End If
            If DataTable.Columns.Contains("PURPOSE") Then
                If Not IsDBNull(DataRow("PURPOSE", RowVersion)) Then
                    myObject.purpose = CLng(DataRow("PURPOSE", RowVersion))
                    myObject.purposeSpecified = True
                End If
            End If
            If DataTable.Columns.Contains("EXTENT") Then
                If Not IsDBNull(DataRow("EXTENT", RowVersion)) Then
                    myObject.extent = CLng(DataRow("EXTENT", RowVersion))
                    myObject.extentSpecified = True
                End If
            End If
            If DataTable.Columns.Contains("CAUSE") Then
                ' CAUSE is trimmed like the other free-text fields.
                If Not IsDBNull(DataRow("CAUSE", RowVersion)) Then myObject.cause = Trim(DataRow("CAUSE", RowVersion))
            End If
            If DataTable.Columns.Contains("SOURCETYPE") Then
                If Not IsDBNull(DataRow("SOURCETYPE", RowVersion)) Then
                    myObject.sourcetype = CLng(DataRow("SOURCETYPE", RowVersion))
                    myObject.sourcetypeSpecified = True
                End If
            End If
            If DataTable.Columns.Contains("WATERTYPE") Then
                If Not IsDBNull(DataRow("WATERTYPE", RowVersion)) Then
                    myObject.watertype = CLng(DataRow("WATERTYPE", RowVersion))
                    myObject.watertypeSpecified = True
                End If
            End If
            If DataTable.Columns.Contains("REMARK") Then
                ' REMARK is copied without Trim, so its surrounding whitespace is kept, unlike the
                ' other text fields.
                If Not IsDBNull(DataRow("REMARK", RowVersion)) Then myObject.remark = DataRow("REMARK", RowVersion)
            End If
            If DataTable.Columns.Contains("SAMPLELOCALITY") Then
                If Not IsDBNull(DataRow("SAMPLELOCALITY", RowVersion)) Then myObject.samplelocality = Trim(DataRow("SAMPLELOCALITY", RowVersion))
            End If

            If DataTable.Columns.Contains("SUMCATIONSCALCULATED") Then
                If Not IsDBNull(DataRow("SUMCATIONSCALCULATED", RowVersion)) Then
                    ' Both calculated sums are read as Double; their values are copied from the
                    ' row, not computed here.
                    myObject.sumcationscalculated = CDbl(DataRow("SUMCATIONSCALCULATED", RowVersion))
                    myObject.sumcationscalculatedSpecified = True
                End If
            End If
            If DataTable.Columns.Contains("SUMANOINSCALCULATED") Then
                If Not IsDBNull(DataRow("SUMANOINSCALCULATED", RowVersion)) Then
                    myObject.sumanoinscalculated = CDbl(DataRow("SUMANOINSCALCULATED", RowVersion))
                    myObject.sumanoinscalculatedSpecified = True
                End If
            End If
            If DataTable.Columns.Contains("PREPROCESSING") Then
                If Not IsDBNull(DataRow("PREPROCESSING", RowVersion)) Then
                    myObject.preprocessing = CLng(DataRow("PREPROCESSING", RowVersion))
                    myObject.preprocessingSpecified = True
                End If
            End If
            If DataTable.Columns.Contains("SAMPLEDBY") Then
                ' Text fields such as SAMPLEDBY go straight into the string property after
                ' trimming and carry no Specified flag.
                If Not IsDBNull(DataRow("SAMPLEDBY", RowVersion)) Then myObject.sampledby = Trim(DataRow("SAMPLEDBY", RowVersion))
            End If
            If DataTable.Columns.Contains("CLIENT") Then
                If Not IsDBNull(DataRow("CLIENT", RowVersion)) Then
                    myObject.client = CLng(DataRow("CLIENT", RowVersion))
                    myObject.clientSpecified = True
                End If
            End If
            If DataTable.Columns.Contains("CLIENTNAME") Then
                If Not IsDBNull(DataRow("CLIENTNAME", RowVersion)) Then myObject.clientname = Trim(DataRow("CLIENTNAME", RowVersion))
            End If
            If DataTable.Columns.Contains("SAMPLEREPORTDATE") Then
                If Not IsDBNull(DataRow("SAMPLEREPORTDATE", RowVersion)) Then
                    ' CDate accepts a DateTime column directly; a string column is parsed with the
                    ' current culture, and unparsable text throws and leads to Nothing.
                    myObject.samplereportdate = CDate(DataRow("SAMPLEREPORTDATE", RowVersion))
                    myObject.samplereportdateSpecified = True
                End If
            End If
            If DataTable.Columns.Contains("VALIDATEDBY") Then
                If Not IsDBNull(DataRow("VALIDATEDBY", RowVersion)) Then myObject.validatedby = Trim(DataRow("VALIDATEDBY", RowVersion))
            End If
            If DataTable.Columns.Contains("CLEANINGSTART") Then
                If Not IsDBNull(DataRow("CLEANINGSTART", RowVersion)) Then
                    ' The cleaning start and end dates are copied independently, with no check
                    ' that the end follows the start.
                    myObject.cleaningstart = CDate(DataRow("CLEANINGSTART", RowVersion))
                    myObject.cleaningstartSpecified = True
                End If
            End If
            If DataTable.Columns.Contains("CLEANINGEND") Then
                If Not IsDBNull(DataRow("CLEANINGEND", RowVersion)) Then
                    myObject.cleaningend = CDate(DataRow("CLEANINGEND", RowVersion))
                    myObject.cleaningendSpecified = True
                End If
            End If
            If DataTable.Columns.Contains("CLEANINGYIELD") Then
                If Not IsDBNull(DataRow("CLEANINGYIELD", RowVersion)) Then
                    myObject.cleaningyield = CDbl(DataRow("CLEANINGYIELD", RowVersion))
                    myObject.cleaningyieldSpecified = True
                End If
            End If
            If DataTable.Columns.Contains("PARTOFSAMPLEID") Then
                If Not IsDBNull(DataRow("PARTOFSAMPLEID", RowVersion)) Then
                    ' Links to another sample by id; only the number is copied, and the referenced
                    ' sample is not loaded.
                    myObject.partofsampleid = CLng(DataRow("PARTOFSAMPLEID", RowVersion))
                    myObject.partofsampleidSpecified = True
                End If
            End If
            If DataTable.Columns.Contains("AMOUNT") Then
                If Not IsDBNull(DataRow("AMOUNT", RowVersion)) Then
                    ' AMOUNT is read as Double and UNIT separately as a whole number; the two are
                    ' not combined here.
                    myObject.amount = CDbl(DataRow("AMOUNT", RowVersion))
                    myObject.amountSpecified = True
                End If
            End If
            If DataTable.Columns.Contains("RESAMPLESTATUS") Then
                If Not IsDBNull(DataRow("RESAMPLESTATUS", RowVersion)) Then
                    myObject.resamplestatus = CLng(DataRow("RESAMPLESTATUS", RowVersion))
                    myObject.resamplestatusSpecified = True
                End If
            End If
            If DataTable.Columns.Contains("UNIT") Then
                If Not IsDBNull(DataRow("UNIT", RowVersion)) Then
                    myObject.unit = CLng(DataRow("UNIT", RowVersion))
                    myObject.unitSpecified = True
                End If
            End If
            If DataTable.Columns.Contains("PREVIOUSSAMPLEID") Then
                If Not IsDBNull(DataRow("PREVIOUSSAMPLEID", RowVersion)) Then
                    ' The previous sample id is copied as a number only, in the same way as
                    ' PARTOFSAMPLEID.
                    myObject.previoussampleid = CLng(DataRow("PREVIOUSSAMPLEID", RowVersion))
                    myObject.previoussampleidSpecified = True
                End If
            End If
            If DataTable.Columns.Contains("QUALITYCONTROL") Then
                If Not IsDBNull(DataRow("QUALITYCONTROL", RowVersion)) Then
                    myObject.qualitycontrol = CLng(DataRow("QUALITYCONTROL", RowVersion))
                    myObject.qualitycontrolSpecified = True
                End If
            End If
            If DataTable.Columns.Contains("LABREFERENCENAME") Then
                If Not IsDBNull(DataRow("LABREFERENCENAME", RowVersion)) Then myObject.labreferencename = Trim(DataRow("LABREFERENCENAME", RowVersion))
            End If
            If DataTable.Columns.Contains("GUID_PROJECTPHASE") Then
                ' The project phase GUID and the numeric PROJECTPHASE are read independently, so
                ' either can be present without the other.
                If Not IsDBNull(DataRow("GUID_PROJECTPHASE", RowVersion)) Then myObject.guidProjectphase = DataRow("GUID_PROJECTPHASE", RowVersion).ToString()
            End If
            If DataTable.Columns.Contains("PROJECTPHASE") Then
                If Not IsDBNull(DataRow("PROJECTPHASE", RowVersion)) Then
                    myObject.projectphase = CLng(DataRow("PROJECTPHASE", RowVersion))
                    myObject.projectphaseSpecified = True
                End If
            End If
            If DataTable.Columns.Contains("LABORATORYRECEIVEDDATE") Then
                If Not IsDBNull(DataRow("LABORATORYRECEIVEDDATE", RowVersion)) Then
                    ' Like the other date fields with a flag, laboratoryreceiveddateSpecified is
                    ' set only after CDate succeeds. A failed conversion never leaves the flag
                    ' True.
                    myObject.laboratoryreceiveddate = CDate(DataRow("LABORATORYRECEIVEDDATE", RowVersion))
                    myObject.laboratoryreceiveddateSpecified = True
                End If
            End If
            If DataTable.Columns.Contains("SAMPLINGFIRM") Then
                If Not IsDBNull(DataRow("SAMPLINGFIRM", RowVersion)) Then
                    myObject.samplingfirm = CLng(DataRow("SAMPLINGFIRM", RowVersion))
                    myObject.samplingfirmSpecified = True
                End If
            End If
            If DataTable.Columns.Contains("SAMPLINGEQUIPMENT") Then
                If Not IsDBNull(DataRow("SAMPLINGEQUIPMENT", RowVersion)) Then
                    myObject.samplingequipment = CLng(DataRow("SAMPLINGEQUIPMENT", RowVersion))
                    myObject.samplingequipmentSpecified = True
                End If
            End If
            If DataTable.Columns.Contains("SAMPLESTATUS") Then
                If Not IsDBNull(DataRow("SAMPLESTATUS", RowVersion)) Then
                    ' Status and quality mark are copied as numbers; the user and date columns
                    ' that follow record the status change alongside them.
                    myObject.samplestatus = CLng(DataRow("SAMPLESTATUS", RowVersion))
                    myObject.samplestatusSpecified = True
                End If
            End If
            If DataTable.Columns.Contains("SAMPLEQUALITYMARK") Then
                If Not IsDBNull(DataRow("SAMPLEQUALITYMARK", RowVersion)) Then
                    myObject.samplequalitymark = CLng(DataRow("SAMPLEQUALITYMARK", RowVersion))
                    myObject.samplequalitymarkSpecified = True
                End If
            End If
            If DataTable.Columns.Contains("SAMPLESTATUSUSER") Then
                ' SAMPLESTATUSUSER is trimmed like the other user-name columns.
                If Not IsDBNull(DataRow("SAMPLESTATUSUSER", RowVersion)) Then myObject.samplestatususer = Trim(DataRow("SAMPLESTATUSUSER", RowVersion))
            End If
            If DataTable.Columns.Contains("SAMPLESTATUSDATE") Then
                If Not IsDBNull(DataRow("SAMPLESTATUSDATE", RowVersion)) Then
                    myObject.samplestatusdate = CDate(DataRow("SAMPLESTATUSDATE", RowVersion))
                    myObject.samplestatusdateSpecified = True
                End If
            End If
            If DataTable.Columns.Contains("DATAOWNER") Then
                If Not IsDBNull(DataRow("DATAOWNER", RowVersion)) Then myObject.dataowner = Trim(DataRow("DATAOWNER", RowVersion))
            End If
            If DataTable.Columns.Contains("INSERTDATE") Then
                If Not IsDBNull(DataRow("INSERTDATE", RowVersion)) Then
                    ' The insert and update stamps are copied from the row as they are and are not
                    ' refreshed here.
                    myObject.insertdate = CDate(DataRow("INSERTDATE", RowVersion))
                    myObject.insertdateSpecified = True
                End If
            End If
            If DataTable.Columns.Contains("UPDATEDATE") Then
                If Not IsDBNull(DataRow("UPDATEDATE", RowVersion)) Then
                    myObject.updatedate = CDate(DataRow("UPDATEDATE", RowVersion))
                    myObject.updatedateSpecified = True
                End If
            End If
            If DataTable.Columns.Contains("INSERTUSER") Then
                ' INSERTUSER and UPDATEUSER are trimmed text with no Specified flag.
                If Not IsDBNull(DataRow("INSERTUSER", RowVersion)) Then myObject.insertuser = Trim(DataRow("INSERTUSER", RowVersion))
            End If
            If DataTable.Columns.Contains("UPDATEUSER") Then
                If Not IsDBNull(DataRow("UPDATEUSER", RowVersion)) Then myObject.updateuser = Trim(DataRow("UPDATEUSER", RowVersion))
            End If

            ' In Visual Basic, Nothing compares equal to "", so this skips normalization both when
            ' BOREHOLENO was absent or null and when it held an empty string. Only a real number
            ' reaches GetDGUNr.
            If myObject.boreholeno <> "" Then
                ' Runs after all fields are set, so the stored boreholeno is the value returned by
                ' GetDGUNr rather than the raw column text.
                myObject.boreholeno = Utilities.Strings.GetDGUNr(myObject.boreholeno)
            End If
            ' Fields without a matching column or with a null value keep their defaults, and their
            ' Specified flags are still False.
            Return myObject
        Catch ex As System.Exception
            ' The exception is discarded and any partly filled object is dropped, so callers must
            ' check for Nothing.
            Return Nothing
        End Try

    End Function
End Class
