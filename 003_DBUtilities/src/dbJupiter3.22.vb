' Turns one ADO.NET DataRow holding an air-sample record into a populated
' PCJupiterXLProd.poiairsample object for the rest of dbJupiter3 to work with. PoiairsampleRead is
' the only member here. It copies a value only when the row's table has a column of that exact
' name and the stored value is not DBNull; anything else keeps the type's default. For a numeric
' or date value it also sets the matching Specified flag, which tells a present value apart from a
' default. Any conversion error makes the whole method return Nothing instead of a partial object.
Imports System
Imports System.Linq
Imports System.Data
Imports System.Data.Common
Imports System.Data.SqlClient
Imports System.Security.Policy
Imports LogUtilities.LogHelper
Imports LogUtilities.FileLogUtility
Imports DBUtilities.Extension.DBUtilities
Imports System.Runtime.CompilerServices
Imports System.ServiceModel
Imports sharedUtils

Partial Public Class dbJupiter3

    ''' <summary>
    ''' Works for rows in any state, including deleted ones, and accepts tables that carry only some
    ''' of the known columns. Callers must check for Nothing, because any exception while reading or
    ''' converting is swallowed below. There is no partially filled result and nothing is reported
    ''' to the caller.
    ''' </summary>
    Public Function PoiairsampleRead(DataRow As DataRow) As PCJupiterXLProd.poiairsample
        ' The owning table is needed for every Columns.Contains check. That lets one method serve
        ' full and narrowed SELECT results without throwing on a column the query left out.
        Dim DataTable = DataRow.Table
        ' Fields that are never assigned keep their defaults. A Long stays 0, a Double stays 0.0,
        ' a string stays Nothing, and every Specified flag stays False.
        Dim obj As New PCJupiterXLProd.poiairsample

        Try
            ' A deleted DataRow throws DeletedRowInaccessibleException if its Current version is
            ' read, so deleted rows are read from the Original version, the values as loaded. This
            ' lets pending deletes still be turned into objects, for example to identify which
            ' record is being removed. Rows in any other state use Current, so edits made since
            ' loading are what gets copied.
            Dim rowVersion = If(DataRow.RowState = DataRowState.Deleted, DataRowVersion.Original, DataRowVersion.Current)
            ' Every block below follows the same guard. The column must exist and its value in the
            ' chosen version must not be DBNull. Only then is the value converted and assigned.
            ' GUID columns are copied through ToString, so they work whether the provider returns
            ' a System.Guid or text.
            If DataTable.Columns.Contains("GUID_SAMPLESITE") AndAlso Not IsDBNull(DataRow("GUID_SAMPLESITE", rowVersion)) Then
                obj.guidSamplesite = DataRow("GUID_SAMPLESITE", rowVersion).ToString
            End If
            If DataTable.Columns.Contains("SAMPLESITEID") AndAlso Not IsDBNull(DataRow("SAMPLESITEID", rowVersion)) Then
                ' CType widens whatever integer type the provider returns; for example, an Int32
                ' value 42 becomes Long 42 and samplesiteidSpecified becomes True. A NULL
                ' SAMPLESITEID leaves samplesiteid at 0 with the flag False, which consumers can
                ' distinguish from a real id of 0. Text that does not parse as a number throws
                ' InvalidCastException, which ends in Return Nothing.
                obj.samplesiteid = CType(DataRow("SAMPLESITEID", rowVersion), Long)
                obj.samplesiteidSpecified = True
            End If
            If DataTable.Columns.Contains("GUID") AndAlso Not IsDBNull(DataRow("GUID", rowVersion)) Then
                obj.guid = DataRow("GUID", rowVersion).ToString
            End If
            If DataTable.Columns.Contains("SAMPLEID") AndAlso Not IsDBNull(DataRow("SAMPLEID", rowVersion)) Then
                obj.sampleid = CType(DataRow("SAMPLEID", rowVersion), Long)
                obj.sampleidSpecified = True
            End If
            If DataTable.Columns.Contains("PROJECT") AndAlso Not IsDBNull(DataRow("PROJECT", rowVersion)) Then
                ' Trim removes leading and trailing spaces, such as the padding that fixed-width
                ' CHAR columns return. For example, "ABC   " becomes "ABC".
                obj.project = Trim(CStr(DataRow("PROJECT", rowVersion)))
            End If
            If DataTable.Columns.Contains("SAMPLETOP") AndAlso Not IsDBNull(DataRow("SAMPLETOP", rowVersion)) Then
                ' A Decimal or Single column value is converted to Double here. For example, a
                ' NUMERIC 1.25 becomes 1.25 and sampletopSpecified is set to True. The same
                ' pattern applies to every Double field below.
                obj.sampletop = CType(DataRow("SAMPLETOP", rowVersion), Double)
                obj.sampletopSpecified = True
            End If
            If DataTable.Columns.Contains("SAMPLEBOTTOM") AndAlso Not IsDBNull(DataRow("SAMPLEBOTTOM", rowVersion)) Then
                obj.samplebottom = CType(DataRow("SAMPLEBOTTOM", rowVersion), Double)
                obj.samplebottomSpecified = True
            End If
            If DataTable.Columns.Contains("SAMPLEDATE") AndAlso Not IsDBNull(DataRow("SAMPLEDATE", rowVersion)) Then
                ' CDate returns a DateTime value unchanged and parses a string using the current
                ' culture. A string that cannot be read as a date throws, which abandons the whole
                ' row.
                obj.sampledate = CDate(DataRow("SAMPLEDATE", rowVersion))
            End If
            If DataTable.Columns.Contains("SAMPLEDATEEND") AndAlso Not IsDBNull(DataRow("SAMPLEDATEEND", rowVersion)) Then
                obj.sampledateend = CDate(DataRow("SAMPLEDATEEND", rowVersion))
                obj.sampledateendSpecified = True
            End If
            If DataTable.Columns.Contains("SAMPLELOCALITY") AndAlso Not IsDBNull(DataRow("SAMPLELOCALITY", rowVersion)) Then
                obj.samplelocality = Trim(CStr(DataRow("SAMPLELOCALITY", rowVersion)))
            End If
            If DataTable.Columns.Contains("MEASURINGSITETYPE") AndAlso Not IsDBNull(DataRow("MEASURINGSITETYPE", rowVersion)) Then
                obj.measuringsitetype = CType(DataRow("MEASURINGSITETYPE", rowVersion), Long)
                obj.measuringsitetypeSpecified = True
            End If
            If DataTable.Columns.Contains("GUID_PROJECTPHASE") AndAlso Not IsDBNull(DataRow("GUID_PROJECTPHASE", rowVersion)) Then
                obj.guidProjectphase = DataRow("GUID_PROJECTPHASE", rowVersion).ToString
            End If
            If DataTable.Columns.Contains("PROJECTPHASE") AndAlso Not IsDBNull(DataRow("PROJECTPHASE", rowVersion)) Then
                obj.projectphase = CType(DataRow("PROJECTPHASE", rowVersion), Long)
                obj.projectphaseSpecified = True
            End If
            If DataTable.Columns.Contains("CLIENT") AndAlso Not IsDBNull(DataRow("CLIENT", rowVersion)) Then
                obj.client = CType(DataRow("CLIENT", rowVersion), Long)
                obj.clientSpecified = True
            End If
            If DataTable.Columns.Contains("CLIENTNAME") AndAlso Not IsDBNull(DataRow("CLIENTNAME", rowVersion)) Then
                obj.clientname = Trim(CStr(DataRow("CLIENTNAME", rowVersion)))
            End If
            If DataTable.Columns.Contains("LABORATORY") AndAlso Not IsDBNull(DataRow("LABORATORY", rowVersion)) Then
                ' Only the value is copied here; unlike the neighbouring Long fields, no Specified
                ' flag is touched in this block.
                obj.laboratory = CType(DataRow("LABORATORY", rowVersion), Long)
            End If
            If DataTable.Columns.Contains("LABORATORYRECEIVEDDATE") AndAlso Not IsDBNull(DataRow("LABORATORYRECEIVEDDATE", rowVersion)) Then
                obj.laboratoryreceiveddate = CDate(DataRow("LABORATORYRECEIVEDDATE", rowVersion))
                obj.laboratoryreceiveddateSpecified = True
            End If
            If DataTable.Columns.Contains("SAMPLEDBY") AndAlso Not IsDBNull(DataRow("SAMPLEDBY", rowVersion)) Then
                obj.sampledby = Trim(CStr(DataRow("SAMPLEDBY", rowVersion)))
            End If
            If DataTable.Columns.Contains("SAMPLINGFIRM") AndAlso Not IsDBNull(DataRow("SAMPLINGFIRM", rowVersion)) Then
                obj.samplingfirm = CType(DataRow("SAMPLINGFIRM", rowVersion), Long)
                obj.samplingfirmSpecified = True
            End If
            If DataTable.Columns.Contains("REFERENCENO") AndAlso Not IsDBNull(DataRow("REFERENCENO", rowVersion)) Then
                obj.referenceno = Trim(CStr(DataRow("REFERENCENO", rowVersion)))
            End If
            If DataTable.Columns.Contains("REPORTDATE") AndAlso Not IsDBNull(DataRow("REPORTDATE", rowVersion)) Then
                obj.reportdate = CDate(DataRow("REPORTDATE", rowVersion))
                obj.reportdateSpecified = True
            End If
            If DataTable.Columns.Contains("SAMPLINGEQUIPMENT") AndAlso Not IsDBNull(DataRow("SAMPLINGEQUIPMENT", rowVersion)) Then
                obj.samplingequipment = CType(DataRow("SAMPLINGEQUIPMENT", rowVersion), Long)
                obj.samplingequipmentSpecified = True
            End If
            If DataTable.Columns.Contains("SAMPLINGMETHOD") AndAlso Not IsDBNull(DataRow("SAMPLINGMETHOD", rowVersion)) Then
                obj.samplingmethod = CType(DataRow("SAMPLINGMETHOD", rowVersion), Long)
                obj.samplingmethodSpecified = True
            End If

            ' From here on the fields hold measurement data. Each numeric one again gets its
            ' Specified flag, so a measured 0.0 is kept distinct from an absent measurement.
            If DataTable.Columns.Contains("VOLUME") AndAlso Not IsDBNull(DataRow("VOLUME", rowVersion)) Then
                obj.volume = CType(DataRow("VOLUME", rowVersion), Double)
                obj.volumeSpecified = True
            End If
            If DataTable.Columns.Contains("VOLUMEUNIT") AndAlso Not IsDBNull(DataRow("VOLUMEUNIT", rowVersion)) Then
                obj.volumeunit = CType(DataRow("VOLUMEUNIT", rowVersion), Long)
                obj.volumeunitSpecified = True
            End If
            If DataTable.Columns.Contains("ROOMINDICATION") AndAlso Not IsDBNull(DataRow("ROOMINDICATION", rowVersion)) Then
                ' These free-text fields are copied with CStr but without Trim, so any surrounding
                ' whitespace stored in the database reaches the object unchanged. The same holds
                ' for REMARK further down.
                obj.roomindication = CStr(DataRow("ROOMINDICATION", rowVersion))
            End If
            If DataTable.Columns.Contains("ROOMVENTILATION") AndAlso Not IsDBNull(DataRow("ROOMVENTILATION", rowVersion)) Then
                obj.roomventilation = CStr(DataRow("ROOMVENTILATION", rowVersion))
            End If
            If DataTable.Columns.Contains("AIRCHANGE") AndAlso Not IsDBNull(DataRow("AIRCHANGE", rowVersion)) Then
                obj.airchange = CStr(DataRow("AIRCHANGE", rowVersion))
            End If
            If DataTable.Columns.Contains("TEMPERATUREOUTSIDE") AndAlso Not IsDBNull(DataRow("TEMPERATUREOUTSIDE", rowVersion)) Then
                obj.temperatureoutside = CType(DataRow("TEMPERATUREOUTSIDE", rowVersion), Double)
                obj.temperatureoutsideSpecified = True
            End If
            If DataTable.Columns.Contains("TEMPERATUREINSIDE") AndAlso Not IsDBNull(DataRow("TEMPERATUREINSIDE", rowVersion)) Then
                obj.temperatureinside = CType(DataRow("TEMPERATUREINSIDE", rowVersion), Double)
                obj.temperatureinsideSpecified = True
            End If
            If DataTable.Columns.Contains("COUNTERPRESSSTARTHPA") AndAlso Not IsDBNull(DataRow("COUNTERPRESSSTARTHPA", rowVersion)) Then
                obj.counterpressstarthpa = CType(DataRow("COUNTERPRESSSTARTHPA", rowVersion), Double)
                obj.counterpressstarthpaSpecified = True
            End If
            If DataTable.Columns.Contains("COUNTERPRESSENDHPA") AndAlso Not IsDBNull(DataRow("COUNTERPRESSENDHPA", rowVersion)) Then
                obj.counterpressendhpa = CType(DataRow("COUNTERPRESSENDHPA", rowVersion), Double)
                obj.counterpressendhpaSpecified = True
            End If
            If DataTable.Columns.Contains("ATMOSPRESSHPA") AndAlso Not IsDBNull(DataRow("ATMOSPRESSHPA", rowVersion)) Then
                obj.atmospresshpa = CType(DataRow("ATMOSPRESSHPA", rowVersion), Double)
                obj.atmospresshpaSpecified = True
            End If
            If DataTable.Columns.Contains("ATMOSPRESSDEV") AndAlso Not IsDBNull(DataRow("ATMOSPRESSDEV", rowVersion)) Then
                obj.atmospressdev = Trim(CStr(DataRow("ATMOSPRESSDEV", rowVersion)))
            End If
            If DataTable.Columns.Contains("WINDDIRECTION") AndAlso Not IsDBNull(DataRow("WINDDIRECTION", rowVersion)) Then
                obj.winddirection = Trim(CStr(DataRow("WINDDIRECTION", rowVersion)))
            End If
            If DataTable.Columns.Contains("WINDSPEED") AndAlso Not IsDBNull(DataRow("WINDSPEED", rowVersion)) Then
                obj.windspeed = CType(DataRow("WINDSPEED", rowVersion), Double)
                obj.windspeedSpecified = True
            End If
            If DataTable.Columns.Contains("PREPUMPTIME") AndAlso Not IsDBNull(DataRow("PREPUMPTIME", rowVersion)) Then
                obj.prepumptime = CType(DataRow("PREPUMPTIME", rowVersion), Double)
                obj.prepumptimeSpecified = True
            End If
            If DataTable.Columns.Contains("PREPUMPFLOWSTART") AndAlso Not IsDBNull(DataRow("PREPUMPFLOWSTART", rowVersion)) Then
                obj.prepumpflowstart = CType(DataRow("PREPUMPFLOWSTART", rowVersion), Double)
                obj.prepumpflowstartSpecified = True
            End If
            If DataTable.Columns.Contains("PREPUMPFLOWEND") AndAlso Not IsDBNull(DataRow("PREPUMPFLOWEND", rowVersion)) Then
                obj.prepumpflowend = CType(DataRow("PREPUMPFLOWEND", rowVersion), Double)
                obj.prepumpflowendSpecified = True
            End If
            If DataTable.Columns.Contains("SAMPLINGPUMPTIME") AndAlso Not IsDBNull(DataRow("SAMPLINGPUMPTIME", rowVersion)) Then
                obj.samplingpumptime = CType(DataRow("SAMPLINGPUMPTIME", rowVersion), Double)
                obj.samplingpumptimeSpecified = True
            End If
            If DataTable.Columns.Contains("SAMPLINGFLOWSTART") AndAlso Not IsDBNull(DataRow("SAMPLINGFLOWSTART", rowVersion)) Then
                obj.samplingflowstart = CType(DataRow("SAMPLINGFLOWSTART", rowVersion), Double)
                obj.samplingflowstartSpecified = True
            End If
            If DataTable.Columns.Contains("SAMPLINGFLOWEND") AndAlso Not IsDBNull(DataRow("SAMPLINGFLOWEND", rowVersion)) Then
                obj.samplingflowend = CType(DataRow("SAMPLINGFLOWEND", rowVersion), Double)
                obj.samplingflowendSpecified = True
            End If
            If DataTable.Columns.Contains("REMARK") AndAlso Not IsDBNull(DataRow("REMARK", rowVersion)) Then
                obj.remark = CStr(DataRow("REMARK", rowVersion))
            End If
            If DataTable.Columns.Contains("RESAMPLESTATUS") AndAlso Not IsDBNull(DataRow("RESAMPLESTATUS", rowVersion)) Then
                obj.resamplestatus = CType(DataRow("RESAMPLESTATUS", rowVersion), Long)
                obj.resamplestatusSpecified = True
            End If
            If DataTable.Columns.Contains("PREVIOUSSAMPLE") AndAlso Not IsDBNull(DataRow("PREVIOUSSAMPLE", rowVersion)) Then
                ' CLng and CType(..., Long) produce the same conversion here. CLng rounds a
                ' fractional value to the nearest whole number, with halves going to the even
                ' number; for example, 2.5 gives 2 and 3.5 gives 4.
                obj.previoussample = CLng(DataRow("PREVIOUSSAMPLE", rowVersion))
                obj.previoussampleSpecified = True
            End If
            If DataTable.Columns.Contains("QUALITYCONTROL") AndAlso Not IsDBNull(DataRow("QUALITYCONTROL", rowVersion)) Then
                obj.qualitycontrol = CType(DataRow("QUALITYCONTROL", rowVersion), Long)
                obj.qualitycontrolSpecified = True
            End If
            If DataTable.Columns.Contains("SAMPLESTATUS") AndAlso Not IsDBNull(DataRow("SAMPLESTATUS", rowVersion)) Then
                obj.samplestatus = CType(DataRow("SAMPLESTATUS", rowVersion), Long)
                obj.samplestatusSpecified = True
            End If
            If DataTable.Columns.Contains("SAMPLEQUALITYMARK") AndAlso Not IsDBNull(DataRow("SAMPLEQUALITYMARK", rowVersion)) Then
                obj.samplequalitymark = CType(DataRow("SAMPLEQUALITYMARK", rowVersion), Long)
                obj.samplequalitymarkSpecified = True
            End If
            If DataTable.Columns.Contains("SAMPLESTATUSUSER") AndAlso Not IsDBNull(DataRow("SAMPLESTATUSUSER", rowVersion)) Then
                obj.samplestatususer = Trim(CStr(DataRow("SAMPLESTATUSUSER", rowVersion)))
            End If
            If DataTable.Columns.Contains("SAMPLESTATUSDATE") AndAlso Not IsDBNull(DataRow("SAMPLESTATUSDATE", rowVersion)) Then
                obj.samplestatusdate = CDate(DataRow("SAMPLESTATUSDATE", rowVersion))
                obj.samplestatusdateSpecified = True
            End If
            ' The audit columns are read like any others. A table without INSERTDATE, UPDATEDATE,
            ' INSERTUSER or UPDATEUSER simply leaves those fields at their defaults.
            If DataTable.Columns.Contains("INSERTDATE") AndAlso Not IsDBNull(DataRow("INSERTDATE", rowVersion)) Then
                obj.insertdate = CDate(DataRow("INSERTDATE", rowVersion))
                obj.insertdateSpecified = True
            End If
            If DataTable.Columns.Contains("UPDATEDATE") AndAlso Not IsDBNull(DataRow("UPDATEDATE", rowVersion)) Then
                obj.updatedate = CDate(DataRow("UPDATEDATE", rowVersion))
                obj.updatedateSpecified = True
            End If
            If DataTable.Columns.Contains("INSERTUSER") AndAlso Not IsDBNull(DataRow("INSERTUSER", rowVersion)) Then
                obj.insertuser = Trim(CStr(DataRow("INSERTUSER", rowVersion)))
            End If
            If DataTable.Columns.Contains("UPDATEUSER") AndAlso Not IsDBNull(DataRow("UPDATEUSER", rowVersion)) Then
                obj.updateuser = Trim(CStr(DataRow("UPDATEUSER", rowVersion)))
            End If
            ' The object is returned only after every present column has been copied. A failure on
            ' any single column, even the last one, discards all earlier assignments.
            Return obj

        Catch ex As Exception
            ' Every exception ends here, whether an invalid cast, a parse failure or a row-state
            ' error. The exception is neither logged nor rethrown, so the only signal of failure
            ' is the Nothing return value.
            Return Nothing
        End Try

    End Function


End Class
