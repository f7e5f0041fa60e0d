' Turns ADO.NET DataRows into the pltairanalysis and pltairsampleremark objects used elsewhere in
' the partial class dbJupiter3, one object per row. Both read functions follow the same steps.
' They pick which row version to read, copy each expected column that is present and not DBNull
' into the matching property, and set the paired Specified flag for value-typed properties.
' Neither function keeps state or depends on the other, so they can be called in any order. Any
' conversion error makes the function return Nothing instead of a partly filled object.
Imports DBUtilities.DBjupiter
Imports DBUtilities.PCJupiterXLProd
Imports System.Data.SqlClient
Imports System.Net.Mail
Imports System.ServiceModel
Imports System.Web
Imports System.Web.Mail
Imports System.Xml.Serialization
Imports Utilities
Imports LogUtilities.LogUtilities
Imports System.Data.OleDb

Partial Public Class dbJupiter3

#Region "PLTAIRANALYSIS"
    ''' <summary>
    ''' Builds one pltairanalysis from an analysis row. DataRow must not be Nothing, because
    ''' DataRow.Table is read before the Try block and the NullReferenceException would reach the
    ''' caller. Callers must still check for Nothing, which comes back when any column fails to
    ''' convert.
    ''' </summary>
    Public Function PLTAiranalysisRead(ByVal DataRow As DataRow) As pltairanalysis
        Dim DataTable As DataTable = DataRow.Table
        Dim row As New pltairanalysis
        Try

            ' The version is chosen once and used for every column read below, so all values come
            ' from the same snapshot of the row.
            Dim current As DataRowVersion = DataRowVersion.Default
            ' Reading the Current version of a Deleted row throws DeletedRowInaccessibleException.
            ' The Original version still holds the values it had before deletion, so deleted rows
            ' can still be mapped, for example to report what was removed.
            If DataRow.RowState = DataRowState.Deleted Then
                current = DataRowVersion.Original
            Else
                current = DataRowVersion.Current
            End If

            ' Each Contains test lets the method work on tables that carry only some of the
            ' columns. AndAlso short-circuits, so the indexer, which throws ArgumentException for
            ' an unknown column name, is never reached for a missing one. Missing or DBNull
            ' columns leave the property at its default.
            If (DataTable.Columns.Contains("GUID_PLTAIRSAMPLE")) AndAlso Not IsDBNull(DataRow("GUID_PLTAIRSAMPLE", current)) Then
                row.guidPltairsample = DataRow("GUID_PLTAIRSAMPLE", current).ToString
            End If
            If (DataTable.Columns.Contains("SAMPLEID")) AndAlso Not IsDBNull(DataRow("SAMPLEID", current)) Then
                ' The value goes through Long and then Integer, so any numeric storage type is
                ' accepted. The narrowing step is checked, so a stored 3000000000 raises
                ' OverflowException and the whole method returns Nothing.
                row.sampleid = CType(CType(DataRow("SAMPLEID", current), Long), Integer)
                ' Value-typed properties cannot be Nothing, so the Specified flag records that a
                ' real value was read. Without it a stored 0 could not be told apart from an
                ' absent column. XmlSerializer uses such flags to decide whether to write the
                ' element.
                row.sampleidSpecified = True
            End If
            If (DataTable.Columns.Contains("GUID")) AndAlso Not IsDBNull(DataRow("GUID", current)) Then
                row.guid = DataRow("GUID", current).ToString
            End If
            If (DataTable.Columns.Contains("ANALYSISID")) AndAlso Not IsDBNull(DataRow("ANALYSISID", current)) Then
                row.analysisid = CType(CType(DataRow("ANALYSISID", current), Long), Integer)
                row.analysisidSpecified = True
            End If
            If (DataTable.Columns.Contains("COMPOUNDNO")) AndAlso Not IsDBNull(DataRow("COMPOUNDNO", current)) Then
                row.compoundno = CType(CType(DataRow("COMPOUNDNO", current), Long), Integer)
                row.compoundnoSpecified = True
            End If
            If (DataTable.Columns.Contains("ANALYSISNO")) AndAlso Not IsDBNull(DataRow("ANALYSISNO", current)) Then
                row.analysisno = CType(CType(DataRow("ANALYSISNO", current), Long), Integer)
                row.analysisnoSpecified = True
            End If
            If (DataTable.Columns.Contains("ANALYSISSITE")) AndAlso Not IsDBNull(DataRow("ANALYSISSITE", current)) Then
                row.analysissite = CType(CType(DataRow("ANALYSISSITE", current), Long), Integer)
                row.analysissiteSpecified = True
            End If
            If (DataTable.Columns.Contains("AMOUNT")) AndAlso Not IsDBNull(DataRow("AMOUNT", current)) Then
                ' The conversion to Double accepts Decimal or other numeric column types. A
                ' fractional Decimal such as 0.125 is carried over as the nearest Double.
                row.amount = CType(DataRow("AMOUNT", current), Double)
                row.amountSpecified = True
            End If
            If (DataTable.Columns.Contains("UNIT")) AndAlso Not IsDBNull(DataRow("UNIT", current)) Then
                row.unit = CType(CType(DataRow("UNIT", current), Long), Integer)
                row.unitSpecified = True
            End If
            If (DataTable.Columns.Contains("DETECTIONLIMIT")) AndAlso Not IsDBNull(DataRow("DETECTIONLIMIT", current)) Then
                row.detectionlimit = CType(DataRow("DETECTIONLIMIT", current), Double)
                row.detectionlimitSpecified = True
            End If
            If (DataTable.Columns.Contains("ATTRIBUTE")) AndAlso Not IsDBNull(DataRow("ATTRIBUTE", current)) Then
                ' Trim removes leading and trailing blanks, so a padded value like "AB   " is
                ' stored as "AB". String properties need no Specified flag because they simply
                ' stay Nothing when the column is absent or DBNull.
                row.attribute = Trim(CType(DataRow("ATTRIBUTE", current), String))
            End If
            If (DataTable.Columns.Contains("REPORTEDCOMPOUNDNO")) AndAlso Not IsDBNull(DataRow("REPORTEDCOMPOUNDNO", current)) Then
                row.reportedcompoundno = CType(CType(DataRow("REPORTEDCOMPOUNDNO", current), Long), Integer)
            End If
            If (DataTable.Columns.Contains("REPORTEDAMOUNT")) AndAlso Not IsDBNull(DataRow("REPORTEDAMOUNT", current)) Then
                row.reportedamount = CType(DataRow("REPORTEDAMOUNT", current), Double)
            End If
            If (DataTable.Columns.Contains("REPORTEDUNIT")) AndAlso Not IsDBNull(DataRow("REPORTEDUNIT", current)) Then
                row.reportedunit = CType(CType(DataRow("REPORTEDUNIT", current), Long), Integer)
            End If
            If (DataTable.Columns.Contains("REPORTEDDETECTIONLIMIT")) AndAlso Not IsDBNull(DataRow("REPORTEDDETECTIONLIMIT", current)) Then
                row.reporteddetectionlimit = CType(DataRow("REPORTEDDETECTIONLIMIT", current), Double)
            End If
            If (DataTable.Columns.Contains("ANALYSISDATE")) AndAlso Not IsDBNull(DataRow("ANALYSISDATE", current)) Then
                ' The conversion to Date expects a DateTime or a parseable value. Any other value
                ' throws, and the method then returns Nothing.
                row.analysisdate = CType(DataRow("ANALYSISDATE", current), Date)
                row.analysisdateSpecified = True
            End If
            If (DataTable.Columns.Contains("LABORATORY")) AndAlso Not IsDBNull(DataRow("LABORATORY", current)) Then
                row.laboratory = CType(CType(DataRow("LABORATORY", current), Long), Integer)
                row.laboratorySpecified = True
            End If
            If (DataTable.Columns.Contains("REFERENCENO")) AndAlso Not IsDBNull(DataRow("REFERENCENO", current)) Then
                row.referenceno = Trim(CType(DataRow("REFERENCENO", current), String))
            End If
            If (DataTable.Columns.Contains("LABORATORYRECEIVEDDATE")) AndAlso Not IsDBNull(DataRow("LABORATORYRECEIVEDDATE", current)) Then
                row.laboratoryreceiveddate = CType(DataRow("LABORATORYRECEIVEDDATE", current), Date)
                row.laboratoryreceiveddateSpecified = True
            End If
            If (DataTable.Columns.Contains("FILTRATION")) AndAlso Not IsDBNull(DataRow("FILTRATION", current)) Then
                row.filtration = CType(CType(DataRow("FILTRATION", current), Long), Integer)
                row.filtrationSpecified = True
            End If
            If (DataTable.Columns.Contains("ANALYSISMETHOD")) AndAlso Not IsDBNull(DataRow("ANALYSISMETHOD", current)) Then
                row.analysismethod = CType(CType(DataRow("ANALYSISMETHOD", current), Long), Integer)
                row.analysismethodSpecified = True
            End If
            If (DataTable.Columns.Contains("ABSOLUTEEXPMEASUNCERTAINTY")) AndAlso Not IsDBNull(DataRow("ABSOLUTEEXPMEASUNCERTAINTY", current)) Then
                row.absoluteexpmeasuncertainty = CType(DataRow("ABSOLUTEEXPMEASUNCERTAINTY", current), Double)
                row.absoluteexpmeasuncertaintySpecified = True
            End If
            If (DataTable.Columns.Contains("RELATIVEEXPMEASUNCERTAINTY")) AndAlso Not IsDBNull(DataRow("RELATIVEEXPMEASUNCERTAINTY", current)) Then
                row.relativeexpmeasuncertainty = CType(DataRow("RELATIVEEXPMEASUNCERTAINTY", current), Double)
                row.relativeexpmeasuncertaintySpecified = True
            End If
            If (DataTable.Columns.Contains("ANALYSISRESPONSIBLE")) AndAlso Not IsDBNull(DataRow("ANALYSISRESPONSIBLE", current)) Then
                row.analysisresponsible = CType(CType(DataRow("ANALYSISRESPONSIBLE", current), Long), Integer)
                row.analysisresponsibleSpecified = True
            End If
            If (DataTable.Columns.Contains("REMARK")) AndAlso Not IsDBNull(DataRow("REMARK", current)) Then
                ' REMARK is copied without Trim, so any leading or trailing whitespace in
                ' free-text remarks is kept as stored.
                row.remark = CType(DataRow("REMARK", current), String)
            End If
            If (DataTable.Columns.Contains("ACCREDITEDINDICATOR")) AndAlso Not IsDBNull(DataRow("ACCREDITEDINDICATOR", current)) Then
                row.accreditedindicator = Trim(CType(DataRow("ACCREDITEDINDICATOR", current), String))
            End If
            If (DataTable.Columns.Contains("ANALYSISRESULTIDENTIFIER")) AndAlso Not IsDBNull(DataRow("ANALYSISRESULTIDENTIFIER", current)) Then
                ' ToString works whether the column holds a Guid or a string. A Guid value
                ' produces the hyphenated 36-character form.
                row.analysisresultidentifier = DataRow("ANALYSISRESULTIDENTIFIER", current).ToString
            End If
            If (DataTable.Columns.Contains("SORTNO")) AndAlso Not IsDBNull(DataRow("SORTNO", current)) Then
                row.sortno = CType(CType(DataRow("SORTNO", current), Long), Integer)
                row.sortnoSpecified = True
            End If

            ' The audit columns below (insert and update dates and users) are mapped the same way
            ' as the data columns and are optional in the same way.
            If (DataTable.Columns.Contains("INSERTDATE")) AndAlso Not IsDBNull(DataRow("INSERTDATE", current)) Then
                row.insertdate = CType(DataRow("INSERTDATE", current), Date)
                row.insertdateSpecified = True
            End If

            If (DataTable.Columns.Contains("UPDATEDATE")) AndAlso Not IsDBNull(DataRow("UPDATEDATE", current)) Then
                row.updatedate = CType(DataRow("UPDATEDATE", current), Date)
                row.updatedateSpecified = True
            End If

            If (DataTable.Columns.Contains("INSERTUSER")) AndAlso Not IsDBNull(DataRow("INSERTUSER", current)) Then
                row.insertuser = Trim(CType(DataRow("INSERTUSER", current), String))
            End If
            If (DataTable.Columns.Contains("UPDATEUSER")) AndAlso Not IsDBNull(DataRow("UPDATEUSER", current)) Then
                row.updateuser = Trim(CType(DataRow("UPDATEUSER", current), String))
            End If

            ' The row is returned only after every present column has converted successfully.
            Return row
        Catch ex As Exception
            ' The exception is discarded, so callers see only Nothing and not which column failed.
            Return Nothing
        End Try
    End Function
