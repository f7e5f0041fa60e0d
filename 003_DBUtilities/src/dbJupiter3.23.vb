' Maps single ADO.NET DataRows from air-sample tables into the record classes of the IP namespace,
' with one function per record type in this partial class. Each function first picks which row
' version to read: Original for deleted rows, Current otherwise. It then copies each column it
' knows about that is present in the table and not DBNull onto the matching property, converting
' with CLng, CDbl, Trim or ToString. Most numeric and date properties also get a companion
' Specified flag set to True, so a serializer can tell a supplied value from a default. Columns
' that are absent or null leave the property at its default. Any exception during the copy makes
' the function return Nothing rather than a partly filled record, so callers must test the result.
Imports System.Data.SqlClient
Imports LogUtilities.Logging
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization
Imports IP = DBUtilities.PCJupiterXLProd
Imports Utilities

Partial Public Class dbJupiter3
    ''' <summary>
    ''' Takes one row in any state, including Deleted, and returns a poiairanalysis in which only
    ''' the fields whose columns exist and hold data are filled in. Rows from a query that selected
    ''' just some of these columns are accepted.
    ''' </summary>
    Public Function PoiairanalysisRead(ByVal DataRow As DataRow) As IP.poiairanalysis

        ' Column presence is tested against the row's own table, so the same function works for
        ' any select list that contains a subset of these columns.
        Dim DataTable As DataTable = DataRow.Table
        ' Created before the Try so that a default object exists; each field keeps its default
        ' unless a block below fills it.
        Dim aRecord As New IP.poiairanalysis()

        Try

            Dim DataRowVersion As DataRowVersion
            ' Reading the Current version of a deleted row throws, so deleted rows are read from
            ' their Original values instead.
            If DataRow.RowState = DataRowState.Deleted Then
                DataRowVersion = DataRowVersion.Original
            Else
                DataRowVersion = DataRowVersion.Current
            End If

            ' Every block uses the same two-step guard: skip the column if the table lacks it,
            ' then skip it if the chosen version holds DBNull. Either way the property stays at
            ' its default.
            If DataTable.Columns.Contains("GUID_POIAIRSAMPLE") Then
                If Not IsDBNull(DataRow("GUID_POIAIRSAMPLE", DataRowVersion)) Then
                    ' ToString on a Guid value gives its standard hyphenated text form; a column
                    ' of any other type is simply converted to text.
                    aRecord.guidPoiairsample = DataRow("GUID_POIAIRSAMPLE", DataRowVersion).ToString()
                End If
            End If

            If DataTable.Columns.Contains("SAMPLEID") Then
                If Not IsDBNull(DataRow("SAMPLEID", DataRowVersion)) Then
                    ' CLng rounds fractional values to the nearest whole number with ties going to
                    ' the even value, e.g. 2.5 becomes 2 and 3.5 becomes 4. A value that cannot be
                    ' converted throws, and the whole function then returns Nothing.
                    aRecord.sampleid = CLng(DataRow("SAMPLEID", DataRowVersion))
                    ' The flag records that sampleid was actually supplied, which tells a real 0
                    ' apart from an absent value, since the Long property itself cannot be empty.
                    aRecord.sampleidSpecified = True
                End If
            End If

            If DataTable.Columns.Contains("GUID") Then
                If Not IsDBNull(DataRow("GUID", DataRowVersion)) Then
                    aRecord.guid = DataRow("GUID", DataRowVersion).ToString()
                End If
            End If

            If DataTable.Columns.Contains("ANALYSISID") Then
                If Not IsDBNull(DataRow("ANALYSISID", DataRowVersion)) Then
                    aRecord.analysisid = CLng(DataRow("ANALYSISID", DataRowVersion))
                    aRecord.analysisidSpecified = True
                End If
            End If

            If DataTable.Columns.Contains("COMPOUNDNO") Then
                If Not IsDBNull(DataRow("COMPOUNDNO", DataRowVersion)) Then
                    aRecord.compoundno = CLng(DataRow("COMPOUNDNO", DataRowVersion))
                    aRecord.compoundnoSpecified = True
                End If
            End If

            If DataTable.Columns.Contains("ANALYSISNO") Then
                If Not IsDBNull(DataRow("ANALYSISNO", DataRowVersion)) Then
                    aRecord.analysisno = CLng(DataRow("ANALYSISNO", DataRowVersion))
                    aRecord.analysisnoSpecified = True
                End If
            End If

            If DataTable.Columns.Contains("SORTNO") Then
                If Not IsDBNull(DataRow("SORTNO", DataRowVersion)) Then
                    aRecord.sortno = CLng(DataRow("SORTNO", DataRowVersion))
                    aRecord.sortnoSpecified = True
                End If
            End If

            If DataTable.Columns.Contains("ANALYSISSITE") Then
                If Not IsDBNull(DataRow("ANALYSISSITE", DataRowVersion)) Then
                    aRecord.analysissite = CLng(DataRow("ANALYSISSITE", DataRowVersion))
                    aRecord.analysissiteSpecified = True
                End If
            End If

            If DataTable.Columns.Contains("AMOUNT") Then
                If Not IsDBNull(DataRow("AMOUNT", DataRowVersion)) Then
                    ' CDbl turns numeric column types such as Decimal into Double, so digits
                    ' beyond Double's precision of roughly 15 to 17 significant digits are not
                    ' kept.
                    aRecord.amount = CDbl(DataRow("AMOUNT", DataRowVersion))
                    aRecord.amountSpecified = True
                End If
            End If

            If DataTable.Columns.Contains("UNIT") Then
                If Not IsDBNull(DataRow("UNIT", DataRowVersion)) Then
                    aRecord.unit = CLng(DataRow("UNIT", DataRowVersion))
                    aRecord.unitSpecified = True
                End If
            End If

            If DataTable.Columns.Contains("DETECTIONLIMIT") Then
                If Not IsDBNull(DataRow("DETECTIONLIMIT", DataRowVersion)) Then
                    aRecord.detectionlimit = CDbl(DataRow("DETECTIONLIMIT", DataRowVersion))
                    aRecord.detectionlimitSpecified = True
                End If
            End If

            If DataTable.Columns.Contains("ATTRIBUTE") Then
                If Not IsDBNull(DataRow("ATTRIBUTE", DataRowVersion)) Then
                    ' Trim converts the value to text and strips leading and trailing spaces, e.g.
                    ' "AB  " becomes "AB". It is applied to the short code-like text columns but
                    ' not to REMARK.
                    aRecord.attribute = Trim(DataRow("ATTRIBUTE", DataRowVersion))
                End If
            End If

            ' The four REPORTED columns set no Specified flag here, unlike the neighbouring
            ' numeric fields. Their values are copied, while their flags keep whatever default the
            ' record class gives them.
            If DataTable.Columns.Contains("REPORTEDCOMPOUNDNO") Then
                If Not IsDBNull(DataRow("REPORTEDCOMPOUNDNO", DataRowVersion)) Then
                    aRecord.reportedcompoundno = CLng(DataRow("REPORTEDCOMPOUNDNO", DataRowVersion))
                End If
            End If

            If DataTable.Columns.Contains("REPORTEDAMOUNT") Then
                If Not IsDBNull(DataRow("REPORTEDAMOUNT", DataRowVersion)) Then
                    aRecord.reportedamount = CDbl(DataRow("REPORTEDAMOUNT", DataRowVersion))
                End If
            End If

            If DataTable.Columns.Contains("REPORTEDUNIT") Then
                If Not IsDBNull(DataRow("REPORTEDUNIT", DataRowVersion)) Then
                    aRecord.reportedunit = CLng(DataRow("REPORTEDUNIT", DataRowVersion))
                End If
            End If

            If DataTable.Columns.Contains("REPORTEDDETECTIONLIMIT") Then
                If Not IsDBNull(DataRow("REPORTEDDETECTIONLIMIT", DataRowVersion)) Then
                    aRecord.reporteddetectionlimit = CDbl(DataRow("REPORTEDDETECTIONLIMIT", DataRowVersion))
                End If
            End If

            If DataTable.Columns.Contains("ANALYSISDATE") Then
                If Not IsDBNull(DataRow("ANALYSISDATE", DataRowVersion)) Then
                    ' The value is assigned as an Object and converted implicitly to the
                    ' property's type, so the column must hold a date or something convertible to
                    ' one; otherwise the Catch returns Nothing.
                    aRecord.analysisdate = DataRow("ANALYSISDATE", DataRowVersion)
                    aRecord.analysisdateSpecified = True
                End If
            End If

            If DataTable.Columns.Contains("LABORATORY") Then
                If Not IsDBNull(DataRow("LABORATORY", DataRowVersion)) Then
                    aRecord.laboratory = CLng(DataRow("LABORATORY", DataRowVersion))
                    aRecord.laboratorySpecified = True
                End If
            End If

            If DataTable.Columns.Contains("REFERENCENO") Then
                If Not IsDBNull(DataRow("REFERENCENO", DataRowVersion)) Then
                    aRecord.referenceno = Trim(DataRow("REFERENCENO", DataRowVersion))
                End If
            End If

            If DataTable.Columns.Contains("LABORATORYRECEIVEDDATE") Then
                If Not IsDBNull(DataRow("LABORATORYRECEIVEDDATE", DataRowVersion)) Then
                    ' Handled like ANALYSISDATE: implicit conversion from Object, with the
                    ' Specified flag set only when a value is present.
                    aRecord.laboratoryreceiveddate = DataRow("LABORATORYRECEIVEDDATE", DataRowVersion)
                    aRecord.laboratoryreceiveddateSpecified = True
                End If
            End If

            If DataTable.Columns.Contains("FILTRATION") Then
                If Not IsDBNull(DataRow("FILTRATION", DataRowVersion)) Then
                    aRecord.filtration = CLng(DataRow("FILTRATION", DataRowVersion))
                    aRecord.filtrationSpecified = True
                End If
            End If

            If DataTable.Columns.Contains("ANALYSISMETHOD") Then
                If Not IsDBNull(DataRow("ANALYSISMETHOD", DataRowVersion)) Then
                    aRecord.analysismethod = CLng(DataRow("ANALYSISMETHOD", DataRowVersion))
                    aRecord.analysismethodSpecified = True
                End If
            End If

            ' Both uncertainty columns go through CDbl with Specified flags, the same as AMOUNT
            ' and DETECTIONLIMIT.
            If DataTable.Columns.Contains("ABSOLUTEEXPMEASUNCERTAINTY") Then
                If Not IsDBNull(DataRow("ABSOLUTEEXPMEASUNCERTAINTY", DataRowVersion)) Then
                    aRecord.absoluteexpmeasuncertainty = CDbl(DataRow("ABSOLUTEEXPMEASUNCERTAINTY", DataRowVersion))
                    aRecord.absoluteexpmeasuncertaintySpecified = True
                End If
            End If

            If DataTable.Columns.Contains("RELATIVEEXPMEASUNCERTAINTY") Then
                If Not IsDBNull(DataRow("RELATIVEEXPMEASUNCERTAINTY", DataRowVersion)) Then
                    aRecord.relativeexpmeasuncertainty = CDbl(DataRow("RELATIVEEXPMEASUNCERTAINTY", DataRowVersion))
                    aRecord.relativeexpmeasuncertaintySpecified = True
                End If
            End If

            If DataTable.Columns.Contains("ANALYSISRESPONSIBLE") Then
                If Not IsDBNull(DataRow("ANALYSISRESPONSIBLE", DataRowVersion)) Then
                    aRecord.analysisresponsible = CLng(DataRow("ANALYSISRESPONSIBLE", DataRowVersion))
                    aRecord.analysisresponsibleSpecified = True
                End If
            End If

            If DataTable.Columns.Contains("REMARK") Then
                If Not IsDBNull(DataRow("REMARK", DataRowVersion)) Then
                    ' REMARK is copied without Trim, so whitespace around free text is kept.
                    aRecord.remark = DataRow("REMARK", DataRowVersion)
                End If
            End If

            If DataTable.Columns.Contains("ACCREDITEDINDICATOR") Then
                If Not IsDBNull(DataRow("ACCREDITEDINDICATOR", DataRowVersion)) Then
                    aRecord.accreditedindicator = Trim(DataRow("ACCREDITEDINDICATOR", DataRowVersion))
                End If
            End If

            If DataTable.Columns.Contains("ANALYSISRESULTIDENTIFIER") Then
                If Not IsDBNull(DataRow("ANALYSISRESULTIDENTIFIER", DataRowVersion)) Then
                    ' Converted with ToString like the GUID columns, so this identifier is carried
                    ' as text whatever its column type.
                    aRecord.analysisresultidentifier = DataRow("ANALYSISRESULTIDENTIFIER", DataRowVersion).ToString()
                End If
            End If

            ' The audit columns follow: the two dates get Specified flags, and the two user names
            ' are trimmed text.
            If DataTable.Columns.Contains("INSERTDATE") Then
                If Not IsDBNull(DataRow("INSERTDATE", DataRowVersion)) Then
                    aRecord.insertdate = DataRow("INSERTDATE", DataRowVersion)
                    aRecord.insertdateSpecified = True
                End If
            End If

            If DataTable.Columns.Contains("UPDATEDATE") Then
                If Not IsDBNull(DataRow("UPDATEDATE", DataRowVersion)) Then
                    aRecord.updatedate = DataRow("UPDATEDATE", DataRowVersion)
                    aRecord.updatedateSpecified = True
                End If
            End If

            If DataTable.Columns.Contains("INSERTUSER") Then
                If Not IsDBNull(DataRow("INSERTUSER", DataRowVersion)) Then
                    aRecord.insertuser = Trim(DataRow("INSERTUSER", DataRowVersion))
                End If
            End If

            If DataTable.Columns.Contains("UPDATEUSER") Then
                If Not IsDBNull(DataRow("UPDATEUSER", DataRowVersion)) Then
                    aRecord.updateuser = Trim(DataRow("UPDATEUSER", DataRowVersion))
                End If
            End If

            ' Reached only when every present column converted without an exception.
            Return aRecord

        Catch ex As Exception
            ' Any exception, such as a failed conversion, discards the partly filled record and
            ' returns Nothing. The exception is neither logged nor rethrown, so callers see only
            ' the Nothing result.
            Return Nothing
        End Try
    End Function
    ''' <summary>
    ''' Uses the same mapping pattern for sample remarks. It picks the row version, copies each
    ''' present, non-null column onto a poiairsampleremark, and returns Nothing on any exception.
    ''' </summary>
    Public Function PoiairsampleremarkRead(ByVal DataRow As System.Data.DataRow) As IP.poiairsampleremark

        ' Created outside the Try, so fields whose columns are missing or null keep their
        ' defaults.
        Dim aRecord As New IP.poiairsampleremark

        Try

            Dim DataRowVersion As DataRowVersion
            ' Deleted rows are again read through their Original version because their Current
            ' version cannot be read.
            If DataRow.RowState = DataRowState.Deleted Then
                DataRowVersion = DataRowVersion.Original
            Else
                DataRowVersion = DataRowVersion.Current
            End If

            ' These two columns are mapped exactly as in PoiairanalysisRead, with the same
            ' conversions and flag.
            If DataTable.Columns.Contains("GUID_POIAIRSAMPLE") Then
                If Not IsDBNull(DataRow("GUID_POIAIRSAMPLE", DataRowVersion)) Then
                    aRecord.guidPoiairsample = DataRow("GUID_POIAIRSAMPLE", DataRowVersion).ToString()
                End If
            End If

            If DataTable.Columns.Contains("SAMPLEID") Then
                If Not IsDBNull(DataRow("SAMPLEID", DataRowVersion)) Then
                    aRecord.sampleid = CLng(DataRow("SAMPLEID", DataRowVersion))
                    aRecord.sampleidSpecified = True
                End If
            End If

            If DataTable.Columns.Contains("GUID") Then
                If Not IsDBNull(DataRow("GUID", DataRowVersion)) Then
                    aRecord.guid = DataRow("GUID", DataRowVersion).ToString()
                End If
            End If

            ' REMARKID gets a Specified flag like the other Long identifiers, so a row without
            ' this column leaves remarkidSpecified False.
            If DataTable.Columns.Contains("REMARKID") Then
                If Not IsDBNull(DataRow("REMARKID", DataRowVersion)) Then
                    aRecord.remarkid = CLng(DataRow("REMARKID", DataRowVersion))
                    aRecord.remarkidSpecified = True
                End If
            End If

            If DataTable.Columns.Contains("REMARK") Then
                If Not IsDBNull(DataRow("REMARK", DataRowVersion)) Then
                    aRecord.remark = DataRow("REMARK", DataRowVersion)
                End If
            End If

            If DataTable.Columns.Contains("REMARKTYPE") Then
                If Not IsDBNull(DataRow("REMARKTYPE", DataRowVersion)) Then
                    ' REMARKTYPE is trimmed while REMARK above is not, e.g. "A " becomes "A".
                    aRecord.remarktype = Trim(DataRow("REMARKTYPE", DataRowVersion))
                End If
            End If

            ' Uses the same audit-field handling as PoiairanalysisRead: the dates carry Specified
            ' flags and the user names are trimmed.
            If DataTable.Columns.Contains("INSERTDATE") Then
                If Not IsDBNull(DataRow("INSERTDATE", DataRowVersion)) Then
                    aRecord.insertdate = DataRow("INSERTDATE", DataRowVersion)
                    aRecord.insertdateSpecified = True
                End If
            End If

            If DataTable.Columns.Contains("UPDATEDATE") Then
                If Not IsDBNull(DataRow("UPDATEDATE", DataRowVersion)) Then
                    aRecord.updatedate = DataRow("UPDATEDATE", DataRowVersion)
                    aRecord.updatedateSpecified = True
                End If
            End If

            If DataTable.Columns.Contains("INSERTUSER") Then
                If Not IsDBNull(DataRow("INSERTUSER", DataRowVersion)) Then
                    aRecord.insertuser = Trim(DataRow("INSERTUSER", DataRowVersion))
                End If
            End If

            If DataTable.Columns.Contains("UPDATEUSER") Then
                If Not IsDBNull(DataRow("UPDATEUSER", DataRowVersion)) Then
                    aRecord.updateuser = Trim(DataRow("UPDATEUSER", DataRowVersion))
                End If
            End If

            ' Returned only when no conversion above threw.
            Return aRecord

        Catch ex As Exception
            ' As in PoiairanalysisRead, the failure is swallowed, and callers must treat Nothing
            ' as an unreadable row.
            Return Nothing
        End Try
    End Function
End Class
