' Converts one ADO.NET DataRow into a PCJupiterXLProd.grwairsample object, one column at a time.
' For each known column, a value is copied only when the column exists in the row's table and is
' not DBNull, so rows from partial selects are still accepted. Numeric and date fields set a
' matching ...Specified flag, while string fields are assigned directly, some of them trimmed. The
' borehole number is normalised through Utilities.Strings.GetDGUNr after all columns are read. Any
' exception during conversion is swallowed, and the caller gets Nothing instead of a partly filled
' object.
Option Compare Text
Imports LogUtilities.LogEntries

Partial Public Class dbJupiter3

#Region "GrwairsampleRead"
    ''' <summary>
    ''' Builds the object from whichever of the listed columns the row's table actually has. A
    ''' column that is missing or DBNull leaves its property at the type default, and its
    ''' ...Specified flag stays False. The result depends only on the row, so the same row always
    ''' maps to the same values. Callers must be ready for Nothing, because every conversion error
    ''' is caught at the end rather than passed up.
    ''' </summary>
    Public Function GrwairsampleRead(ByVal DataRow As DataRow) As PCJupiterXLProd.grwairsample
        ' The table is needed only for its column schema. Each field is guarded by
        ' Columns.Contains, so a select without, for example, the weather columns still maps the
        ' rest.
        Dim DataTable As DataTable = DataRow.Table
        ' Created before the Try so that every guarded block fills the same instance. Properties
        ' whose column is absent keep their defaults.
        Dim oGrwairsample As New PCJupiterXLProd.grwairsample
        Try
            ' One row version is chosen up front and used for every read below, so all values come
            ' from the same snapshot of the row.
            Dim RowVersion As Data.DataRowVersion
            ' ADO.NET throws when the Current version of a deleted row is read. For a row marked
            ' Deleted, the Original version still holds the values it had when it was last
            ' accepted, so the object can still describe what is being removed.
            If DataRow.RowState = DataRowState.Deleted Then
                RowVersion = DataRowVersion.Original
            Else
                ' Added, Modified and Unchanged rows are read as they stand now, so pending edits
                ' show up in the object.
                RowVersion = DataRowVersion.Current
            End If
            'CHAR,Version.getinfo
            If DataTable.Columns.Contains("GUID_BOREHOLE") AndAlso Not IsDBNull(DataRow("GUID_BOREHOLE", RowVersion)) Then
                ' ToString turns the value into text whether the column holds a string or a
                ' System.Guid, so both column types map to the same string property.
                oGrwairsample.guidBorehole = DataRow("GUID_BOREHOLE", RowVersion).ToString
            End If
            'NUMBER,BORELOG.getinfo
            If DataTable.Columns.Contains("BOREHOLEID") AndAlso Not IsDBNull(DataRow("BOREHOLEID", RowVersion)) Then
                ' CLng rounds fractional numbers to the nearest even integer, so 7.5 becomes 8 and
                ' 6.5 becomes 6. A value that cannot be converted throws, and the whole function
                ' then returns Nothing.
                oGrwairsample.boreholeid = CLng(DataRow("BOREHOLEID", RowVersion))
                ' The flag is what separates a real id of 0 from an id that was never read.
                ' Without it, a default 0 would look like a stored value.
                oGrwairsample.boreholeidSpecified = True
            End If
            'VARCHAR2,BORELOG.getinfo
            If DataTable.Columns.Contains("BOREHOLENO") AndAlso Not IsDBNull(DataRow("BOREHOLENO", RowVersion)) Then
                ' Assigned untrimmed here because the value is normalised by GetDGUNr at the end
                ' of the method.
                oGrwairsample.boreholeno = DataRow("BOREHOLENO", RowVersion)
            End If
            'CHAR,Version.getinfo
            If DataTable.Columns.Contains("GUID_INTAKE") AndAlso Not IsDBNull(DataRow("GUID_INTAKE", RowVersion)) Then
                ' Same text conversion as the borehole GUID, so Guid-typed and character-typed
                ' columns give the same result.
                oGrwairsample.guidIntake = DataRow("GUID_INTAKE", RowVersion).ToString
            End If
            'NUMBER,INTAKE.getinfo
            If DataTable.Columns.Contains("INTAKEID") AndAlso Not IsDBNull(DataRow("INTAKEID", RowVersion)) Then
                ' Converted and flagged the same way as the borehole id. A DBNull value leaves
                ' intakeidSpecified False.
                oGrwairsample.intakeid = CLng(DataRow("INTAKEID", RowVersion))
                oGrwairsample.intakeidSpecified = True
            End If
            'NUMBER,INTAKE.getinfo
            If DataTable.Columns.Contains("INTAKENO") AndAlso Not IsDBNull(DataRow("INTAKENO", RowVersion)) Then
                ' Intake number is held as a Long as well, so a fractional stored value is rounded
                ' by CLng before it is stored.
                oGrwairsample.intakeno = CLng(DataRow("INTAKENO", RowVersion))
                oGrwairsample.intakenoSpecified = True
            End If
            'CHAR,Version.getinfo
            If DataTable.Columns.Contains("GUID") AndAlso Not IsDBNull(DataRow("GUID", RowVersion)) Then
                ' The sample's own GUID. It is copied only when present, so a row without it
                ' leaves the property at its default.
                oGrwairsample.guid = DataRow("GUID", RowVersion).ToString
            End If
            'NUMBER,Version.getinfo
            If DataTable.Columns.Contains("SAMPLEID") AndAlso Not IsDBNull(DataRow("SAMPLEID", RowVersion)) Then
                ' Sample id follows the same CLng and flag rule as the other numeric keys.
                oGrwairsample.sampleid = CLng(DataRow("SAMPLEID", RowVersion))
                oGrwairsample.sampleidSpecified = True
            End If
            'VARCHAR2,GRWAIRSAMPLE.setproject
            If DataTable.Columns.Contains("PROJECT") AndAlso Not IsDBNull(DataRow("PROJECT", RowVersion)) Then
                ' Trim removes leading and trailing spaces, so a padded value "P12   " is stored
                ' as "P12". Spaces inside the text are kept.
                oGrwairsample.project = Trim(DataRow("PROJECT", RowVersion))
            End If
            'NUMBER,GRWAIRSAMPLE.setsampletop
            If DataTable.Columns.Contains("SAMPLETOP") AndAlso Not IsDBNull(DataRow("SAMPLETOP", RowVersion)) Then
                ' CDbl keeps the fractional part, so depths such as 1.25 are stored exactly as
                ' read, unlike the Long fields above.
                oGrwairsample.sampletop = CDbl(DataRow("SAMPLETOP", RowVersion))
                oGrwairsample.sampletopSpecified = True
            End If
            'NUMBER,GRWAIRSAMPLE.setsamplebottom
            If DataTable.Columns.Contains("SAMPLEBOTTOM") AndAlso Not IsDBNull(DataRow("SAMPLEBOTTOM", RowVersion)) Then
                ' Bottom depth is converted independently of the top depth. Nothing here checks
                ' that bottom is below top.
                oGrwairsample.samplebottom = CDbl(DataRow("SAMPLEBOTTOM", RowVersion))
                oGrwairsample.samplebottomSpecified = True
            End If
            'DATE,GRWAIRSAMPLE.setsampledate
            If DataTable.Columns.Contains("SAMPLEDATE") AndAlso Not IsDBNull(DataRow("SAMPLEDATE", RowVersion)) Then
                ' The Object value is converted to the property's type on assignment. A value that
                ' is not a date throws and ends in the Catch.
                oGrwairsample.sampledate = DataRow("SAMPLEDATE", RowVersion)
            End If
            'DATE,GRWAIRSAMPLE.setsampledateend
            If DataTable.Columns.Contains("SAMPLEDATEEND") AndAlso Not IsDBNull(DataRow("SAMPLEDATEEND", RowVersion)) Then
                ' The end date gets its own Specified flag, so a missing end date can be told
                ' apart from the default date.
                oGrwairsample.sampledateend = DataRow("SAMPLEDATEEND", RowVersion)
                oGrwairsample.sampledateendSpecified = True
            End If
            'VARCHAR2,GRWAIRSAMPLE.setsamplelocality
            If DataTable.Columns.Contains("SAMPLELOCALITY") AndAlso Not IsDBNull(DataRow("SAMPLELOCALITY", RowVersion)) Then
                ' Trimmed like the other free-text fields, so padding from character columns is
                ' dropped.
                oGrwairsample.samplelocality = Trim(DataRow("SAMPLELOCALITY", RowVersion))
            End If
            'CHAR,Version.getinfo
            If DataTable.Columns.Contains("GUID_PROJECTPHASE") AndAlso Not IsDBNull(DataRow("GUID_PROJECTPHASE", RowVersion)) Then
                ' Text conversion of the phase GUID, alongside the numeric project phase below.
                oGrwairsample.guidProjectphase = DataRow("GUID_PROJECTPHASE", RowVersion).ToString
            End If
            'NUMBER,GRWAIRSAMPLE.setprojectphase
            If DataTable.Columns.Contains("PROJECTPHASE") AndAlso Not IsDBNull(DataRow("PROJECTPHASE", RowVersion)) Then
                ' Numeric phase code, rounded by CLng if the stored value has decimals.
                oGrwairsample.projectphase = CLng(DataRow("PROJECTPHASE", RowVersion))
                oGrwairsample.projectphaseSpecified = True
            End If
            'NUMBER,GRWAIRSAMPLE.setclient
            If DataTable.Columns.Contains("CLIENT") AndAlso Not IsDBNull(DataRow("CLIENT", RowVersion)) Then
                ' Client code is a Long with its own flag, separate from the client name text
                ' below.
                oGrwairsample.client = CLng(DataRow("CLIENT", RowVersion))
                oGrwairsample.clientSpecified = True
            End If
            'VARCHAR2,GRWAIRSAMPLE.setclientname
            If DataTable.Columns.Contains("CLIENTNAME") AndAlso Not IsDBNull(DataRow("CLIENTNAME", RowVersion)) Then
                ' Trimmed client name. An all-space value ends up as an empty string, not Nothing.
                oGrwairsample.clientname = Trim(DataRow("CLIENTNAME", RowVersion))
            End If
            'NUMBER,GRWAIRSAMPLE.setlaboratory
            If DataTable.Columns.Contains("LABORATORY") AndAlso Not IsDBNull(DataRow("LABORATORY", RowVersion)) Then
                ' Laboratory is stored as a numeric code, converted with CLng.
                oGrwairsample.laboratory = CLng(DataRow("LABORATORY", RowVersion))
                oGrwairsample.laboratorySpecified = True
            End If
            'DATE,GRWAIRSAMPLE.setlabreceiveddate
            If DataTable.Columns.Contains("LABORATORYRECEIVEDDATE") AndAlso Not IsDBNull(DataRow("LABORATORYRECEIVEDDATE", RowVersion)) Then
                ' Received date, flagged so that a row without a lab date stays unset in the
                ' object.
                oGrwairsample.laboratoryreceiveddate = DataRow("LABORATORYRECEIVEDDATE", RowVersion)
                oGrwairsample.laboratoryreceiveddateSpecified = True
            End If
            'VARCHAR2,GRWAIRSAMPLE.setsampledby
            If DataTable.Columns.Contains("SAMPLEDBY") AndAlso Not IsDBNull(DataRow("SAMPLEDBY", RowVersion)) Then
                ' Trimmed like the other person and name fields.
                oGrwairsample.sampledby = Trim(DataRow("SAMPLEDBY", RowVersion))
            End If
            'NUMBER,GRWAIRSAMPLE.setsamplingfirm
            If DataTable.Columns.Contains("SAMPLINGFIRM") AndAlso Not IsDBNull(DataRow("SAMPLINGFIRM", RowVersion)) Then
                ' Sampling firm is kept as a numeric code, not a name.
                oGrwairsample.samplingfirm = CLng(DataRow("SAMPLINGFIRM", RowVersion))
                oGrwairsample.samplingfirmSpecified = True
            End If
            'VARCHAR2,GRWAIRSAMPLE.setreferenceno
            If DataTable.Columns.Contains("REFERENCENO") AndAlso Not IsDBNull(DataRow("REFERENCENO", RowVersion)) Then
                ' Reference number is trimmed text, so padded values compare equal to unpadded
                ' ones later.
                oGrwairsample.referenceno = Trim(DataRow("REFERENCENO", RowVersion))
            End If
            'DATE,GRWAIRSAMPLE.setreportdate
            If DataTable.Columns.Contains("REPORTDATE") AndAlso Not IsDBNull(DataRow("REPORTDATE", RowVersion)) Then
                ' Report date follows the same date-plus-flag rule as the other dates.
                oGrwairsample.reportdate = DataRow("REPORTDATE", RowVersion)
                oGrwairsample.reportdateSpecified = True
            End If
            'NUMBER,GRWAIRSAMPLE.setsamplingequipment
            If DataTable.Columns.Contains("SAMPLINGEQUIPMENT") AndAlso Not IsDBNull(DataRow("SAMPLINGEQUIPMENT", RowVersion)) Then
                ' Numeric code for the equipment, rounded by CLng.
                oGrwairsample.samplingequipment = CLng(DataRow("SAMPLINGEQUIPMENT", RowVersion))
                oGrwairsample.samplingequipmentSpecified = True
            End If
            'NUMBER,GRWAIRSAMPLE.setsamplingmethod
            If DataTable.Columns.Contains("SAMPLINGMETHOD") AndAlso Not IsDBNull(DataRow("SAMPLINGMETHOD", RowVersion)) Then
                ' Numeric code for the method, converted the same way as equipment.
                oGrwairsample.samplingmethod = CLng(DataRow("SAMPLINGMETHOD", RowVersion))
                oGrwairsample.samplingmethodSpecified = True
            End If
            'NUMBER,GRWAIRSAMPLE.setvolume
            If DataTable.Columns.Contains("VOLUME") AndAlso Not IsDBNull(DataRow("VOLUME", RowVersion)) Then
                ' Volume is kept as a Double. Its unit comes separately from the code below, and
                ' no unit conversion is done here.
                oGrwairsample.volume = CDbl(DataRow("VOLUME", RowVersion))
                oGrwairsample.volumeSpecified = True
            End If
            'NUMBER,GRWAIRSAMPLE.setvolumeunit
            If DataTable.Columns.Contains("VOLUMEUNIT") AndAlso Not IsDBNull(DataRow("VOLUMEUNIT", RowVersion)) Then
                ' The unit code is copied as it stands. Volume and unit are set independently, so
                ' either one can be present without the other.
                oGrwairsample.volumeunit = CLng(DataRow("VOLUMEUNIT", RowVersion))
                oGrwairsample.volumeunitSpecified = True
            End If
            'VARCHAR2,GRWAIRSAMPLE.setroomindication
            If DataTable.Columns.Contains("ROOMINDICATION") AndAlso Not IsDBNull(DataRow("ROOMINDICATION", RowVersion)) Then
                ' These room and air-change texts are assigned untrimmed, so any surrounding
                ' spaces in the stored value are kept.
                oGrwairsample.roomindication = DataRow("ROOMINDICATION", RowVersion)
            End If
            'VARCHAR2,GRWAIRSAMPLE.setroomventilation
            If DataTable.Columns.Contains("ROOMVENTILATION") AndAlso Not IsDBNull(DataRow("ROOMVENTILATION", RowVersion)) Then
                oGrwairsample.roomventilation = DataRow("ROOMVENTILATION", RowVersion)
            End If
            'VARCHAR2,GRWAIRSAMPLE.setairchange
            If DataTable.Columns.Contains("AIRCHANGE") AndAlso Not IsDBNull(DataRow("AIRCHANGE", RowVersion)) Then
                oGrwairsample.airchange = DataRow("AIRCHANGE", RowVersion)
            End If
            'NUMBER,GRWAIRSAMPLE.settemperatureoutside
            If DataTable.Columns.Contains("TEMPERATUREOUTSIDE") AndAlso Not IsDBNull(DataRow("TEMPERATUREOUTSIDE", RowVersion)) Then
                ' Temperatures are Doubles, so negative and fractional readings such as -3.5 keep
                ' their exact value.
                oGrwairsample.temperatureoutside = CDbl(DataRow("TEMPERATUREOUTSIDE", RowVersion))
                oGrwairsample.temperatureoutsideSpecified = True
            End If
            'NUMBER,GRWAIRSAMPLE.settemperatureinside
            If DataTable.Columns.Contains("TEMPERATUREINSIDE") AndAlso Not IsDBNull(DataRow("TEMPERATUREINSIDE", RowVersion)) Then
                oGrwairsample.temperatureinside = CDbl(DataRow("TEMPERATUREINSIDE", RowVersion))
                oGrwairsample.temperatureinsideSpecified = True
            End If
            'NUMBER,GRWAIRSAMPLE.setcounterpressstarthpa
            If DataTable.Columns.Contains("COUNTERPRESSSTARTHPA") AndAlso Not IsDBNull(DataRow("COUNTERPRESSSTARTHPA", RowVersion)) Then
                ' The pressure readings are copied as Doubles one by one. Start and end values are
                ' not compared or derived from each other.
                oGrwairsample.counterpressstarthpa = CDbl(DataRow("COUNTERPRESSSTARTHPA", RowVersion))
                oGrwairsample.counterpressstarthpaSpecified = True
            End If
            'NUMBER,GRWAIRSAMPLE.setcounterpressendhpa
            If DataTable.Columns.Contains("COUNTERPRESSENDHPA") AndAlso Not IsDBNull(DataRow("COUNTERPRESSENDHPA", RowVersion)) Then
                oGrwairsample.counterpressendhpa = CDbl(DataRow("COUNTERPRESSENDHPA", RowVersion))
                oGrwairsample.counterpressendhpaSpecified = True
            End If
            'NUMBER,GRWAIRSAMPLE.setatmospresshpa
            If DataTable.Columns.Contains("ATMOSPRESSHPA") AndAlso Not IsDBNull(DataRow("ATMOSPRESSHPA", RowVersion)) Then
                oGrwairsample.atmospresshpa = CDbl(DataRow("ATMOSPRESSHPA", RowVersion))
                oGrwairsample.atmospresshpaSpecified = True
            End If
            'VARCHAR2,GRWAIRSAMPLE.setatmosspressdev
            If DataTable.Columns.Contains("ATMOSPRESSDEV") AndAlso Not IsDBNull(DataRow("ATMOSPRESSDEV", RowVersion)) Then
                ' The deviation is held as trimmed text, not as a number, so it is not converted
                ' or checked.
                oGrwairsample.atmospressdev = Trim(DataRow("ATMOSPRESSDEV", RowVersion))
            End If
            'VARCHAR2,GRWAIRSAMPLE.setwinddirection
            If DataTable.Columns.Contains("WINDDIRECTION") AndAlso Not IsDBNull(DataRow("WINDDIRECTION", RowVersion)) Then
                ' Wind direction is trimmed text. Wind speed below is numeric.
                oGrwairsample.winddirection = Trim(DataRow("WINDDIRECTION", RowVersion))
            End If
            'NUMBER,GRWAIRSAMPLE.setwindspeed
            If DataTable.Columns.Contains("WINDSPEED") AndAlso Not IsDBNull(DataRow("WINDSPEED", RowVersion)) Then
                oGrwairsample.windspeed = CDbl(DataRow("WINDSPEED", RowVersion))
                oGrwairsample.windspeedSpecified = True
            End If
            'NUMBER,GRWAIRSAMPLE.setprepumptime
            If DataTable.Columns.Contains("PREPUMPTIME") AndAlso Not IsDBNull(DataRow("PREPUMPTIME", RowVersion)) Then
                ' Pump time and flow values are independent Doubles. Nothing here computes a
                ' volume from time and flow.
                oGrwairsample.prepumptime = CDbl(DataRow("PREPUMPTIME", RowVersion))
                oGrwairsample.prepumptimeSpecified = True
            End If
            'NUMBER,GRWAIRSAMPLE.setprepumpflowstart
            If DataTable.Columns.Contains("PREPUMPFLOWSTART") AndAlso Not IsDBNull(DataRow("PREPUMPFLOWSTART", RowVersion)) Then
                oGrwairsample.prepumpflowstart = CDbl(DataRow("PREPUMPFLOWSTART", RowVersion))
                oGrwairsample.prepumpflowstartSpecified = True
            End If
            'NUMBER,GRWAIRSAMPLE.setprepumpflowend
            If DataTable.Columns.Contains("PREPUMPFLOWEND") AndAlso Not IsDBNull(DataRow("PREPUMPFLOWEND", RowVersion)) Then
                oGrwairsample.prepumpflowend = CDbl(DataRow("PREPUMPFLOWEND", RowVersion))
                oGrwairsample.prepumpflowendSpecified = True
            End If
            'NUMBER,GRWAIRSAMPLE.setsamplingpumptime
            If DataTable.Columns.Contains("SAMPLINGPUMPTIME") AndAlso Not IsDBNull(DataRow("SAMPLINGPUMPTIME", RowVersion)) Then
                ' The sampling pump values mirror the pre-pump block: one Double and one flag per
                ' column.
                oGrwairsample.samplingpumptime = CDbl(DataRow("SAMPLINGPUMPTIME", RowVersion))
                oGrwairsample.samplingpumptimeSpecified = True
            End If
            'NUMBER,GRWAIRSAMPLE.setsamplingflowstart
            If DataTable.Columns.Contains("SAMPLINGFLOWSTART") AndAlso Not IsDBNull(DataRow("SAMPLINGFLOWSTART", RowVersion)) Then
                oGrwairsample.samplingflowstart = CDbl(DataRow("SAMPLINGFLOWSTART", RowVersion))
                oGrwairsample.samplingflowstartSpecified = True
            End If
            'NUMBER,GRWAIRSAMPLE.setsamplingflowend
            If DataTable.Columns.Contains("SAMPLINGFLOWEND") AndAlso Not IsDBNull(DataRow("SAMPLINGFLOWEND", RowVersion)) Then
                oGrwairsample.samplingflowend = CDbl(DataRow("SAMPLINGFLOWEND", RowVersion))
                oGrwairsample.samplingflowendSpecified = True
            End If
            'VARCHAR2,GRWAIRSAMPLE.setremark
            If DataTable.Columns.Contains("REMARK") AndAlso Not IsDBNull(DataRow("REMARK", RowVersion)) Then
                ' The remark is kept exactly as stored, including leading or trailing spaces.
                oGrwairsample.remark = DataRow("REMARK", RowVersion)
            End If
            'NUMBER,GRWAIRSAMPLE.setresamplestatus
            If DataTable.Columns.Contains("RESAMPLESTATUS") AndAlso Not IsDBNull(DataRow("RESAMPLESTATUS", RowVersion)) Then
                ' Status and quality codes from here on are Longs with flags, using the same CLng
                ' rounding as the other codes.
                oGrwairsample.resamplestatus = CLng(DataRow("RESAMPLESTATUS", RowVersion))
                oGrwairsample.resamplestatusSpecified = True
            End If
            'NUMBER,GRWAIRSAMPLE.setprevioussample
            If DataTable.Columns.Contains("PREVIOUSSAMPLE") AndAlso Not IsDBNull(DataRow("PREVIOUSSAMPLE", RowVersion)) Then
                ' Link to an earlier sample as a numeric value. The method does not check that
                ' this sample exists.
                oGrwairsample.previoussample = CLng(DataRow("PREVIOUSSAMPLE", RowVersion))
                oGrwairsample.previoussampleSpecified = True
            End If
            'NUMBER,GRWAIRSAMPLE.setqualitycontrol
            If DataTable.Columns.Contains("QUALITYCONTROL") AndAlso Not IsDBNull(DataRow("QUALITYCONTROL", RowVersion)) Then
                oGrwairsample.qualitycontrol = CLng(DataRow("QUALITYCONTROL", RowVersion))
                oGrwairsample.qualitycontrolSpecified = True
            End If
            'NUMBER,GRWAIRSAMPLE.setsamplestatus
            If DataTable.Columns.Contains("SAMPLESTATUS") AndAlso Not IsDBNull(DataRow("SAMPLESTATUS", RowVersion)) Then
                oGrwairsample.samplestatus = CLng(DataRow("SAMPLESTATUS", RowVersion))
                oGrwairsample.samplestatusSpecified = True
            End If
            'NUMBER,GRWAIRSAMPLE.setsamplequalitymark
            If DataTable.Columns.Contains("SAMPLEQUALITYMARK") AndAlso Not IsDBNull(DataRow("SAMPLEQUALITYMARK", RowVersion)) Then
                oGrwairsample.samplequalitymark = CLng(DataRow("SAMPLEQUALITYMARK", RowVersion))
                oGrwairsample.samplequalitymarkSpecified = True
            End If
            'VARCHAR2,GRWAIRSAMPLE.setsamplestatususer
            If DataTable.Columns.Contains("SAMPLESTATUSUSER") AndAlso Not IsDBNull(DataRow("SAMPLESTATUSUSER", RowVersion)) Then
                ' The status user is trimmed text, set separately from the status date below.
                oGrwairsample.samplestatususer = Trim(DataRow("SAMPLESTATUSUSER", RowVersion))
            End If
            'DATE,GRWAIRSAMPLE.setsamplestatusdate
            If DataTable.Columns.Contains("SAMPLESTATUSDATE") AndAlso Not IsDBNull(DataRow("SAMPLESTATUSDATE", RowVersion)) Then
                ' Status date with its own flag, so a status without a date stays distinguishable.
                oGrwairsample.samplestatusdate = DataRow("SAMPLESTATUSDATE", RowVersion)
                oGrwairsample.samplestatusdateSpecified = True
            End If
            'VARCHAR2,GRWAIRSAMPLE.setdataowner
            If DataTable.Columns.Contains("DATAOWNER") AndAlso Not IsDBNull(DataRow("DATAOWNER", RowVersion)) Then
                ' Data owner is trimmed like the other user and name fields.
                oGrwairsample.dataowner = Trim(DataRow("DATAOWNER", RowVersion))
            End If
            'DATE,Changed.getinfo
            If DataTable.Columns.Contains("INSERTDATE") AndAlso Not IsDBNull(DataRow("INSERTDATE", RowVersion)) Then
                ' The audit columns are read last, using the same rules: dates get flags and user
                ' names are trimmed.
                oGrwairsample.insertdate = DataRow("INSERTDATE", RowVersion)
                oGrwairsample.insertdateSpecified = True
            End If
            'DATE,Changed.getinfo
            If DataTable.Columns.Contains("UPDATEDATE") AndAlso Not IsDBNull(DataRow("UPDATEDATE", RowVersion)) Then
                oGrwairsample.updatedate = DataRow("UPDATEDATE", RowVersion)
                oGrwairsample.updatedateSpecified = True
            End If
            'VARCHAR2,Changed.getinfo
            If DataTable.Columns.Contains("INSERTUSER") AndAlso Not IsDBNull(DataRow("INSERTUSER", RowVersion)) Then
                oGrwairsample.insertuser = Trim(DataRow("INSERTUSER", RowVersion))
            End If
            'VARCHAR2,Changed.getinfo
            If DataTable.Columns.Contains("UPDATEUSER") AndAlso Not IsDBNull(DataRow("UPDATEUSER", RowVersion)) Then
                oGrwairsample.updateuser = Trim(DataRow("UPDATEUSER", RowVersion))
            End If

            '------------------------------------------------------------------------------------------------------
            'Check Felder
            '------------------------------------------------------------------------------------------------------
            If oGrwairsample.boreholeno <> "" Then oGrwairsample.boreholeno = Utilities.Strings.GetDGUNr(oGrwairsample.boreholeno)


            ' Reached only when every present column converted without an exception.
            Return oGrwairsample
        Catch ex As Exception
            ' Any failure, such as a failed CLng, CDbl or date conversion, discards the partly
            ' filled object. The caller receives Nothing, and the exception is not logged or
            ' rethrown here.
            Return Nothing
        End Try
    End Function
#End Region
End Class
