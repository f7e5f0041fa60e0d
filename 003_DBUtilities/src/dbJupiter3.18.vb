' Turns ADO.NET data rows into instances of two PCJupiterXLProd record classes, one for sample
' sites and one for water samples, inside a partial class whose DataTable member supplies the list
' of known columns. Each reader first picks which row version to read, then walks a fixed list of
' column names. It copies a value only when that column exists in the DataTable and the row holds
' a non-null value there. Values are converted with the Visual Basic conversion functions, most
' text is trimmed, and several fields get a paired Specified flag raised when a value was copied.
' Any exception during the walk makes the reader return Nothing instead of a half-filled object.
Imports System.Data.SqlClient


Partial Public Class dbJupiter3

#Region "Declaration"
#Region "DataTable"
#End Region

#End Region

#Region "Constructor and Destructor"
#End Region

#Region "Event and Event Handlers"
#End Region

#Region "Methods"
#Region "Public"

#Region "Create SQL Parameter"
#End Region

#Region "Create Class from Data Row"

    ''' <summary>
    ''' Builds a samplesite from one row. The column checks test the class's DataTable, not
    ''' DataRow.Table, so the row should come from a table with the same columns. If a column is
    ''' listed in the DataTable but missing from the row's own table, the row indexer throws, and
    ''' the method then returns Nothing.
    ''' </summary>
    Public Function SampleSiteRead(ByVal DataRow As DataRow) As PCJupiterXLProd.samplesite

        Dim DataRowVersion As DataRowVersion
        Dim samplesite As PCJupiterXLProd.samplesite
        ' The object is created before any column is read, so a NULL or absent column leaves that
        ' field at whatever the samplesite constructor set. The method never clears a field
        ' itself.
        samplesite = New PCJupiterXLProd.SAMPLESITE

        Try

            ' A Deleted row has no Current version, and reading one throws, so deleted rows are
            ' read from their Original values. Every later read passes this version, so this
            ' choice has to be made before the first column access.
            If DataRow.RowState = DataRowState.Deleted Then
                DataRowVersion = DataRowVersion.Original
            Else
                DataRowVersion = DataRowVersion.Current
            End If

            If DataTable.Columns.Contains("MUNICIPALITYNO2007") Then
                ' Each column is handled in two steps: first a presence check in the DataTable,
                ' then a DBNull test. The DBNull test matters because converting DBNull with CLng,
                ' CDbl or CDate throws, which would turn a single empty column into a Nothing
                ' result. No Specified flag is set for this field, so an empty column and a stored
                ' zero leave the object looking the same.
                If Not IsDBNull(DataRow("MUNICIPALITYNO2007", DataRowVersion)) Then _
                    samplesite.municipalityno2007 = CLng(DataRow("MUNICIPALITYNO2007", DataRowVersion))
            End If

            If DataTable.Columns.Contains("GUID") Then
                ' ToString turns whatever the column holds into text; for a Guid value that is the
                ' 36-character hyphenated form. No numeric conversion is involved, so this step
                ' cannot overflow.
                If Not IsDBNull(DataRow("GUID", DataRowVersion)) Then _
                    samplesite.guid = DataRow("GUID", DataRowVersion).ToString
            End If

            If DataTable.Columns.Contains("SAMPLESITEID") Then
                If Not IsDBNull(DataRow("SAMPLESITEID", DataRowVersion)) Then
                    ' CLng rounds a fractional value to the nearest whole number with ties going
                    ' to the even one, so 2.5 becomes 2 and 3.5 becomes 4. A value beyond the Long
                    ' range throws OverflowException, and the whole read then returns Nothing.
                    samplesite.samplesiteid = CLng(DataRow("SAMPLESITEID", DataRowVersion))
                    ' The Specified flag is raised only alongside a copied value. It is how a
                    ' consumer of the object can tell a real identifier from the untouched default
                    ' when the column was NULL or absent.
                    samplesite.samplesiteidSpecified = True
                End If
            End If

            If DataTable.Columns.Contains("SAMPLESITENAME") Then
                ' Trim removes leading and trailing spaces, so a stored "  North well  " becomes
                ' "North well". Inner spacing is kept.
                If Not IsDBNull(DataRow("SAMPLESITENAME", DataRowVersion)) Then _
                    samplesite.samplesitename = Trim(CStr(DataRow("SAMPLESITENAME", DataRowVersion)))
            End If

            If DataTable.Columns.Contains("SAMPLESITEADDRESS") Then
                If Not IsDBNull(DataRow("SAMPLESITEADDRESS", DataRowVersion)) Then _
                    samplesite.samplesiteaddress = Trim(CStr(DataRow("SAMPLESITEADDRESS", DataRowVersion)))
            End If

            If DataTable.Columns.Contains("SAMPLESITEPOSTALCODE") Then
                If Not IsDBNull(DataRow("SAMPLESITEPOSTALCODE", DataRowVersion)) Then
                    ' If the column holds text, CLng parses it, so "0800" yields the number 800.
                    ' The paired flag marks that a postal code was present at all.
                    samplesite.samplesitepostalcode = CLng(DataRow("SAMPLESITEPOSTALCODE", DataRowVersion))
                    samplesite.samplesitepostalcodeSpecified = True
                End If
            End If

            If DataTable.Columns.Contains("XUTM") Then
                ' The plain UTM coordinates are copied without a Specified flag, while the EUREF89
                ' pair further down do get one. A NULL here therefore leaves the constructor's
                ' default in place with no marker.
                If Not IsDBNull(DataRow("XUTM", DataRowVersion)) Then _
                    samplesite.xutm = CDbl(DataRow("XUTM", DataRowVersion))
            End If

            If DataTable.Columns.Contains("YUTM") Then
                If Not IsDBNull(DataRow("YUTM", DataRowVersion)) Then _
                    samplesite.yutm = CDbl(DataRow("YUTM", DataRowVersion))
            End If

            If DataTable.Columns.Contains("UTMZONE") Then
                ' Zone is read as a whole number through CLng, so a fractional stored value is
                ' rounded in the same way as the identifiers.
                If Not IsDBNull(DataRow("UTMZONE", DataRowVersion)) Then _
                    samplesite.utmzone = CLng(DataRow("UTMZONE", DataRowVersion))
            End If

            If DataTable.Columns.Contains("DATUM") Then
                If Not IsDBNull(DataRow("DATUM", DataRowVersion)) Then _
                    samplesite.datum = Trim(CStr(DataRow("DATUM", DataRowVersion)))
            End If

            If DataTable.Columns.Contains("ELEVATION") Then
                If Not IsDBNull(DataRow("ELEVATION", DataRowVersion)) Then
                    ' CDbl keeps fractions, so 12.75 stays 12.75. The flag separates a real
                    ' elevation of 0 from a missing one.
                    samplesite.elevation = CDbl(DataRow("ELEVATION", DataRowVersion))
                    samplesite.elevationSpecified = True
                End If
            End If
            If DataTable.Columns.Contains("VERTICAREF") Then
                If Not IsDBNull(DataRow("VERTICAREF", DataRowVersion)) Then _
                    samplesite.verticaref = Trim(CStr(DataRow("VERTICAREF", DataRowVersion)))
            End If

            If DataTable.Columns.Contains("ELEVAMETHO") Then
                If Not IsDBNull(DataRow("ELEVAMETHO", DataRowVersion)) Then _
                    samplesite.elevametho = Trim(CStr(DataRow("ELEVAMETHO", DataRowVersion)))
            End If

            If DataTable.Columns.Contains("XUTM32EUREF89") Then
                If Not IsDBNull(DataRow("XUTM32EUREF89", DataRowVersion)) Then
                    ' Both EUREF89 coordinates carry their own flag, so one can be present without
                    ' the other. A row with only the X value sets only xutm32euref89Specified.
                    samplesite.xutm32euref89 = CDbl(DataRow("XUTM32EUREF89", DataRowVersion))
                    samplesite.xutm32euref89Specified = True
                End If
            End If

            If DataTable.Columns.Contains("YUTM32EUREF89") Then
                If Not IsDBNull(DataRow("YUTM32EUREF89", DataRowVersion)) Then
                    samplesite.yutm32euref89 = CDbl(DataRow("YUTM32EUREF89", DataRowVersion))
                    samplesite.yutm32euref89Specified = True
                End If
            End If

            If DataTable.Columns.Contains("REMARK") Then
                ' Unlike the other text columns, REMARK is copied without Trim, so any leading or
                ' trailing spaces in the stored text are kept.
                If Not IsDBNull(DataRow("REMARK", DataRowVersion)) Then _
                    samplesite.remark = CStr(DataRow("REMARK", DataRowVersion))
            End If

            If DataTable.Columns.Contains("DATAOWNER") Then
                If Not IsDBNull(DataRow("DATAOWNER", DataRowVersion)) Then _
                    samplesite.dataowner = Trim(CStr(DataRow("DATAOWNER", DataRowVersion)))
            End If

            If DataTable.Columns.Contains("INSERTDATE") Then
                If Not IsDBNull(DataRow("INSERTDATE", DataRowVersion)) Then
                    ' A DateTime value passes through CDate unchanged. A text value is parsed
                    ' using the current culture, and one it cannot parse throws, which ends the
                    ' read with Nothing.
                    samplesite.insertdate = CDate(DataRow("INSERTDATE", DataRowVersion))
                    samplesite.insertdateSpecified = True
                End If
            End If

            If DataTable.Columns.Contains("UPDATEDATE") Then
                If Not IsDBNull(DataRow("UPDATEDATE", DataRowVersion)) Then
                    samplesite.updatedate = CDate(DataRow("UPDATEDATE", DataRowVersion))
                    samplesite.updatedateSpecified = True
                End If
            End If

            If DataTable.Columns.Contains("INSERTUSER") Then
                If Not IsDBNull(DataRow("INSERTUSER", DataRowVersion)) Then _
                    samplesite.insertuser = Trim(CStr(DataRow("INSERTUSER", DataRowVersion)))
            End If

            If DataTable.Columns.Contains("UPDATEUSER") Then
                ' The audit user names are trimmed like the other short text fields; the insert
                ' and update dates above carry flags, these names do not.
                If Not IsDBNull(DataRow("UPDATEUSER", DataRowVersion)) Then _
                    samplesite.updateuser = Trim(CStr(DataRow("UPDATEUSER", DataRowVersion)))
            End If

            ' Reached only when every present, non-null column converted without error.
            Return samplesite
        Catch ex As Exception
            ' Every failure lands here: a null DataRow argument, a column missing from the row's
            ' table, or a failed conversion. The exception is dropped and the partly filled object
            ' is discarded, so callers must test for Nothing and cannot learn which column failed.
            Return Nothing
        End Try

    End Function

    ''' <summary>
    ''' Builds a poiwatersample using the same steps as SampleSiteRead and the same DataTable member
    ''' for its column checks. Columns the DataTable lacks are skipped silently, so one schema can
    ''' feed both readers, each taking only the names it knows.
    ''' </summary>
    Public Function PoiwatersampleRead(ByVal DataRow As DataRow) As PCJupiterXLProd.poiwatersample

        Dim DataRowVersion As DataRowVersion
        Dim poiwatersample As PCJupiterXLProd.poiwatersample
        poiwatersample = New PCJupiterXLProd.POIWATERSAMPLE

        Try

            ' Same version choice as in SampleSiteRead. It has to precede every read, because
            ' asking a Deleted row for its Current version throws.
            If DataRow.RowState = DataRowState.Deleted Then
                DataRowVersion = DataRowVersion.Original
            Else
                DataRowVersion = DataRowVersion.Current
            End If

            If DataTable.Columns.Contains("GUID_SAMPLESITE") Then
                ' The sample's link to its site is read in two forms, a GUID text and the numeric
                ' SAMPLESITEID. Either can be compared with the guid or samplesiteid that
                ' SampleSiteRead fills from a site row, and each one is copied on its own, so one
                ' may be filled while the other stays empty.
                If Not IsDBNull(DataRow("GUID_SAMPLESITE", DataRowVersion)) Then _
                    poiwatersample.guidSamplesite = DataRow("GUID_SAMPLESITE", DataRowVersion).ToString
            End If

            If DataTable.Columns.Contains("SAMPLESITEID") Then
                If Not IsDBNull(DataRow("SAMPLESITEID", DataRowVersion)) Then
                    poiwatersample.samplesiteid = CLng(DataRow("SAMPLESITEID", DataRowVersion))
                    poiwatersample.samplesiteidSpecified = True
                End If
            End If

            If DataTable.Columns.Contains("GUID") Then
                If Not IsDBNull(DataRow("GUID", DataRowVersion)) Then _
                    poiwatersample.guid = DataRow("GUID", DataRowVersion).ToString
            End If

            If DataTable.Columns.Contains("SAMPLEID") Then
                If Not IsDBNull(DataRow("SAMPLEID", DataRowVersion)) Then
                    ' Same rounding and overflow behaviour as every other CLng column. The flag
                    ' marks that a sample identifier was actually present.
                    poiwatersample.sampleid = CLng(DataRow("SAMPLEID", DataRowVersion))
                    poiwatersample.sampleidSpecified = True
                End If
            End If

            If DataTable.Columns.Contains("PROJECT") Then
                If Not IsDBNull(DataRow("PROJECT", DataRowVersion)) Then _
                    poiwatersample.project = Trim(CStr(DataRow("PROJECT", DataRowVersion)))
            End If

            If DataTable.Columns.Contains("SAMPLETOP") Then
                If Not IsDBNull(DataRow("SAMPLETOP", DataRowVersion)) Then
                    ' Depth limits are kept as doubles with their own flags, so a top of 0 with no
                    ' bottom sets only sampletopSpecified.
                    poiwatersample.sampletop = CDbl(DataRow("SAMPLETOP", DataRowVersion))
                    poiwatersample.sampletopSpecified = True
                End If
            End If

            If DataTable.Columns.Contains("SAMPLEBOTTOM") Then
                If Not IsDBNull(DataRow("SAMPLEBOTTOM", DataRowVersion)) Then
                    poiwatersample.samplebottom = CDbl(DataRow("SAMPLEBOTTOM", DataRowVersion))
                    poiwatersample.samplebottomSpecified = True
                End If
            End If

            If DataTable.Columns.Contains("SAMPLEDATE") Then
                ' The sample date is copied without a Specified flag. A NULL therefore leaves the
                ' constructor's value, which callers cannot tell apart from a real date.
                If Not IsDBNull(DataRow("SAMPLEDATE", DataRowVersion)) Then _
                    poiwatersample.sampledate = CDate(DataRow("SAMPLEDATE", DataRowVersion))
            End If

            If DataTable.Columns.Contains("SAMPLELOCALITY") Then
                If Not IsDBNull(DataRow("SAMPLELOCALITY", DataRowVersion)) Then _
                    poiwatersample.samplelocality = Trim(CStr(DataRow("SAMPLELOCALITY", DataRowVersion)))
            End If

            If DataTable.Columns.Contains("MEASURINGSITETYPE") Then
                If Not IsDBNull(DataRow("MEASURINGSITETYPE", DataRowVersion)) Then
                    poiwatersample.measuringsitetype = CLng(DataRow("MEASURINGSITETYPE", DataRowVersion))
                    poiwatersample.measuringsitetypeSpecified = True
                End If
            End If

            If DataTable.Columns.Contains("GUID_PROJECTPHASE") Then
                ' The project phase is read both as GUID text and, just below, as a flagged
                ' number; the two are copied independently.
                If Not IsDBNull(DataRow("GUID_PROJECTPHASE", DataRowVersion)) Then _
                    poiwatersample.guidProjectphase = DataRow("GUID_PROJECTPHASE", DataRowVersion).ToString
            End If

            If DataTable.Columns.Contains("PROJECTPHASE") Then
                If Not IsDBNull(DataRow("PROJECTPHASE", DataRowVersion)) Then
                    poiwatersample.projectphase = CLng(DataRow("PROJECTPHASE", DataRowVersion))
                    poiwatersample.projectphaseSpecified = True
                End If
            End If

            If DataTable.Columns.Contains("CLIENT") Then
                ' Coded columns such as CLIENT are stored as Long values, not text. The separate
                ' CLIENTNAME column carries the trimmed name.
                If Not IsDBNull(DataRow("CLIENT", DataRowVersion)) Then
                    poiwatersample.client = CLng(DataRow("CLIENT", DataRowVersion))
                    poiwatersample.clientSpecified = True
                End If
            End If

            If DataTable.Columns.Contains("CLIENTNAME") Then
                If Not IsDBNull(DataRow("CLIENTNAME", DataRowVersion)) Then _
                    poiwatersample.clientname = Trim(CStr(DataRow("CLIENTNAME", DataRowVersion)))
            End If

            If DataTable.Columns.Contains("LABORATORY") Then
                ' LABORATORY is converted like the other codes but sets no Specified flag, unlike
                ' SAMPLINGFIRM and EVALUATIONLABORATORY.
                If Not IsDBNull(DataRow("LABORATORY", DataRowVersion)) Then _
                    poiwatersample.laboratory = CLng(DataRow("LABORATORY", DataRowVersion))
            End If

            If DataTable.Columns.Contains("LABORATORYRECEIVEDDATE") Then
                If Not IsDBNull(DataRow("LABORATORYRECEIVEDDATE", DataRowVersion)) Then
                    ' Uses the same CDate rules as the other dates: DateTime values pass through,
                    ' and text is parsed with the current culture.
                    poiwatersample.laboratoryreceiveddate = CDate(DataRow("LABORATORYRECEIVEDDATE", DataRowVersion))
                    poiwatersample.laboratoryreceiveddateSpecified = True
                End If
            End If

            If DataTable.Columns.Contains("SAMPLEDBY") Then
                If Not IsDBNull(DataRow("SAMPLEDBY", DataRowVersion)) Then _
                    poiwatersample.sampledby = Trim(CStr(DataRow("SAMPLEDBY", DataRowVersion)))
            End If

            If DataTable.Columns.Contains("SAMPLINGFIRM") Then
                If Not IsDBNull(DataRow("SAMPLINGFIRM", DataRowVersion)) Then
                    poiwatersample.samplingfirm = CLng(DataRow("SAMPLINGFIRM", DataRowVersion))
                    poiwatersample.samplingfirmSpecified = True
                End If
            End If

            If DataTable.Columns.Contains("REFERENCENO") Then
                If Not IsDBNull(DataRow("REFERENCENO", DataRowVersion)) Then _
                    poiwatersample.referenceno = Trim(CStr(DataRow("REFERENCENO", DataRowVersion)))
            End If

            If DataTable.Columns.Contains("REPORTDATE") Then
                If Not IsDBNull(DataRow("REPORTDATE", DataRowVersion)) Then
                    poiwatersample.reportdate = CDate(DataRow("REPORTDATE", DataRowVersion))
                    poiwatersample.reportdateSpecified = True
                End If
            End If

            If DataTable.Columns.Contains("PURPOSE") Then
                If Not IsDBNull(DataRow("PURPOSE", DataRowVersion)) Then
                    poiwatersample.purpose = CLng(DataRow("PURPOSE", DataRowVersion))
                    poiwatersample.purposeSpecified = True
                End If
            End If

            If DataTable.Columns.Contains("SAMPLINGEQUIPMENT") Then
                If Not IsDBNull(DataRow("SAMPLINGEQUIPMENT", DataRowVersion)) Then
                    poiwatersample.samplingequipment = CLng(DataRow("SAMPLINGEQUIPMENT", DataRowVersion))
                    poiwatersample.samplingequipmentSpecified = True
                End If
            End If

            If DataTable.Columns.Contains("SAMPLINGMETHOD") Then
                If Not IsDBNull(DataRow("SAMPLINGMETHOD", DataRowVersion)) Then
                    poiwatersample.samplingmethod = CLng(DataRow("SAMPLINGMETHOD", DataRowVersion))
                    poiwatersample.samplingmethodSpecified = True
                End If
            End If

            If DataTable.Columns.Contains("TASTE") Then
                ' The taste, odour, look and colour observations are each read as a whole-number
                ' code with its own flag, so each one can be present or absent independently.
                If Not IsDBNull(DataRow("TASTE", DataRowVersion)) Then
                    poiwatersample.taste = CLng(DataRow("TASTE", DataRowVersion))
                    poiwatersample.tasteSpecified = True
                End If
            End If

            If DataTable.Columns.Contains("ODEUR") Then
                If Not IsDBNull(DataRow("ODEUR", DataRowVersion)) Then
                    poiwatersample.odeur = CLng(DataRow("ODEUR", DataRowVersion))
                    poiwatersample.odeurSpecified = True
                End If
            End If

            If DataTable.Columns.Contains("LOOK") Then
                If Not IsDBNull(DataRow("LOOK", DataRowVersion)) Then
                    poiwatersample.look = CLng(DataRow("LOOK", DataRowVersion))
                    poiwatersample.lookSpecified = True
                End If
            End If

            If DataTable.Columns.Contains("COLOUR") Then
                If Not IsDBNull(DataRow("COLOUR", DataRowVersion)) Then
                    poiwatersample.colour = CLng(DataRow("COLOUR", DataRowVersion))
                    poiwatersample.colourSpecified = True
                End If
            End If

            If DataTable.Columns.Contains("EVALUATIONLABORATORY") Then
                If Not IsDBNull(DataRow("EVALUATIONLABORATORY", DataRowVersion)) Then
                    poiwatersample.evaluationlaboratory = CLng(DataRow("EVALUATIONLABORATORY", DataRowVersion))
                    poiwatersample.evaluationlaboratorySpecified = True
                End If
            End If

            If DataTable.Columns.Contains("EVALUATIONSITE") Then
                If Not IsDBNull(DataRow("EVALUATIONSITE", DataRowVersion)) Then
                    poiwatersample.evaluationsite = CLng(DataRow("EVALUATIONSITE", DataRowVersion))
                    poiwatersample.evaluationsiteSpecified = True
                End If
            End If

            If DataTable.Columns.Contains("EVALUATIONREFERENCENO") Then
                If Not IsDBNull(DataRow("EVALUATIONREFERENCENO", DataRowVersion)) Then _
                    poiwatersample.evaluationreferenceno = Trim(CStr(DataRow("EVALUATIONREFERENCENO", DataRowVersion)))
            End If

            If DataTable.Columns.Contains("REMARK") Then
                ' As in SampleSiteRead, REMARK is the only text column copied without Trim.
                If Not IsDBNull(DataRow("REMARK", DataRowVersion)) Then _
                    poiwatersample.remark = CStr(DataRow("REMARK", DataRowVersion))
            End If

            If DataTable.Columns.Contains("RESAMPLESTATUS") Then
                If Not IsDBNull(DataRow("RESAMPLESTATUS", DataRowVersion)) Then
                    poiwatersample.resamplestatus = CLng(DataRow("RESAMPLESTATUS", DataRowVersion))
                    poiwatersample.resamplestatusSpecified = True
                End If
            End If

            If DataTable.Columns.Contains("PREVIOUSSAMPLE") Then
                If Not IsDBNull(DataRow("PREVIOUSSAMPLE", DataRowVersion)) Then
                    ' The previous-sample reference is a bare number. It is copied as stored, with
                    ' no check that such a sample exists.
                    poiwatersample.previoussample = CLng(DataRow("PREVIOUSSAMPLE", DataRowVersion))
                    poiwatersample.previoussampleSpecified = True
                End If
            End If

            If DataTable.Columns.Contains("QUALITYCONTROL") Then
                If Not IsDBNull(DataRow("QUALITYCONTROL", DataRowVersion)) Then
                    poiwatersample.qualitycontrol = CLng(DataRow("QUALITYCONTROL", DataRowVersion))
                    poiwatersample.qualitycontrolSpecified = True
                End If
            End If

            If DataTable.Columns.Contains("SAMPLESTATUS") Then
                If Not IsDBNull(DataRow("SAMPLESTATUS", DataRowVersion)) Then
                    poiwatersample.samplestatus = CLng(DataRow("SAMPLESTATUS", DataRowVersion))
                    ' The status code, quality mark, status user and status date are read
                    ' independently, so a row can supply a status without its date.
                    poiwatersample.samplestatusSpecified= True
                End If
            End If

            If DataTable.Columns.Contains("SAMPLEQUALITYMARK") Then
                If Not IsDBNull(DataRow("SAMPLEQUALITYMARK", DataRowVersion)) Then
                    poiwatersample.samplequalitymark = CLng(DataRow("SAMPLEQUALITYMARK", DataRowVersion))
                    poiwatersample.samplequalitymarkSpecified = True
                End If
            End If

            If DataTable.Columns.Contains("SAMPLESTATUSUSER") Then
                If Not IsDBNull(DataRow("SAMPLESTATUSUSER", DataRowVersion)) Then _
                    poiwatersample.samplestatususer = Trim(CStr(DataRow("SAMPLESTATUSUSER", DataRowVersion)))
            End If

            If DataTable.Columns.Contains("SAMPLESTATUSDATE") Then
                If Not IsDBNull(DataRow("SAMPLESTATUSDATE", DataRowVersion)) Then
                    poiwatersample.samplestatusdate = CDate(DataRow("SAMPLESTATUSDATE", DataRowVersion))
                    poiwatersample.samplestatusdateSpecified = True
                End If
            End If

            If DataTable.Columns.Contains("INSERTDATE") Then
                If Not IsDBNull(DataRow("INSERTDATE", DataRowVersion)) Then
                    ' The audit dates are flagged, which lets a caller tell whether the row ever
                    ' recorded an insert or update time.
                    poiwatersample.insertdate = CDate(DataRow("INSERTDATE", DataRowVersion))
                    poiwatersample.insertdateSpecified = True
                End If
            End If

            If DataTable.Columns.Contains("UPDATEDATE") Then
                If Not IsDBNull(DataRow("UPDATEDATE", DataRowVersion)) Then
                    poiwatersample.updatedate = CDate(DataRow("UPDATEDATE", DataRowVersion))
                    poiwatersample.updatedateSpecified = True
                End If
            End If

            If DataTable.Columns.Contains("INSERTUSER") Then
                If Not IsDBNull(DataRow("INSERTUSER", DataRowVersion)) Then _
                    poiwatersample.insertuser = Trim(CStr(DataRow("INSERTUSER", DataRowVersion)))
            End If

            If DataTable.Columns.Contains("UPDATEUSER") Then
                If Not IsDBNull(DataRow("UPDATEUSER", DataRowVersion)) Then _
                    poiwatersample.updateuser = Trim(CStr(DataRow("UPDATEUSER", DataRowVersion)))
            End If

            ' Returned only after all listed columns were visited without an exception.
            Return poiwatersample

        Catch ex As Exception
            ' Same silent failure as in SampleSiteRead: any exception yields Nothing, and the
            ' half-built poiwatersample is dropped.
            Return Nothing
        End Try

    End Function

#End Region

#End Region


#End Region

End Class
