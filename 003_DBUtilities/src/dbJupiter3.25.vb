' Converts DataRow objects into the PCJupiterXLProd record types borecatchcond,
' drwplantcompanytype, drwplantintake and intakecatchment for transfer to mobile devices. Each
' Read function follows the same path. It picks the row version to read, then copies every column
' that exists in the class's DataTable and holds a non-null value into the matching field. For
' value-type fields it also sets the companion Specified flag, and then it returns the object. Two
' of the functions finish by passing the borehole number through GetDGUNr. Any exception during
' conversion makes the function return Nothing rather than a partly filled object, so callers must
' test for Nothing.
Option Compare Text

Imports System.Data.SqlClient
Imports Utilities
Imports LogUtilities.LogFile

Partial Public Class dbJupiter3

#Region " *** Jupiter ReadRecord-Functions for data transfer to mobile devices *** "

    ''' <summary>
    ''' Builds a borecatchcond from one row. The Contains tests check the class-level DataTable
    ''' while the values come from the row itself, so the row must belong to a table with the same
    ''' columns. A Nothing row fails on RowState inside the Try and also yields Nothing.
    ''' </summary>
    Public Function BorecatchcondRead(ByVal DataRow As DataRow) As PCJupiterXLProd.borecatchcond
        Dim oBorecatchcond As New PCJupiterXLProd.borecatchcond
        Try
            Dim rowVersion As DataRowVersion
            ' Reading the Current version of a deleted row throws, so deleted rows are read from
            ' Original. This way a deleted row still yields its last committed values, including
            ' its GUID and ids.
            If DataRow.RowState = DataRowState.Deleted Then
                rowVersion = DataRowVersion.Original
            Else
                rowVersion = DataRowVersion.Current
            End If

            ' Each column is optional. If DataTable lacks the column or the value is DBNull, the
            ' field keeps its default: Nothing for strings, and 0 or the empty date for value
            ' types. ToString gives the text form whether the column holds a Guid or a string.
            If DataTable.Columns.Contains("GUID_CATCHPERM") AndAlso Not IsDBNull(DataRow("GUID_CATCHPERM", rowVersion)) Then
                oBorecatchcond.guidCatchperm = DataRow("GUID_CATCHPERM", rowVersion).ToString
            End If

            If DataTable.Columns.Contains("PERMISSIONID") AndAlso Not IsDBNull(DataRow("PERMISSIONID", rowVersion)) Then
                ' CLng rounds fractions to the nearest even integer, so 2.5 becomes 2 and 3.5
                ' becomes 4. It throws on non-numeric text or on values outside the Long range,
                ' and that ends in the Catch, which returns Nothing.
                oBorecatchcond.permissionid = CLng(DataRow("PERMISSIONID", rowVersion))
                ' The flag is set only beside a value actually read, so a real permission id of 0
                ' can be told apart from a missing one, whose field also holds 0.
                oBorecatchcond.permissionidSpecified = True
            End If

            If DataTable.Columns.Contains("GUID_BOREHOLE") AndAlso Not IsDBNull(DataRow("GUID_BOREHOLE", rowVersion)) Then
                oBorecatchcond.guidBorehole = DataRow("GUID_BOREHOLE", rowVersion).ToString
            End If

            If DataTable.Columns.Contains("BOREHOLEID") AndAlso Not IsDBNull(DataRow("BOREHOLEID", rowVersion)) Then
                oBorecatchcond.boreholeid = CLng(DataRow("BOREHOLEID", rowVersion))
                oBorecatchcond.boreholeidSpecified = True
            End If

            If DataTable.Columns.Contains("BOREHOLENO") AndAlso Not IsDBNull(DataRow("BOREHOLENO", rowVersion)) Then
                ' The borehole number is copied without trimming here. It is passed through
                ' GetDGUNr at the end of the function, once all other columns are read.
                oBorecatchcond.boreholeno = CStr(DataRow("BOREHOLENO", rowVersion))
            End If

            If DataTable.Columns.Contains("GUID") AndAlso Not IsDBNull(DataRow("GUID", rowVersion)) Then
                oBorecatchcond.guid = DataRow("GUID", rowVersion).ToString
            End If

            If DataTable.Columns.Contains("PERMISSIONNO") AndAlso Not IsDBNull(DataRow("PERMISSIONNO", rowVersion)) Then
                oBorecatchcond.permissionno = CLng(DataRow("PERMISSIONNO", rowVersion))
                oBorecatchcond.permissionnoSpecified = True
            End If

            If DataTable.Columns.Contains("ADMINISTRATORID") AndAlso Not IsDBNull(DataRow("ADMINISTRATORID", rowVersion)) Then
                oBorecatchcond.administratorid = CLng(DataRow("ADMINISTRATORID", rowVersion))
                oBorecatchcond.administratoridSpecified = True
            End If

            If DataTable.Columns.Contains("AMOUNTPERHOUR") AndAlso Not IsDBNull(DataRow("AMOUNTPERHOUR", rowVersion)) Then
                ' AMOUNTPERHOUR keeps its fraction as a Double, while AMOUNTPERYEAR below goes
                ' through CLng, so a yearly amount of 1200.6 arrives as 1201.
                oBorecatchcond.amountperhour = CDbl(DataRow("AMOUNTPERHOUR", rowVersion))
                oBorecatchcond.amountperhourSpecified = True
            End If

            If DataTable.Columns.Contains("AMOUNTPERYEAR") AndAlso Not IsDBNull(DataRow("AMOUNTPERYEAR", rowVersion)) Then
                oBorecatchcond.amountperyear = CLng(DataRow("AMOUNTPERYEAR", rowVersion))
                oBorecatchcond.amountperyearSpecified = True
            End If

            If DataTable.Columns.Contains("STARTDATE") AndAlso Not IsDBNull(DataRow("STARTDATE", rowVersion)) Then
                ' CDate takes a DateTime column value as it is. A string that is not a valid date
                ' throws, and the whole record then becomes Nothing.
                oBorecatchcond.startdate = CDate(DataRow("STARTDATE", rowVersion))
                oBorecatchcond.startdateSpecified = True
            End If

            If DataTable.Columns.Contains("ENDDATE") AndAlso Not IsDBNull(DataRow("ENDDATE", rowVersion)) Then
                oBorecatchcond.enddate = CDate(DataRow("ENDDATE", rowVersion))
                oBorecatchcond.enddateSpecified = True
            End If

            If DataTable.Columns.Contains("REMARK") AndAlso Not IsDBNull(DataRow("REMARK", rowVersion)) Then
                ' REMARK and EXTENDEDCONDITIONS are copied as stored, keeping any leading or
                ' trailing spaces. Short text fields such as SOUNDINGFREQUENCY, REDUCTIONCAUSE and
                ' ANALYSEPROGRAM are trimmed instead.
                oBorecatchcond.remark = CStr(DataRow("REMARK", rowVersion))
            End If

            If DataTable.Columns.Contains("MAXDEPRESSION") AndAlso Not IsDBNull(DataRow("MAXDEPRESSION", rowVersion)) Then
                oBorecatchcond.maxdepression = CDbl(DataRow("MAXDEPRESSION", rowVersion))
                oBorecatchcond.maxdepressionSpecified = True
            End If

            If DataTable.Columns.Contains("SOUNDINGFREQUENCY") AndAlso Not IsDBNull(DataRow("SOUNDINGFREQUENCY", rowVersion)) Then
                ' Trim strips padding at both ends, so a stored value of "M   " is sent as "M".
                oBorecatchcond.soundingfrequency = Trim(CStr(DataRow("SOUNDINGFREQUENCY", rowVersion)))
            End If

            If DataTable.Columns.Contains("EXTENDEDCONDITIONS") AndAlso Not IsDBNull(DataRow("EXTENDEDCONDITIONS", rowVersion)) Then
                oBorecatchcond.extendedconditions = CStr(DataRow("EXTENDEDCONDITIONS", rowVersion))
            End If

            If DataTable.Columns.Contains("REDUCTIONCAUSE") AndAlso Not IsDBNull(DataRow("REDUCTIONCAUSE", rowVersion)) Then
                oBorecatchcond.reductioncause = Trim(CStr(DataRow("REDUCTIONCAUSE", rowVersion)))
            End If

            If DataTable.Columns.Contains("NUMBERSAMPLEYEAR") AndAlso Not IsDBNull(DataRow("NUMBERSAMPLEYEAR", rowVersion)) Then
                oBorecatchcond.numbersampleyear = CLng(DataRow("NUMBERSAMPLEYEAR", rowVersion))
                oBorecatchcond.numbersampleyearSpecified = True
            End If

            If DataTable.Columns.Contains("ANALYSEPROGRAM") AndAlso Not IsDBNull(DataRow("ANALYSEPROGRAM", rowVersion)) Then
                oBorecatchcond.analyseprogram = Trim(CStr(DataRow("ANALYSEPROGRAM", rowVersion)))
            End If

            ' The four audit columns INSERTDATE, UPDATEDATE, INSERTUSER and UPDATEUSER are read
            ' the same way in all four functions: dates with a Specified flag, user names trimmed.
            If DataTable.Columns.Contains("INSERTDATE") AndAlso Not IsDBNull(DataRow("INSERTDATE", rowVersion)) Then
                oBorecatchcond.insertdate = CDate(DataRow("INSERTDATE", rowVersion))
                oBorecatchcond.insertdateSpecified = True
            End If

            If DataTable.Columns.Contains("UPDATEDATE") AndAlso Not IsDBNull(DataRow("UPDATEDATE", rowVersion)) Then
                oBorecatchcond.updatedate = CDate(DataRow("UPDATEDATE", rowVersion))
                oBorecatchcond.updatedateSpecified = True
            End If

            If DataTable.Columns.Contains("INSERTUSER") AndAlso Not IsDBNull(DataRow("INSERTUSER", rowVersion)) Then
                oBorecatchcond.insertuser = Trim(CStr(DataRow("INSERTUSER", rowVersion)))
            End If

            If DataTable.Columns.Contains("UPDATEUSER") AndAlso Not IsDBNull(DataRow("UPDATEUSER", rowVersion)) Then
                oBorecatchcond.updateuser = Trim(CStr(DataRow("UPDATEUSER", rowVersion)))
            End If

            ' With VB string comparison an unset boreholeno (Nothing) counts as equal to "", so
            ' GetDGUNr is called only when the column held a non-empty value. Its result replaces
            ' the copied number.
            If oBorecatchcond.boreholeno <> "" Then
                oBorecatchcond.boreholeno = GetDGUNr(oBorecatchcond.boreholeno)
            End If

            ' Reached only when every conversion above and the GetDGUNr call have succeeded.
            Return oBorecatchcond

        Catch ex As Exception
            ' Any failure is swallowed here without rethrow or logging, and the caller gets
            ' Nothing. Causes include a column that DataTable has but the row's table lacks, a bad
            ' cast, an overflow, or an error from GetDGUNr.
            Return Nothing
        End Try

    End Function

    ''' <summary>
    ''' Same column-by-column pattern as BorecatchcondRead, applied to drwplantcompanytype. There is
    ''' no borehole number, so the object is returned exactly as read, with no GetDGUNr step.
    ''' </summary>
    Public Function DrwplantcompanytypeRead(ByVal DataRow As DataRow) As PCJupiterXLProd.drwplantcompanytype
        Dim oDrwplantcompanytype As New PCJupiterXLProd.drwplantcompanytype
        Try
            Dim rowVersion As DataRowVersion
            ' Same row-version rule: a deleted row is read from its Original values so that
            ' reading does not throw.
            If DataRow.RowState = DataRowState.Deleted Then
                rowVersion = DataRowVersion.Original
            Else
                rowVersion = DataRowVersion.Current
            End If

            ' The plant is carried both as GUID text here and as the numeric PLANTID below. Each
            ' of the two is copied only if present.
            If DataTable.Columns.Contains("GUID_DRWPLANT") AndAlso Not IsDBNull(DataRow("GUID_DRWPLANT", rowVersion)) Then
                oDrwplantcompanytype.guidDrwplant = DataRow("GUID_DRWPLANT", rowVersion).ToString
            End If

            If DataTable.Columns.Contains("PLANTID") AndAlso Not IsDBNull(DataRow("PLANTID", rowVersion)) Then
                oDrwplantcompanytype.plantid = CLng(DataRow("PLANTID", rowVersion))
                oDrwplantcompanytype.plantidSpecified = True
            End If

            If DataTable.Columns.Contains("GUID") AndAlso Not IsDBNull(DataRow("GUID", rowVersion)) Then
                oDrwplantcompanytype.guid = DataRow("GUID", rowVersion).ToString
            End If

            If DataTable.Columns.Contains("COMPANYTYPENO") AndAlso Not IsDBNull(DataRow("COMPANYTYPENO", rowVersion)) Then
                ' The numeric COMPANYTYPENO gets a Specified flag, while the COMPANYTYPE text
                ' below is trimmed and has none, because Nothing already marks it as absent.
                oDrwplantcompanytype.companytypeno = CLng(DataRow("COMPANYTYPENO", rowVersion))
                oDrwplantcompanytype.companytypenoSpecified = True
            End If

            If DataTable.Columns.Contains("COMPANYTYPE") AndAlso Not IsDBNull(DataRow("COMPANYTYPE", rowVersion)) Then
                oDrwplantcompanytype.companytype = Trim(CStr(DataRow("COMPANYTYPE", rowVersion)))
            End If

            If DataTable.Columns.Contains("INSERTDATE") AndAlso Not IsDBNull(DataRow("INSERTDATE", rowVersion)) Then
                oDrwplantcompanytype.insertdate = CDate(DataRow("INSERTDATE", rowVersion))
                oDrwplantcompanytype.insertdateSpecified = True
            End If

            If DataTable.Columns.Contains("INSERTUSER") AndAlso Not IsDBNull(DataRow("INSERTUSER", rowVersion)) Then
                oDrwplantcompanytype.insertuser = Trim(CStr(DataRow("INSERTUSER", rowVersion)))
            End If

            If DataTable.Columns.Contains("UPDATEDATE") AndAlso Not IsDBNull(DataRow("UPDATEDATE", rowVersion)) Then
                oDrwplantcompanytype.updatedate = CDate(DataRow("UPDATEDATE", rowVersion))
                oDrwplantcompanytype.updatedateSpecified = True
            End If

            If DataTable.Columns.Contains("UPDATEUSER") AndAlso Not IsDBNull(DataRow("UPDATEUSER", rowVersion)) Then
                oDrwplantcompanytype.updateuser = Trim(CStr(DataRow("UPDATEUSER", rowVersion)))
            End If

            ' Reached only if every cast succeeded; otherwise the Catch returns Nothing.
            Return oDrwplantcompanytype

        Catch ex As Exception
            Return Nothing
        End Try

    End Function

    ''' <summary>
    ''' Builds a drwplantintake from one row with the same rules. It copies GUID and numeric ids for
    ''' the plant, the intake and the borehole, then normalises the borehole number through
    ''' GetDGUNr, as BorecatchcondRead does.
    ''' </summary>
    Public Function DrwplantintakeRead(ByVal DataRow As DataRow) As PCJupiterXLProd.drwplantintake
        Dim oDrwplantintake As New PCJupiterXLProd.drwplantintake
        Try
            Dim rowVersion As DataRowVersion
            ' Deleted rows are read from Original because their Current version cannot be read.
            If DataRow.RowState = DataRowState.Deleted Then
                rowVersion = DataRowVersion.Original
            Else
                rowVersion = DataRowVersion.Current
            End If

            If DataTable.Columns.Contains("GUID_DRWPLANT") AndAlso Not IsDBNull(DataRow("GUID_DRWPLANT", rowVersion)) Then
                oDrwplantintake.guidDrwplant = DataRow("GUID_DRWPLANT", rowVersion).ToString
            End If

            If DataTable.Columns.Contains("PLANTID") AndAlso Not IsDBNull(DataRow("PLANTID", rowVersion)) Then
                oDrwplantintake.plantid = CLng(DataRow("PLANTID", rowVersion))
                oDrwplantintake.plantidSpecified = True
            End If

            If DataTable.Columns.Contains("GUID") AndAlso Not IsDBNull(DataRow("GUID", rowVersion)) Then
                oDrwplantintake.guid = DataRow("GUID", rowVersion).ToString
            End If

            If DataTable.Columns.Contains("INTAKEPLANTID") AndAlso Not IsDBNull(DataRow("INTAKEPLANTID", rowVersion)) Then
                ' INTAKEPLANTID, BOREHOLEID, INTAKEID, INTAKENO and INTAKEUSAGE all go through
                ' CLng with a Specified flag. A value of 0 therefore reaches the object only when
                ' the column actually held 0.
                oDrwplantintake.intakeplantid = CLng(DataRow("INTAKEPLANTID", rowVersion))
                oDrwplantintake.intakeplantidSpecified = True
            End If

            If DataTable.Columns.Contains("GUID_INTAKE") AndAlso Not IsDBNull(DataRow("GUID_INTAKE", rowVersion)) Then
                ' GUID_INTAKE uses ToString rather than CStr, so it works for both Guid and string
                ' column types.
                oDrwplantintake.guidIntake = DataRow("GUID_INTAKE", rowVersion).ToString
            End If

            If DataTable.Columns.Contains("BOREHOLEID") AndAlso Not IsDBNull(DataRow("BOREHOLEID", rowVersion)) Then
                oDrwplantintake.boreholeid = CLng(DataRow("BOREHOLEID", rowVersion))
                oDrwplantintake.boreholeidSpecified = True
            End If

            If DataTable.Columns.Contains("BOREHOLENO") AndAlso Not IsDBNull(DataRow("BOREHOLENO", rowVersion)) Then
                ' Copied without trimming. It is passed through GetDGUNr after all columns have
                ' been read.
                oDrwplantintake.boreholeno = CStr(DataRow("BOREHOLENO", rowVersion))
            End If

            If DataTable.Columns.Contains("INTAKEID") AndAlso Not IsDBNull(DataRow("INTAKEID", rowVersion)) Then
                oDrwplantintake.intakeid = CLng(DataRow("INTAKEID", rowVersion))
                oDrwplantintake.intakeidSpecified = True
            End If

            If DataTable.Columns.Contains("INTAKENO") AndAlso Not IsDBNull(DataRow("INTAKENO", rowVersion)) Then
                oDrwplantintake.intakeno = CLng(DataRow("INTAKENO", rowVersion))
                oDrwplantintake.intakenoSpecified = True
            End If

            If DataTable.Columns.Contains("STARTDATE") AndAlso Not IsDBNull(DataRow("STARTDATE", rowVersion)) Then
                ' STARTDATE and ENDDATE each set their own flag, so an intake with only a start
                ' date has enddateSpecified left False.
                oDrwplantintake.startdate = CDate(DataRow("STARTDATE", rowVersion))
                oDrwplantintake.startdateSpecified = True
            End If

            If DataTable.Columns.Contains("ENDDATE") AndAlso Not IsDBNull(DataRow("ENDDATE", rowVersion)) Then
                oDrwplantintake.enddate = CDate(DataRow("ENDDATE", rowVersion))
                oDrwplantintake.enddateSpecified = True
            End If

            If DataTable.Columns.Contains("INTAKEUSAGE") AndAlso Not IsDBNull(DataRow("INTAKEUSAGE", rowVersion)) Then
                oDrwplantintake.intakeusage = CLng(DataRow("INTAKEUSAGE", rowVersion))
                oDrwplantintake.intakeusageSpecified = True
            End If

            If DataTable.Columns.Contains("INSERTDATE") AndAlso Not IsDBNull(DataRow("INSERTDATE", rowVersion)) Then
                oDrwplantintake.insertdate = CDate(DataRow("INSERTDATE", rowVersion))
                oDrwplantintake.insertdateSpecified = True
            End If

            If DataTable.Columns.Contains("UPDATEDATE") AndAlso Not IsDBNull(DataRow("UPDATEDATE", rowVersion)) Then
                oDrwplantintake.updatedate = CDate(DataRow("UPDATEDATE", rowVersion))
                oDrwplantintake.updatedateSpecified = True
            End If

            If DataTable.Columns.Contains("INSERTUSER") AndAlso Not IsDBNull(DataRow("INSERTUSER", rowVersion)) Then
                oDrwplantintake.insertuser = Trim(CStr(DataRow("INSERTUSER", rowVersion)))
            End If

            If DataTable.Columns.Contains("UPDATEUSER") AndAlso Not IsDBNull(DataRow("UPDATEUSER", rowVersion)) Then
                oDrwplantintake.updateuser = Trim(CStr(DataRow("UPDATEUSER", rowVersion)))
            End If

            ' Skipped when boreholeno is Nothing or empty, because Nothing compares equal to "" in
            ' VB. Otherwise the GetDGUNr result replaces the copied number, and an exception from
            ' GetDGUNr makes the function return Nothing.
            If oDrwplantintake.boreholeno <> "" Then
                oDrwplantintake.boreholeno = GetDGUNr(oDrwplantintake.boreholeno)
            End If

            Return oDrwplantintake

        Catch ex As Exception
            ' Discards the partly built object on any exception, so callers never see
            ' half-converted rows.
            Return Nothing
        End Try

    End Function

    ''' <summary>
    ''' Builds an intakecatchment from one row with the same column rules. It has no borehole
    ''' number, so no GetDGUNr step runs before the object is returned.
    ''' </summary>
    Public Function IntakecatchmentRead(ByVal DataRow As DataRow) As PCJupiterXLProd.intakecatchment
        Dim oIntakecatchment As New PCJupiterXLProd.intakecatchment
        Try
            Dim rowVersion As DataRowVersion
            ' Same rule as above: read Original for deleted rows to avoid the exception on
            ' Current.
            If DataRow.RowState = DataRowState.Deleted Then
                rowVersion = DataRowVersion.Original
            Else
                rowVersion = DataRowVersion.Current
            End If

            ' GUID_DRWPLANTINTAKE is copied as text, and INTAKEPLANTID below as a Long with its
            ' flag. Either one can be absent independently of the other.
            If DataTable.Columns.Contains("GUID_DRWPLANTINTAKE") AndAlso Not IsDBNull(DataRow("GUID_DRWPLANTINTAKE", rowVersion)) Then
                oIntakecatchment.guidDrwplantintake = DataRow("GUID_DRWPLANTINTAKE", rowVersion).ToString
            End If

            If DataTable.Columns.Contains("INTAKEPLANTID") AndAlso Not IsDBNull(DataRow("INTAKEPLANTID", rowVersion)) Then
                oIntakecatchment.intakeplantid = CLng(DataRow("INTAKEPLANTID", rowVersion))
                oIntakecatchment.intakeplantidSpecified = True
            End If

            If DataTable.Columns.Contains("GUID") AndAlso Not IsDBNull(DataRow("GUID", rowVersion)) Then
                oIntakecatchment.guid = DataRow("GUID", rowVersion).ToString
            End If

            If DataTable.Columns.Contains("STARTDATE") AndAlso Not IsDBNull(DataRow("STARTDATE", rowVersion)) Then
                ' Only the date is assigned for STARTDATE and for ENDDATE below. No Specified flag
                ' is set for them, unlike the date fields in the other three functions.
                oIntakecatchment.startdate = CDate(DataRow("STARTDATE", rowVersion))
            End If

            If DataTable.Columns.Contains("ATTRIBUTE") AndAlso Not IsDBNull(DataRow("ATTRIBUTE", rowVersion)) Then
                ' ATTRIBUTE is trimmed, so surrounding spaces are dropped before transfer.
                oIntakecatchment.attribute = Trim(CStr(DataRow("ATTRIBUTE", rowVersion)))
            End If

            If DataTable.Columns.Contains("ENDDATE") AndAlso Not IsDBNull(DataRow("ENDDATE", rowVersion)) Then
                oIntakecatchment.enddate = CDate(DataRow("ENDDATE", rowVersion))
            End If

            If DataTable.Columns.Contains("VOLUME") AndAlso Not IsDBNull(DataRow("VOLUME", rowVersion)) Then
                ' VOLUME goes through CLng, so fractional volumes are rounded to even: 10.5
                ' becomes 10 and 11.5 becomes 12.
                oIntakecatchment.volume = CLng(DataRow("VOLUME", rowVersion))
                oIntakecatchment.volumeSpecified = True
            End If

            If DataTable.Columns.Contains("METHOD") AndAlso Not IsDBNull(DataRow("METHOD", rowVersion)) Then
                ' METHOD and FLOWMETER are read as Long with flags. Non-numeric content throws,
                ' and the record becomes Nothing.
                oIntakecatchment.method = CLng(DataRow("METHOD", rowVersion))
                oIntakecatchment.methodSpecified = True
            End If

            If DataTable.Columns.Contains("FLOWMETER") AndAlso Not IsDBNull(DataRow("FLOWMETER", rowVersion)) Then
                oIntakecatchment.flowmeter = CLng(DataRow("FLOWMETER", rowVersion))
                oIntakecatchment.flowmeterSpecified = True
            End If

            If DataTable.Columns.Contains("FLOWMETERSTART") AndAlso Not IsDBNull(DataRow("FLOWMETERSTART", rowVersion)) Then
                ' FLOWMETERSTART and CONVERSIONFACTOR stay Double, so a conversion factor of 0.001
                ' keeps its precision rather than rounding to 0.
                oIntakecatchment.flowmeterstart = CDbl(DataRow("FLOWMETERSTART", rowVersion))
                oIntakecatchment.flowmeterstartSpecified = True
            End If

            If DataTable.Columns.Contains("CONVERSIONFACTOR") AndAlso Not IsDBNull(DataRow("CONVERSIONFACTOR", rowVersion)) Then
                oIntakecatchment.conversionfactor = CDbl(DataRow("CONVERSIONFACTOR", rowVersion))
                oIntakecatchment.conversionfactorSpecified = True
            End If

            If DataTable.Columns.Contains("REMARK") AndAlso Not IsDBNull(DataRow("REMARK", rowVersion)) Then
                ' REMARK is kept untrimmed, as in BorecatchcondRead.
                oIntakecatchment.remark = CStr(DataRow("REMARK", rowVersion))
            End If

            If DataTable.Columns.Contains("INSERTDATE") AndAlso Not IsDBNull(DataRow("INSERTDATE", rowVersion)) Then
                oIntakecatchment.insertdate = CDate(DataRow("INSERTDATE", rowVersion))
                oIntakecatchment.insertdateSpecified = True
            End If

            If DataTable.Columns.Contains("UPDATEDATE") AndAlso Not IsDBNull(DataRow("UPDATEDATE", rowVersion)) Then
                oIntakecatchment.updatedate = CDate(DataRow("UPDATEDATE", rowVersion))
                oIntakecatchment.updatedateSpecified = True
            End If

            If DataTable.Columns.Contains("INSERTUSER") AndAlso Not IsDBNull(DataRow("INSERTUSER", rowVersion)) Then
                oIntakecatchment.insertuser = Trim(CStr(DataRow("INSERTUSER", rowVersion)))
            End If

            If DataTable.Columns.Contains("UPDATEUSER") AndAlso Not IsDBNull(DataRow("UPDATEUSER", rowVersion)) Then
                oIntakecatchment.updateuser = Trim(CStr(DataRow("UPDATEUSER", rowVersion)))
            End If

            ' Returned only when all casts succeeded; a single bad column value discards the whole
            ' record.
            Return oIntakecatchment

        Catch ex As Exception
            ' The exception is neither logged nor rethrown here, so the caller learns of the
            ' failure only through the Nothing result.
            Return Nothing
        End Try

    End Function

#End Region

End Class
