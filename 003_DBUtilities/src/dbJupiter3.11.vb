' Turns ADO.NET DataRow records into PCJupiterXLProd.grwchemanalysis and grwsampleremark objects,
' one object per row. Each reader first picks which row version to read, then copies every column
' that exists in the table and is not DBNull into the matching property. Numbers go through CLng
' or CDbl, some text is trimmed, and many fields also get their ...Specified flag set. A column
' that is missing or null leaves its property at the type default. Any exception during mapping
' makes the reader return Nothing instead of a partly filled object.
Imports Utilities
Imports LogUtilities


Partial Public Class dbJupiter3

#Region "Write"


#End Region


#Region "Read"


    ''' <summary>
    ''' Builds a grwchemanalysis from one row, one column at a time. Column existence is checked
    ''' against the class-level DataTable, not against DataRow.Table, so the row is assumed to share
    ''' that table's schema. If it doesn't, Contains can say yes for a column the row lacks, which
    ''' throws and ends in Nothing.
    ''' </summary>
    Public Function GrwchemanalysisRead(ByVal DataRow As DataRow) As PCJupiterXLProd.grwchemanalysis

        ' Starts from a fresh object so every skipped column keeps its default: 0 for numbers,
        ' Nothing for strings, and False for Specified flags.
        Dim grwchemanalysis As New DBUtilities.PCJupiterXLProd.grwchemanalysis
        Dim dr As DataRowVersion

        Try

            ' Reading the Current version of a deleted row throws DeletedRowInaccessibleException,
            ' so deleted rows are read through Original, the values held before Delete. Every
            ' later field read passes this same version.
            If DataRow.RowState = DataRowState.Deleted Then
                dr = DataRowVersion.Original
            Else
                dr = DataRowVersion.Current
            End If


            ' Both guards are needed. Contains lets a query return only some columns, and IsDBNull
            ' avoids converting DBNull, which would throw and turn the whole result into Nothing.
            If DataTable.Columns.Contains("GUID_GRWCHEMSAMPLE") Then
                If Not IsDBNull(DataRow("GUID_GRWCHEMSAMPLE", dr)) Then grwchemanalysis.guidGrwchemsample = DataRow("GUID_GRWCHEMSAMPLE", dr).ToString
            End If

            If DataTable.Columns.Contains("SAMPLEID") Then
                If Not IsDBNull(DataRow("SAMPLEID", dr)) Then
                    ' CLng rounds fractional values to the nearest even whole number, so a stored
                    ' 2.5 becomes 2 and 3.5 becomes 4. A value outside the Long range throws.
                    grwchemanalysis.sampleid = CLng(DataRow("SAMPLEID", dr))
                    ' The flag tells a real value apart from the default. Without it, a stored
                    ' SAMPLEID of 0 and a missing one would look the same, because both leave
                    ' sampleid at 0.
                    grwchemanalysis.sampleidSpecified = True
                End If
            End If


            If DataTable.Columns.Contains("GUID") Then
                If Not IsDBNull(DataRow("GUID", dr)) Then grwchemanalysis.guid = DataRow("GUID", dr).ToString
            End If

            If DataTable.Columns.Contains("COMPOUNDNO") Then
                If Not IsDBNull(DataRow("COMPOUNDNO", dr)) Then
                    grwchemanalysis.compoundno = CLng(DataRow("COMPOUNDNO", dr))
                    grwchemanalysis.compoundnoSpecified = True
                End If
            End If

            If DataTable.Columns.Contains("ANALYSISNO") Then
                If Not IsDBNull(DataRow("ANALYSISNO", dr)) Then
                    grwchemanalysis.analysisno = CLng(DataRow("ANALYSISNO", dr))
                    grwchemanalysis.analysisnoSpecified = True
                End If
            End If

            If DataTable.Columns.Contains("ANALYSISSITE") Then
                ' Only the value is assigned for ANALYSISSITE; no Specified flag is set for it
                ' here. The same holds for REPORTEDCOMPOUNDNO, REPORTEDUNIT, REPORTEDAMOUNT,
                ' ANALYSISID and REPORTEDDETECTIONLIMIT.
                If Not IsDBNull(DataRow("ANALYSISSITE", dr)) Then grwchemanalysis.analysissite = CLng(DataRow("ANALYSISSITE", dr))
            End If

            If DataTable.Columns.Contains("FIELDFILTRATION") Then
                If Not IsDBNull(DataRow("FIELDFILTRATION", dr)) Then
                    grwchemanalysis.fieldfiltration = CLng(DataRow("FIELDFILTRATION", dr))
                    grwchemanalysis.fieldfiltrationSpecified = True
                End If
            End If

            If DataTable.Columns.Contains("ATTRIBUTE") Then
                ' Trim drops leading and trailing spaces, for example from fixed-width padded
                ' text, so "A   " is stored as "A". A value of only spaces becomes an empty
                ' string, not Nothing.
                If Not IsDBNull(DataRow("ATTRIBUTE", dr)) Then grwchemanalysis.attribute = Trim(DataRow("ATTRIBUTE", dr))
            End If

            If DataTable.Columns.Contains("AMOUNT") Then
                If Not IsDBNull(DataRow("AMOUNT", dr)) Then
                    ' CDbl accepts any numeric column type, and a numeric string is parsed using
                    ' the current culture. Non-numeric text throws, and the reader then returns
                    ' Nothing.
                    grwchemanalysis.amount = CDbl(DataRow("AMOUNT", dr))
                    grwchemanalysis.amountSpecified = True
                End If
            End If

            If DataTable.Columns.Contains("UNIT") Then
                If Not IsDBNull(DataRow("UNIT", dr)) Then
                    grwchemanalysis.unit = CLng(DataRow("UNIT", dr))
                    grwchemanalysis.unitSpecified = True
                End If
            End If

            If DataTable.Columns.Contains("REPORTEDCOMPOUNDNO") Then
                If Not IsDBNull(DataRow("REPORTEDCOMPOUNDNO", dr)) Then grwchemanalysis.reportedcompoundno = CLng(DataRow("REPORTEDCOMPOUNDNO", dr))
            End If

            If DataTable.Columns.Contains("REPORTEDUNIT") Then
                If Not IsDBNull(DataRow("REPORTEDUNIT", dr)) Then grwchemanalysis.reportedunit = CLng(DataRow("REPORTEDUNIT", dr))
            End If

            If DataTable.Columns.Contains("REPORTEDAMOUNT") Then
                ' REPORTEDAMOUNT is copied as a Double with no flag, so a reported amount of 0
                ' cannot be told apart from an absent one.
                If Not IsDBNull(DataRow("REPORTEDAMOUNT", dr)) Then grwchemanalysis.reportedamount = CDbl(DataRow("REPORTEDAMOUNT", dr))
            End If

            If DataTable.Columns.Contains("LABORATORY") Then
                If Not IsDBNull(DataRow("LABORATORY", dr)) Then
                    grwchemanalysis.laboratory = CLng(DataRow("LABORATORY", dr))
                    grwchemanalysis.laboratorySpecified = True
                End If
            End If

            If DataTable.Columns.Contains("LABORATORYREFNO") Then
                ' Laboratory reference numbers are trimmed like the other free-text columns, but
                ' GUID-like columns are copied with ToString and left untrimmed.
                If Not IsDBNull(DataRow("LABORATORYREFNO", dr)) Then grwchemanalysis.laboratoryrefno = Trim(DataRow("LABORATORYREFNO", dr))
            End If

            If DataTable.Columns.Contains("ANALYSISMETHOD") Then
                If Not IsDBNull(DataRow("ANALYSISMETHOD", dr)) Then
                    grwchemanalysis.analysismethod = CLng(DataRow("ANALYSISMETHOD", dr))
                    grwchemanalysis.analysismethodSpecified = True
                End If
            End If

            If DataTable.Columns.Contains("QUALITYCONTROL") Then
                If Not IsDBNull(DataRow("QUALITYCONTROL", dr)) Then
                    grwchemanalysis.qualitycontrol = CLng(DataRow("QUALITYCONTROL", dr))
                    grwchemanalysis.qualitycontrolSpecified = True
                End If
            End If

            If DataTable.Columns.Contains("REMARK") Then
                If Not IsDBNull(DataRow("REMARK", dr)) Then grwchemanalysis.remark = Trim(DataRow("REMARK", dr))
            End If

            If DataTable.Columns.Contains("PREPROCESSING") Then
                If Not IsDBNull(DataRow("PREPROCESSING", dr)) Then
                    grwchemanalysis.preprocessing = CLng(DataRow("PREPROCESSING", dr))
                    grwchemanalysis.preprocessingSpecified = True
                End If
            End If

            If DataTable.Columns.Contains("PRESERVATION") Then
                If Not IsDBNull(DataRow("PRESERVATION", dr)) Then
                    grwchemanalysis.preservation = CLng(DataRow("PRESERVATION", dr))
                    grwchemanalysis.preservationSpecified = True
                End If
            End If

            If DataTable.Columns.Contains("PACKING") Then
                If Not IsDBNull(DataRow("PACKING", dr)) Then
                    grwchemanalysis.packing = CLng(DataRow("PACKING", dr))
                    grwchemanalysis.packingSpecified = True
                End If
            End If

            If DataTable.Columns.Contains("DETECTIONLIMIT") Then
                If Not IsDBNull(DataRow("DETECTIONLIMIT", dr)) Then
                    grwchemanalysis.detectionlimit = CDbl(DataRow("DETECTIONLIMIT", dr))
                    grwchemanalysis.detectionlimitSpecified = True
                End If
            End If

            If DataTable.Columns.Contains("ANALYSISID") Then
                If Not IsDBNull(DataRow("ANALYSISID", dr)) Then grwchemanalysis.analysisid = CLng(DataRow("ANALYSISID", dr))
            End If

            If DataTable.Columns.Contains("REPORTEDDETECTIONLIMIT") Then
                If Not IsDBNull(DataRow("REPORTEDDETECTIONLIMIT", dr)) Then grwchemanalysis.reporteddetectionlimit = CDbl(DataRow("REPORTEDDETECTIONLIMIT", dr))
            End If

            If DataTable.Columns.Contains("ANALYSISDATE") Then
                If Not IsDBNull(DataRow("ANALYSISDATE", dr)) Then
                    ' The raw column value is assigned straight to the date property, relying on
                    ' implicit conversion. A column whose value cannot convert to a date throws
                    ' and ends in Nothing.
                    grwchemanalysis.analysisdate = DataRow("ANALYSISDATE", dr)
                    grwchemanalysis.analysisdateSpecified = True
                End If
            End If

            If DataTable.Columns.Contains("LABORATORYRECEIVEDDATE") Then
                If Not IsDBNull(DataRow("LABORATORYRECEIVEDDATE", dr)) Then
                    grwchemanalysis.laboratoryreceiveddate = DataRow("LABORATORYRECEIVEDDATE", dr)
                    grwchemanalysis.laboratoryreceiveddateSpecified = True
                End If
            End If

            If DataTable.Columns.Contains("ABSOLUTEEXPMEASUNCERTAINTY") Then
                If Not IsDBNull(DataRow("ABSOLUTEEXPMEASUNCERTAINTY", dr)) Then
                    grwchemanalysis.absoluteexpmeasuncertainty = CDbl(DataRow("ABSOLUTEEXPMEASUNCERTAINTY", dr))
                    grwchemanalysis.absoluteexpmeasuncertaintySpecified = True
                End If
            End If

            If DataTable.Columns.Contains("RELATIVEEXPMEASUNCERTAINTY") Then
                If Not IsDBNull(DataRow("RELATIVEEXPMEASUNCERTAINTY", dr)) Then
                    grwchemanalysis.relativeexpmeasuncertainty = CDbl(DataRow("RELATIVEEXPMEASUNCERTAINTY", dr))
                    grwchemanalysis.relativeexpmeasuncertaintySpecified = True
                End If
            End If

            If DataTable.Columns.Contains("ANALYSISRESPONSIBLE") Then
                If Not IsDBNull(DataRow("ANALYSISRESPONSIBLE", dr)) Then
                    grwchemanalysis.analysisresponsible = CLng(DataRow("ANALYSISRESPONSIBLE", dr))
                    grwchemanalysis.analysisresponsibleSpecified = True
                End If
            End If

            If DataTable.Columns.Contains("ACCREDITEDINDICATOR") Then
                If Not IsDBNull(DataRow("ACCREDITEDINDICATOR", dr)) Then grwchemanalysis.accreditedindicator = Trim(DataRow("ACCREDITEDINDICATOR", dr))
            End If

            If DataTable.Columns.Contains("FRACTIONATIONMETHOD") Then
                If Not IsDBNull(DataRow("FRACTIONATIONMETHOD", dr)) Then
                    grwchemanalysis.fractionationmethod = CLng(DataRow("FRACTIONATIONMETHOD", dr))
                    grwchemanalysis.fractionationmethodSpecified = True
                End If
            End If

            If DataTable.Columns.Contains("ANALYSISRESULTIDENTIFIER") Then
                ' ANALYSISRESULTIDENTIFIER is copied with ToString, not Trim, so any padding is
                ' kept.
                If Not IsDBNull(DataRow("ANALYSISRESULTIDENTIFIER", dr)) Then grwchemanalysis.analysisresultidentifier = DataRow("ANALYSISRESULTIDENTIFIER", dr).ToString
            End If

            If DataTable.Columns.Contains("SORTNO") Then
                If Not IsDBNull(DataRow("SORTNO", dr)) Then
                    grwchemanalysis.sortno = CLng(DataRow("SORTNO", dr))
                    grwchemanalysis.sortnoSpecified = True
                End If
            End If

            ' The audit columns INSERTDATE, UPDATEDATE, INSERTUSER and UPDATEUSER follow the same
            ' pattern: dates get Specified flags, and user names are trimmed.
            If DataTable.Columns.Contains("INSERTDATE") Then
                If Not IsDBNull(DataRow("INSERTDATE", dr)) Then
                    grwchemanalysis.insertdate = DataRow("INSERTDATE", dr)
                    grwchemanalysis.insertdateSpecified = True
                End If
            End If

            If DataTable.Columns.Contains("UPDATEDATE") Then
                If Not IsDBNull(DataRow("UPDATEDATE", dr)) Then
                    grwchemanalysis.updatedate = DataRow("UPDATEDATE", dr)
                    grwchemanalysis.updatedateSpecified = True
                End If
            End If

            If DataTable.Columns.Contains("INSERTUSER") Then
                If Not IsDBNull(DataRow("INSERTUSER", dr)) Then grwchemanalysis.insertuser = Trim(DataRow("INSERTUSER", dr))
            End If

            If DataTable.Columns.Contains("UPDATEUSER") Then
                If Not IsDBNull(DataRow("UPDATEUSER", dr)) Then grwchemanalysis.updateuser = Trim(DataRow("UPDATEUSER", dr))
            End If

            ' This point is reached only if every present, non-null column converted without
            ' error.
            Return grwchemanalysis

        Catch ex As Exception


            ' Any failure, such as an overflowing CLng, bad text or a missing column, discards the
            ' partly filled object. The exception is not logged or rethrown, so callers must check
            ' for Nothing.
            Return Nothing

        End Try

    End Function

    ''' <summary>
    ''' Builds a grwsampleremark from one row with the same version choice, null checks and
    ''' Nothing-on-error contract as the chemical analysis reader.
    ''' </summary>
    Function GrwsampleremarkRead(ByVal DataRow As DataRow) As PCJupiterXLProd.grwsampleremark

        Dim dtTmp As DataTable
        Dim dr As DataRowVersion

        ' Here column existence is checked against the row's own table, so this reader works for
        ' rows from any table that has the needed columns.
        dtTmp = DataRow.Table

        Dim grwsampleremark As New DBUtilities.PCJupiterXLProd.grwsampleremark

        Try

            ' Deleted rows are read through their Original version, because reading Current on
            ' them throws.
            If DataRow.RowState = DataRowState.Deleted Then
                dr = DataRowVersion.Original
            Else
                dr = DataRowVersion.Current
            End If


            If dtTmp.Columns.Contains("GUID_GRWCHEMSAMPLE") Then
                If Not IsDBNull(DataRow("GUID_GRWCHEMSAMPLE", dr)) Then grwsampleremark.guidGrwchemsample = DataRow("GUID_GRWCHEMSAMPLE", dr).ToString
            End If

            If dtTmp.Columns.Contains("SAMPLEID") Then
                If Not IsDBNull(DataRow("SAMPLEID", dr)) Then
                    ' A fractional or out-of-range SAMPLEID is handled as in the analysis reader:
                    ' CLng rounds to even or throws.
                    grwsampleremark.sampleid = CLng(DataRow("SAMPLEID", dr))
                    grwsampleremark.sampleidSpecified = True
                End If
            End If


            If dtTmp.Columns.Contains("GUID") Then
                If Not IsDBNull(DataRow("GUID", dr)) Then grwsampleremark.guid = DataRow("GUID", dr).ToString
            End If

            If dtTmp.Columns.Contains("REMARKID") Then
                If Not IsDBNull(DataRow("REMARKID", dr)) Then
                    ' The remarkidSpecified flag separates a stored REMARKID of 0 from one that is
                    ' absent or null.
                    grwsampleremark.remarkid = CLng(DataRow("REMARKID", dr))
                    grwsampleremark.remarkidSpecified = True
                End If
            End If

            If dtTmp.Columns.Contains("REMARK") Then
                ' REMARK is assigned without Trim, unlike REMARKTYPE and the user columns, so
                ' leading and trailing whitespace in the remark text is kept.
                If Not IsDBNull(DataRow("REMARK", dr)) Then grwsampleremark.remark = DataRow("REMARK", dr)
            End If

            If dtTmp.Columns.Contains("REMARKTYPE") Then
                ' REMARKTYPE is trimmed, so a padded code compares equal to its unpadded form in
                ' later string checks.
                If Not IsDBNull(DataRow("REMARKTYPE", dr)) Then grwsampleremark.remarktype = Trim(DataRow("REMARKTYPE", dr))
            End If

            If dtTmp.Columns.Contains("INSERTDATE") Then
                If Not IsDBNull(DataRow("INSERTDATE", dr)) Then
                    ' Date columns rely on implicit conversion of the column value. Each sets its
                    ' Specified flag only when the value is present.
                    grwsampleremark.insertdate = DataRow("INSERTDATE", dr)
                    grwsampleremark.insertdateSpecified = True
                End If
            End If

            If dtTmp.Columns.Contains("UPDATEDATE") Then
                If Not IsDBNull(DataRow("UPDATEDATE", dr)) Then
                    grwsampleremark.updatedate = DataRow("UPDATEDATE", dr)
                    grwsampleremark.updatedateSpecified = True
                End If
            End If

            If dtTmp.Columns.Contains("INSERTUSER") Then

                ' User names are trimmed. A name of only spaces becomes an empty string rather
                ' than Nothing.
                If Not IsDBNull(DataRow("INSERTUSER", dr)) Then grwsampleremark.insertuser = Trim(DataRow("INSERTUSER", dr))

            End If

            If dtTmp.Columns.Contains("UPDATEUSER") Then

                If Not IsDBNull(DataRow("UPDATEUSER", dr)) Then grwsampleremark.updateuser = Trim(DataRow("UPDATEUSER", dr))

            End If

            Return grwsampleremark

        Catch ex As Exception

            ' As in the analysis reader, the exception is swallowed, and callers get Nothing for
            ' any row that failed to map.
            Return Nothing

        End Try

    End Function


#End Region

End Class