#End Region
#Region "PLTAIRSAMPLEREMARK"
    ''' <summary>
    ''' Builds one pltairsampleremark from a remark row, with the same column-presence, DBNull and
    ''' row-version rules as PLTAiranalysisRead. A Nothing DataRow likewise fails before the Try
    ''' block.
    ''' </summary>
    Public Function PLTAirsampleremarkRead(ByVal DataRow As DataRow) As pltairsampleremark
        Dim DataTable As DataTable = DataRow.Table
        Dim row As New pltairsampleremark
        Try

            ' Deleted rows are read from their Original version, because their Current values can
            ' no longer be read.
            Dim current As DataRowVersion = DataRowVersion.Default
            If DataRow.RowState = DataRowState.Deleted Then
                current = DataRowVersion.Original
            Else
                current = DataRowVersion.Current
            End If

            ' The sample GUID is copied as text, which lets the remark be matched to its sample by
            ' the same string value produced in PLTAiranalysisRead.
            If (DataTable.Columns.Contains("GUID_PLTAIRSAMPLE")) AndAlso Not IsDBNull(DataRow("GUID_PLTAIRSAMPLE", current)) Then
                row.guidPltairsample = DataRow("GUID_PLTAIRSAMPLE", current).ToString
            End If
            If (DataTable.Columns.Contains("SAMPLEID")) AndAlso Not IsDBNull(DataRow("SAMPLEID", current)) Then
                ' A SAMPLEID above Integer.MaxValue overflows here, and the method then returns
                ' Nothing.
                row.sampleid = CType(CType(DataRow("SAMPLEID", current), Long), Integer)
                row.sampleidSpecified = True
            End If
            If (DataTable.Columns.Contains("GUID")) AndAlso Not IsDBNull(DataRow("GUID", current)) Then
                row.guid = DataRow("GUID", current).ToString
            End If
            If (DataTable.Columns.Contains("REMARKID")) AndAlso Not IsDBNull(DataRow("REMARKID", current)) Then
                ' remarkidSpecified is set only when REMARKID is present and not DBNull, so a
                ' remark id of 0 is still marked as read.
                row.remarkid = CType(CType(DataRow("REMARKID", current), Long), Integer)
                row.remarkidSpecified = True
            End If
            If (DataTable.Columns.Contains("REMARK")) AndAlso Not IsDBNull(DataRow("REMARK", current)) Then
                ' The remark text is kept untrimmed, while REMARKTYPE on the next field is
                ' trimmed.
                row.remark = CType(DataRow("REMARK", current), String)
            End If
            If (DataTable.Columns.Contains("REMARKTYPE")) AndAlso Not IsDBNull(DataRow("REMARKTYPE", current)) Then
                row.remarktype = Trim(CType(DataRow("REMARKTYPE", current), String))
            End If
            ' The audit dates set their Specified flags, so a missing date can be told apart from
            ' DateTime.MinValue.
            If (DataTable.Columns.Contains("INSERTDATE")) AndAlso Not IsDBNull(DataRow("INSERTDATE", current)) Then
                row.insertdate = CType(DataRow("INSERTDATE", current), Date)
                row.insertdateSpecified = True
            End If

            If (DataTable.Columns.Contains("UPDATEDATE")) AndAlso Not IsDBNull(DataRow("UPDATEDATE", current)) Then
                row.updatedate = CType(DataRow("UPDATEDATE", current), Date)
                row.updatedateSpecified = True
            End If

            ' User names are trimmed like the other short text columns.
            If (DataTable.Columns.Contains("INSERTUSER")) AndAlso Not IsDBNull(DataRow("INSERTUSER", current)) Then
                row.insertuser = Trim(CType(DataRow("INSERTUSER", current), String))
            End If
            If (DataTable.Columns.Contains("UPDATEUSER")) AndAlso Not IsDBNull(DataRow("UPDATEUSER", current)) Then
                row.updateuser = Trim(CType(DataRow("UPDATEUSER", current), String))
            End If

            ' A fully mapped remark is returned only when no conversion threw.
            Return row
        Catch ex As Exception
            ' Any conversion failure is swallowed and reported to the caller only as Nothing.
            Return Nothing
        End Try
    End Function

#End Region

End Class
