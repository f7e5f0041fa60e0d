' Maps ADO.NET rows from the Jupiter water sample tables into the typed objects poiwateranalysis
' and poiwatersampleremark. Both readers pick the row version from the row state. They copy each
' column only when the shared DataTable member defines it and the value is not DBNull, and convert
' it to the field's type. For many value fields they also raise a matching Specified flag. Any
' conversion or lookup error discards the partly filled object and yields Nothing, so callers must
' test for Nothing rather than catch exceptions.
Imports DBUtilities.PCJupiterXLProd

Partial Public Class dbJupiter3

#Region "Read methods"

    ''' <summary>
    ''' Builds one poiwateranalysis from a row of the analysis table. Columns missing from DataTable
    ''' or holding DBNull leave the field at its default, so a caller cannot tell "absent" from
    ''' "zero" except through the Specified flags.
    ''' </summary>
    Public Function PoiwateranalysisRead(ByVal DataRow As DataRow) As poiwateranalysis

        ' Chosen once per row and reused for every column read, so all fields come from the same
        ' version of the row.
        Dim current As DataRowVersion
        Dim o As New poiwateranalysis

        Try

            ' A deleted row throws when its Current version is read, so its Original values are
            ' used instead. This lets deleted rows still be turned into objects, for example to
            ' report what was removed.
            If DataRow.RowState = DataRowState.Deleted Then
                current = DataRowVersion.Original
            Else
                current = DataRowVersion.Current
            End If

            ' Column presence is checked against the class's DataTable, not DataRow.Table. If
            ' DataTable has a column the row's table lacks, the indexer throws and the method
            ' returns Nothing.
            If DataTable.Columns.Contains("GUID_POIWATERSAMPLE") Then
                If Not IsDBNull(DataRow("GUID_POIWATERSAMPLE", current)) Then
                    o.guidPoiwatersample = DataRow("GUID_POIWATERSAMPLE", current).ToString
                End If
            End If

            If DataTable.Columns.Contains("SAMPLEID") Then
                If Not IsDBNull(DataRow("SAMPLEID", current)) Then
                    ' CType from a numeric database type rounds rather than truncates. For
                    ' example, a Decimal 12.6 becomes 13. A value outside the Long range or a
                    ' non-numeric string throws, which ends the whole read.
                    o.sampleid = CType(DataRow("SAMPLEID", current), Long)
                    ' The flag separates a real value from the Long default of 0 left when the
                    ' column is missing or null.
                    o.sampleidSpecified = True
                End If
            End If

            If DataTable.Columns.Contains("GUID") Then
                If Not IsDBNull(DataRow("GUID", current)) Then
                    o.guid = DataRow("GUID", current).ToString
                End If
            End If

            If DataTable.Columns.Contains("ANALYSISID") Then
                If Not IsDBNull(DataRow("ANALYSISID", current)) Then
                    o.analysisid = CType(DataRow("ANALYSISID", current), Long)
                    o.analysisidSpecified = True
                End If
            End If

            If DataTable.Columns.Contains("COMPOUNDNO") Then
                If Not IsDBNull(DataRow("COMPOUNDNO", current)) Then
                    o.compoundno = CType(DataRow("COMPOUNDNO", current), Long)
                    o.compoundnoSpecified = True
                End If
            End If

            If DataTable.Columns.Contains("ANALYSISNO") Then
                If Not IsDBNull(DataRow("ANALYSISNO", current)) Then
                    o.analysisno = CType(DataRow("ANALYSISNO", current), Long)
                    o.analysisnoSpecified = True
                End If
            End If

            If DataTable.Columns.Contains("SORTNO") Then
                If Not IsDBNull(DataRow("SORTNO", current)) Then
                    o.sortno = CType(DataRow("SORTNO", current), Long)
                    o.sortnoSpecified = True
                End If
            End If

            If DataTable.Columns.Contains("ANALYSISSITE") Then
                If Not IsDBNull(DataRow("ANALYSISSITE", current)) Then
                    o.analysissite = CType(DataRow("ANALYSISSITE", current), Long)
                    o.analysissiteSpecified = True
                End If
            End If

            If DataTable.Columns.Contains("AMOUNT") Then
                If Not IsDBNull(DataRow("AMOUNT", current)) Then
                    ' Measured values are read as Double. A stored Decimal such as 0.05 converts
                    ' to the nearest Double, not an exact decimal.
                    o.amount = CType(DataRow("AMOUNT", current), Double)
                    o.amountSpecified = True
                End If
            End If

            If DataTable.Columns.Contains("UNIT") Then
                If Not IsDBNull(DataRow("UNIT", current)) Then
                    o.unit = CType(DataRow("UNIT", current), Long)
                    o.unitSpecified = True
                End If
            End If

            If DataTable.Columns.Contains("DETECTIONLIMIT") Then
                If Not IsDBNull(DataRow("DETECTIONLIMIT", current)) Then
                    o.detectionlimit = CType(DataRow("DETECTIONLIMIT", current), Double)
                    o.detectionlimitSpecified = True
                End If
            End If

            If DataTable.Columns.Contains("ATTRIBUTE") Then
                If Not IsDBNull(DataRow("ATTRIBUTE", current)) Then
                    ' Trim removes leading and trailing spaces, so a padded fixed-width value like
                    ' "<  " is stored as "<". The object is implicitly converted to String first.
                    o.attribute = Trim(DataRow("ATTRIBUTE", current))
                End If
            End If

            ' The reported compound, amount, unit and detection limit are copied without setting
            ' any Specified flag. Their zero defaults therefore look the same as stored zeros.
            If DataTable.Columns.Contains("REPORTEDCOMPOUNDNO") Then
                If Not IsDBNull(DataRow("REPORTEDCOMPOUNDNO", current)) Then
                    o.reportedcompoundno = CType(DataRow("REPORTEDCOMPOUNDNO", current), Long)
                End If
            End If

            If DataTable.Columns.Contains("REPORTEDAMOUNT") Then
                If Not IsDBNull(DataRow("REPORTEDAMOUNT", current)) Then
                    o.reportedamount = CType(DataRow("REPORTEDAMOUNT", current), Double)
                End If
            End If

            If DataTable.Columns.Contains("REPORTEDUNIT") Then
                If Not IsDBNull(DataRow("REPORTEDUNIT", current)) Then
                    o.reportedunit = CType(DataRow("REPORTEDUNIT", current), Long)
                End If
            End If

            If DataTable.Columns.Contains("REPORTEDDETECTIONLIMIT") Then
                If Not IsDBNull(DataRow("REPORTEDDETECTIONLIMIT", current)) Then
                    o.reporteddetectionlimit = CType(DataRow("REPORTEDDETECTIONLIMIT", current), Double)
                End If
            End If

            ' The stored value must already be a Date or a string convertible to one. Otherwise
            ' the conversion throws and the method returns Nothing.
            If DataTable.Columns.Contains("ANALYSISDATE") Then
                If Not IsDBNull(DataRow("ANALYSISDATE", current)) Then
                    o.analysisdate = CType(DataRow("ANALYSISDATE", current), Date)
                    o.analysisdateSpecified = True
                End If
            End If

            If DataTable.Columns.Contains("LABORATORY") Then
                If Not IsDBNull(DataRow("LABORATORY", current)) Then
                    o.laboratory = CType(DataRow("LABORATORY", current), Long)
                    o.laboratorySpecified = True
                End If
            End If

            If DataTable.Columns.Contains("REFERENCENO") Then
                If Not IsDBNull(DataRow("REFERENCENO", current)) Then
                    o.referenceno = Trim(DataRow("REFERENCENO", current))
                End If
            End If

            If DataTable.Columns.Contains("LABORATORYRECEIVEDDATE") Then
                If Not IsDBNull(DataRow("LABORATORYRECEIVEDDATE", current)) Then
                    o.laboratoryreceiveddate = CType(DataRow("LABORATORYRECEIVEDDATE", current), Date)
                    o.laboratoryreceiveddateSpecified = True
                End If
            End If

            If DataTable.Columns.Contains("FILTRATION") Then
                If Not IsDBNull(DataRow("FILTRATION", current)) Then
                    o.filtration = CType(DataRow("FILTRATION", current), Long)
                    o.filtrationSpecified = True
                End If
            End If

            If DataTable.Columns.Contains("ANALYSISMETHOD") Then
                If Not IsDBNull(DataRow("ANALYSISMETHOD", current)) Then
                    o.analysismethod = CType(DataRow("ANALYSISMETHOD", current), Long)
                    o.analysismethodSpecified = True
                End If
            End If

            If DataTable.Columns.Contains("ABSOLUTEEXPMEASUNCERTAINTY") Then
                If Not IsDBNull(DataRow("ABSOLUTEEXPMEASUNCERTAINTY", current)) Then
                    o.absoluteexpmeasuncertainty = CType(DataRow("ABSOLUTEEXPMEASUNCERTAINTY", current), Double)
                    o.absoluteexpmeasuncertaintySpecified = True
                End If
            End If

            If DataTable.Columns.Contains("RELATIVEEXPMEASUNCERTAINTY") Then
                If Not IsDBNull(DataRow("RELATIVEEXPMEASUNCERTAINTY", current)) Then
                    o.relativeexpmeasuncertainty = CType(DataRow("RELATIVEEXPMEASUNCERTAINTY", current), Double)
                    o.relativeexpmeasuncertaintySpecified = True
                End If
            End If

            If DataTable.Columns.Contains("ANALYSISRESPONSIBLE") Then
                If Not IsDBNull(DataRow("ANALYSISRESPONSIBLE", current)) Then
                    o.analysisresponsible = CType(DataRow("ANALYSISRESPONSIBLE", current), Long)
                    o.analysisresponsibleSpecified = True
                End If
            End If

            If DataTable.Columns.Contains("REMARK") Then
                If Not IsDBNull(DataRow("REMARK", current)) Then
                    ' The remark is converted but not trimmed, so its leading and trailing
                    ' whitespace is kept, unlike the Trim-handled text columns.
                    o.remark = CType(DataRow("REMARK", current), String)
                End If
            End If

            If DataTable.Columns.Contains("ACCREDITEDINDICATOR") Then
                If Not IsDBNull(DataRow("ACCREDITEDINDICATOR", current)) Then
                    o.accreditedindicator = Trim(DataRow("ACCREDITEDINDICATOR", current))
                End If
            End If

            If DataTable.Columns.Contains("PRESERVATION") Then
                If Not IsDBNull(DataRow("PRESERVATION", current)) Then
                    o.preservation = CType(DataRow("PRESERVATION", current), Long)
                    o.preservationSpecified = True
                End If
            End If

            If DataTable.Columns.Contains("FRACTIONATIONMETHOD") Then
                If Not IsDBNull(DataRow("FRACTIONATIONMETHOD", current)) Then
                    o.fractionationmethod = CType(DataRow("FRACTIONATIONMETHOD", current), Long)
                    o.fractionationmethodSpecified = True
                End If
            End If

            ' ToString keeps whatever text form the provider returns, for a Guid value its
            ' standard string form, with no trimming.
            If DataTable.Columns.Contains("ANALYSISRESULTIDENTIFIER") Then
                If Not IsDBNull(DataRow("ANALYSISRESULTIDENTIFIER", current)) Then
                    o.analysisresultidentifier = DataRow("ANALYSISRESULTIDENTIFIER", current).ToString
                End If
            End If

            ' The insert and update dates and users are the same audit columns read at the end of
            ' both readers in this class.
            If DataTable.Columns.Contains("INSERTDATE") Then
                If Not IsDBNull(DataRow("INSERTDATE", current)) Then
                    o.insertdate = CType(DataRow("INSERTDATE", current), Date)
                    o.insertdateSpecified = True
                End If
            End If

            If DataTable.Columns.Contains("UPDATEDATE") Then
                If Not IsDBNull(DataRow("UPDATEDATE", current)) Then
                    o.updatedate = CType(DataRow("UPDATEDATE", current), Date)
                    o.updatedateSpecified = True
                End If
            End If

            If DataTable.Columns.Contains("INSERTUSER") Then
                If Not IsDBNull(DataRow("INSERTUSER", current)) Then
                    o.insertuser = Trim(DataRow("INSERTUSER", current))
                End If
            End If

            If DataTable.Columns.Contains("UPDATEUSER") Then
                If Not IsDBNull(DataRow("UPDATEUSER", current)) Then
                    o.updateuser = Trim(DataRow("UPDATEUSER", current))
                End If
            End If

            ' Reached only when every present column converted without error. A row with no
            ' matching columns still yields a non-null object with all defaults.
            Return o

        Catch ex As Exception
            ' Any exception from a version lookup, missing column or failed cast is swallowed
            ' here. The caller receives Nothing and no detail about which column failed.
            Return Nothing
        End Try

    End Function

    ''' <summary>
    ''' Builds one poiwatersampleremark from a row of the sample remark table. It follows the same
    ''' version, presence, null and conversion rules as the analysis reader, over a smaller set of
    ''' columns.
    ''' </summary>
    Public Function PoiwatersampleremarkRead(ByVal DataRow As DataRow) As poiwatersampleremark

        ' As in the analysis reader, one version is chosen for all the columns of this row.
        Dim current As DataRowVersion
        Dim o As New poiwatersampleremark

        Try

            ' Original values are read for deleted rows because their Current version no longer
            ' exists.
            If DataRow.RowState = DataRowState.Deleted Then
                current = DataRowVersion.Original
            Else
                current = DataRowVersion.Current
            End If

            ' The sample link GUID is copied as text. Like the other reads, it is keyed on the
            ' shared DataTable's columns, not the row's own table.
            If DataTable.Columns.Contains("GUID_POIWATERSAMPLE") Then
                If Not IsDBNull(DataRow("GUID_POIWATERSAMPLE", current)) Then
                    o.guidPoiwatersample = DataRow("GUID_POIWATERSAMPLE", current).ToString
                End If
            End If

            If DataTable.Columns.Contains("SAMPLEID") Then
                If Not IsDBNull(DataRow("SAMPLEID", current)) Then
                    o.sampleid = CType(DataRow("SAMPLEID", current), Long)
                    o.sampleidSpecified = True
                End If
            End If

            If DataTable.Columns.Contains("GUID") Then
                If Not IsDBNull(DataRow("GUID", current)) Then
                    o.guid = DataRow("GUID", current).ToString
                End If
            End If

            ' A non-null id also sets remarkidSpecified, so a real id of 0 can be told apart from
            ' a missing one.
            If DataTable.Columns.Contains("REMARKID") Then
                If Not IsDBNull(DataRow("REMARKID", current)) Then
                    o.remarkid = CType(DataRow("REMARKID", current), Long)
                    o.remarkidSpecified = True
                End If
            End If

            ' The remark text is copied untrimmed, while the remark type below is trimmed. A
            ' padded code like "A  " becomes "A", but spaces inside the remark survive.
            If DataTable.Columns.Contains("REMARK") Then
                If Not IsDBNull(DataRow("REMARK", current)) Then
                    o.remark = CType(DataRow("REMARK", current), String)
                End If
            End If

            ' Trim on the object relies on implicit conversion to String. A non-text value is
            ' converted by its string form before trimming.
            If DataTable.Columns.Contains("REMARKTYPE") Then
                If Not IsDBNull(DataRow("REMARKTYPE", current)) Then
                    o.remarktype = Trim(DataRow("REMARKTYPE", current))
                End If
            End If

            If DataTable.Columns.Contains("INSERTDATE") Then
                If Not IsDBNull(DataRow("INSERTDATE", current)) Then
                    o.insertdate = CType(DataRow("INSERTDATE", current), Date)
                    o.insertdateSpecified = True
                End If
            End If

            If DataTable.Columns.Contains("UPDATEDATE") Then
                If Not IsDBNull(DataRow("UPDATEDATE", current)) Then
                    o.updatedate = CType(DataRow("UPDATEDATE", current), Date)
                    o.updatedateSpecified = True
                End If
            End If

            If DataTable.Columns.Contains("INSERTUSER") Then
                If Not IsDBNull(DataRow("INSERTUSER", current)) Then
                    o.insertuser = Trim(DataRow("INSERTUSER", current))
                End If
            End If

            If DataTable.Columns.Contains("UPDATEUSER") Then
                If Not IsDBNull(DataRow("UPDATEUSER", current)) Then
                    o.updateuser = Trim(DataRow("UPDATEUSER", current))
                End If
            End If

            ' When a column is absent, its field simply keeps the default from the New
            ' poiwatersampleremark construction.
            Return o

        Catch ex As Exception
            ' As in the analysis reader, a failure at any column discards the partly filled remark
            ' and returns Nothing.
            Return Nothing
        End Try

    End Function

#End Region

End Class
