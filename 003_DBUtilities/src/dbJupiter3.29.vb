' Maps one row of an air-sample table, loaded through ADO.NET, onto a pltairsample object from the
' PCJupiterXLProd types, as part of the partial dbJupiter3 class. PLTAirsampleRead takes a
' DataRow, picks the row version to read from its state, then reads each known column by name,
' converts it to the field's type and returns the filled object. Columns may be absent or DBNull,
' so rows from queries that select only some columns can be passed. A conversion failure inside
' the mapping makes the method return Nothing instead of a partly filled object.
Imports System.Data.SqlClient
Imports LogUtilities.LogUtilities
Imports Utilities.Utilities
Imports DBUtilities.dbJupiter3PublicTypes
Imports DBUtilities.dbTPT
Imports DBUtilities.JupiterXL

Partial Public Class dbJupiter3

#Region "Public Methods1"

#Region "Read Record"
    ''' <summary>
    ''' Reads no database and does not change the row or its table; the result depends only on the
    ''' row's values and its RowState. Fields whose column is missing or DBNull keep whatever value
    ''' a new pltairsample gives them.
    ''' </summary>
    Public Function PLTAirsampleRead(ByVal DataRow As DataRow) As PCJupiterXLProd.pltairsample
        ' The parent table is needed to test which columns exist. It is read before the Try, so a
        ' Nothing row raises its exception to the caller instead of producing a Nothing result.
        Dim DataTable As DataTable = DataRow.Table
        Dim pltairsample As New PCJupiterXLProd.pltairsample
        Try
            Dim DataRowVersion As DataRowVersion
            ' A deleted row has no Current version and reading one throws, so its Original values
            ' are read instead; rows in any other state are read from Current.
            If DataRow.RowState = DataRowState.Deleted Then
                DataRowVersion = DataRowVersion.Original
            Else
                DataRowVersion = DataRowVersion.Current
            End If
            ' GUID columns are converted with ToString and not trimmed, which works whether the
            ' column holds a Guid or a string. The nested If behaves like AndAlso: the value is
            ' read only once the column is known to exist.
            If DataTable.Columns.Contains("GUID_DRWPLANT") Then If Not IsDBNull(DataRow("GUID_DRWPLANT", DataRowVersion)) Then pltairsample.guidDrwplant = DataRow("GUID_DRWPLANT", DataRowVersion).ToString
            ' Optional numbers come with a Specified flag that is set True only when a value was
            ' actually read, so a caller can tell a real 0 from a missing PLANTID, whose field
            ' simply keeps its unread default.
            If DataTable.Columns.Contains("PLANTID") AndAlso Not IsDBNull(DataRow("PLANTID", DataRowVersion)) Then
                ' CLng rounds to the nearest whole number with ties to even, so a decimal 12.5
                ' becomes 12 and 13.5 becomes 14; a value outside the Long range throws and ends
                ' in the Catch.
                pltairsample.plantid = CLng(DataRow("PLANTID", DataRowVersion))
                pltairsample.plantidSpecified = True
            End If
            If DataTable.Columns.Contains("GUID") Then If Not IsDBNull(DataRow("GUID", DataRowVersion)) Then pltairsample.guid = DataRow("GUID", DataRowVersion).ToString
            If DataTable.Columns.Contains("SAMPLEID") AndAlso Not IsDBNull(DataRow("SAMPLEID", DataRowVersion)) Then
                pltairsample.sampleid = CLng(DataRow("SAMPLEID", DataRowVersion))
                pltairsample.sampleidSpecified = True
            End If
            ' Text columns go through CStr and Trim, which strips leading and trailing spaces, so
            ' a padded value such as "P1   " is stored as "P1" and an all-space value becomes an
            ' empty string.
            If DataTable.Columns.Contains("PROJECT") Then If Not IsDBNull(DataRow("PROJECT", DataRowVersion)) Then pltairsample.project = Trim(CStr(DataRow("PROJECT", DataRowVersion)))
            ' SAMPLEDATE sets only the date, with no Specified flag, so when the column is missing
            ' or DBNull the field keeps its default and nothing marks it as unread.
            If DataTable.Columns.Contains("SAMPLEDATE") Then If Not IsDBNull(DataRow("SAMPLEDATE", DataRowVersion)) Then pltairsample.sampledate = CDate(DataRow("SAMPLEDATE", DataRowVersion))
            ' CDate takes a DateTime column value directly; a text column would be parsed with the
            ' current culture, and an unparseable one throws into the Catch.
            If DataTable.Columns.Contains("SAMPLEDATEEND") AndAlso Not IsDBNull(DataRow("SAMPLEDATEEND", DataRowVersion)) Then
                pltairsample.sampledateend = CDate(DataRow("SAMPLEDATEEND", DataRowVersion))
                pltairsample.sampledateendSpecified = True
            End If
            If DataTable.Columns.Contains("PIPESITE") Then If Not IsDBNull(DataRow("PIPESITE", DataRowVersion)) Then pltairsample.pipesite = Trim(CStr(DataRow("PIPESITE", DataRowVersion)))
            If DataTable.Columns.Contains("PIPEADDRESS") Then If Not IsDBNull(DataRow("PIPEADDRESS", DataRowVersion)) Then pltairsample.pipeaddress = Trim(CStr(DataRow("PIPEADDRESS", DataRowVersion)))
            ' PIPEPOSTALCODE is stored as a number, so a text value such as "0800" becomes 800 and
            ' a code containing letters throws into the Catch.
            If DataTable.Columns.Contains("PIPEPOSTALCODE") AndAlso Not IsDBNull(DataRow("PIPEPOSTALCODE", DataRowVersion)) Then
                pltairsample.pipepostalcode = CLng(DataRow("PIPEPOSTALCODE", DataRowVersion))
                pltairsample.pipepostalcodeSpecified = True
            End If
            If DataTable.Columns.Contains("GUID_MEASURINGSTATION") Then If Not IsDBNull(DataRow("GUID_MEASURINGSTATION", DataRowVersion)) Then pltairsample.guidMeasuringstation = DataRow("GUID_MEASURINGSTATION", DataRowVersion).ToString
            If DataTable.Columns.Contains("MEASURINGSITENO") AndAlso Not IsDBNull(DataRow("MEASURINGSITENO", DataRowVersion)) Then
                pltairsample.measuringsiteno = CLng(DataRow("MEASURINGSITENO", DataRowVersion))
                pltairsample.measuringsitenoSpecified = True
            End If
            If DataTable.Columns.Contains("MEASURINGSTATIONID") AndAlso Not IsDBNull(DataRow("MEASURINGSTATIONID", DataRowVersion)) Then
                pltairsample.measuringstationid = CLng(DataRow("MEASURINGSTATIONID", DataRowVersion))
                pltairsample.measuringstationidSpecified = True
            End If
            If DataTable.Columns.Contains("SAMPLELOCALITY") Then If Not IsDBNull(DataRow("SAMPLELOCALITY", DataRowVersion)) Then pltairsample.samplelocality = Trim(CStr(DataRow("SAMPLELOCALITY", DataRowVersion)))
            If DataTable.Columns.Contains("GUID_PROJECTPHASE") Then If Not IsDBNull(DataRow("GUID_PROJECTPHASE", DataRowVersion)) Then pltairsample.guidProjectphase = DataRow("GUID_PROJECTPHASE", DataRowVersion).ToString
            If DataTable.Columns.Contains("PROJECTPHASE") AndAlso Not IsDBNull(DataRow("PROJECTPHASE", DataRowVersion)) Then
                pltairsample.projectphase = CLng(DataRow("PROJECTPHASE", DataRowVersion))
                pltairsample.projectphaseSpecified = True
            End If
            'CLIENT
            If DataTable.Columns.Contains("CLIENT") AndAlso Not IsDBNull(DataRow("CLIENT", DataRowVersion)) Then
                pltairsample.client = CLng(DataRow("CLIENT", DataRowVersion))
                pltairsample.clientSpecified = True
            End If
            ' CLIENTNAME is trimmed text read independently of the numeric CLIENT code, so either
            ' can be present without the other. The LABORATORY code that follows, like SAMPLEDATE,
            ' is set without a Specified flag.
            If DataTable.Columns.Contains("CLIENTNAME") Then If Not IsDBNull(DataRow("CLIENTNAME", DataRowVersion)) Then pltairsample.clientname = Trim(CStr(DataRow("CLIENTNAME", DataRowVersion)))
            'LABORATORY
            If DataTable.Columns.Contains("LABORATORY") Then If Not IsDBNull(DataRow("LABORATORY", DataRowVersion)) Then pltairsample.laboratory = CLng(DataRow("LABORATORY", DataRowVersion))
            If DataTable.Columns.Contains("LABORATORYRECEIVEDDATE") AndAlso Not IsDBNull(DataRow("LABORATORYRECEIVEDDATE", DataRowVersion)) Then
                pltairsample.laboratoryreceiveddate = CDate(DataRow("LABORATORYRECEIVEDDATE", DataRowVersion))
                pltairsample.laboratoryreceiveddateSpecified = True
            End If
            If DataTable.Columns.Contains("SAMPLEDBY") Then If Not IsDBNull(DataRow("SAMPLEDBY", DataRowVersion)) Then pltairsample.sampledby = Trim(CStr(DataRow("SAMPLEDBY", DataRowVersion)))
            'SAMPLINGFIRM
            If DataTable.Columns.Contains("SAMPLINGFIRM") AndAlso Not IsDBNull(DataRow("SAMPLINGFIRM", DataRowVersion)) Then
                pltairsample.samplingfirm = CLng(DataRow("SAMPLINGFIRM", DataRowVersion))
                pltairsample.samplingfirmSpecified = True
            End If
            If DataTable.Columns.Contains("REFERENCENO") Then If Not IsDBNull(DataRow("REFERENCENO", DataRowVersion)) Then pltairsample.referenceno = Trim(CStr(DataRow("REFERENCENO", DataRowVersion)))
            If DataTable.Columns.Contains("REPORTDATE") AndAlso Not IsDBNull(DataRow("REPORTDATE", DataRowVersion)) Then
                pltairsample.reportdate = CDate(DataRow("REPORTDATE", DataRowVersion))
                pltairsample.reportdateSpecified = True
            End If
            'SAMPLINGEQUIPMENT
            If DataTable.Columns.Contains("SAMPLINGEQUIPMENT") AndAlso Not IsDBNull(DataRow("SAMPLINGEQUIPMENT", DataRowVersion)) Then
                pltairsample.samplingequipment = CLng(DataRow("SAMPLINGEQUIPMENT", DataRowVersion))
                pltairsample.samplingequipmentSpecified = True
            End If
            'SAMPLINGMETHOD
            If DataTable.Columns.Contains("SAMPLINGMETHOD") AndAlso Not IsDBNull(DataRow("SAMPLINGMETHOD", DataRowVersion)) Then
                pltairsample.samplingmethod = CLng(DataRow("SAMPLINGMETHOD", DataRowVersion))
                pltairsample.samplingmethodSpecified = True
            End If
            ' CDbl widens integer or decimal columns to Double, so a decimal such as 0.1 is held
            ' as the nearest binary fraction rather than exactly.
            If DataTable.Columns.Contains("VOLUME") AndAlso Not IsDBNull(DataRow("VOLUME", DataRowVersion)) Then
                pltairsample.volume = CDbl(DataRow("VOLUME", DataRowVersion))
                pltairsample.volumeSpecified = True
            End If
            'VOLUMEUNIT
            If DataTable.Columns.Contains("VOLUMEUNIT") AndAlso Not IsDBNull(DataRow("VOLUMEUNIT", DataRowVersion)) Then
                pltairsample.volumeunit = CLng(DataRow("VOLUMEUNIT", DataRowVersion))
                pltairsample.volumeunitSpecified = True
            End If
            ' These three columns and REMARK are assigned as Object without an explicit
            ' conversion, so conversion to the field's type happens implicitly at run time; unlike
            ' the other text fields they are not trimmed.
            If DataTable.Columns.Contains("ROOMINDICATION") Then If Not IsDBNull(DataRow("ROOMINDICATION", DataRowVersion)) Then pltairsample.roomindication = DataRow("ROOMINDICATION", DataRowVersion)
            If DataTable.Columns.Contains("ROOMVENTILATION") Then If Not IsDBNull(DataRow("ROOMVENTILATION", DataRowVersion)) Then pltairsample.roomventilation = DataRow("ROOMVENTILATION", DataRowVersion)
            If DataTable.Columns.Contains("AIRCHANGE") Then If Not IsDBNull(DataRow("AIRCHANGE", DataRowVersion)) Then pltairsample.airchange = DataRow("AIRCHANGE", DataRowVersion)
            If DataTable.Columns.Contains("TEMPERATUREOUTSIDE") AndAlso Not IsDBNull(DataRow("TEMPERATUREOUTSIDE", DataRowVersion)) Then
                pltairsample.temperatureoutside = CDbl(DataRow("TEMPERATUREOUTSIDE", DataRowVersion))
                pltairsample.temperatureoutsideSpecified = True
            End If
            If DataTable.Columns.Contains("TEMPERATUREINSIDE") AndAlso Not IsDBNull(DataRow("TEMPERATUREINSIDE", DataRowVersion)) Then
                pltairsample.temperatureinside = CDbl(DataRow("TEMPERATUREINSIDE", DataRowVersion))
                pltairsample.temperatureinsideSpecified = True
            End If
            ' Pressure readings follow the same value-plus-flag pattern, and each is read on its
            ' own, so a start value may be present while the matching end value is DBNull.
            If DataTable.Columns.Contains("COUNTERPRESSSTARTHPA") AndAlso Not IsDBNull(DataRow("COUNTERPRESSSTARTHPA", DataRowVersion)) Then
                pltairsample.counterpressstarthpa = CDbl(DataRow("COUNTERPRESSSTARTHPA", DataRowVersion))
                pltairsample.counterpressstarthpaSpecified = True
            End If
            If DataTable.Columns.Contains("COUNTERPRESSENDHPA") AndAlso Not IsDBNull(DataRow("COUNTERPRESSENDHPA", DataRowVersion)) Then
                pltairsample.counterpressendhpa = CDbl(DataRow("COUNTERPRESSENDHPA", DataRowVersion))
                pltairsample.counterpressendhpaSpecified = True
            End If
            If DataTable.Columns.Contains("ATMOSPRESSHPA") AndAlso Not IsDBNull(DataRow("ATMOSPRESSHPA", DataRowVersion)) Then
                pltairsample.atmospresshpa = CDbl(DataRow("ATMOSPRESSHPA", DataRowVersion))
                pltairsample.atmospresshpaSpecified = True
            End If
            If DataTable.Columns.Contains("ATMOSPRESSDEV") Then If Not IsDBNull(DataRow("ATMOSPRESSDEV", DataRowVersion)) Then pltairsample.atmospressdev = Trim(CStr(DataRow("ATMOSPRESSDEV", DataRowVersion)))
            If DataTable.Columns.Contains("WINDDIRECTION") Then If Not IsDBNull(DataRow("WINDDIRECTION", DataRowVersion)) Then pltairsample.winddirection = Trim(CStr(DataRow("WINDDIRECTION", DataRowVersion)))
            If DataTable.Columns.Contains("WINDSPEED") AndAlso Not IsDBNull(DataRow("WINDSPEED", DataRowVersion)) Then
                pltairsample.windspeed = CDbl(DataRow("WINDSPEED", DataRowVersion))
                pltairsample.windspeedSpecified = True
            End If
            ' Pump times and flows are copied as given; no relation between start and end flows,
            ' or between pump time and VOLUME, is checked here.
            If DataTable.Columns.Contains("PREPUMPTIME") AndAlso Not IsDBNull(DataRow("PREPUMPTIME", DataRowVersion)) Then
                pltairsample.prepumptime = CDbl(DataRow("PREPUMPTIME", DataRowVersion))
                pltairsample.prepumptimeSpecified = True
            End If
            If DataTable.Columns.Contains("PREPUMPFLOWSTART") AndAlso Not IsDBNull(DataRow("PREPUMPFLOWSTART", DataRowVersion)) Then
                pltairsample.prepumpflowstart = CDbl(DataRow("PREPUMPFLOWSTART", DataRowVersion))
                pltairsample.prepumpflowstartSpecified = True
            End If
            If DataTable.Columns.Contains("PREPUMPFLOWEND") AndAlso Not IsDBNull(DataRow("PREPUMPFLOWEND", DataRowVersion)) Then
                pltairsample.prepumpflowend = CDbl(DataRow("PREPUMPFLOWEND", DataRowVersion))
                pltairsample.prepumpflowendSpecified = True
            End If
            If DataTable.Columns.Contains("SAMPLINGPUMPTIME") AndAlso Not IsDBNull(DataRow("SAMPLINGPUMPTIME", DataRowVersion)) Then
                pltairsample.samplingpumptime = CDbl(DataRow("SAMPLINGPUMPTIME", DataRowVersion))
                pltairsample.samplingpumptimeSpecified = True
            End If
            If DataTable.Columns.Contains("SAMPLINGFLOWSTART") AndAlso Not IsDBNull(DataRow("SAMPLINGFLOWSTART", DataRowVersion)) Then
                pltairsample.samplingflowstart = CDbl(DataRow("SAMPLINGFLOWSTART", DataRowVersion))
                pltairsample.samplingflowstartSpecified = True
            End If
            If DataTable.Columns.Contains("SAMPLINGFLOWEND") AndAlso Not IsDBNull(DataRow("SAMPLINGFLOWEND", DataRowVersion)) Then
                pltairsample.samplingflowend = CDbl(DataRow("SAMPLINGFLOWEND", DataRowVersion))
                pltairsample.samplingflowendSpecified = True
            End If
            If DataTable.Columns.Contains("REMARK") Then If Not IsDBNull(DataRow("REMARK", DataRowVersion)) Then pltairsample.remark = DataRow("REMARK", DataRowVersion)
            ' PREVIOUSSAMPLE is stored as a plain number and is not checked against any other row
            ' or loaded table.
            If DataTable.Columns.Contains("RESAMPLESTATUS") AndAlso Not IsDBNull(DataRow("RESAMPLESTATUS", DataRowVersion)) Then
                pltairsample.resamplestatus = CLng(DataRow("RESAMPLESTATUS", DataRowVersion))
                pltairsample.resamplestatusSpecified = True
            End If
            If DataTable.Columns.Contains("PREVIOUSSAMPLE") AndAlso Not IsDBNull(DataRow("PREVIOUSSAMPLE", DataRowVersion)) Then
                pltairsample.previoussample = CLng(DataRow("PREVIOUSSAMPLE", DataRowVersion))
                pltairsample.previoussampleSpecified = True
            End If
            'QUALITYCONTROL
            If DataTable.Columns.Contains("QUALITYCONTROL") AndAlso Not IsDBNull(DataRow("QUALITYCONTROL", DataRowVersion)) Then
                pltairsample.qualitycontrol = CLng(DataRow("QUALITYCONTROL", DataRowVersion))
                pltairsample.qualitycontrolSpecified = True
            End If
            'SAMPLESTATUS
            If DataTable.Columns.Contains("SAMPLESTATUS") AndAlso Not IsDBNull(DataRow("SAMPLESTATUS", DataRowVersion)) Then
                pltairsample.samplestatus = CLng(DataRow("SAMPLESTATUS", DataRowVersion))
                pltairsample.samplestatusSpecified = True
            End If
            'SAMPLEQUALITYMARK
            If DataTable.Columns.Contains("SAMPLEQUALITYMARK") AndAlso Not IsDBNull(DataRow("SAMPLEQUALITYMARK", DataRowVersion)) Then
                pltairsample.samplequalitymark = CLng(DataRow("SAMPLEQUALITYMARK", DataRowVersion))
                pltairsample.samplequalitymarkSpecified = True
            End If
            ' User columns are trimmed text, while the status, insert and update timestamps below
            ' use the flagged date pattern, so an absent audit date stays distinguishable from one
            ' that was read.
            If DataTable.Columns.Contains("SAMPLESTATUSUSER") Then If Not IsDBNull(DataRow("SAMPLESTATUSUSER", DataRowVersion)) Then pltairsample.samplestatususer = Trim(CStr(DataRow("SAMPLESTATUSUSER", DataRowVersion)))
            If DataTable.Columns.Contains("SAMPLESTATUSDATE") AndAlso Not IsDBNull(DataRow("SAMPLESTATUSDATE", DataRowVersion)) Then
                pltairsample.samplestatusdate = CDate(DataRow("SAMPLESTATUSDATE", DataRowVersion))
                pltairsample.samplestatusdateSpecified = True
            End If
            If DataTable.Columns.Contains("INSERTDATE") AndAlso Not IsDBNull(DataRow("INSERTDATE", DataRowVersion)) Then
                pltairsample.insertdate = CDate(DataRow("INSERTDATE", DataRowVersion))
                pltairsample.insertdateSpecified = True
            End If
            If DataTable.Columns.Contains("UPDATEDATE") AndAlso Not IsDBNull(DataRow("UPDATEDATE", DataRowVersion)) Then
                pltairsample.updatedate = CDate(DataRow("UPDATEDATE", DataRowVersion))
                pltairsample.updatedateSpecified = True
            End If
            If DataTable.Columns.Contains("INSERTUSER") Then If Not IsDBNull(DataRow("INSERTUSER", DataRowVersion)) Then pltairsample.insertuser = Trim(CStr(DataRow("INSERTUSER", DataRowVersion)))
            If DataTable.Columns.Contains("UPDATEUSER") Then If Not IsDBNull(DataRow("UPDATEUSER", DataRowVersion)) Then pltairsample.updateuser = Trim(CStr(DataRow("UPDATEUSER", DataRowVersion)))

            ' Assigning to the function name sets the return value; reaching this line means every
            ' present, non-null column converted without error.
            PLTAirsampleRead = pltairsample
        Catch exception As Exception
            ' Any exception while converting, such as text in a numeric column, discards the
            ' partly filled object and returns Nothing. The exception is neither logged nor
            ' rethrown, so callers must test the result for Nothing.
            PLTAirsampleRead = Nothing
        Finally

        End Try
    End Function


#End Region
#End Region
End Class
