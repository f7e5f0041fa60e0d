' Copies the column values of a DataRow into typed record objects, one function per record kind,
' for soil-sample analysis rows and soil-sample remark rows. Each function picks the row version
' it can still read, then visits a fixed list of column names in turn. It reads a column only when
' the class's DataTable contains that name and the cell is not DBNull, converting the value to the
' field's type. Option Strict Off is what lets the Trim calls and the plain date and remark
' assignments convert Object values without explicit casts. Any exception during the copy makes
' the function return Nothing instead of a partly filled record.
Option Strict Off
Option Explicit On
Imports Microsoft.VisualBasic
Imports System
Imports LogUtilities.LogUtilities
Imports System.Data
Imports System.Math

Partial Public Class dbJupiter3

#Region "   Read DataRow To Structure"

    ''' <summary>
    ''' Builds a poisoilanalysis from one row; columns missing from DataTable or holding DBNull
    ''' leave the field at its default, so a row with only SAMPLEID = 7 yields a record where
    ''' sampleid is 7, sampleidSpecified is True and every other field is untouched.
    ''' </summary>
    Public Function PoisoilanalysisRead(ByVal DataRow As DataRow) As DBUtilities.PCJupiterXLProd.poisoilanalysis
        ' Created before the Try, but it is only returned when every column converts; on any
        ' failure the caller gets Nothing, not this object.
        Dim result As New DBUtilities.PCJupiterXLProd.poisoilanalysis
        Try
            Dim currentDataRowVersion As DataRowVersion
            ' Reading a Deleted row with DataRowVersion.Current throws, so deleted rows are read
            ' from their Original values; every other state reads Current. A Nothing argument
            ' fails here with a NullReferenceException, which the Catch turns into a Nothing
            ' result.
            If DataRow.RowState = DataRowState.Deleted Then
                currentDataRowVersion = DataRowVersion.Original
            Else
                currentDataRowVersion = DataRowVersion.Current
            End If

            ' Presence is tested on DataTable, not on DataRow.Table. If DataTable lists a column
            ' the row's table lacks, the indexer throws and the whole result becomes Nothing. If
            ' the row has a column DataTable lacks, that value is silently skipped.
            If DataTable.Columns.Contains("GUID_POISOILSAMPLE") Then
                If Not IsDBNull(DataRow("GUID_POISOILSAMPLE", currentDataRowVersion)) Then
                    ' ToString gives the text form of whatever the cell holds; for a Guid column
                    ' that is the hyphenated 36-character form, e.g.
                    ' 0f8fad5b-d9cb-469f-a165-70867728950e.
                    result.guidPoisoilsample = DataRow("GUID_POISOILSAMPLE", currentDataRowVersion).ToString
                End If
            End If
            If DataTable.Columns.Contains("SAMPLEID") Then
                If Not IsDBNull(DataRow("SAMPLEID", currentDataRowVersion)) Then
                    ' CLng accepts numeric or numeric-text cells; a Double 12.5 becomes 12 and
                    ' 13.5 becomes 14 (round half to even), while text such as "abc" throws and
                    ' the function returns Nothing.
                    result.sampleid = CLng(DataRow("SAMPLEID", currentDataRowVersion))
                    ' The Specified flag is raised only after a successful conversion, so a False
                    ' flag means the column was absent or DBNull, not that the value is zero.
                    result.sampleidSpecified = True
                End If
            End If
            If DataTable.Columns.Contains("GUID") Then
                If Not IsDBNull(DataRow("GUID", currentDataRowVersion)) Then
                    result.guid = DataRow("GUID", currentDataRowVersion).ToString
                End If
            End If
            If DataTable.Columns.Contains("ANALYSISID") Then
                If Not IsDBNull(DataRow("ANALYSISID", currentDataRowVersion)) Then
                    result.analysisid = CLng(DataRow("ANALYSISID", currentDataRowVersion))
                    result.analysisidSpecified = True
                End If
            End If
            If DataTable.Columns.Contains("COMPOUNDNO") Then
                If Not IsDBNull(DataRow("COMPOUNDNO", currentDataRowVersion)) Then
                    result.compoundno = CLng(DataRow("COMPOUNDNO", currentDataRowVersion))
                    result.compoundnoSpecified = True
                End If
            End If
            If DataTable.Columns.Contains("ANALYSISNO") Then
                If Not IsDBNull(DataRow("ANALYSISNO", currentDataRowVersion)) Then
                    result.analysisno = CLng(DataRow("ANALYSISNO", currentDataRowVersion))
                    result.analysisnoSpecified = True
                End If
            End If
            If DataTable.Columns.Contains("SORTNO") Then
                If Not IsDBNull(DataRow("SORTNO", currentDataRowVersion)) Then
                    result.sortno = CLng(DataRow("SORTNO", currentDataRowVersion))
                    result.sortnoSpecified = True
                End If
            End If
            If DataTable.Columns.Contains("ANALYSISSITE") Then
                If Not IsDBNull(DataRow("ANALYSISSITE", currentDataRowVersion)) Then
                    result.analysissite = CLng(DataRow("ANALYSISSITE", currentDataRowVersion))
                    result.analysissiteSpecified = True
                End If
            End If
            If DataTable.Columns.Contains("AMOUNT") Then
                If Not IsDBNull(DataRow("AMOUNT", currentDataRowVersion)) Then
                    ' CDbl keeps fractional values; a Decimal cell of 0.125 becomes the Double
                    ' 0.125, which may lose precision beyond about 15 significant digits.
                    result.amount = CDbl(DataRow("AMOUNT", currentDataRowVersion))
                    result.amountSpecified = True
                End If
            End If
            If DataTable.Columns.Contains("UNIT") Then
                If Not IsDBNull(DataRow("UNIT", currentDataRowVersion)) Then
                    result.unit = CLng(DataRow("UNIT", currentDataRowVersion))
                    result.unitSpecified = True
                End If
            End If
            If DataTable.Columns.Contains("DETECTIONLIMIT") Then
                If Not IsDBNull(DataRow("DETECTIONLIMIT", currentDataRowVersion)) Then
                    result.detectionlimit = CDbl(DataRow("DETECTIONLIMIT", currentDataRowVersion))
                    result.detectionlimitSpecified = True
                End If
            End If
            If DataTable.Columns.Contains("ATTRIBUTE") Then
                If Not IsDBNull(DataRow("ATTRIBUTE", currentDataRowVersion)) Then
                    ' VB Trim removes only leading and trailing space characters, so "  Y "
                    ' becomes "Y"; tabs and line breaks stay.
                    result.attribute = Trim(DataRow("ATTRIBUTE", currentDataRowVersion))
                End If
            End If
            If DataTable.Columns.Contains("REPORTEDCOMPOUNDNO") Then
                If Not IsDBNull(DataRow("REPORTEDCOMPOUNDNO", currentDataRowVersion)) Then
                    ' The reported* values are assigned without setting any Specified flag here,
                    ' so a reported value of 0 cannot be told apart from an absent one by this
                    ' function's output alone.
                    result.reportedcompoundno = CLng(DataRow("REPORTEDCOMPOUNDNO", currentDataRowVersion))
                End If
            End If
            If DataTable.Columns.Contains("REPORTEDAMOUNT") Then
                If Not IsDBNull(DataRow("REPORTEDAMOUNT", currentDataRowVersion)) Then
                    result.reportedamount = CDbl(DataRow("REPORTEDAMOUNT", currentDataRowVersion))
                End If
            End If
            If DataTable.Columns.Contains("REPORTEDUNIT") Then
                If Not IsDBNull(DataRow("REPORTEDUNIT", currentDataRowVersion)) Then
                    result.reportedunit = CLng(DataRow("REPORTEDUNIT", currentDataRowVersion))
                End If
            End If
            If DataTable.Columns.Contains("REPORTEDDETECTIONLIMIT") Then
                If Not IsDBNull(DataRow("REPORTEDDETECTIONLIMIT", currentDataRowVersion)) Then
                    result.reporteddetectionlimit = CDbl(DataRow("REPORTEDDETECTIONLIMIT", currentDataRowVersion))
                End If
            End If
            If DataTable.Columns.Contains("ANALYSISDATE") Then
                If Not IsDBNull(DataRow("ANALYSISDATE", currentDataRowVersion)) Then
                    ' Assigned without an explicit conversion; with Option Strict Off a Date cell
                    ' passes straight through, and a text cell is converted at run time, throwing
                    ' (and so yielding Nothing) if it cannot be read as a date.
                    result.analysisdate = DataRow("ANALYSISDATE", currentDataRowVersion)
                    result.analysisdateSpecified = True
                End If
            End If
            If DataTable.Columns.Contains("LABORATORY") Then
                If Not IsDBNull(DataRow("LABORATORY", currentDataRowVersion)) Then
                    result.laboratory = CLng(DataRow("LABORATORY", currentDataRowVersion))
                    result.laboratorySpecified = True
                End If
            End If
            If DataTable.Columns.Contains("REFERENCENO") Then
                If Not IsDBNull(DataRow("REFERENCENO", currentDataRowVersion)) Then
                    result.referenceno = Trim(DataRow("REFERENCENO", currentDataRowVersion))
                End If
            End If
            If DataTable.Columns.Contains("LABORATORYRECEIVEDDATE") Then
                If Not IsDBNull(DataRow("LABORATORYRECEIVEDDATE", currentDataRowVersion)) Then
                    result.laboratoryreceiveddate = DataRow("LABORATORYRECEIVEDDATE", currentDataRowVersion)
                    result.laboratoryreceiveddateSpecified = True
                End If
            End If
            If DataTable.Columns.Contains("FILTRATION") Then
                If Not IsDBNull(DataRow("FILTRATION", currentDataRowVersion)) Then
                    result.filtration = CLng(DataRow("FILTRATION", currentDataRowVersion))
                    result.filtrationSpecified = True
                End If
            End If
            If DataTable.Columns.Contains("ANALYSISMETHOD") Then
                If Not IsDBNull(DataRow("ANALYSISMETHOD", currentDataRowVersion)) Then
                    result.analysismethod = CLng(DataRow("ANALYSISMETHOD", currentDataRowVersion))
                    result.analysismethodSpecified = True
                End If
            End If
            If DataTable.Columns.Contains("ABSOLUTEEXPMEASUNCERTAINTY") Then
                If Not IsDBNull(DataRow("ABSOLUTEEXPMEASUNCERTAINTY", currentDataRowVersion)) Then
                    result.absoluteexpmeasuncertainty = CDbl(DataRow("ABSOLUTEEXPMEASUNCERTAINTY", currentDataRowVersion))
                    result.absoluteexpmeasuncertaintySpecified = True
                End If
            End If
            If DataTable.Columns.Contains("RELATIVEEXPMEASUNCERTAINTY") Then
                If Not IsDBNull(DataRow("RELATIVEEXPMEASUNCERTAINTY", currentDataRowVersion)) Then
                    result.relativeexpmeasuncertainty = CDbl(DataRow("RELATIVEEXPMEASUNCERTAINTY", currentDataRowVersion))
                    result.relativeexpmeasuncertaintySpecified = True
                End If
            End If
            If DataTable.Columns.Contains("ANALYSISRESPONSIBLE") Then
                If Not IsDBNull(DataRow("ANALYSISRESPONSIBLE", currentDataRowVersion)) Then
                    result.analysisresponsible = CLng(DataRow("ANALYSISRESPONSIBLE", currentDataRowVersion))
                    result.analysisresponsibleSpecified = True
                End If
            End If
            If DataTable.Columns.Contains("REMARK") Then
                If Not IsDBNull(DataRow("REMARK", currentDataRowVersion)) Then
                    ' Unlike the Trim-wrapped text columns, REMARK keeps any surrounding spaces
                    ' exactly as stored.
                    result.remark = DataRow("REMARK", currentDataRowVersion)
                End If
            End If
            If DataTable.Columns.Contains("ACCREDITEDINDICATOR") Then
                If Not IsDBNull(DataRow("ACCREDITEDINDICATOR", currentDataRowVersion)) Then
                    result.accreditedindicator = Trim(DataRow("ACCREDITEDINDICATOR", currentDataRowVersion))
                End If
            End If
            If DataTable.Columns.Contains("PRESERVATION") Then
                If Not IsDBNull(DataRow("PRESERVATION", currentDataRowVersion)) Then
                    result.preservation = CLng(DataRow("PRESERVATION", currentDataRowVersion))
                    result.preservationSpecified = True
                End If
            End If
            If DataTable.Columns.Contains("FRACTIONATIONMETHOD") Then
                If Not IsDBNull(DataRow("FRACTIONATIONMETHOD", currentDataRowVersion)) Then
                    result.fractionationmethod = CLng(DataRow("FRACTIONATIONMETHOD", currentDataRowVersion))
                    result.fractionationmethodSpecified = True
                End If
            End If
            If DataTable.Columns.Contains("ANALYSISRESULTIDENTIFIER") Then
                If Not IsDBNull(DataRow("ANALYSISRESULTIDENTIFIER", currentDataRowVersion)) Then
                    ' Read with ToString like the GUID columns, so any cell type becomes text
                    ' rather than being converted or trimmed.
                    result.analysisresultidentifier = DataRow("ANALYSISRESULTIDENTIFIER", currentDataRowVersion).ToString
                End If
            End If
            ' The insert and update audit columns close the list; the dates set their Specified
            ' flags, the user names are trimmed like the other short text columns.
            If DataTable.Columns.Contains("INSERTDATE") Then
                If Not IsDBNull(DataRow("INSERTDATE", currentDataRowVersion)) Then
                    result.insertdate = DataRow("INSERTDATE", currentDataRowVersion)
                    result.insertdateSpecified = True
                End If
            End If
            If DataTable.Columns.Contains("UPDATEDATE") Then
                If Not IsDBNull(DataRow("UPDATEDATE", currentDataRowVersion)) Then
                    result.updatedate = DataRow("UPDATEDATE", currentDataRowVersion)
                    result.updatedateSpecified = True
                End If
            End If
            If DataTable.Columns.Contains("INSERTUSER") Then
                If Not IsDBNull(DataRow("INSERTUSER", currentDataRowVersion)) Then
                    result.insertuser = Trim(DataRow("INSERTUSER", currentDataRowVersion))
                End If
            End If
            If DataTable.Columns.Contains("UPDATEUSER") Then
                If Not IsDBNull(DataRow("UPDATEUSER", currentDataRowVersion)) Then
                    result.updateuser = Trim(DataRow("UPDATEUSER", currentDataRowVersion))
                End If
            End If
            ' Reached only when every present, non-null column converted without error.
            Return result
        Catch ex As Exception
            ' The exception is discarded, so callers must treat Nothing as "this row could not be
            ' read" and cannot learn which column failed.
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Builds a poisoilsampleremark from one row using the same version choice, column checks,
    ''' conversions and failure behaviour as the analysis reader, over a shorter column list.
    ''' </summary>
    Public Function PoisoilsampleremarkRead(ByVal DataRow As DataRow) As DBUtilities.PCJupiterXLProd.poisoilsampleremark
        Dim result As New DBUtilities.PCJupiterXLProd.poisoilsampleremark
        Try
            Dim currentDataRowVersion As DataRowVersion
            ' As in the analysis reader, Deleted rows are read from Original because their Current
            ' values are no longer accessible.
            If DataRow.RowState = DataRowState.Deleted Then
                currentDataRowVersion = DataRowVersion.Original
            Else
                currentDataRowVersion = DataRowVersion.Current
            End If

            ' Checked against DataTable as in the analysis reader, so both readers rely on
            ' DataTable describing the columns of the rows passed in.
            If DataTable.Columns.Contains("GUID_POISOILSAMPLE") Then
                If Not IsDBNull(DataRow("GUID_POISOILSAMPLE", currentDataRowVersion)) Then
                    result.guidPoisoilsample = DataRow("GUID_POISOILSAMPLE", currentDataRowVersion).ToString
                End If
            End If
            If DataTable.Columns.Contains("SAMPLEID") Then
                If Not IsDBNull(DataRow("SAMPLEID", currentDataRowVersion)) Then
                    result.sampleid = CLng(DataRow("SAMPLEID", currentDataRowVersion))
                    result.sampleidSpecified = True
                End If
            End If
            If DataTable.Columns.Contains("GUID") Then
                If Not IsDBNull(DataRow("GUID", currentDataRowVersion)) Then
                    result.guid = DataRow("GUID", currentDataRowVersion).ToString
                End If
            End If
            If DataTable.Columns.Contains("REMARKID") Then
                If Not IsDBNull(DataRow("REMARKID", currentDataRowVersion)) Then
                    ' REMARKID follows the numeric rule: CLng conversion, then remarkidSpecified
                    ' set to True only when a value was read.
                    result.remarkid = CLng(DataRow("REMARKID", currentDataRowVersion))
                    result.remarkidSpecified = True
                End If
            End If
            If DataTable.Columns.Contains("REMARK") Then
                If Not IsDBNull(DataRow("REMARK", currentDataRowVersion)) Then
                    ' The remark text is stored untrimmed, while REMARKTYPE just below is trimmed;
                    ' a REMARKTYPE of "A  " is returned as "A".
                    result.remark = DataRow("REMARK", currentDataRowVersion)
                End If
            End If
            If DataTable.Columns.Contains("REMARKTYPE") Then
                If Not IsDBNull(DataRow("REMARKTYPE", currentDataRowVersion)) Then
                    result.remarktype = Trim(DataRow("REMARKTYPE", currentDataRowVersion))
                End If
            End If
            If DataTable.Columns.Contains("INSERTDATE") Then
                If Not IsDBNull(DataRow("INSERTDATE", currentDataRowVersion)) Then
                    ' The date is assigned with the run-time conversion that Option Strict Off
                    ' allows, and insertdateSpecified marks that a value was present.
                    result.insertdate = DataRow("INSERTDATE", currentDataRowVersion)
                    result.insertdateSpecified = True
                End If
            End If
            If DataTable.Columns.Contains("UPDATEDATE") Then
                If Not IsDBNull(DataRow("UPDATEDATE", currentDataRowVersion)) Then
                    result.updatedate = DataRow("UPDATEDATE", currentDataRowVersion)
                    result.updatedateSpecified = True
                End If
            End If
            If DataTable.Columns.Contains("INSERTUSER") Then
                If Not IsDBNull(DataRow("INSERTUSER", currentDataRowVersion)) Then
                    result.insertuser = Trim(DataRow("INSERTUSER", currentDataRowVersion))
                End If
            End If
            If DataTable.Columns.Contains("UPDATEUSER") Then
                If Not IsDBNull(DataRow("UPDATEUSER", currentDataRowVersion)) Then
                    result.updateuser = Trim(DataRow("UPDATEUSER", currentDataRowVersion))
                End If
            End If
            ' Returns the filled record; any column that was absent or DBNull keeps its default
            ' value with its Specified flag, where it has one, left False.
            Return result
        Catch ex As Exception
            ' Any failure in the copy, including a Nothing row or an unconvertible cell, yields
            ' Nothing rather than a partial record.
            Return Nothing
        End Try
    End Function

#End Region

End Class
