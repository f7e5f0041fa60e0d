' Option Compare Text makes string comparisons with = and <> in this file case-insensitive. The
' three Read functions each turn one DataRow into a typed record. Each checks that a column exists
' and is not DBNull, converts the value, and for many fields also sets the matching Specified flag
' so absent values can be told apart from defaults. Deleted rows are read from their Original
' version. Any conversion error discards the whole record and returns Nothing, so callers must
' test the result before use.
Option Compare Text

Imports DBUtilities.dbJupiter3
Imports DBUtilities.PCJupiterXLProd
Imports LogUtilities
Imports Utilities

Partial Public Class dbJupiter3

#Region "GRWAIRANALYSIS"

  ''' <summary>
  ''' Builds a grwairanalysis from one row, looking up columns in the row's own Table. A column
  ''' missing from the table and a DBNull value are treated alike: the field keeps its default and
  ''' its Specified flag stays False.
  ''' </summary>
  Public Function GrwairanalysisRead(ByVal DataRow As DataRow) As grwairanalysis

    ' Preset so that any path leaving the function without reaching the final assignment returns
    ' Nothing.
    GrwairanalysisRead = Nothing
    ' Column existence is checked against the row's parent table, so partial SELECTs with fewer
    ' columns still map without throwing on the missing names.
    Dim DataTableX As DataTable = DataRow.Table
    ' Created before the Try; fields never assigned below keep their type defaults, for example 0
    ' for numbers and Nothing for strings.
    Dim grwairanalysis As New grwairanalysis

    Try

      Dim DataRowVersion As DataRowVersion
      ' Reading the Current version of a deleted row throws in ADO.NET, so deleted rows fall back
      ' to Original. This lets a deleted row still be mapped, for example to report what was
      ' removed.
      If DataRow.RowState = DataRowState.Deleted Then DataRowVersion = DataRowVersion.Original Else DataRowVersion = DataRowVersion.Current

      ' ToString yields the value's text form whatever the column's stored type is; no Specified
      ' flag accompanies GUID fields.
      If DataTableX.Columns.Contains("GUID_GRWAIRSAMPLE") Then If Not IsDBNull(DataRow("GUID_GRWAIRSAMPLE", DataRowVersion)) Then grwairanalysis.guidGrwairsample = DataRow("GUID_GRWAIRSAMPLE", DataRowVersion).ToString
      ' CLng rounds fractional numerics to the nearest integer with ties to even (2.5 gives 2, 3.5
      ' gives 4) and throws on overflow, which ends in the Catch and a Nothing result.
      If DataTableX.Columns.Contains("SAMPLEID") Then If Not IsDBNull(DataRow("SAMPLEID", DataRowVersion)) Then grwairanalysis.sampleid = CLng(DataRow("SAMPLEID", DataRowVersion)) : grwairanalysis.sampleidSpecified = True
      If DataTableX.Columns.Contains("GUID") Then If Not IsDBNull(DataRow("GUID", DataRowVersion)) Then grwairanalysis.guid = DataRow("GUID", DataRowVersion).ToString
      If DataTableX.Columns.Contains("ANALYSISID") Then If Not IsDBNull(DataRow("ANALYSISID", DataRowVersion)) Then grwairanalysis.analysisid = CLng(DataRow("ANALYSISID", DataRowVersion)) : grwairanalysis.analysisidSpecified = True
      If DataTableX.Columns.Contains("COMPOUNDNO") Then If Not IsDBNull(DataRow("COMPOUNDNO", DataRowVersion)) Then grwairanalysis.compoundno = CLng(DataRow("COMPOUNDNO", DataRowVersion)) : grwairanalysis.compoundnoSpecified = True
      If DataTableX.Columns.Contains("ANALYSISNO") Then If Not IsDBNull(DataRow("ANALYSISNO", DataRowVersion)) Then grwairanalysis.analysisno = CLng(DataRow("ANALYSISNO", DataRowVersion)) : grwairanalysis.analysisnoSpecified = True
      If DataTableX.Columns.Contains("ANALYSISSITE") Then If Not IsDBNull(DataRow("ANALYSISSITE", DataRowVersion)) Then grwairanalysis.analysissite = CLng(DataRow("ANALYSISSITE", DataRowVersion)) : grwairanalysis.analysissiteSpecified = True
      ' Numeric measurements go through CDbl; Specified is set only after the conversion succeeds,
      ' because the assignment precedes it on the same line.
      If DataTableX.Columns.Contains("AMOUNT") Then If Not IsDBNull(DataRow("AMOUNT", DataRowVersion)) Then grwairanalysis.amount = CDbl(DataRow("AMOUNT", DataRowVersion)) : grwairanalysis.amountSpecified = True
      If DataTableX.Columns.Contains("UNIT") Then If Not IsDBNull(DataRow("UNIT", DataRowVersion)) Then grwairanalysis.unit = CLng(DataRow("UNIT", DataRowVersion)) : grwairanalysis.unitSpecified = True
      If DataTableX.Columns.Contains("DETECTIONLIMIT") Then If Not IsDBNull(DataRow("DETECTIONLIMIT", DataRowVersion)) Then grwairanalysis.detectionlimit = CDbl(DataRow("DETECTIONLIMIT", DataRowVersion)) : grwairanalysis.detectionlimitSpecified = True
      ' Trim strips leading and trailing spaces, so "AB  " becomes "AB"; fields read without Trim,
      ' such as REMARK, keep their whitespace.
      If DataTableX.Columns.Contains("ATTRIBUTE") Then If Not IsDBNull(DataRow("ATTRIBUTE", DataRowVersion)) Then grwairanalysis.attribute = Trim(CStr(DataRow("ATTRIBUTE", DataRowVersion)))
      ' The four REPORTED fields are assigned without setting any Specified flag here, unlike the
      ' other numeric fields.
      If DataTableX.Columns.Contains("REPORTEDCOMPOUNDNO") Then If Not IsDBNull(DataRow("REPORTEDCOMPOUNDNO", DataRowVersion)) Then grwairanalysis.reportedcompoundno = CLng(DataRow("REPORTEDCOMPOUNDNO", DataRowVersion))
      If DataTableX.Columns.Contains("REPORTEDAMOUNT") Then If Not IsDBNull(DataRow("REPORTEDAMOUNT", DataRowVersion)) Then grwairanalysis.reportedamount = CDbl(DataRow("REPORTEDAMOUNT", DataRowVersion))
      If DataTableX.Columns.Contains("REPORTEDUNIT") Then If Not IsDBNull(DataRow("REPORTEDUNIT", DataRowVersion)) Then grwairanalysis.reportedunit = CLng(DataRow("REPORTEDUNIT", DataRowVersion))
      If DataTableX.Columns.Contains("REPORTEDDETECTIONLIMIT") Then If Not IsDBNull(DataRow("REPORTEDDETECTIONLIMIT", DataRowVersion)) Then grwairanalysis.reporteddetectionlimit = CDbl(DataRow("REPORTEDDETECTIONLIMIT", DataRowVersion))
      ' CDate throws InvalidCastException on values it cannot convert, which discards the whole
      ' record via the Catch.
      If DataTableX.Columns.Contains("ANALYSISDATE") Then If Not IsDBNull(DataRow("ANALYSISDATE", DataRowVersion)) Then grwairanalysis.analysisdate = CDate(DataRow("ANALYSISDATE", DataRowVersion)) : grwairanalysis.analysisdateSpecified = True
      If DataTableX.Columns.Contains("LABORATORY") Then If Not IsDBNull(DataRow("LABORATORY", DataRowVersion)) Then grwairanalysis.laboratory = CLng(DataRow("LABORATORY", DataRowVersion)) : grwairanalysis.laboratorySpecified = True
      If DataTableX.Columns.Contains("REFERENCENO") Then If Not IsDBNull(DataRow("REFERENCENO", DataRowVersion)) Then grwairanalysis.referenceno = Trim(CStr(DataRow("REFERENCENO", DataRowVersion)))
      If DataTableX.Columns.Contains("LABORATORYRECEIVEDDATE") Then If Not IsDBNull(DataRow("LABORATORYRECEIVEDDATE", DataRowVersion)) Then grwairanalysis.laboratoryreceiveddate = CDate(DataRow("LABORATORYRECEIVEDDATE", DataRowVersion)) : grwairanalysis.laboratoryreceiveddateSpecified = True
      If DataTableX.Columns.Contains("FILTRATION") Then If Not IsDBNull(DataRow("FILTRATION", DataRowVersion)) Then grwairanalysis.filtration = CLng(DataRow("FILTRATION", DataRowVersion)) : grwairanalysis.filtrationSpecified = True
      If DataTableX.Columns.Contains("ANALYSISMETHOD") Then If Not IsDBNull(DataRow("ANALYSISMETHOD", DataRowVersion)) Then grwairanalysis.analysismethod = CLng(DataRow("ANALYSISMETHOD", DataRowVersion)) : grwairanalysis.analysismethodSpecified = True
      If DataTableX.Columns.Contains("ABSOLUTEEXPMEASUNCERTAINTY") Then If Not IsDBNull(DataRow("ABSOLUTEEXPMEASUNCERTAINTY", DataRowVersion)) Then grwairanalysis.absoluteexpmeasuncertainty = CDbl(DataRow("ABSOLUTEEXPMEASUNCERTAINTY", DataRowVersion)) : grwairanalysis.absoluteexpmeasuncertaintySpecified = True
      If DataTableX.Columns.Contains("RELATIVEEXPMEASUNCERTAINTY") Then If Not IsDBNull(DataRow("RELATIVEEXPMEASUNCERTAINTY", DataRowVersion)) Then grwairanalysis.relativeexpmeasuncertainty = CDbl(DataRow("RELATIVEEXPMEASUNCERTAINTY", DataRowVersion)) : grwairanalysis.relativeexpmeasuncertaintySpecified = True
      If DataTableX.Columns.Contains("ANALYSISRESPONSIBLE") Then If Not IsDBNull(DataRow("ANALYSISRESPONSIBLE", DataRowVersion)) Then grwairanalysis.analysisresponsible = CLng(DataRow("ANALYSISRESPONSIBLE", DataRowVersion)) : grwairanalysis.analysisresponsibleSpecified = True
      ' REMARK is copied untrimmed, so free-text spacing is preserved as stored.
      If DataTableX.Columns.Contains("REMARK") Then If Not IsDBNull(DataRow("REMARK", DataRowVersion)) Then grwairanalysis.remark = CStr(DataRow("REMARK", DataRowVersion))
      If DataTableX.Columns.Contains("ACCREDITEDINDICATOR") Then If Not IsDBNull(DataRow("ACCREDITEDINDICATOR", DataRowVersion)) Then grwairanalysis.accreditedindicator = Trim(CStr(DataRow("ACCREDITEDINDICATOR", DataRowVersion)))
      If DataTableX.Columns.Contains("ANALYSISRESULTIDENTIFIER") Then If Not IsDBNull(DataRow("ANALYSISRESULTIDENTIFIER", DataRowVersion)) Then grwairanalysis.analysisresultidentifier = DataRow("ANALYSISRESULTIDENTIFIER", DataRowVersion).ToString
      If DataTableX.Columns.Contains("SORTNO") Then If Not IsDBNull(DataRow("SORTNO", DataRowVersion)) Then grwairanalysis.sortno = CLng(DataRow("SORTNO", DataRowVersion)) : grwairanalysis.sortnoSpecified = True
      If DataTableX.Columns.Contains("INSERTDATE") Then If Not IsDBNull(DataRow("INSERTDATE", DataRowVersion)) Then grwairanalysis.insertdate = CDate(DataRow("INSERTDATE", DataRowVersion)) : grwairanalysis.insertdateSpecified = True
      If DataTableX.Columns.Contains("UPDATEDATE") Then If Not IsDBNull(DataRow("UPDATEDATE", DataRowVersion)) Then grwairanalysis.updatedate = CDate(DataRow("UPDATEDATE", DataRowVersion)) : grwairanalysis.updatedateSpecified = True
      If DataTableX.Columns.Contains("INSERTUSER") Then If Not IsDBNull(DataRow("INSERTUSER", DataRowVersion)) Then grwairanalysis.insertuser = Trim(CStr(DataRow("INSERTUSER", DataRowVersion)))
      If DataTableX.Columns.Contains("UPDATEUSER") Then If Not IsDBNull(DataRow("UPDATEUSER", DataRowVersion)) Then grwairanalysis.updateuser = Trim(CStr(DataRow("UPDATEUSER", DataRowVersion)))

      ' Reached only if every column mapped without error; a single bad value anywhere above skips
      ' this assignment.
      GrwairanalysisRead = grwairanalysis

    Catch ex As Exception
      ' The exception is not rethrown; the caller sees only Nothing and cannot tell which column
      ' failed.
      GrwairanalysisRead = Nothing
    End Try

  End Function


#End Region

#Region "grwairsampleremark"
  ''' <summary>
  ''' Maps one row to a grwairsampleremark with the same exists, not-null, convert pattern and the
  ''' same Nothing-on-error contract as GrwairanalysisRead.
  ''' </summary>
  Public Function GrwairsampleremarkRead(ByVal DataRow As DataRow) As grwairsampleremark

    ' Default result for any early exit path.
    GrwairsampleremarkRead = Nothing

    Dim grwairsampleremark As New grwairsampleremark

    Try
      Dim DataRowVersion As DataRowVersion
      ' Same deleted-row rule: Original for deleted rows, Current otherwise.
      If DataRow.RowState = DataRowState.Deleted Then DataRowVersion = System.Data.DataRowVersion.Original Else DataRowVersion = System.Data.DataRowVersion.Current
      ' Column presence here is checked through DataTable, not through DataRow.Table as in
      ' GrwairanalysisRead.
      If DataTable.Columns.Contains("GUID_GRWAIRSAMPLE") Then If Not IsDBNull(DataRow("GUID_GRWAIRSAMPLE", DataRowVersion)) Then grwairsampleremark.guidGrwairsample = DataRow("GUID_GRWAIRSAMPLE", DataRowVersion).ToString
      If DataTable.Columns.Contains("SAMPLEID") Then If Not IsDBNull(DataRow("SAMPLEID", DataRowVersion)) Then grwairsampleremark.sampleid = CLng(DataRow("SAMPLEID", DataRowVersion)) : grwairsampleremark.sampleidSpecified = True
      If DataTable.Columns.Contains("GUID") Then If Not IsDBNull(DataRow("GUID", DataRowVersion)) Then grwairsampleremark.guid = DataRow("GUID", DataRowVersion).ToString
      If DataTable.Columns.Contains("REMARKID") Then If Not IsDBNull(DataRow("REMARKID", DataRowVersion)) Then grwairsampleremark.remarkid = CLng(DataRow("REMARKID", DataRowVersion)) : grwairsampleremark.remarkidSpecified = True
      ' REMARK stays untrimmed while REMARKTYPE, the user fields and the other short text fields
      ' below are trimmed.
      If DataTable.Columns.Contains("REMARK") Then If Not IsDBNull(DataRow("REMARK", DataRowVersion)) Then grwairsampleremark.remark = CStr(DataRow("REMARK", DataRowVersion))
      If DataTable.Columns.Contains("REMARKTYPE") Then If Not IsDBNull(DataRow("REMARKTYPE", DataRowVersion)) Then grwairsampleremark.remarktype = Trim(CStr(DataRow("REMARKTYPE", DataRowVersion)))
      If DataTable.Columns.Contains("INSERTDATE") Then If Not IsDBNull(DataRow("INSERTDATE", DataRowVersion)) Then grwairsampleremark.insertdate = CDate(DataRow("INSERTDATE", DataRowVersion)) : grwairsampleremark.insertdateSpecified = True
      If DataTable.Columns.Contains("UPDATEDATE") Then If Not IsDBNull(DataRow("UPDATEDATE", DataRowVersion)) Then grwairsampleremark.updatedate = CDate(DataRow("UPDATEDATE", DataRowVersion)) : grwairsampleremark.updatedateSpecified = True
      If DataTable.Columns.Contains("INSERTUSER") Then If Not IsDBNull(DataRow("INSERTUSER", DataRowVersion)) Then grwairsampleremark.insertuser = Trim(CStr(DataRow("INSERTUSER", DataRowVersion)))
      If DataTable.Columns.Contains("UPDATEUSER") Then If Not IsDBNull(DataRow("UPDATEUSER", DataRowVersion)) Then grwairsampleremark.updateuser = Trim(CStr(DataRow("UPDATEUSER", DataRowVersion)))

      ' Returned only after every present column converted successfully.
      GrwairsampleremarkRead = grwairsampleremark

    Catch ex As Exception
      ' Any conversion failure yields Nothing instead of a partly filled remark.
      GrwairsampleremarkRead = Nothing
    End Try

  End Function

#End Region


#Region "INTAKE"
  ''' <summary>
  ''' Maps one row to an intake, then normalises the borehole number through
  ''' Utilities.Strings.GetDGUNr once all columns are read.
  ''' </summary>
  Public Function IntakeRead(ByVal DataRow As DataRow) As intake

    IntakeRead = Nothing

    Dim intake As New intake

    Try
      Dim DataRowVersion As DataRowVersion
      ' Deleted rows use Original because Current is inaccessible for them.
      If DataRow.RowState = DataRowState.Deleted Then DataRowVersion = System.Data.DataRowVersion.Original Else DataRowVersion = System.Data.DataRowVersion.Current

      If DataTable.Columns.Contains("GUID_BOREHOLE") Then If Not IsDBNull(DataRow("GUID_BOREHOLE", DataRowVersion)) Then intake.guidBorehole = DataRow("GUID_BOREHOLE", DataRowVersion).ToString
      If DataTable.Columns.Contains("BOREHOLEID") Then If Not IsDBNull(DataRow("BOREHOLEID", DataRowVersion)) Then intake.boreholeid = CLng(DataRow("BOREHOLEID", DataRowVersion)) : intake.boreholeidSpecified = True
      ' BOREHOLENO is kept as raw text here; the normalisation is deferred until after all columns
      ' are read.
      If DataTable.Columns.Contains("BOREHOLENO") Then If Not IsDBNull(DataRow("BOREHOLENO", DataRowVersion)) Then intake.boreholeno = CStr(DataRow("BOREHOLENO", DataRowVersion))
      If DataTable.Columns.Contains("GUID") Then If Not IsDBNull(DataRow("GUID", DataRowVersion)) Then intake.guid = DataRow("GUID", DataRowVersion).ToString
      If DataTable.Columns.Contains("INTAKEID") Then If Not IsDBNull(DataRow("INTAKEID", DataRowVersion)) Then intake.intakeid = CLng(DataRow("INTAKEID", DataRowVersion)) : intake.intakeidSpecified = True
      ' INTAKENO is assigned without setting a Specified flag, unlike INTAKEID and STRINGNO around
      ' it.
      If DataTable.Columns.Contains("INTAKENO") Then If Not IsDBNull(DataRow("INTAKENO", DataRowVersion)) Then intake.intakeno = CLng(DataRow("INTAKENO", DataRowVersion))
      If DataTable.Columns.Contains("STRINGNO") Then If Not IsDBNull(DataRow("STRINGNO", DataRowVersion)) Then intake.stringno = CLng(DataRow("STRINGNO", DataRowVersion)) : intake.stringnoSpecified = True
      ' Short code fields such as WATERAGE, DEPOSITNO and MAINCLASS are trimmed, while
      ' SOUNDABILITYREMARK below is not.
      If DataTable.Columns.Contains("WATERAGE") Then If Not IsDBNull(DataRow("WATERAGE", DataRowVersion)) Then intake.waterage = Trim(CStr(DataRow("WATERAGE", DataRowVersion)))
      If DataTable.Columns.Contains("DEPOSITNO") Then If Not IsDBNull(DataRow("DEPOSITNO", DataRowVersion)) Then intake.depositno = Trim(CStr(DataRow("DEPOSITNO", DataRowVersion)))
      If DataTable.Columns.Contains("DEPOSITTYPE") Then If Not IsDBNull(DataRow("DEPOSITTYPE", DataRowVersion)) Then intake.deposittype = CLng(DataRow("DEPOSITTYPE", DataRowVersion)) : intake.deposittypeSpecified = True
      If DataTable.Columns.Contains("MAINCLASS") Then If Not IsDBNull(DataRow("MAINCLASS", DataRowVersion)) Then intake.mainclass = Trim(CStr(DataRow("MAINCLASS", DataRowVersion)))
      If DataTable.Columns.Contains("MONITORINGTYPE") Then If Not IsDBNull(DataRow("MONITORINGTYPE", DataRowVersion)) Then intake.monitoringtype = CLng(DataRow("MONITORINGTYPE", DataRowVersion)) : intake.monitoringtypeSpecified = True
      If DataTable.Columns.Contains("RESERVOIRROCK") Then If Not IsDBNull(DataRow("RESERVOIRROCK", DataRowVersion)) Then intake.reservoirrock = Trim(CStr(DataRow("RESERVOIRROCK", DataRowVersion)))
      If DataTable.Columns.Contains("RESERVOIRTYPE") Then If Not IsDBNull(DataRow("RESERVOIRTYPE", DataRowVersion)) Then intake.reservoirtype = CLng(DataRow("RESERVOIRTYPE", DataRowVersion)) : intake.reservoirtypeSpecified = True
      If DataTable.Columns.Contains("SPECIALUSABLE") Then If Not IsDBNull(DataRow("SPECIALUSABLE", DataRowVersion)) Then intake.specialusable = Trim(CStr(DataRow("SPECIALUSABLE", DataRowVersion)))
      If DataTable.Columns.Contains("WATERTABLETYPE") Then If Not IsDBNull(DataRow("WATERTABLETYPE", DataRowVersion)) Then intake.watertabletype = CLng(DataRow("WATERTABLETYPE", DataRowVersion)) : intake.watertabletypeSpecified = True
      If DataTable.Columns.Contains("SOUNDABILITY") Then If Not IsDBNull(DataRow("SOUNDABILITY", DataRowVersion)) Then intake.soundability = Trim(CStr(DataRow("SOUNDABILITY", DataRowVersion)))
      If DataTable.Columns.Contains("SOUNDABILITYREMARK") Then If Not IsDBNull(DataRow("SOUNDABILITYREMARK", DataRowVersion)) Then intake.soundabilityremark = CStr(DataRow("SOUNDABILITYREMARK", DataRowVersion))
      ' Inside diameter is read as Double; a non-numeric value throws inside CDbl and the row
      ' yields Nothing.
      If DataTable.Columns.Contains("SOUNDTUBEINSIDEDIAM") Then If Not IsDBNull(DataRow("SOUNDTUBEINSIDEDIAM", DataRowVersion)) Then intake.soundtubeinsidediam = CDbl(DataRow("SOUNDTUBEINSIDEDIAM", DataRowVersion)) : intake.soundtubeinsidediamSpecified = True
      If DataTable.Columns.Contains("INSERTDATE") Then If Not IsDBNull(DataRow("INSERTDATE", DataRowVersion)) Then intake.insertdate = CDate(DataRow("INSERTDATE", DataRowVersion)) : intake.insertdateSpecified = True
      If DataTable.Columns.Contains("UPDATEDATE") Then If Not IsDBNull(DataRow("UPDATEDATE", DataRowVersion)) Then intake.updatedate = CDate(DataRow("UPDATEDATE", DataRowVersion)) : intake.updatedateSpecified = True
      If DataTable.Columns.Contains("INSERTUSER") Then If Not IsDBNull(DataRow("INSERTUSER", DataRowVersion)) Then intake.insertuser = Trim(CStr(DataRow("INSERTUSER", DataRowVersion)))
      If DataTable.Columns.Contains("UPDATEUSER") Then If Not IsDBNull(DataRow("UPDATEUSER", DataRowVersion)) Then intake.updateuser = Trim(CStr(DataRow("UPDATEUSER", DataRowVersion)))

      ' In VB a Nothing string compares equal to "", so this skips both a missing or null
      ' BOREHOLENO and an empty one. GetDGUNr is called only with non-empty text, and its result
      ' replaces the stored value.
      If intake.boreholeno <> "" Then intake.boreholeno = Utilities.Strings.GetDGUNr(intake.boreholeno)

      ' Set only after the borehole number has been normalised, so callers never see the raw form.
      IntakeRead = intake

    Catch ex As Exception
      ' Also covers an exception thrown by GetDGUNr, not just column conversions.
      IntakeRead = Nothing
    End Try

  End Function
#End Region

End Class
