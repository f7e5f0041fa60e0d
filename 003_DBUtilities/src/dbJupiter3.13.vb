' Converts single ADO.NET DataRow objects from groundwater soil tables into typed record objects,
' with one function for analysis rows and one for sample remark rows. Both functions follow the
' same pattern: they pick the row version to read, then copy each known column into the matching
' record property only when the column exists and holds a non-null value. Numeric and date values
' pass through CLng, CDbl and CDate, and some text values are trimmed. Most value-type properties
' get a companion Specified flag set to True. Any exception during conversion makes the function
' return Nothing instead of a partly filled record, so callers must test the result before using
' it.
Imports System.Data.SqlClient
Imports System.Data.OleDb
Imports Utilities
Imports DBUtilities.PCJupiterXLProd

Partial Public Class dbJupiter3

    ''' <summary>
    ''' Builds a grwsoilanalysis from one row of analysis data. A column that is missing from the
    ''' table or holds DBNull leaves its property as the new record had it, and where that property
    ''' has a Specified flag, the flag stays False.
    ''' </summary>
    Public Function GrwsoilanalysisRead(ByVal DataRow As DataRow) As grwsoilanalysis
        Dim Record As New grwsoilanalysis
        Try
            Dim dv As DataRowVersion
            ' Reading the Current version of a deleted row throws in ADO.NET, so deleted rows are
            ' read from their Original version instead. Because this check is inside the Try, a
            ' Nothing row also ends in the catch block and gives Nothing back.
            If DataRow.RowState = DataRowState.Deleted Then
                dv = DataRowVersion.Original
            Else
                dv = DataRowVersion.Current
            End If
            ' Checking Columns.Contains first lets the same function accept result sets that
            ' select only some of the columns. Indexing a missing column name would throw and end
            ' in the catch block, which returns Nothing.
            If DataTable.Columns.Contains("GUID_GRWSOILSAMPLE") Then
                If Not IsDBNull(DataRow("GUID_GRWSOILSAMPLE", dv)) Then
                    Record.guidGrwsoilsample = DataRow("GUID_GRWSOILSAMPLE", dv).ToString
                End If
            End If
            If DataTable.Columns.Contains("SAMPLEID") Then
                If Not IsDBNull(DataRow("SAMPLEID", dv)) Then
                    ' CLng rounds fractional values to the nearest whole number, with ties going
                    ' to the even number, so a stored 2.5 becomes 2 and 3.5 becomes 4. A
                    ' non-numeric value throws, and the whole read then returns Nothing.
                    Record.sampleid = CLng(DataRow("SAMPLEID", dv))
                    ' The Specified flag records that the value came from the row, so a real 0 can
                    ' be told apart from a column that was absent or null.
                    Record.sampleidSpecified = True
                End If
            End If
            If DataTable.Columns.Contains("GUID") Then
                If Not IsDBNull(DataRow("GUID", dv)) Then
                    Record.guid = DataRow("GUID", dv).ToString
                End If
            End If
            If DataTable.Columns.Contains("ANALYSISID") Then
                If Not IsDBNull(DataRow("ANALYSISID", dv)) Then
                    Record.analysisid = CLng(DataRow("ANALYSISID", dv))
                    Record.analysisidSpecified = True
                End If
            End If
            If DataTable.Columns.Contains("COMPOUNDNO") Then
                If Not IsDBNull(DataRow("COMPOUNDNO", dv)) Then
                    Record.compoundno = CLng(DataRow("COMPOUNDNO", dv))
                    Record.compoundnoSpecified = True
                End If
            End If
            If DataTable.Columns.Contains("ANALYSISNO") Then
                If Not IsDBNull(DataRow("ANALYSISNO", dv)) Then
                    Record.analysisno = CLng(DataRow("ANALYSISNO", dv))
                    Record.analysisnoSpecified = True
                End If
            End If
            If DataTable.Columns.Contains("ANALYSISSITE") Then
                If Not IsDBNull(DataRow("ANALYSISSITE", dv)) Then
                    Record.analysissite = CLng(DataRow("ANALYSISSITE", dv))
                    Record.analysissiteSpecified = True
                End If
            End If
            If DataTable.Columns.Contains("AMOUNT") Then
                If Not IsDBNull(DataRow("AMOUNT", dv)) Then
                    ' CDbl accepts numeric types directly. A string is parsed with the current
                    ' culture's decimal separator, so text such as "1,5" reads as 1.5 only on
                    ' machines where the comma is that separator.
                    Record.amount = CDbl(DataRow("AMOUNT", dv))
                    Record.amountSpecified = True
                End If
            End If
            If DataTable.Columns.Contains("UNIT") Then
                If Not IsDBNull(DataRow("UNIT", dv)) Then
                    Record.unit = CLng(DataRow("UNIT", dv))
                    Record.unitSpecified = True
                End If
            End If
            If DataTable.Columns.Contains("DETECTIONLIMIT") Then
                If Not IsDBNull(DataRow("DETECTIONLIMIT", dv)) Then
                    Record.detectionlimit = CDbl(DataRow("DETECTIONLIMIT", dv))
                    Record.detectionlimitSpecified = True
                End If
            End If
            If DataTable.Columns.Contains("ATTRIBUTE") Then
                If Not IsDBNull(DataRow("ATTRIBUTE", dv)) Then
                    ' Trim removes leading and trailing spaces, so a padded value such as "AB   "
                    ' is stored as "AB". The column object is converted to String implicitly
                    ' before trimming.
                    Record.attribute = Trim(DataRow("ATTRIBUTE", dv))
                End If
            End If
            ' The four reported fields below are copied without setting any Specified flag, so the
            ' only sign that one of them was read is the value itself.
            If DataTable.Columns.Contains("REPORTEDCOMPOUNDNO") Then
                If Not IsDBNull(DataRow("REPORTEDCOMPOUNDNO", dv)) Then
                    Record.reportedcompoundno = CLng(DataRow("REPORTEDCOMPOUNDNO", dv))
                End If
            End If
            If DataTable.Columns.Contains("REPORTEDAMOUNT") Then
                If Not IsDBNull(DataRow("REPORTEDAMOUNT", dv)) Then
                    Record.reportedamount = CDbl(DataRow("REPORTEDAMOUNT", dv))
                End If
            End If
            If DataTable.Columns.Contains("REPORTEDUNIT") Then
                If Not IsDBNull(DataRow("REPORTEDUNIT", dv)) Then
                    Record.reportedunit = CLng(DataRow("REPORTEDUNIT", dv))
                End If
            End If
            If DataTable.Columns.Contains("REPORTEDDETECTIONLIMIT") Then
                If Not IsDBNull(DataRow("REPORTEDDETECTIONLIMIT", dv)) Then
                    Record.reporteddetectionlimit = CDbl(DataRow("REPORTEDDETECTIONLIMIT", dv))
                End If
            End If
            If DataTable.Columns.Contains("ANALYSISDATE") Then
                If Not IsDBNull(DataRow("ANALYSISDATE", dv)) Then
                    ' CDate takes a Date value as is. A string value is parsed with the current
                    ' culture, so the same text can give different dates under different regional
                    ' settings.
                    Record.analysisdate = CDate(DataRow("ANALYSISDATE", dv))
                    Record.analysisdateSpecified = True
                End If
            End If
            If DataTable.Columns.Contains("LABORATORY") Then
                If Not IsDBNull(DataRow("LABORATORY", dv)) Then
                    Record.laboratory = CLng(DataRow("LABORATORY", dv))
                    Record.laboratorySpecified = True
                End If
            End If
            If DataTable.Columns.Contains("REFERENCENO") Then
                If Not IsDBNull(DataRow("REFERENCENO", dv)) Then
                    Record.referenceno = Trim(DataRow("REFERENCENO", dv))
                End If
            End If
            If DataTable.Columns.Contains("LABORATORYRECEIVEDDATE") Then
                If Not IsDBNull(DataRow("LABORATORYRECEIVEDDATE", dv)) Then
                    Record.laboratoryreceiveddate = CDate(DataRow("LABORATORYRECEIVEDDATE", dv))
                    Record.laboratoryreceiveddateSpecified = True
                End If
            End If
            If DataTable.Columns.Contains("FILTRATION") Then
                If Not IsDBNull(DataRow("FILTRATION", dv)) Then
                    Record.filtration = CLng(DataRow("FILTRATION", dv))
                    Record.filtrationSpecified = True
                End If
            End If
            If DataTable.Columns.Contains("ANALYSISMETHOD") Then
                If Not IsDBNull(DataRow("ANALYSISMETHOD", dv)) Then
                    Record.analysismethod = CLng(DataRow("ANALYSISMETHOD", dv))
                    Record.analysismethodSpecified = True
                End If
            End If
            If DataTable.Columns.Contains("ABSOLUTEEXPMEASUNCERTAINTY") Then
                If Not IsDBNull(DataRow("ABSOLUTEEXPMEASUNCERTAINTY", dv)) Then
                    Record.absoluteexpmeasuncertainty = CDbl(DataRow("ABSOLUTEEXPMEASUNCERTAINTY", dv))
                    Record.absoluteexpmeasuncertaintySpecified = True
                End If
            End If
            If DataTable.Columns.Contains("RELATIVEEXPMEASUNCERTAINTY") Then
                If Not IsDBNull(DataRow("RELATIVEEXPMEASUNCERTAINTY", dv)) Then
                    Record.relativeexpmeasuncertainty = CDbl(DataRow("RELATIVEEXPMEASUNCERTAINTY", dv))
                    Record.relativeexpmeasuncertaintySpecified = True
                End If
            End If
            If DataTable.Columns.Contains("ANALYSISRESPONSIBLE") Then
                If Not IsDBNull(DataRow("ANALYSISRESPONSIBLE", dv)) Then
                    Record.analysisresponsible = CLng(DataRow("ANALYSISRESPONSIBLE", dv))
                    Record.analysisresponsibleSpecified = True
                End If
            End If
            If DataTable.Columns.Contains("REMARK") Then
                If Not IsDBNull(DataRow("REMARK", dv)) Then
                    ' REMARK is assigned without Trim or ToString, so its surrounding spaces are
                    ' kept and the object is converted implicitly to the property's type.
                    Record.remark = DataRow("REMARK", dv)
                End If
            End If
            If DataTable.Columns.Contains("ACCREDITEDINDICATOR") Then
                If Not IsDBNull(DataRow("ACCREDITEDINDICATOR", dv)) Then
                    Record.accreditedindicator = Trim(DataRow("ACCREDITEDINDICATOR", dv))
                End If
            End If
            If DataTable.Columns.Contains("PRESERVATION") Then
                If Not IsDBNull(DataRow("PRESERVATION", dv)) Then
                    Record.preservation = CLng(DataRow("PRESERVATION", dv))
                    Record.preservationSpecified = True
                End If
            End If
            If DataTable.Columns.Contains("FRACTIONATIONMETHOD") Then
                If Not IsDBNull(DataRow("FRACTIONATIONMETHOD", dv)) Then
                    Record.fractionationmethod = CLng(DataRow("FRACTIONATIONMETHOD", dv))
                    Record.fractionationmethodSpecified = True
                End If
            End If
            If DataTable.Columns.Contains("ANALYSISRESULTIDENTIFIER") Then
                If Not IsDBNull(DataRow("ANALYSISRESULTIDENTIFIER", dv)) Then
                    ' The result identifier goes through ToString like the GUID columns, so a
                    ' Guid-typed column is stored as its text form.
                    Record.analysisresultidentifier = DataRow("ANALYSISRESULTIDENTIFIER", dv).ToString
                End If
            End If
            If DataTable.Columns.Contains("SORTNO") Then
                If Not IsDBNull(DataRow("SORTNO", dv)) Then
                    Record.sortno = CLng(DataRow("SORTNO", dv))
                    Record.sortnoSpecified = True
                End If
            End If
            If DataTable.Columns.Contains("INSERTDATE") Then
                If Not IsDBNull(DataRow("INSERTDATE", dv)) Then
                    ' The insert and update audit columns at the end follow the same rule: dates
                    ' set their Specified flag, while the user names are only trimmed.
                    Record.insertdate = CDate(DataRow("INSERTDATE", dv))
                    Record.insertdateSpecified = True
                End If
            End If
            If DataTable.Columns.Contains("UPDATEDATE") Then
                If Not IsDBNull(DataRow("UPDATEDATE", dv)) Then
                    Record.updatedate = CDate(DataRow("UPDATEDATE", dv))
                    Record.updatedateSpecified = True
                End If
            End If
            If DataTable.Columns.Contains("INSERTUSER") Then
                If Not IsDBNull(DataRow("INSERTUSER", dv)) Then
                    Record.insertuser = Trim(DataRow("INSERTUSER", dv))
                End If
            End If
            If DataTable.Columns.Contains("UPDATEUSER") Then
                If Not IsDBNull(DataRow("UPDATEUSER", dv)) Then
                    Record.updateuser = Trim(DataRow("UPDATEUSER", dv))
                End If
            End If

            ' This line is reached only when every present, non-null column converted without
            ' error.
            Return Record
        Catch ex As Exception
            ' Any failure, such as an invalid cast, discards the record. The exception is neither
            ' logged nor rethrown, so a Nothing result is the caller's only signal.
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Builds a grwsoilsampleremark from one remark row under the same rules as
    ''' GrwsoilanalysisRead: deleted rows are read from their Original version, absent or null
    ''' columns are skipped, and a conversion error returns Nothing.
    ''' </summary>
    Public Function GrwsoilsampleremarkRead(ByVal DataRow As DataRow) As grwsoilsampleremark
        ' The table is taken from the row itself, so the column checks always match the row being
        ' read. This line runs before the Try, so a Nothing row raises its exception to the caller
        ' rather than returning Nothing.
        Dim DataTable As DataTable = DataRow.Table
        Dim Record As New grwsoilsampleremark
        Try
            Dim dv As DataRowVersion
            ' Same version choice as above: the Current version of a deleted row cannot be read,
            ' so its Original values are used.
            If DataRow.RowState = DataRowState.Deleted Then
                dv = DataRowVersion.Original
            Else
                dv = DataRowVersion.Current
            End If
            If DataTable.Columns.Contains("GUID_GRWSOILSAMPLE") Then
                If Not IsDBNull(DataRow("GUID_GRWSOILSAMPLE", dv)) Then
                    Record.guidGrwsoilsample = DataRow("GUID_GRWSOILSAMPLE", dv).ToString
                End If
            End If
            If DataTable.Columns.Contains("SAMPLEID") Then
                If Not IsDBNull(DataRow("SAMPLEID", dv)) Then
                    ' SAMPLEID is rounded by CLng as in the analysis reader, and its Specified
                    ' flag marks it as present.
                    Record.sampleid = CLng(DataRow("SAMPLEID", dv))
                    Record.sampleidSpecified = True
                End If
            End If
            If DataTable.Columns.Contains("GUID") Then
                If Not IsDBNull(DataRow("GUID", dv)) Then
                    Record.guid = DataRow("GUID", dv).ToString
                End If
            End If
            If DataTable.Columns.Contains("REMARKID") Then
                If Not IsDBNull(DataRow("REMARKID", dv)) Then
                    ' REMARKID is the only key in this record that is not shared with the analysis
                    ' record, and it gets its own Specified flag.
                    Record.remarkid = CLng(DataRow("REMARKID", dv))
                    Record.remarkidSpecified = True
                End If
            End If
            If DataTable.Columns.Contains("REMARK") Then
                If Not IsDBNull(DataRow("REMARK", dv)) Then
                    ' The remark text keeps any surrounding spaces, unlike REMARKTYPE below, which
                    ' is trimmed.
                    Record.remark = DataRow("REMARK", dv)
                End If
            End If
            If DataTable.Columns.Contains("REMARKTYPE") Then
                If Not IsDBNull(DataRow("REMARKTYPE", dv)) Then
                    ' Trimming means a padded type code such as "A  " is stored as "A", so
                    ' comparisons against it need no further trimming.
                    Record.remarktype = Trim(DataRow("REMARKTYPE", dv))
                End If
            End If
            If DataTable.Columns.Contains("INSERTDATE") Then
                If Not IsDBNull(DataRow("INSERTDATE", dv)) Then
                    Record.insertdate = CDate(DataRow("INSERTDATE", dv))
                    Record.insertdateSpecified = True
                End If
            End If
            If DataTable.Columns.Contains("UPDATEDATE") Then
                If Not IsDBNull(DataRow("UPDATEDATE", dv)) Then
                    Record.updatedate = CDate(DataRow("UPDATEDATE", dv))
                    Record.updatedateSpecified = True
                End If
            End If
            If DataTable.Columns.Contains("INSERTUSER") Then
                If Not IsDBNull(DataRow("INSERTUSER", dv)) Then
                    Record.insertuser = Trim(DataRow("INSERTUSER", dv))
                End If
            End If
            If DataTable.Columns.Contains("UPDATEUSER") Then
                If Not IsDBNull(DataRow("UPDATEUSER", dv)) Then
                    Record.updateuser = Trim(DataRow("UPDATEUSER", dv))
                End If
            End If

            ' A record is returned even if the table had none of these columns; in that case every
            ' property keeps its initial value and every Specified flag stays False.
            Return Record
        Catch ex As Exception
            ' Any conversion failure inside the Try discards the partial record and returns
            ' Nothing without reporting the exception.
            Return Nothing
        End Try
    End Function

End Class
