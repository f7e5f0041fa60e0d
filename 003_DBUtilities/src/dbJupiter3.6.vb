' Converts rows of ADO.NET DataTables into borehole record objects (boredoc, borhrema, borhdiam,
' drilmeth), with one Read method per record type. Each method first picks a row version that can
' still be read. It then copies each column that exists and is not DBNull into the matching field,
' and sets the paired Specified flag for most numeric and date values. Last, it passes a non-empty
' borehole number through Utilities.Strings.GetDGUNr. The methods share no state, need no call
' order, and return Nothing whenever a conversion inside their Try block throws. Option Compare
' Text makes the string comparisons below compare as text rather than as binary.
Option Compare Text

Imports LogUtilities.LogFile
Imports DBUtilities.PCJupiterXLProd
Imports Utilities

Partial Public Class dbJupiter3
#Region "BoredocRead"
    ''' <summary>
    ''' Builds a boredoc from one row, reading only the columns the row's table actually has. A
    ''' field whose column is missing or DBNull keeps the default from New boredoc, and its
    ''' Specified flag stays False, so a reader that honours such flags (as XmlSerializer does for
    ''' members named xxxSpecified) can tell "absent" from a real zero or MinValue.
    ''' </summary>
    Public Function BoredocRead(ByVal DataRow As DataRow) As boredoc
        ' This runs before the Try, so a Nothing DataRow raises NullReferenceException to the
        ' caller instead of producing the Nothing result.
        Dim Table As DataTable = DataRow.Table
        Dim oBoredoc As New boredoc
        Try

            Dim Version As DataRowVersion
            ' A deleted row throws if its Current version is read, so deleted rows are read from
            ' their Original values. This lets the same method describe rows that are pending
            ' deletion.
            If DataRow.RowState = DataRowState.Deleted Then
                Version = DataRowVersion.Original
            Else
                Version = DataRowVersion.Current
            End If

            ' Each column is tested before it is indexed, because indexing a missing column throws
            ' and would send the whole read to the Catch. With the test, a query that selects only
            ' some columns still maps the columns it has.
            If Table.Columns.Contains("GUID_BOREHOLE") Then
                If Not IsDBNull(DataRow("GUID_BOREHOLE", Version)) Then
                    ' ToString gives the text form of whatever the provider returned for the GUID
                    ' column, for example a System.Guid or a string.
                    oBoredoc.guidBorehole = DataRow("GUID_BOREHOLE", Version).ToString()
                End If
            End If
            If Table.Columns.Contains("BOREHOLEID") Then
                If Not IsDBNull(DataRow("BOREHOLEID", Version)) Then
                    ' CLng rounds fractional values to the nearest even integer, so 2.5 becomes 2
                    ' and 3.5 becomes 4. A value outside the Int64 range or a non-numeric string
                    ' throws, which makes the method return Nothing.
                    oBoredoc.boreholeid = CLng(DataRow("BOREHOLEID", Version))
                    oBoredoc.boreholeidSpecified = True
                End If
            End If
            If Table.Columns.Contains("BOREHOLENO") Then
                If Not IsDBNull(DataRow("BOREHOLENO", Version)) Then
                    ' The raw number is kept untrimmed here, because it is rewritten through
                    ' GetDGUNr at the end of the method.
                    oBoredoc.boreholeno = CStr(DataRow("BOREHOLENO", Version))
                End If
            End If
            If Table.Columns.Contains("GUID") Then
                If Not IsDBNull(DataRow("GUID", Version)) Then
                    oBoredoc.guid = DataRow("GUID", Version).ToString()
                End If
            End If
            If Table.Columns.Contains("FILEID") Then
                If Not IsDBNull(DataRow("FILEID", Version)) Then
                    oBoredoc.fileid = CLng(DataRow("FILEID", Version))
                    oBoredoc.fileidSpecified = True
                End If
            End If
            If Table.Columns.Contains("DOCTYPE") Then
                If Not IsDBNull(DataRow("DOCTYPE", Version)) Then
                    ' Trim strips leading and trailing spaces, so " ABC " is stored as "ABC". A
                    ' value made only of spaces becomes an empty string, not Nothing.
                    oBoredoc.doctype = Trim(CStr(DataRow("DOCTYPE", Version)))
                End If
            End If
            If Table.Columns.Contains("VERSIONNO") Then
                If Not IsDBNull(DataRow("VERSIONNO", Version)) Then
                    oBoredoc.versionno = CLng(DataRow("VERSIONNO", Version))
                    oBoredoc.versionnoSpecified = True
                End If
            End If
            If Table.Columns.Contains("INSERTDATE") Then
                If Not IsDBNull(DataRow("INSERTDATE", Version)) Then
                    ' CDate accepts a DateTime as is. A string value is parsed with the current
                    ' culture, and an unparseable string throws into the Catch.
                    oBoredoc.insertdate = CDate(DataRow("INSERTDATE", Version))
                    oBoredoc.insertdateSpecified = True
                End If
            End If
            If Table.Columns.Contains("UPDATEDATE") Then
                If Not IsDBNull(DataRow("UPDATEDATE", Version)) Then
                    oBoredoc.updatedate = CDate(DataRow("UPDATEDATE", Version))
                    oBoredoc.updatedateSpecified = True
                End If
            End If
            If Table.Columns.Contains("INSERTUSER") Then
                If Not IsDBNull(DataRow("INSERTUSER", Version)) Then
                    oBoredoc.insertuser = Trim(CStr(DataRow("INSERTUSER", Version)))
                End If
            End If
            If Table.Columns.Contains("UPDATEUSER") Then
                If Not IsDBNull(DataRow("UPDATEUSER", Version)) Then
                    oBoredoc.updateuser = Trim(CStr(DataRow("UPDATEUSER", Version)))
                End If
            End If
            ' In VB, a Nothing string compares equal to "", so GetDGUNr is skipped both when
            ' BOREHOLENO was absent or DBNull and when it was an empty string.
            If oBoredoc.boreholeno <> "" Then
                oBoredoc.boreholeno = Utilities.Strings.GetDGUNr(oBoredoc.boreholeno)
            End If
            Return oBoredoc
        Catch ex As Exception
            ' Any exception discards the partly filled object, and it is not rethrown. Callers
            ' must therefore test for Nothing rather than rely on partial data.
            Return Nothing
        End Try
    End Function
#End Region

#Region "BorhremaRead"
    ''' <summary>
    ''' Maps a row to a borhrema using the same version, null and Specified rules as BoredocRead,
    ''' with remark fields in place of document fields.
    ''' </summary>
    Public Function BorhremaRead(ByVal DataRow As DataRow) As borhrema
        Dim oBorhrema As New borhrema
        Try

            Dim Version As DataRowVersion
            If DataRow.RowState = DataRowState.Deleted Then
                Version = DataRowVersion.Original
            Else
                Version = DataRowVersion.Current
            End If

            ' Column presence here is tested on DataTable, not on DataRow.Table as in BoredocRead,
            ' so which fields get read depends on what DataTable refers to when this runs.
            If DataTable.Columns.Contains("GUID_BOREHOLE") Then
                If Not IsDBNull(DataRow("GUID_BOREHOLE", Version)) Then
                    oBorhrema.guidBorehole = DataRow("GUID_BOREHOLE", Version).ToString()
                End If
            End If
            If DataTable.Columns.Contains("BOREHOLEID") Then
                If Not IsDBNull(DataRow("BOREHOLEID", Version)) Then
                    oBorhrema.boreholeid = CLng(DataRow("BOREHOLEID", Version))
                    oBorhrema.boreholeidSpecified = True
                End If
            End If
            If DataTable.Columns.Contains("BOREHOLENO") Then
                If Not IsDBNull(DataRow("BOREHOLENO", Version)) Then
                    oBorhrema.boreholeno = CStr(DataRow("BOREHOLENO", Version))
                End If
            End If
            If DataTable.Columns.Contains("GUID") Then
                If Not IsDBNull(DataRow("GUID", Version)) Then
                    oBorhrema.guid = DataRow("GUID", Version).ToString()
                End If
            End If
            If DataTable.Columns.Contains("REMARKNO") Then
                If Not IsDBNull(DataRow("REMARKNO", Version)) Then
                    ' REMARKNO is converted with CLng, so a fractional value is rounded
                    ' half-to-even, for example 4.5 becomes 4.
                    oBorhrema.remarkno = CLng(DataRow("REMARKNO", Version))
                    oBorhrema.remarknoSpecified = True
                End If
            End If
            If DataTable.Columns.Contains("REMARKTYPE") Then
                If Not IsDBNull(DataRow("REMARKTYPE", Version)) Then
                    oBorhrema.remarktype = Trim(CStr(DataRow("REMARKTYPE", Version)))
                End If
            End If
            If DataTable.Columns.Contains("REMARK") Then
                If Not IsDBNull(DataRow("REMARK", Version)) Then
                    ' REMARK is copied without Trim, so leading and trailing whitespace in the
                    ' remark text is kept, unlike REMARKTYPE above.
                    oBorhrema.remark = CStr(DataRow("REMARK", Version))
                End If
            End If
            If DataTable.Columns.Contains("INSERTDATE") Then
                If Not IsDBNull(DataRow("INSERTDATE", Version)) Then
                    oBorhrema.insertdate = CDate(DataRow("INSERTDATE", Version))
                    oBorhrema.insertdateSpecified = True
                End If
            End If
            If DataTable.Columns.Contains("UPDATEDATE") Then
                If Not IsDBNull(DataRow("UPDATEDATE", Version)) Then
                    oBorhrema.updatedate = CDate(DataRow("UPDATEDATE", Version))
                    oBorhrema.updatedateSpecified = True
                End If
            End If
            If DataTable.Columns.Contains("INSERTUSER") Then
                If Not IsDBNull(DataRow("INSERTUSER", Version)) Then
                    oBorhrema.insertuser = Trim(CStr(DataRow("INSERTUSER", Version)))
                End If
            End If
            If DataTable.Columns.Contains("UPDATEUSER") Then
                If Not IsDBNull(DataRow("UPDATEUSER", Version)) Then
                    oBorhrema.updateuser = Trim(CStr(DataRow("UPDATEUSER", Version)))
                End If
            End If
            ' This is the same Nothing-equals-empty rule as in BoredocRead, so only a non-empty
            ' number is normalised.
            If oBorhrema.boreholeno <> "" Then
                oBorhrema.boreholeno = Utilities.Strings.GetDGUNr(oBorhrema.boreholeno)
            End If
            Return oBorhrema
        Catch ex As Exception
            ' A failed conversion on any column, such as a non-date INSERTDATE, makes the whole
            ' remark unreadable to the caller.
            Return Nothing
        End Try
    End Function
#End Region

#Region "BorhdiamRead"
    ''' <summary>
    ''' Maps a row to a borhdiam describing one diameter interval. It uses the shared version and
    ''' null handling, and adds decimal depth and diameter values.
    ''' </summary>
    Public Function BorhdiamRead(ByVal DataRow As DataRow) As borhdiam
        Dim oBorhdiam As New borhdiam
        Try

            Dim Version As DataRowVersion
            If DataRow.RowState = DataRowState.Deleted Then
                Version = DataRowVersion.Original
            Else
                Version = DataRowVersion.Current
            End If

            If DataTable.Columns.Contains("GUID_BOREHOLE") Then
                If Not IsDBNull(DataRow("GUID_BOREHOLE", Version)) Then
                    oBorhdiam.guidBorehole = DataRow("GUID_BOREHOLE", Version).ToString()
                End If
            End If
            If DataTable.Columns.Contains("BOREHOLEID") Then
                If Not IsDBNull(DataRow("BOREHOLEID", Version)) Then
                    oBorhdiam.boreholeid = CLng(DataRow("BOREHOLEID", Version))
                    oBorhdiam.boreholeidSpecified = True
                End If
            End If
            If DataTable.Columns.Contains("BOREHOLENO") Then
                If Not IsDBNull(DataRow("BOREHOLENO", Version)) Then
                    oBorhdiam.boreholeno = CStr(DataRow("BOREHOLENO", Version))
                End If
            End If
            If DataTable.Columns.Contains("GUID") Then
                If Not IsDBNull(DataRow("GUID", Version)) Then
                    oBorhdiam.guid = DataRow("GUID", Version).ToString()
                End If
            End If
            If DataTable.Columns.Contains("DIAMETERID") Then
                If Not IsDBNull(DataRow("DIAMETERID", Version)) Then
                    ' DIAMETERID sets its Specified flag, so downstream code can tell a real id of
                    ' 0 from a missing one.
                    oBorhdiam.diameterid = CLng(DataRow("DIAMETERID", Version))
                    oBorhdiam.diameteridSpecified = True
                End If
            End If
            If DataTable.Columns.Contains("DIAMETERNO") Then
                If Not IsDBNull(DataRow("DIAMETERNO", Version)) Then
                    ' No Specified flag is set for DIAMETERNO, so only the value is carried when
                    ' the column is present.
                    oBorhdiam.diameterno = CLng(DataRow("DIAMETERNO", Version))
                End If
            End If
            If DataTable.Columns.Contains("TOP") Then
                If Not IsDBNull(DataRow("TOP", Version)) Then
                    ' The value is converted to Double before Decimal, so precision is capped at
                    ' what a Double holds, roughly 15 significant digits. TOP sets no Specified
                    ' flag here, while BOTTOM and DIAMETER below do.
                    oBorhdiam.top = CDec(CDbl(DataRow("TOP", Version)))
                End If
            End If
            If DataTable.Columns.Contains("BOTTOM") Then
                If Not IsDBNull(DataRow("BOTTOM", Version)) Then
                    oBorhdiam.bottom = CDec(CDbl(DataRow("BOTTOM", Version)))
                    oBorhdiam.bottomSpecified = True
                End If
            End If
            If DataTable.Columns.Contains("DIAMETER") Then
                If Not IsDBNull(DataRow("DIAMETER", Version)) Then
                    oBorhdiam.diameter = CDec(CDbl(DataRow("DIAMETER", Version)))
                    oBorhdiam.diameterSpecified = True
                End If
            End If
            If DataTable.Columns.Contains("UNIT") Then
                If Not IsDBNull(DataRow("UNIT", Version)) Then
                    ' UNIT is trimmed, so a space-padded unit code compares equal to its bare
                    ' form.
                    oBorhdiam.unit = Trim(CStr(DataRow("UNIT", Version)))
                End If
            End If
            If DataTable.Columns.Contains("DIAMETERMM") Then
                If Not IsDBNull(DataRow("DIAMETERMM", Version)) Then
                    ' DIAMETERMM is rounded half-to-even by CLng, for example 62.5 becomes 62 and
                    ' 63.5 becomes 64.
                    oBorhdiam.diametermm = CLng(DataRow("DIAMETERMM", Version))
                    oBorhdiam.diametermmSpecified = True
                End If
            End If
            If DataTable.Columns.Contains("INSERTDATE") Then
                If Not IsDBNull(DataRow("INSERTDATE", Version)) Then
                    oBorhdiam.insertdate = CDate(DataRow("INSERTDATE", Version))
                    oBorhdiam.insertdateSpecified = True
                End If
            End If
            If DataTable.Columns.Contains("UPDATEDATE") Then
                If Not IsDBNull(DataRow("UPDATEDATE", Version)) Then
                    oBorhdiam.updatedate = CDate(DataRow("UPDATEDATE", Version))
                    oBorhdiam.updatedateSpecified = True
                End If
            End If
            If DataTable.Columns.Contains("INSERTUSER") Then
                If Not IsDBNull(DataRow("INSERTUSER", Version)) Then
                    oBorhdiam.insertuser = Trim(CStr(DataRow("INSERTUSER", Version)))
                End If
            End If
            If DataTable.Columns.Contains("UPDATEUSER") Then
                If Not IsDBNull(DataRow("UPDATEUSER", Version)) Then
                    oBorhdiam.updateuser = Trim(CStr(DataRow("UPDATEUSER", Version)))
                End If
            End If
            ' Normalisation runs after all columns are read, so GetDGUNr sees the untrimmed
            ' BOREHOLENO text copied above.
            If oBorhdiam.boreholeno <> "" Then
                oBorhdiam.boreholeno = Utilities.Strings.GetDGUNr(oBorhdiam.boreholeno)
            End If
            Return oBorhdiam
        Catch ex As Exception
            Return Nothing
        End Try
    End Function
#End Region

#Region "DrilmethRead"
    ''' <summary>
    ''' Maps a row to a drilmeth describing one drilling-method interval, with the same version,
    ''' null, Specified and borehole-number handling as the other Read methods.
    ''' </summary>
    Public Function DrilmethRead(ByVal DataRow As DataRow) As drilmeth
        Dim oDrilmeth As New drilmeth
        Try

            Dim Version As DataRowVersion
            If DataRow.RowState = DataRowState.Deleted Then
                Version = DataRowVersion.Original
            Else
                Version = DataRowVersion.Current
            End If

            If DataTable.Columns.Contains("GUID_BOREHOLE") Then
                If Not IsDBNull(DataRow("GUID_BOREHOLE", Version)) Then
                    oDrilmeth.guidBorehole = DataRow("GUID_BOREHOLE", Version).ToString()
                End If
            End If
            If DataTable.Columns.Contains("BOREHOLENO") Then
                If Not IsDBNull(DataRow("BOREHOLENO", Version)) Then
                    ' The order in which the columns are read has no effect, because each
                    ' assignment depends only on its own column.
                    oDrilmeth.boreholeno = CStr(DataRow("BOREHOLENO", Version))
                End If
            End If
            If DataTable.Columns.Contains("BOREHOLEID") Then
                If Not IsDBNull(DataRow("BOREHOLEID", Version)) Then
                    oDrilmeth.boreholeid = CLng(DataRow("BOREHOLEID", Version))
                    oDrilmeth.boreholeidSpecified = True
                End If
            End If
            If DataTable.Columns.Contains("GUID") Then
                If Not IsDBNull(DataRow("GUID", Version)) Then
                    oDrilmeth.guid = DataRow("GUID", Version).ToString()
                End If
            End If
            If DataTable.Columns.Contains("METHODID") Then
                If Not IsDBNull(DataRow("METHODID", Version)) Then
                    oDrilmeth.methodid = CLng(DataRow("METHODID", Version))
                    oDrilmeth.methodidSpecified = True
                End If
            End If
            If DataTable.Columns.Contains("METHODNO") Then
                If Not IsDBNull(DataRow("METHODNO", Version)) Then
                    ' METHODNO, like DIAMETERNO in BorhdiamRead, is stored without a Specified
                    ' flag.
                    oDrilmeth.methodno = CLng(DataRow("METHODNO", Version))
                End If
            End If
            If DataTable.Columns.Contains("TOP") Then
                If Not IsDBNull(DataRow("TOP", Version)) Then
                    ' Unlike TOP in BorhdiamRead, this TOP does set topSpecified, so a depth of 0
                    ' is kept distinct from "no value".
                    oDrilmeth.top = CDec(CDbl(DataRow("TOP", Version)))
                    oDrilmeth.topSpecified = True
                End If
            End If
            If DataTable.Columns.Contains("BOTTOM") Then
                If Not IsDBNull(DataRow("BOTTOM", Version)) Then
                    oDrilmeth.bottom = CDec(CDbl(DataRow("BOTTOM", Version)))
                    oDrilmeth.bottomSpecified = True
                End If
            End If
            If DataTable.Columns.Contains("METHOD") Then
                If Not IsDBNull(DataRow("METHOD", Version)) Then
                    ' METHOD is trimmed, so stray padding around the method text is removed before
                    ' it is stored.
                    oDrilmeth.method = Trim(CStr(DataRow("METHOD", Version)))
                End If
            End If
            If DataTable.Columns.Contains("INSERTDATE") Then
                If Not IsDBNull(DataRow("INSERTDATE", Version)) Then
                    oDrilmeth.insertdate = CDate(DataRow("INSERTDATE", Version))
                    oDrilmeth.insertdateSpecified = True
                End If
            End If
            If DataTable.Columns.Contains("UPDATEDATE") Then
                If Not IsDBNull(DataRow("UPDATEDATE", Version)) Then
                    oDrilmeth.updatedate = CDate(DataRow("UPDATEDATE", Version))
                    oDrilmeth.updatedateSpecified = True
                End If
            End If
            If DataTable.Columns.Contains("INSERTUSER") Then
                If Not IsDBNull(DataRow("INSERTUSER", Version)) Then
                    oDrilmeth.insertuser = Trim(CStr(DataRow("INSERTUSER", Version)))
                End If
            End If
            If DataTable.Columns.Contains("UPDATEUSER") Then
                If Not IsDBNull(DataRow("UPDATEUSER", Version)) Then
                    oDrilmeth.updateuser = Trim(CStr(DataRow("UPDATEUSER", Version)))
                End If
            End If
            ' The borehole number is normalised last, once every other field has been filled, just
            ' as in the other Read methods.
            If oDrilmeth.boreholeno <> "" Then
                oDrilmeth.boreholeno = Utilities.Strings.GetDGUNr(oDrilmeth.boreholeno)
            End If
            Return oDrilmeth
        Catch ex As Exception
            ' Returning Nothing here hides which column failed, so diagnosing a bad row means
            ' checking its values against the conversions above.
            Return Nothing
        End Try
    End Function
#End Region

End Class
