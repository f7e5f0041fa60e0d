' Turns one ADO.NET DataRow into either a pltchemanalysis or a pltchemsampleremark object by
' copying each column that exists in the row's table and holds a non-null value. Both methods
' follow the same path: choose the row version, then test, convert and assign each column in turn.
' Numeric and date fields that receive a value also set their matching Specified flag, recording
' that the value came from the row rather than being left at its default. Any conversion failure
' abandons the whole row, and the caller gets Nothing instead of a partly filled object.
Imports DBUtilities.dbJupiter3
Imports DBUtilities.PCJupiterXLProd

Partial Public Class dbJupiter3

#Region "PC - Jupiter Lims dataset"
    ''' <summary>
    ''' Reads a chemistry analysis row into a new pltchemanalysis. Columns the table lacks are
    ''' skipped, so the same method serves narrower or wider result sets. DataRow.Table is read
    ''' before the Try, so passing Nothing raises a NullReferenceException to the caller instead of
    ''' returning Nothing.
    ''' </summary>
    Public Overloads Function PLTChemanalysisRead(DataRow As DataRow) As pltchemanalysis

        Dim DataTable As DataTable = DataRow.Table
        Dim PC As New pltchemanalysis

        Try

            ' A row marked Deleted exposes only its Original values, and reading its Current
            ' version throws. Picking the version here lets deleted rows be converted too, for
            ' example to report what was removed.
            Dim RowVersion As DataRowVersion
            If DataRow.RowState = DataRowState.Deleted Then
                RowVersion = DataRowVersion.Original
            Else
                RowVersion = DataRowVersion.Current
            End If

            ' ToString accepts either a Guid or a string column, so the text form is stored
            ' whichever type the provider delivers.
            If DataTable.Columns.Contains("GUID_PLTCHEMSAMPLE") AndAlso Not IsDBNull(DataRow("GUID_PLTCHEMSAMPLE", RowVersion)) Then PC.guidPltchemsample = DataRow("GUID_PLTCHEMSAMPLE", RowVersion).ToString()
            If DataTable.Columns.Contains("SAMPLEID") AndAlso Not IsDBNull(DataRow("SAMPLEID", RowVersion)) Then
                ' CLng rounds fractional input with banker's rounding, so 2.5 becomes 2 and 3.5
                ' becomes 4. A value that cannot convert, such as non-numeric text, throws here
                ' and the Catch below discards the whole row.
                PC.sampleid = CLng(DataRow("SAMPLEID", RowVersion))
                PC.sampleidSpecified = True
            End If
            If DataTable.Columns.Contains("GUID") AndAlso Not IsDBNull(DataRow("GUID", RowVersion)) Then PC.guid = DataRow("GUID", RowVersion).ToString()
            If DataTable.Columns.Contains("ANALYSISID") AndAlso Not IsDBNull(DataRow("ANALYSISID", RowVersion)) Then
                PC.analysisid = CLng(DataRow("ANALYSISID", RowVersion))
                PC.analysisidSpecified = True
            End If
            If DataTable.Columns.Contains("COMPOUNDNO") AndAlso Not IsDBNull(DataRow("COMPOUNDNO", RowVersion)) Then
                PC.compoundno = CLng(DataRow("COMPOUNDNO", RowVersion))
                PC.compoundnoSpecified = True
            End If
            If DataTable.Columns.Contains("ANALYSISNO") AndAlso Not IsDBNull(DataRow("ANALYSISNO", RowVersion)) Then
                PC.analysisno = CLng(DataRow("ANALYSISNO", RowVersion))
                PC.analysisnoSpecified = True
            End If
            If DataTable.Columns.Contains("QUALITYCONTROL") AndAlso Not IsDBNull(DataRow("QUALITYCONTROL", RowVersion)) Then
                PC.qualitycontrol = CLng(DataRow("QUALITYCONTROL", RowVersion))
                PC.qualitycontrolSpecified = True
            End If
            ' The three reported-value columns here are assigned without setting any Specified
            ' flag, so only the field values change, unlike the guarded numeric fields around
            ' them.
            If DataTable.Columns.Contains("AMOUNTREPORTED") AndAlso Not IsDBNull(DataRow("AMOUNTREPORTED", RowVersion)) Then PC.amountreported = CDbl(DataRow("AMOUNTREPORTED", RowVersion))
            If DataTable.Columns.Contains("UNITREPORTED") AndAlso Not IsDBNull(DataRow("UNITREPORTED", RowVersion)) Then PC.unitreported = CLng(DataRow("UNITREPORTED", RowVersion))
            If DataTable.Columns.Contains("COMPOUNDREPORTED") AndAlso Not IsDBNull(DataRow("COMPOUNDREPORTED", RowVersion)) Then PC.compoundreported = CLng(DataRow("COMPOUNDREPORTED", RowVersion))
            ' Each Specified flag is set only inside the same If as its value, so a flag is True
            ' exactly when that column existed and was non-null.
            If DataTable.Columns.Contains("AMOUNT") AndAlso Not IsDBNull(DataRow("AMOUNT", RowVersion)) Then
                PC.amount = CDbl(DataRow("AMOUNT", RowVersion))
                PC.amountSpecified = True
            End If
            If DataTable.Columns.Contains("UNIT") AndAlso Not IsDBNull(DataRow("UNIT", RowVersion)) Then
                PC.unit = CLng(DataRow("UNIT", RowVersion))
                PC.unitSpecified = True
            End If
            ' Trim turns the Object into a string and strips only leading and trailing spaces, so
            ' fixed-width padding like "AB   " is stored as "AB". Tabs and other whitespace are
            ' kept.
            If DataTable.Columns.Contains("ATTRIBUTE") AndAlso Not IsDBNull(DataRow("ATTRIBUTE", RowVersion)) Then PC.attribute = Trim(DataRow("ATTRIBUTE", RowVersion))
            If DataTable.Columns.Contains("DETECTIONLIMIT") AndAlso Not IsDBNull(DataRow("DETECTIONLIMIT", RowVersion)) Then
                PC.detectionlimit = CDbl(DataRow("DETECTIONLIMIT", RowVersion))
                PC.detectionlimitSpecified = True
            End If
            If DataTable.Columns.Contains("FILTERING") AndAlso Not IsDBNull(DataRow("FILTERING", RowVersion)) Then
                PC.filtering = CLng(DataRow("FILTERING", RowVersion))
                PC.filteringSpecified = True
            End If
            If DataTable.Columns.Contains("ANALYSISSITE") AndAlso Not IsDBNull(DataRow("ANALYSISSITE", RowVersion)) Then
                PC.analysissite = CLng(DataRow("ANALYSISSITE", RowVersion))
                PC.analysissiteSpecified = True
            End If
            If DataTable.Columns.Contains("METHOD") AndAlso Not IsDBNull(DataRow("METHOD", RowVersion)) Then
                PC.method = CLng(DataRow("METHOD", RowVersion))
                PC.methodSpecified = True
            End If
            If DataTable.Columns.Contains("LABORATORY") AndAlso Not IsDBNull(DataRow("LABORATORY", RowVersion)) Then
                PC.laboratory = CLng(DataRow("LABORATORY", RowVersion))
                PC.laboratorySpecified = True
            End If
            If DataTable.Columns.Contains("REMARK") AndAlso Not IsDBNull(DataRow("REMARK", RowVersion)) Then PC.remark = Trim(DataRow("REMARK", RowVersion))
            If DataTable.Columns.Contains("JOURNALNO") AndAlso Not IsDBNull(DataRow("JOURNALNO", RowVersion)) Then PC.journalno = Trim(DataRow("JOURNALNO", RowVersion))
            If DataTable.Columns.Contains("PREPARATION") AndAlso Not IsDBNull(DataRow("PREPARATION", RowVersion)) Then
                PC.preparation = CLng(DataRow("PREPARATION", RowVersion))
                PC.preparationSpecified = True
            End If
            If DataTable.Columns.Contains("PACKAGING") AndAlso Not IsDBNull(DataRow("PACKAGING", RowVersion)) Then
                PC.packaging = CLng(DataRow("PACKAGING", RowVersion))
                PC.packagingSpecified = True
            End If
            If DataTable.Columns.Contains("PRESERVATION") AndAlso Not IsDBNull(DataRow("PRESERVATION", RowVersion)) Then
                PC.preservation = CLng(DataRow("PRESERVATION", RowVersion))
                PC.preservationSpecified = True
            End If
            ' REPORTEDDETECTIONLIMIT is converted with CDbl but, like the other reported values,
            ' sets no Specified flag.
            If DataTable.Columns.Contains("REPORTEDDETECTIONLIMIT") AndAlso Not IsDBNull(DataRow("REPORTEDDETECTIONLIMIT", RowVersion)) Then PC.reporteddetectionlimit = CDbl(DataRow("REPORTEDDETECTIONLIMIT", RowVersion))
            If DataTable.Columns.Contains("ANALYSISDATE") AndAlso Not IsDBNull(DataRow("ANALYSISDATE", RowVersion)) Then
                ' The date is assigned straight from the Object through late-bound conversion. A
                ' value that is not a date throws and ends in the Catch.
                PC.analysisdate = DataRow("ANALYSISDATE", RowVersion)
                PC.analysisdateSpecified = True
            End If
            If DataTable.Columns.Contains("LABORATORYRECEIVEDDATE") AndAlso Not IsDBNull(DataRow("LABORATORYRECEIVEDDATE", RowVersion)) Then
                PC.laboratoryreceiveddate = DataRow("LABORATORYRECEIVEDDATE", RowVersion)
                PC.laboratoryreceiveddateSpecified = True
            End If
            If DataTable.Columns.Contains("ABSOLUTEEXPMEASUNCERTAINTY") AndAlso Not IsDBNull(DataRow("ABSOLUTEEXPMEASUNCERTAINTY", RowVersion)) Then
                PC.absoluteexpmeasuncertainty = CDbl(DataRow("ABSOLUTEEXPMEASUNCERTAINTY", RowVersion))
                PC.absoluteexpmeasuncertaintySpecified = True
            End If
            If DataTable.Columns.Contains("RELATIVEEXPMEASUNCERTAINTY") AndAlso Not IsDBNull(DataRow("RELATIVEEXPMEASUNCERTAINTY", RowVersion)) Then
                PC.relativeexpmeasuncertainty = CDbl(DataRow("RELATIVEEXPMEASUNCERTAINTY", RowVersion))
                PC.relativeexpmeasuncertaintySpecified = True
            End If
            If DataTable.Columns.Contains("ANALYSISRESPONSIBLE") AndAlso Not IsDBNull(DataRow("ANALYSISRESPONSIBLE", RowVersion)) Then
                PC.analysisresponsible = CLng(DataRow("ANALYSISRESPONSIBLE", RowVersion))
                PC.analysisresponsibleSpecified = True
            End If
            If DataTable.Columns.Contains("ACCREDITEDINDICATOR") AndAlso Not IsDBNull(DataRow("ACCREDITEDINDICATOR", RowVersion)) Then PC.accreditedindicator = Trim(DataRow("ACCREDITEDINDICATOR", RowVersion))
            If DataTable.Columns.Contains("FRACTIONATIONMETHOD") AndAlso Not IsDBNull(DataRow("FRACTIONATIONMETHOD", RowVersion)) Then
                PC.fractionationmethod = CLng(DataRow("FRACTIONATIONMETHOD", RowVersion))
                PC.fractionationmethodSpecified = True
            End If
            ' Stored through ToString, so whatever type the column holds is kept as its text form
            ' and never parsed as a number.
            If DataTable.Columns.Contains("ANALYSISRESULTIDENTIFIER") AndAlso Not IsDBNull(DataRow("ANALYSISRESULTIDENTIFIER", RowVersion)) Then PC.analysisresultidentifier = DataRow("ANALYSISRESULTIDENTIFIER", RowVersion).ToString()
            If DataTable.Columns.Contains("SORTNO") AndAlso Not IsDBNull(DataRow("SORTNO", RowVersion)) Then
                PC.sortno = CLng(DataRow("SORTNO", RowVersion))
                PC.sortnoSpecified = True
            End If
            ' The insert and update audit dates and users are copied the same way as the other
            ' fields. Dates set their Specified flags, and users are trimmed of padding spaces.
            If DataTable.Columns.Contains("INSERTDATE") AndAlso Not IsDBNull(DataRow("INSERTDATE", RowVersion)) Then
                PC.insertdate = DataRow("INSERTDATE", RowVersion)
                PC.insertdateSpecified = True
            End If
            If DataTable.Columns.Contains("UPDATEDATE") AndAlso Not IsDBNull(DataRow("UPDATEDATE", RowVersion)) Then
                PC.updatedate = DataRow("UPDATEDATE", RowVersion)
                PC.updatedateSpecified = True
            End If
            If DataTable.Columns.Contains("INSERTUSER") AndAlso Not IsDBNull(DataRow("INSERTUSER", RowVersion)) Then PC.insertuser = Trim(DataRow("INSERTUSER", RowVersion))
            If DataTable.Columns.Contains("UPDATEUSER") AndAlso Not IsDBNull(DataRow("UPDATEUSER", RowVersion)) Then PC.updateuser = Trim(DataRow("UPDATEUSER", RowVersion))

            ' The object is returned only when every present column converted without error.
            Return PC

        Catch ex As Exception
            ' The exception is discarded and no detail about the failing column reaches the
            ' caller. Callers must check for Nothing before using the result.
            Return Nothing
        End Try

    End Function
    ''' <summary>
    ''' Reads a sample remark row into a new pltchemsampleremark using the same version choice,
    ''' column guards and error handling as PLTChemanalysisRead. As there, a Nothing argument fails
    ''' before the Try and throws.
    ''' </summary>
    Public Overloads Function PLTChemsampleremarkRead(DataRow As DataRow) As pltchemsampleremark

        Dim DataTable As DataTable = DataRow.Table
        Dim PC As New pltchemsampleremark

        Try

            Dim RowVersion As DataRowVersion
            ' Deleted rows are read from their Original version for the same reason as in the
            ' analysis reader.
            If DataRow.RowState = DataRowState.Deleted Then
                RowVersion = DataRowVersion.Original
            Else
                RowVersion = DataRowVersion.Current
            End If

            If DataTable.Columns.Contains("GUID_PLTCHEMSAMPLE") AndAlso Not IsDBNull(DataRow("GUID_PLTCHEMSAMPLE", RowVersion)) Then PC.guidPltchemsample = DataRow("GUID_PLTCHEMSAMPLE", RowVersion).ToString()
            If DataTable.Columns.Contains("SAMPLEID") AndAlso Not IsDBNull(DataRow("SAMPLEID", RowVersion)) Then
                PC.sampleid = CLng(DataRow("SAMPLEID", RowVersion))
                PC.sampleidSpecified = True
            End If
            If DataTable.Columns.Contains("GUID") AndAlso Not IsDBNull(DataRow("GUID", RowVersion)) Then PC.guid = DataRow("GUID", RowVersion).ToString()
            ' REMARKID is converted with CLng and sets remarkidSpecified only when a value was
            ' present. A non-numeric value throws into the Catch.
            If DataTable.Columns.Contains("REMARKID") AndAlso Not IsDBNull(DataRow("REMARKID", RowVersion)) Then
                PC.remarkid = CLng(DataRow("REMARKID", RowVersion))
                PC.remarkidSpecified = True
            End If
            ' REMARK is assigned without Trim, unlike REMARKTYPE and the user columns, so any
            ' leading or trailing spaces in the remark text are kept.
            If DataTable.Columns.Contains("REMARK") AndAlso Not IsDBNull(DataRow("REMARK", RowVersion)) Then PC.remark = DataRow("REMARK", RowVersion)
            If DataTable.Columns.Contains("REMARKTYPE") AndAlso Not IsDBNull(DataRow("REMARKTYPE", RowVersion)) Then PC.remarktype = Trim(DataRow("REMARKTYPE", RowVersion))
            If DataTable.Columns.Contains("INSERTDATE") AndAlso Not IsDBNull(DataRow("INSERTDATE", RowVersion)) Then
                PC.insertdate = DataRow("INSERTDATE", RowVersion)
                PC.insertdateSpecified = True
            End If
            If DataTable.Columns.Contains("UPDATEDATE") AndAlso Not IsDBNull(DataRow("UPDATEDATE", RowVersion)) Then
                PC.updatedate = DataRow("UPDATEDATE", RowVersion)
                PC.updatedateSpecified = True
            End If
            If DataTable.Columns.Contains("INSERTUSER") AndAlso Not IsDBNull(DataRow("INSERTUSER", RowVersion)) Then PC.insertuser = Trim(DataRow("INSERTUSER", RowVersion))
            If DataTable.Columns.Contains("UPDATEUSER") AndAlso Not IsDBNull(DataRow("UPDATEUSER", RowVersion)) Then PC.updateuser = Trim(DataRow("UPDATEUSER", RowVersion))

            ' Reached only when every present column converted successfully.
            Return PC

        Catch ex As Exception
            ' Any failure in the column copies yields Nothing rather than a partial remark.
            Return Nothing
        End Try

    End Function
#End Region

End Class
