' Builds a pltchemsample object from one DataRow, copying column values into the matching
' properties of the object. PLTchemsampleRead first picks which version of the row to read. It
' then copies each column that is both listed in DataTable's columns and not DBNull, converting
' the value to the property's type and setting the paired Specified flag where there is one.
' Column presence is looked up on DataTable rather than on the row itself, so DataTable must be
' set and carry the expected column names before the call. Any conversion error discards the whole
' object and returns Nothing.
Imports System.Xml.XPath

Imports System.Web.HttpContext


Imports System.Data.SqlClient
Imports System.IdentityModel.Tokens
Imports System.ServiceModel
Imports DBUtilities.PCJupiterXLProd
Imports Utilities
Imports WNDB = DBUtilities.NBWNNETDBProd
Imports PCJupiterXL = DBUtilities.PCJupiterXLProd

Imports XSD = DBUtilities.XSD
Imports System.Web

Partial Public Class dbJupiter3

#Region "Declarations"

#End Region

#Region "PLTchemsample"

#Region "Read"

    ''' <summary>
    ''' Returns a new pltchemsample with only the present, non-null columns filled; every other
    ''' property keeps its default value. A column missing from DataTable is skipped silently rather
    ''' than raising an error, so partial selects such as a query returning only GUID and SAMPLEID
    ''' give a sparsely filled object.
    ''' </summary>
    Public Function PLTchemsampleRead(DataRow As DataRow) As pltchemsample
        Dim pltchemsample = New pltchemsample
        Try
            ' A row marked Deleted throws DeletedRowInaccessibleException when its Current version
            ' is read, so deleted rows are read from their Original values instead. This lets
            ' callers map rows that are pending deletion, for example to report what is being
            ' removed.
            Dim drv = If(DataRow.RowState = DataRowState.Deleted, DataRowVersion.Original, DataRowVersion.Current)

            ' GUID columns go through ToString, so a Guid value arrives as its standard hyphenated
            ' text form instead of failing the CStr cast.
            If DataTable.Columns.Contains("GUID_DRWPLANT") AndAlso Not IsDBNull(DataRow("GUID_DRWPLANT", drv)) Then pltchemsample.guidDrwplant = CStr(DataRow("GUID_DRWPLANT", drv).ToString)
            ' Value-type properties with a Specified partner follow the XmlSerializer convention,
            ' where the flag decides whether the optional element is written at all. Setting the
            ' flag only inside this branch means a DBNull or absent PLANTID leaves plantid out of
            ' the serialized output instead of sending 0.
            If DataTable.Columns.Contains("PLANTID") AndAlso Not IsDBNull(DataRow("PLANTID", drv)) Then
                ' Converting through CLng first accepts any integral database type, including
                ' Int64 or Decimal, before narrowing. A value such as 3000000000 passes CLng, but
                ' CInt then throws OverflowException, which sends the method to the Catch and
                ' yields Nothing for the whole row.
                pltchemsample.plantid = CInt(CLng(DataRow("PLANTID", drv)))
                pltchemsample.plantidSpecified = True
            End If
            If DataTable.Columns.Contains("GUID") AndAlso Not IsDBNull(DataRow("GUID", drv)) Then pltchemsample.guid = CStr(DataRow("GUID", drv).ToString)
            If DataTable.Columns.Contains("SAMPLEID") AndAlso Not IsDBNull(DataRow("SAMPLEID", drv)) Then
                pltchemsample.sampleid = CInt(CLng(DataRow("SAMPLEID", drv)))
                pltchemsample.sampleidSpecified = True
            End If
            ' sampledate is set without a Specified flag, unlike reportdate below, so it is always
            ' treated as present by whatever consumes the object.
            If DataTable.Columns.Contains("SAMPLEDATE") AndAlso Not IsDBNull(DataRow("SAMPLEDATE", drv)) Then pltchemsample.sampledate = CDate(DataRow("SAMPLEDATE", drv))
            ' Trim removes padding from fixed-width text columns, so a stored value "PUMP  "
            ' becomes "PUMP". A value made only of spaces ends up as an empty string, not Nothing.
            If DataTable.Columns.Contains("SAMPLESITE") AndAlso Not IsDBNull(DataRow("SAMPLESITE", drv)) Then pltchemsample.samplesite = Trim(CStr(DataRow("SAMPLESITE", drv)))
            If DataTable.Columns.Contains("REPORTDATE") AndAlso Not IsDBNull(DataRow("REPORTDATE", drv)) Then
                pltchemsample.reportdate = CDate(DataRow("REPORTDATE", drv))
                pltchemsample.reportdateSpecified = True
            End If
            If DataTable.Columns.Contains("JOURNALNO") AndAlso Not IsDBNull(DataRow("JOURNALNO", drv)) Then pltchemsample.journalno = Trim(CStr(DataRow("JOURNALNO", drv)))
            If DataTable.Columns.Contains("LABORATORY") AndAlso Not IsDBNull(DataRow("LABORATORY", drv)) Then pltchemsample.laboratory = CInt(CLng(DataRow("LABORATORY", drv)))
            If DataTable.Columns.Contains("DATASOURCE") AndAlso Not IsDBNull(DataRow("DATASOURCE", drv)) Then pltchemsample.datasource = Trim(CStr(DataRow("DATASOURCE", drv)))
            ' REMARK is copied without Trim, so any leading or trailing whitespace in the stored
            ' remark is kept exactly as stored.
            If DataTable.Columns.Contains("REMARK") AndAlso Not IsDBNull(DataRow("REMARK", drv)) Then pltchemsample.remark = CStr(DataRow("REMARK", drv))
            If DataTable.Columns.Contains("EXTENT") AndAlso Not IsDBNull(DataRow("EXTENT", drv)) Then pltchemsample.extent = CInt(CLng(DataRow("EXTENT", drv)))
            If DataTable.Columns.Contains("EXTENTOLD") AndAlso Not IsDBNull(DataRow("EXTENTOLD", drv)) Then pltchemsample.extentold = Trim(CStr(DataRow("EXTENTOLD", drv)))
            If DataTable.Columns.Contains("EVALUATIONLABORATORY") AndAlso Not IsDBNull(DataRow("EVALUATIONLABORATORY", drv)) Then
                pltchemsample.evaluationlaboratory = CInt(CLng(DataRow("EVALUATIONLABORATORY", drv)))
                pltchemsample.evaluationlaboratorySpecified = True
            End If
            If DataTable.Columns.Contains("EVALUATIONSITE") AndAlso Not IsDBNull(DataRow("EVALUATIONSITE", drv)) Then
                pltchemsample.evaluationsite = CInt(CLng(DataRow("EVALUATIONSITE", drv)))
                pltchemsample.evaluationsiteSpecified = True
            End If
            If DataTable.Columns.Contains("EVALUATIONJOURNALNO") AndAlso Not IsDBNull(DataRow("EVALUATIONJOURNALNO", drv)) Then pltchemsample.evaluationjournalno = Trim(CStr(DataRow("EVALUATIONJOURNALNO", drv)))
            If DataTable.Columns.Contains("PURPOSE") AndAlso Not IsDBNull(DataRow("PURPOSE", drv)) Then pltchemsample.purpose = CInt(CLng(DataRow("PURPOSE", drv)))
            If DataTable.Columns.Contains("ODEUR") AndAlso Not IsDBNull(DataRow("ODEUR", drv)) Then
                pltchemsample.odeur = CInt(CLng(DataRow("ODEUR", drv)))
                pltchemsample.odeurSpecified = True
            End If
            If DataTable.Columns.Contains("TASTE") AndAlso Not IsDBNull(DataRow("TASTE", drv)) Then
                pltchemsample.taste = CInt(CLng(DataRow("TASTE", drv)))
                pltchemsample.tasteSpecified = True
            End If
            If DataTable.Columns.Contains("LOOK") AndAlso Not IsDBNull(DataRow("LOOK", drv)) Then
                pltchemsample.look = CInt(CLng(DataRow("LOOK", drv)))
                pltchemsample.lookSpecified = True
            End If
            If DataTable.Columns.Contains("COLOUR") AndAlso Not IsDBNull(DataRow("COLOUR", drv)) Then
                pltchemsample.colour = CInt(CLng(DataRow("COLOUR", drv)))
                pltchemsample.colourSpecified = True
            End If
            If DataTable.Columns.Contains("SAMPLEDBY") AndAlso Not IsDBNull(DataRow("SAMPLEDBY", drv)) Then pltchemsample.sampledby = Trim(CStr(DataRow("SAMPLEDBY", drv)))
            If DataTable.Columns.Contains("GUID_MEASURINGSTATION") AndAlso Not IsDBNull(DataRow("GUID_MEASURINGSTATION", drv)) Then pltchemsample.guidMeasuringstation = CStr(DataRow("GUID_MEASURINGSTATION", drv).ToString)
            ' This value is turned to text and then parsed by CInt, so a stored 42 becomes "42"
            ' and then 42. A fractional value such as 42.6 is rounded by CInt's banker's rounding
            ' to 43, and non-numeric text throws, which also returns Nothing.
            If DataTable.Columns.Contains("MEASURINGSTATIONID") AndAlso Not IsDBNull(DataRow("MEASURINGSTATIONID", drv)) Then pltchemsample.measuringstationid = CInt(DataRow("MEASURINGSTATIONID", drv).ToString)
            If DataTable.Columns.Contains("MEASURINGSITENO") AndAlso Not IsDBNull(DataRow("MEASURINGSITENO", drv)) Then
                pltchemsample.measuringsiteno = CInt(CLng(DataRow("MEASURINGSITENO", drv)))
                pltchemsample.measuringsitenoSpecified = True
            End If
            If DataTable.Columns.Contains("CLIENT") AndAlso Not IsDBNull(DataRow("CLIENT", drv)) Then
                pltchemsample.client = CInt(CLng(DataRow("CLIENT", drv)))
                pltchemsample.clientSpecified = True
            End If
            If DataTable.Columns.Contains("CLIENTNAME") AndAlso Not IsDBNull(DataRow("CLIENTNAME", drv)) Then pltchemsample.clientname = Trim(CStr(DataRow("CLIENTNAME", drv)))
            If DataTable.Columns.Contains("PIPESITE") AndAlso Not IsDBNull(DataRow("PIPESITE", drv)) Then pltchemsample.pipesite = Trim(CStr(DataRow("PIPESITE", drv)))
            If DataTable.Columns.Contains("PIPEADDRESS") AndAlso Not IsDBNull(DataRow("PIPEADDRESS", drv)) Then pltchemsample.pipeaddress = Trim(CStr(DataRow("PIPEADDRESS", drv)))
            If DataTable.Columns.Contains("PIPEPOSTALCODE") AndAlso Not IsDBNull(DataRow("PIPEPOSTALCODE", drv)) Then
                pltchemsample.pipepostalcode = CInt(CLng(DataRow("PIPEPOSTALCODE", drv)))
                pltchemsample.pipepostalcodeSpecified = True
            End If
            If DataTable.Columns.Contains("QUALITYCONTROL") AndAlso Not IsDBNull(DataRow("QUALITYCONTROL", drv)) Then
                pltchemsample.qualitycontrol = CInt(CLng(DataRow("QUALITYCONTROL", drv)))
                pltchemsample.qualitycontrolSpecified = True
            End If
            If DataTable.Columns.Contains("ESTIMATETEMP") AndAlso Not IsDBNull(DataRow("ESTIMATETEMP", drv)) Then
                ' Decimal fields pass through Double first, so a stored 12.5 becomes 12.5D. A
                ' value with more significant digits than a Double holds, roughly 15 to 17, is
                ' rounded before it reaches the Decimal property.
                pltchemsample.estimatetemp = CDec(CDbl(DataRow("ESTIMATETEMP", drv)))
                pltchemsample.estimatetempSpecified = True
            End If
            If DataTable.Columns.Contains("LABREFERENCENAME") AndAlso Not IsDBNull(DataRow("LABREFERENCENAME", drv)) Then pltchemsample.labreferencename = Trim(CStr(DataRow("LABREFERENCENAME", drv)))
            If DataTable.Columns.Contains("PROJECT") AndAlso Not IsDBNull(DataRow("PROJECT", drv)) Then pltchemsample.project = Trim(CStr(DataRow("PROJECT", drv)))
            If DataTable.Columns.Contains("VOLUME") AndAlso Not IsDBNull(DataRow("VOLUME", drv)) Then
                pltchemsample.volume = CDec(CDbl(DataRow("VOLUME", drv)))
                pltchemsample.volumeSpecified = True
            End If
            If DataTable.Columns.Contains("VOLUMEUNIT") AndAlso Not IsDBNull(DataRow("VOLUMEUNIT", drv)) Then
                pltchemsample.volumeunit = CInt(CLng(DataRow("VOLUMEUNIT", drv)))
                pltchemsample.volumeunitSpecified = True
            End If
            If DataTable.Columns.Contains("RESAMPLESTATUS") AndAlso Not IsDBNull(DataRow("RESAMPLESTATUS", drv)) Then
                pltchemsample.resamplestatus = CInt(CLng(DataRow("RESAMPLESTATUS", drv)))
                pltchemsample.resamplestatusSpecified = True
            End If
            If DataTable.Columns.Contains("PREVIOUSSAMPLE") AndAlso Not IsDBNull(DataRow("PREVIOUSSAMPLE", drv)) Then
                ' previoussample is kept as Long without narrowing, so identifiers above the Int32
                ' range are accepted here, although the same values would overflow the CInt
                ' fields.
                pltchemsample.previoussample = CLng(DataRow("PREVIOUSSAMPLE", drv))
                pltchemsample.previoussampleSpecified = True
            End If
            If DataTable.Columns.Contains("GUID_PROJECTPHASE") AndAlso Not IsDBNull(DataRow("GUID_PROJECTPHASE", drv)) Then pltchemsample.guidProjectphase = CStr(DataRow("GUID_PROJECTPHASE", drv).ToString)
            If DataTable.Columns.Contains("PROJECTPHASE") AndAlso Not IsDBNull(DataRow("PROJECTPHASE", drv)) Then
                pltchemsample.projectphase = CInt(CLng(DataRow("PROJECTPHASE", drv)))
                pltchemsample.projectphaseSpecified = True
            End If
            If DataTable.Columns.Contains("LABORATORYRECEIVEDDATE") AndAlso Not IsDBNull(DataRow("LABORATORYRECEIVEDDATE", drv)) Then
                pltchemsample.laboratoryreceiveddate = CDate(DataRow("LABORATORYRECEIVEDDATE", drv))
                pltchemsample.laboratoryreceiveddateSpecified = True
            End If
            If DataTable.Columns.Contains("SAMPLINGFIRM") AndAlso Not IsDBNull(DataRow("SAMPLINGFIRM", drv)) Then
                pltchemsample.samplingfirm = CInt(CLng(DataRow("SAMPLINGFIRM", drv)))
                pltchemsample.samplingfirmSpecified = True
            End If
            If DataTable.Columns.Contains("SAMPLESTATUS") AndAlso Not IsDBNull(DataRow("SAMPLESTATUS", drv)) Then
                pltchemsample.samplestatus = CInt(CLng(DataRow("SAMPLESTATUS", drv)))
                pltchemsample.samplestatusSpecified = True
            End If
            If DataTable.Columns.Contains("SAMPLEQUALITYMARK") AndAlso Not IsDBNull(DataRow("SAMPLEQUALITYMARK", drv)) Then
                pltchemsample.samplequalitymark = CInt(CLng(DataRow("SAMPLEQUALITYMARK", drv)))
                pltchemsample.samplequalitymarkSpecified = True
            End If
            If DataTable.Columns.Contains("SAMPLESTATUSUSER") AndAlso Not IsDBNull(DataRow("SAMPLESTATUSUSER", drv)) Then pltchemsample.samplestatususer = Trim(CStr(DataRow("SAMPLESTATUSUSER", drv)))
            If DataTable.Columns.Contains("SAMPLESTATUSDATE") AndAlso Not IsDBNull(DataRow("SAMPLESTATUSDATE", drv)) Then
                pltchemsample.samplestatusdate = CDate(DataRow("SAMPLESTATUSDATE", drv))
                pltchemsample.samplestatusdateSpecified = True
            End If
            If DataTable.Columns.Contains("INSERTDATE") AndAlso Not IsDBNull(DataRow("INSERTDATE", drv)) Then
                pltchemsample.insertdate = CDate(DataRow("INSERTDATE", drv))
                pltchemsample.insertdateSpecified = True
            End If
            If DataTable.Columns.Contains("UPDATEDATE") AndAlso Not IsDBNull(DataRow("UPDATEDATE", drv)) Then
                pltchemsample.updatedate = CDate(DataRow("UPDATEDATE", drv))
                pltchemsample.updatedateSpecified = True
            End If
            If DataTable.Columns.Contains("INSERTUSER") AndAlso Not IsDBNull(DataRow("INSERTUSER", drv)) Then pltchemsample.insertuser = Trim(CStr(DataRow("INSERTUSER", drv)))
            If DataTable.Columns.Contains("UPDATEUSER") AndAlso Not IsDBNull(DataRow("UPDATEUSER", drv)) Then pltchemsample.updateuser = Trim(CStr(DataRow("UPDATEUSER", drv)))

            ' Reached only when every present column converted without error, so a non-Nothing
            ' result means all columns that DataTable offered were mapped.
            Return pltchemsample

        Catch ex As Exception
            ' Any exception, such as an invalid cast, an overflow or an unexpected type, is
            ' swallowed without logging. Callers must treat Nothing as "row could not be read" and
            ' cannot tell which column failed.
            Return Nothing
        End Try
    End Function

#End Region

#End Region

End Class
