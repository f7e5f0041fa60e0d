' Converts single ADO.NET rows into typed objects of the PCJupiterXLProd casing, gravpack, grout
' and abandgrout classes, with one function per class and the same steps in each. Each function
' first picks the row version to read. It then copies each column that exists in the class's
' DataTable and is not DBNull into the matching property, setting the companion Specified flag for
' most numeric and date values. Text values are trimmed, and the borehole number is passed through
' Utilities.Strings.GetDGUNr as a last step. Any lookup or conversion error makes the function
' return Nothing instead of a partly filled object, so callers must test the result.
Option Compare Text

Imports System.Data.OleDb
Imports LogUtilities
Imports DBUtilities.PCJupiterXLProd

Partial Public Class dbJupiter3


    ''' <summary>
    ''' Builds a casing from one row. Columns are tested against the class's DataTable rather than
    ''' DataRow.Table, so the row is expected to come from a table with the same column set. A
    ''' column missing from DataTable leaves its property at the default even if the row has it. A
    ''' column present in DataTable but absent from the row raises an error, and the function
    ''' returns Nothing.
    ''' </summary>
    Function CasingRead(ByVal DataRow As DataRow) As PCJupiterXLProd.casing

        ' Created before the Try, so each property that no column fills keeps its type's default
        ' value; only the Catch path throws the object away.
        Dim oCasing As New PCJupiterXLProd.casing

        ' Chosen once and passed to every column read below, so all properties come from the same
        ' version of the row.
        Dim oDataRowVersion As DataRowVersion

        Try

            ' A deleted row has no Current version, and reading it that way throws. Its Original
            ' values are read instead, so deleted rows still convert instead of falling into the
            ' Catch.
            If DataRow.RowState = DataRowState.Deleted Then
                oDataRowVersion = DataRowVersion.Original
            Else
                ' Added, modified and unchanged rows are read in their Current version, which
                ' includes edits not yet accepted into the table.
                oDataRowVersion = DataRowVersion.Current
            End If

            If DataTable.Columns.Contains("GUID_BOREHOLE") Then
                ' ToString accepts the column whether it holds a Guid or text, so either storage
                ' type gives a string property.
                If Not IsDBNull(DataRow.Item("GUID_BOREHOLE", oDataRowVersion)) Then oCasing.guidBorehole = DataRow("GUID_BOREHOLE", oDataRowVersion).ToString()
            End If

            If DataTable.Columns.Contains("BOREHOLEID") Then
                If Not IsDBNull(DataRow.Item("BOREHOLEID", oDataRowVersion)) Then
                    ' CLng rounds a fractional value to the nearest whole number, with ties going
                    ' to the even number: 12.7 becomes 13 and 12.5 becomes 12. Text that is not
                    ' numeric throws, and the whole row yields Nothing.
                    oCasing.boreholeid = CLng(DataRow("BOREHOLEID", oDataRowVersion))
                    ' The Specified flag records that the value came from the row; without it a
                    ' boreholeid of 0 could not be told apart from one that was never read.
                    oCasing.boreholeidSpecified = True
                End If
            End If

            If DataTable.Columns.Contains("BOREHOLENO") Then
                ' Assigned as an object and converted to a string implicitly, without Trim$. The
                ' value is replaced by the result of GetDGUNr at the end of the function.
                If Not IsDBNull(DataRow.Item("BOREHOLENO", oDataRowVersion)) Then oCasing.boreholeno = DataRow("BOREHOLENO", oDataRowVersion)
            End If

            If DataTable.Columns.Contains("GUID") Then
                If Not IsDBNull(DataRow.Item("GUID", oDataRowVersion)) Then oCasing.guid = DataRow("GUID", oDataRowVersion).ToString()
            End If

            If DataTable.Columns.Contains("CASINGID") Then
                If Not IsDBNull(DataRow.Item("CASINGID", oDataRowVersion)) Then
                    oCasing.casingid = CLng(DataRow("CASINGID", oDataRowVersion))
                    oCasing.casingidSpecified = True
                End If
            End If

            If DataTable.Columns.Contains("CASINGNO") Then
                If Not IsDBNull(DataRow.Item("CASINGNO", oDataRowVersion)) Then oCasing.casingno = CLng(DataRow("CASINGNO", oDataRowVersion))
            End If

            If DataTable.Columns.Contains("STRINGNO") Then
                If Not IsDBNull(DataRow.Item("STRINGNO", oDataRowVersion)) Then
                    oCasing.stringno = CLng(DataRow("STRINGNO", oDataRowVersion))
                    oCasing.stringnoSpecified = True
                End If
            End If

            If DataTable.Columns.Contains("TOP") Then
                If Not IsDBNull(DataRow.Item("TOP", oDataRowVersion)) Then
                    ' If the column holds text, CDbl parses it with the current culture, so a
                    ' decimal comma or point may be read differently on another machine; numeric
                    ' columns convert directly.
                    oCasing.top = CDbl(DataRow("TOP", oDataRowVersion))
                    oCasing.topSpecified = True
                End If
            End If

            If DataTable.Columns.Contains("BOTTOM") Then
                If Not IsDBNull(DataRow.Item("BOTTOM", oDataRowVersion)) Then
                    oCasing.bottom = CDbl(DataRow("BOTTOM", oDataRowVersion))
                    oCasing.bottomSpecified = True
                End If
            End If

            If DataTable.Columns.Contains("DIAMETER") Then
                If Not IsDBNull(DataRow.Item("DIAMETER", oDataRowVersion)) Then
                    oCasing.diameter = CDbl(DataRow("DIAMETER", oDataRowVersion))
                    oCasing.diameterSpecified = True
                End If
            End If

            ' The one-line form evaluates the inner If only when the column exists. Trim$ strips
            ' outer spaces, so "  steel " becomes "steel", and a value of only spaces becomes an
            ' empty string rather than Nothing.
            If DataTable.Columns.Contains("UNIT") Then If Not IsDBNull(DataRow.Item("UNIT", oDataRowVersion)) Then oCasing.unit = Trim$(DataRow("UNIT", oDataRowVersion))

            If DataTable.Columns.Contains("DIAMETERMM") Then
                If Not IsDBNull(DataRow.Item("DIAMETERMM", oDataRowVersion)) Then
                    ' DIAMETERMM goes through CLng and is rounded to a whole number, while
                    ' DIAMETER above keeps its fraction through CDbl.
                    oCasing.diametermm = CLng(DataRow("DIAMETERMM", oDataRowVersion))
                    oCasing.diametermmSpecified = True
                End If
            End If

            If DataTable.Columns.Contains("MATERIAL") Then
                If Not IsDBNull(DataRow.Item("MATERIAL", oDataRowVersion)) Then oCasing.material = Trim$(DataRow("MATERIAL", oDataRowVersion))
            End If

            If DataTable.Columns.Contains("STRENGTH") Then
                If Not IsDBNull(DataRow.Item("STRENGTH", oDataRowVersion)) Then
                    oCasing.strength = CLng(DataRow("STRENGTH", oDataRowVersion))
                    oCasing.strengthSpecified = True
                End If
            End If

            If DataTable.Columns.Contains("FITTING") Then
                If Not IsDBNull(DataRow.Item("FITTING", oDataRowVersion)) Then oCasing.fitting = Trim$(DataRow("FITTING", oDataRowVersion))
            End If

            If DataTable.Columns.Contains("WALLTHICKN") Then
                If Not IsDBNull(DataRow.Item("WALLTHICKN", oDataRowVersion)) Then
                    oCasing.wallthickn = CLng(DataRow("WALLTHICKN", oDataRowVersion))
                    oCasing.wallthicknSpecified = True
                End If
            End If

            If DataTable.Columns.Contains("INSERTDATE") Then
                If Not IsDBNull(DataRow.Item("INSERTDATE", oDataRowVersion)) Then
                    ' CDate takes a DateTime column as it is; a text value is parsed with the
                    ' current culture and throws if it cannot be read as a date.
                    oCasing.insertdate = CDate(DataRow("INSERTDATE", oDataRowVersion))
                    oCasing.insertdateSpecified = True
                End If
            End If
            If DataTable.Columns.Contains("UPDATEDATE") Then
                If Not IsDBNull(DataRow.Item("UPDATEDATE", oDataRowVersion)) Then
                    oCasing.updatedate = CDate(DataRow("UPDATEDATE", oDataRowVersion))
                    oCasing.updatedateSpecified = True
                End If
            End If

            If DataTable.Columns.Contains("INSERTUSER") Then
                If Not IsDBNull(DataRow.Item("INSERTUSER", oDataRowVersion)) Then oCasing.insertuser = Trim$(DataRow("INSERTUSER", oDataRowVersion))
            End If

            If DataTable.Columns.Contains("UPDATEUSER") Then
                If Not IsDBNull(DataRow.Item("UPDATEUSER", oDataRowVersion)) Then oCasing.updateuser = Trim$(DataRow("UPDATEUSER", oDataRowVersion))
            End If

            ' GetDgunr treffen, falls notwendig
            If oCasing.boreholeno <> "" Then
                ' A Nothing string compares equal to "" in Visual Basic, so this test skips both
                ' an unread and an empty borehole number, and GetDGUNr only receives a non-empty
                ' value.
                oCasing.boreholeno = Utilities.Strings.GetDGUNr(oCasing.boreholeno)
            End If

            ' Reached only when every lookup and conversion above succeeded.
            Return oCasing

        Catch ex As Exception

            ' Any exception from a column lookup, a conversion or GetDGUNr ends here. It is
            ' neither logged nor rethrown, so one bad value turns the whole row into Nothing, and
            ' the caller cannot tell which column failed.
            Return Nothing

        End Try

    End Function ' CasingRead

    ''' <summary>
    ''' Builds a gravel pack object with the same steps as CasingRead: version choice, per-column
    ''' existence and DBNull checks, trimming, then the borehole number pass and Nothing on error.
    ''' The grain size bounds replace the diameter and material columns of a casing.
    ''' </summary>
    Function GravpackRead(ByVal DataRow As DataRow) As PCJupiterXLProd.gravpack

        Dim oGravpack As New PCJupiterXLProd.gravpack

        Dim oDataRowVersion As DataRowVersion

        Try

            ' Same version rule as in CasingRead: a deleted row is read through its Original
            ' values, because its Current version no longer exists.
            If DataRow.RowState = DataRowState.Deleted Then
                oDataRowVersion = DataRowVersion.Original
            Else
                oDataRowVersion = DataRowVersion.Current
            End If

            ' In the one-line form, both conditions must hold before the property is set; the row
            ' value is looked up only after the column test passes.
            If DataTable.Columns.Contains("GUID_BOREHOLE") Then If Not IsDBNull(DataRow.Item("GUID_BOREHOLE", oDataRowVersion)) Then oGravpack.guidBorehole = DataRow("GUID_BOREHOLE", oDataRowVersion).ToString()
            If DataTable.Columns.Contains("BOREHOLEID") Then
                If Not IsDBNull(DataRow.Item("BOREHOLEID", oDataRowVersion)) Then
                    oGravpack.boreholeid = CLng(DataRow("BOREHOLEID", oDataRowVersion))
                    oGravpack.boreholeidSpecified = True
                End If
            End If

            If DataTable.Columns.Contains("BOREHOLENO") Then If Not IsDBNull(DataRow.Item("BOREHOLENO", oDataRowVersion)) Then oGravpack.boreholeno = DataRow("BOREHOLENO", oDataRowVersion)
            If DataTable.Columns.Contains("GUID") Then If Not IsDBNull(DataRow.Item("GUID", oDataRowVersion)) Then oGravpack.guid = DataRow("GUID", oDataRowVersion).ToString()
            If DataTable.Columns.Contains("GRAVPACKID") Then
                If Not IsDBNull(DataRow.Item("GRAVPACKID", oDataRowVersion)) Then
                    oGravpack.gravpackid = CLng(DataRow("GRAVPACKID", oDataRowVersion))
                    oGravpack.gravpackidSpecified = True
                End If
            End If

            If DataTable.Columns.Contains("GRAVPACKNO") Then
                ' A fractional or out-of-range value here is rounded or overflows in CLng exactly
                ' as for the identifiers above, and an overflow returns Nothing.
                If Not IsDBNull(DataRow.Item("GRAVPACKNO", oDataRowVersion)) Then oGravpack.gravpackno = CLng(DataRow("GRAVPACKNO", oDataRowVersion))
            End If

            If DataTable.Columns.Contains("TOP") Then
                If Not IsDBNull(DataRow.Item("TOP", oDataRowVersion)) Then
                    oGravpack.top = CDbl(DataRow("TOP", oDataRowVersion))
                    oGravpack.topSpecified = True
                End If
            End If

            If DataTable.Columns.Contains("BOTTOM") Then
                If Not IsDBNull(DataRow.Item("BOTTOM", oDataRowVersion)) Then
                    oGravpack.bottom = CDbl(DataRow("BOTTOM", oDataRowVersion))
                    oGravpack.bottomSpecified = True
                End If
            End If

            If DataTable.Columns.Contains("MINGRAINSZ") Then
                If Not IsDBNull(DataRow.Item("MINGRAINSZ", oDataRowVersion)) Then
                    ' MINGRAINSZ and MAXGRAINSZ are read independently, so either may be set while
                    ' the other stays unset, and no relation between them is enforced.
                    oGravpack.mingrainsz = CDbl(DataRow("MINGRAINSZ", oDataRowVersion))
                    oGravpack.mingrainszSpecified = True
                End If
            End If

            If DataTable.Columns.Contains("MAXGRAINSZ") Then
                If Not IsDBNull(DataRow.Item("MAXGRAINSZ", oDataRowVersion)) Then
                    oGravpack.maxgrainsz = CDbl(DataRow("MAXGRAINSZ", oDataRowVersion))
                    oGravpack.maxgrainszSpecified = True
                End If
            End If

            If DataTable.Columns.Contains("INSERTDATE") Then
                If Not IsDBNull(DataRow.Item("INSERTDATE", oDataRowVersion)) Then
                    ' A DBNull date leaves both the value and its Specified flag unset, so a date
                    ' that was never read stays distinguishable from a real one.
                    oGravpack.insertdate = CDate(DataRow("INSERTDATE", oDataRowVersion))
                    oGravpack.insertdateSpecified = True
                End If
            End If
            If DataTable.Columns.Contains("UPDATEDATE") Then
                If Not IsDBNull(DataRow.Item("UPDATEDATE", oDataRowVersion)) Then
                    oGravpack.updatedate = CDate(DataRow("UPDATEDATE", oDataRowVersion))
                    oGravpack.updatedateSpecified = True
                End If
            End If

            If DataTable.Columns.Contains("INSERTUSER") Then
                If Not IsDBNull(DataRow.Item("INSERTUSER", oDataRowVersion)) Then oGravpack.insertuser = Trim$(DataRow("INSERTUSER", oDataRowVersion))
            End If

            If DataTable.Columns.Contains("UPDATEUSER") Then
                If Not IsDBNull(DataRow.Item("UPDATEUSER", oDataRowVersion)) Then oGravpack.updateuser = Trim$(DataRow("UPDATEUSER", oDataRowVersion))
            End If

            ' GetDgunr treffen, falls notwendig
            If oGravpack.boreholeno <> "" Then
                ' Same rule as in CasingRead: an unset or empty borehole number is never passed to
                ' GetDGUNr.
                oGravpack.boreholeno = Utilities.Strings.GetDGUNr(oGravpack.boreholeno)
            End If

            ' Only reached when every lookup and conversion succeeded.
            Return oGravpack

        Catch ex As Exception

            ' A failure anywhere in the conversion discards the whole gravel pack object, without
            ' logging.
            Return Nothing

        End Try

    End Function ' GravpackRead

    ''' <summary>
    ''' Builds a grout object with the same column, version and error rules as the functions above.
    ''' Its columns are the borehole links, the grout identifiers, the depth interval, the material
    ''' and the insert and update stamps.
    ''' </summary>
    Function GroutRead(ByVal DataRow As DataRow) As PCJupiterXLProd.grout

        Dim oGrout As New PCJupiterXLProd.grout

        Dim oDataRowVersion As DataRowVersion

        Try

            ' Deleted rows are read through their Original version, because their Current version
            ' is gone.
            If DataRow.RowState = DataRowState.Deleted Then
                oDataRowVersion = DataRowVersion.Original
            Else
                oDataRowVersion = DataRowVersion.Current
            End If

            If DataTable.Columns.Contains("GUID_BOREHOLE") Then If Not IsDBNull(DataRow.Item("GUID_BOREHOLE", oDataRowVersion)) Then oGrout.guidBorehole = DataRow("GUID_BOREHOLE", oDataRowVersion).ToString()
            If DataTable.Columns.Contains("BOREHOLEID") Then
                If Not IsDBNull(DataRow.Item("BOREHOLEID", oDataRowVersion)) Then
                    oGrout.boreholeid = CLng(DataRow("BOREHOLEID", oDataRowVersion))
                    oGrout.boreholeidSpecified = True
                End If
            End If

            If DataTable.Columns.Contains("BOREHOLENO") Then If Not IsDBNull(DataRow.Item("BOREHOLENO", oDataRowVersion)) Then oGrout.boreholeno = DataRow("BOREHOLENO", oDataRowVersion)
            If DataTable.Columns.Contains("GUID") Then If Not IsDBNull(DataRow.Item("GUID", oDataRowVersion)) Then oGrout.guid = DataRow("GUID", oDataRowVersion).ToString()
            If DataTable.Columns.Contains("GROUTID") Then
                If Not IsDBNull(DataRow.Item("GROUTID", oDataRowVersion)) Then
                    oGrout.groutid = CLng(DataRow("GROUTID", oDataRowVersion))
                    oGrout.groutidSpecified = True
                End If
            End If

            If DataTable.Columns.Contains("GROUTNO") Then If Not IsDBNull(DataRow.Item("GROUTNO", oDataRowVersion)) Then oGrout.groutno = CLng(DataRow("GROUTNO", oDataRowVersion))
            If DataTable.Columns.Contains("TOP") Then If Not IsDBNull(DataRow.Item("TOP", oDataRowVersion)) Then oGrout.top = CDbl(DataRow("TOP", oDataRowVersion))

            If DataTable.Columns.Contains("BOTTOM") Then
                If Not IsDBNull(DataRow.Item("BOTTOM", oDataRowVersion)) Then
                    ' BOTTOM goes through CDbl, so a numeric column keeps its fraction, and a text
                    ' value is parsed with the current culture.
                    oGrout.bottom = CDbl(DataRow("BOTTOM", oDataRowVersion))
                    oGrout.bottomSpecified = True
                End If
            End If

            If DataTable.Columns.Contains("MATERIAL") Then
                ' MATERIAL is trimmed like the other text columns; a value of only spaces becomes
                ' an empty string.
                If Not IsDBNull(DataRow.Item("MATERIAL", oDataRowVersion)) Then oGrout.material = Trim$(DataRow("MATERIAL", oDataRowVersion))
            End If

            If DataTable.Columns.Contains("INSERTDATE") Then
                If Not IsDBNull(DataRow.Item("INSERTDATE", oDataRowVersion)) Then
                    oGrout.insertdate = CDate(DataRow("INSERTDATE", oDataRowVersion))
                    oGrout.insertdateSpecified = True
                End If
            End If
            If DataTable.Columns.Contains("UPDATEDATE") Then
                If Not IsDBNull(DataRow.Item("UPDATEDATE", oDataRowVersion)) Then
                    ' UPDATEDATE is read separately from INSERTDATE, so a row can carry one
                    ' without the other.
                    oGrout.updatedate = CDate(DataRow("UPDATEDATE", oDataRowVersion))
                    oGrout.updatedateSpecified = True
                End If
            End If

            If DataTable.Columns.Contains("INSERTUSER") Then
                If Not IsDBNull(DataRow.Item("INSERTUSER", oDataRowVersion)) Then oGrout.insertuser = Trim$(DataRow("INSERTUSER", oDataRowVersion))
            End If

            If DataTable.Columns.Contains("UPDATEUSER") Then
                If Not IsDBNull(DataRow.Item("UPDATEUSER", oDataRowVersion)) Then oGrout.updateuser = Trim$(DataRow("UPDATEUSER", oDataRowVersion))
            End If

            ' GetDgunr treffen, falls notwendig
            If oGrout.boreholeno <> "" Then
                ' The borehole number is replaced only when non-empty, as in the other read
                ' functions.
                oGrout.boreholeno = Utilities.Strings.GetDGUNr(oGrout.boreholeno)
            End If

            Return oGrout

        Catch ex As Exception

            ' Any failed lookup or conversion returns Nothing for the whole grout row.
            Return Nothing

        End Try

    End Function ' GroutRead

    ''' <summary>
    ''' Builds an abandgrout object. It reads the same GROUTID and GROUTNO column names as GroutRead
    ''' and adds STRINGNO, so a row from either kind of grout table fills the matching identifiers.
    ''' </summary>
    Function AbandGroutRead(ByVal DataRow As DataRow) As PCJupiterXLProd.abandgrout

        Dim oAbandGrout As New PCJupiterXLProd.abandgrout

        Dim oDataRowVersion As DataRowVersion

        Try

            ' As in the other functions, the row version is chosen once and used for every column
            ' below, so a deleted row is read whole from its Original values.
            If DataRow.RowState = DataRowState.Deleted Then
                oDataRowVersion = DataRowVersion.Original
            Else
                oDataRowVersion = DataRowVersion.Current
            End If

            If DataTable.Columns.Contains("GUID_BOREHOLE") Then If Not IsDBNull(DataRow.Item("GUID_BOREHOLE", oDataRowVersion)) Then oAbandGrout.guidBorehole = DataRow("GUID_BOREHOLE", oDataRowVersion).ToString()
            If DataTable.Columns.Contains("BOREHOLEID") Then
                If Not IsDBNull(DataRow.Item("BOREHOLEID", oDataRowVersion)) Then
                    oAbandGrout.boreholeid = CLng(DataRow("BOREHOLEID", oDataRowVersion))
                    oAbandGrout.boreholeidSpecified = True
                End If
            End If

            If DataTable.Columns.Contains("BOREHOLENO") Then If Not IsDBNull(DataRow.Item("BOREHOLENO", oDataRowVersion)) Then oAbandGrout.boreholeno = DataRow("BOREHOLENO", oDataRowVersion)
            If DataTable.Columns.Contains("GUID") Then If Not IsDBNull(DataRow.Item("GUID", oDataRowVersion)) Then oAbandGrout.guid = DataRow("GUID", oDataRowVersion).ToString()
            If DataTable.Columns.Contains("GROUTID") Then
                If Not IsDBNull(DataRow.Item("GROUTID", oDataRowVersion)) Then
                    oAbandGrout.groutid = CLng(DataRow("GROUTID", oDataRowVersion))
                    oAbandGrout.groutidSpecified = True
                End If
            End If

            If DataTable.Columns.Contains("GROUTNO") Then If Not IsDBNull(DataRow.Item("GROUTNO", oDataRowVersion)) Then oAbandGrout.groutno = CLng(DataRow("GROUTNO", oDataRowVersion))

            If DataTable.Columns.Contains("STRINGNO") Then
                If Not IsDBNull(DataRow.Item("STRINGNO", oDataRowVersion)) Then
                    ' STRINGNO is rounded to a whole number by CLng and flagged as specified, as
                    ' in CasingRead.
                    oAbandGrout.stringno = CLng(DataRow("STRINGNO", oDataRowVersion))
                    oAbandGrout.stringnoSpecified = True
                End If
            End If

            If DataTable.Columns.Contains("TOP") Then
                If Not IsDBNull(DataRow.Item("TOP", oDataRowVersion)) Then
                    ' TOP and BOTTOM are read without checking their order, so a top below the
                    ' bottom passes through unchanged.
                    oAbandGrout.top = CDbl(DataRow("TOP", oDataRowVersion))
                    oAbandGrout.topSpecified = True
                End If
            End If

            If DataTable.Columns.Contains("BOTTOM") Then
                If Not IsDBNull(DataRow.Item("BOTTOM", oDataRowVersion)) Then
                    oAbandGrout.bottom = CDbl(DataRow("BOTTOM", oDataRowVersion))
                    oAbandGrout.bottomSpecified = True
                End If
            End If

            If DataTable.Columns.Contains("MATERIAL") Then
                If Not IsDBNull(DataRow.Item("MATERIAL", oDataRowVersion)) Then oAbandGrout.material = Trim$(DataRow("MATERIAL", oDataRowVersion))
            End If

            If DataTable.Columns.Contains("INSERTDATE") Then
                If Not IsDBNull(DataRow.Item("INSERTDATE", oDataRowVersion)) Then
                    ' A date stored as text must parse under the current culture, or the whole row
                    ' returns Nothing.
                    oAbandGrout.insertdate = CDate(DataRow("INSERTDATE", oDataRowVersion))
                    oAbandGrout.insertdateSpecified = True
                End If
            End If
            If DataTable.Columns.Contains("UPDATEDATE") Then
                If Not IsDBNull(DataRow.Item("UPDATEDATE", oDataRowVersion)) Then
                    oAbandGrout.updatedate = CDate(DataRow("UPDATEDATE", oDataRowVersion))
                    oAbandGrout.updatedateSpecified = True
                End If
            End If

            If DataTable.Columns.Contains("INSERTUSER") Then
                ' The user columns are trimmed, so padded values from fixed-width columns compare
                ' cleanly once stored.
                If Not IsDBNull(DataRow.Item("INSERTUSER", oDataRowVersion)) Then oAbandGrout.insertuser = Trim$(DataRow("INSERTUSER", oDataRowVersion))
            End If

            If DataTable.Columns.Contains("UPDATEUSER") Then
                If Not IsDBNull(DataRow.Item("UPDATEUSER", oDataRowVersion)) Then oAbandGrout.updateuser = Trim$(DataRow("UPDATEUSER", oDataRowVersion))
            End If

            ' GetDgunr treffen, falls notwendig
            If oAbandGrout.boreholeno <> "" Then
                ' Applied after all columns are read, so GetDGUNr sees the untrimmed value exactly
                ' as it came from BOREHOLENO.
                oAbandGrout.boreholeno = Utilities.Strings.GetDGUNr(oAbandGrout.boreholeno)
            End If

            ' Reached only when no column lookup or conversion failed.
            Return oAbandGrout

        Catch ex As Exception

            ' As in the other read functions, callers must treat Nothing as a row that could not
            ' be converted.
            Return Nothing

        End Try

    End Function ' AbandGroutRead

End Class
