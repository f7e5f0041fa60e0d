' Converts ADO.NET DataRows from four Jupiter tables into typed record objects (climstra, biostra,
' deposenv, discharg), with one reader per record type that builds and returns a new instance.
' Every reader takes the same path. It picks the row version (Original for deleted rows, Current
' otherwise) and copies each column that exists and is not DBNull into the matching field. It sets
' the companion Specified flag for some value-type fields, then passes a non-empty borehole number
' through Utilities.Strings.GetDGUNr. Absent columns and nulls leave a field at its default, so a
' table holding only some of the columns still yields a record. Any exception during conversion
' discards the whole record and the reader returns Nothing, so callers must test the result.
Option Compare Text
Imports Utilities
Imports DBUtilities.PCJupiterXLProd

Partial Public Class dbJupiter3

#Region " Tables "

    ' Reads the DataRow into the class
    Public Function ClimstraRead(ByVal DataRow As DataRow) As climstra

        ' Decided once, before any column is read, so every value copied below comes from the same
        ' version of the row.
        Dim CurrentVersion As DataRowVersion
        ' Filled field by field; any field whose column is absent or null keeps its type default
        ' (Nothing for strings, 0 for numbers, the DateTime default for dates) with its Specified
        ' flag left False.
        Dim recclimstra As New climstra

        Try
            ' Reading the Current values of a deleted row throws DeletedRowInaccessibleException,
            ' so a deleted row is read from its Original version instead; the returned record then
            ' shows the values the row had before it was deleted.
            If DataRow.RowState = DataRowState.Deleted Then
                CurrentVersion = DataRowVersion.Original
            Else
                CurrentVersion = DataRowVersion.Current
            End If

            ' Column presence here is tested on the class's DataTable member rather than on
            ' DataRow.Table as in the other readers; if that table lists a column the row's own
            ' table lacks, the indexer throws and the call returns Nothing. GUID columns are
            ' turned into text with ToString, so a Guid-typed column gives its standard hyphenated
            ' form.
            If DataTable.Columns.Contains("GUID_BOREHOLE") Then
                If Not IsDBNull(DataRow("GUID_BOREHOLE", CurrentVersion)) Then
                    recclimstra.guidBorehole = DataRow("GUID_BOREHOLE", CurrentVersion).ToString()
                End If
            End If
            ' CType widens Integer or Decimal column values to Long and parses numeric strings; a
            ' value that cannot convert throws and drops the whole record. The Specified flag is
            ' raised only when a value was actually read, so a consumer that honours these flags
            ' can tell a stored 0 from a missing one.
            If DataTable.Columns.Contains("BOREHOLEID") Then
                If Not IsDBNull(DataRow("BOREHOLEID", CurrentVersion)) Then
                    recclimstra.boreholeid = CType(DataRow("BOREHOLEID", CurrentVersion), Long)
                    recclimstra.boreholeidSpecified = True
                End If
            End If
            ' Copied as stored, without Trim; the borehole number is normalised as a whole after
            ' all columns are read.
            If DataTable.Columns.Contains("BOREHOLENO") Then
                If Not IsDBNull(DataRow("BOREHOLENO", CurrentVersion)) Then
                    recclimstra.boreholeno = CType(DataRow("BOREHOLENO", CurrentVersion), String)
                End If
            End If
            If DataTable.Columns.Contains("GUID") Then
                If Not IsDBNull(DataRow("GUID", CurrentVersion)) Then
                    recclimstra.guid = DataRow("GUID", CurrentVersion).ToString()
                End If
            End If
            If DataTable.Columns.Contains("LAYERID") Then
                If Not IsDBNull(DataRow("LAYERID", CurrentVersion)) Then
                    recclimstra.layerid = CType(DataRow("LAYERID", CurrentVersion), Long)
                    recclimstra.layeridSpecified = True
                End If
            End If
            ' LAYERNO and TOP are assigned here without a companion Specified flag, while BOTTOM
            ' sets one; BiostraRead sets flags for all three.
            If DataTable.Columns.Contains("LAYERNO") Then
                If Not IsDBNull(DataRow("LAYERNO", CurrentVersion)) Then
                    recclimstra.layerno = CType(DataRow("LAYERNO", CurrentVersion), Long)
                End If
            End If
            If DataTable.Columns.Contains("TOP") Then
                If Not IsDBNull(DataRow("TOP", CurrentVersion)) Then
                    recclimstra.top = CType(DataRow("TOP", CurrentVersion), Double)
                End If
            End If
            If DataTable.Columns.Contains("BOTTOM") Then
                If Not IsDBNull(DataRow("BOTTOM", CurrentVersion)) Then
                    recclimstra.bottom = CType(DataRow("BOTTOM", CurrentVersion), Double)
                    recclimstra.bottomSpecified = True
                End If
            End If
            ' Code-like text is trimmed after CStr to strip padding from fixed-width storage; a
            ' stored "  ABC " becomes "ABC". A null leaves the field as Nothing rather than an
            ' empty string.
            If DataTable.Columns.Contains("CLIMASTRA1") Then
                If Not IsDBNull(DataRow("CLIMASTRA1", CurrentVersion)) Then
                    recclimstra.climastra1 = Trim(CStr(DataRow("CLIMASTRA1", CurrentVersion)))
                End If
            End If
            If DataTable.Columns.Contains("CLIMASTRA2") Then
                If Not IsDBNull(DataRow("CLIMASTRA2", CurrentVersion)) Then
                    recclimstra.climastra2 = Trim(CStr(DataRow("CLIMASTRA2", CurrentVersion)))
                End If
            End If
            If DataTable.Columns.Contains("RELIABILIT") Then
                If Not IsDBNull(DataRow("RELIABILIT", CurrentVersion)) Then
                    recclimstra.reliabilit = Trim(CStr(DataRow("RELIABILIT", CurrentVersion)))
                End If
            End If
            ' Audit dates are cast directly to DateTime and get Specified flags; a value that is
            ' not a date throws and the reader returns Nothing.
            If DataTable.Columns.Contains("INSERTDATE") Then
                If Not IsDBNull(DataRow("INSERTDATE", CurrentVersion)) Then
                    recclimstra.insertdate = CType(DataRow("INSERTDATE", CurrentVersion), DateTime)
                    recclimstra.insertdateSpecified = True
                End If
            End If
            If DataTable.Columns.Contains("UPDATEDATE") Then
                If Not IsDBNull(DataRow("UPDATEDATE", CurrentVersion)) Then
                    recclimstra.updatedate = CType(DataRow("UPDATEDATE", CurrentVersion), DateTime)
                    recclimstra.updatedateSpecified = True
                End If
            End If
            ' User names are trimmed strings, so they need no Specified flag; Nothing already
            ' marks them as absent.
            If DataTable.Columns.Contains("INSERTUSER") Then
                If Not IsDBNull(DataRow("INSERTUSER", CurrentVersion)) Then
                    recclimstra.insertuser = Trim(CStr(DataRow("INSERTUSER", CurrentVersion)))
                End If
            End If
            If DataTable.Columns.Contains("UPDATEUSER") Then
                If Not IsDBNull(DataRow("UPDATEUSER", CurrentVersion)) Then
                    recclimstra.updateuser = Trim(CStr(DataRow("UPDATEUSER", CurrentVersion)))
                End If
            End If

            ' In VB string comparison Nothing equals "", so a missing or null borehole number
            ' skips GetDGUNr and stays Nothing; only non-empty values are passed to the
            ' normaliser.
            If recclimstra.boreholeno <> "" Then
                recclimstra.boreholeno = Utilities.Strings.GetDGUNr(recclimstra.boreholeno)
            End If

            Return recclimstra

        Catch ex As Exception
            ' A failure in any single column, whether a cast, a missing column or a version error,
            ' throws away the partly filled record; the caller gets Nothing and no indication of
            ' which column failed.
            Return Nothing

        End Try

    End Function


    ' Reads the DataRow into the class
    Public Function BiostraRead(ByVal DataRow As DataRow) As biostra

        ' The row's own table is taken once, so each Contains test below checks the columns
        ' actually present in the row being read.
        Dim rowTable As DataTable = DataRow.Table
        Dim CurrentVersion As DataRowVersion
        Dim recbiostra As New biostra

        Try
            ' Same version rule as in ClimstraRead; a deleted row exposes only its Original
            ' values.
            If DataRow.RowState = DataRowState.Deleted Then
                CurrentVersion = DataRowVersion.Original
            Else
                CurrentVersion = DataRowVersion.Current
            End If

            If rowTable.Columns.Contains("GUID_BOREHOLE") Then
                If Not IsDBNull(DataRow("GUID_BOREHOLE", CurrentVersion)) Then
                    recbiostra.guidBorehole = DataRow("GUID_BOREHOLE", CurrentVersion).ToString()
                End If
            End If
            ' The ID is converted to Long and flagged as present only when the column exists and
            ' holds a value.
            If rowTable.Columns.Contains("BOREHOLEID") Then
                If Not IsDBNull(DataRow("BOREHOLEID", CurrentVersion)) Then
                    recbiostra.boreholeid = CType(DataRow("BOREHOLEID", CurrentVersion), Long)
                    recbiostra.boreholeidSpecified = True
                End If
            End If
            If rowTable.Columns.Contains("BOREHOLENO") Then
                If Not IsDBNull(DataRow("BOREHOLENO", CurrentVersion)) Then
                    recbiostra.boreholeno = CType(DataRow("BOREHOLENO", CurrentVersion), String)
                End If
            End If
            If rowTable.Columns.Contains("GUID") Then
                If Not IsDBNull(DataRow("GUID", CurrentVersion)) Then
                    recbiostra.guid = DataRow("GUID", CurrentVersion).ToString()
                End If
            End If
            If rowTable.Columns.Contains("LAYERID") Then
                If Not IsDBNull(DataRow("LAYERID", CurrentVersion)) Then
                    recbiostra.layerid = CType(DataRow("LAYERID", CurrentVersion), Long)
                    recbiostra.layeridSpecified = True
                End If
            End If
            ' Unlike the climstra and deposenv readers, LAYERNO and TOP set their Specified flags
            ' here. For example, a row with TOP 2.5 and a null BOTTOM gives top=2.5 with
            ' topSpecified True and bottomSpecified False.
            If rowTable.Columns.Contains("LAYERNO") Then
                If Not IsDBNull(DataRow("LAYERNO", CurrentVersion)) Then
                    recbiostra.layerno = CType(DataRow("LAYERNO", CurrentVersion), Long)
                    recbiostra.layernoSpecified = True
                End If
            End If
            If rowTable.Columns.Contains("TOP") Then
                If Not IsDBNull(DataRow("TOP", CurrentVersion)) Then
                    recbiostra.top = CType(DataRow("TOP", CurrentVersion), Double)
                    recbiostra.topSpecified = True
                End If
            End If
            If rowTable.Columns.Contains("BOTTOM") Then
                If Not IsDBNull(DataRow("BOTTOM", CurrentVersion)) Then
                    recbiostra.bottom = CType(DataRow("BOTTOM", CurrentVersion), Double)
                    recbiostra.bottomSpecified = True
                End If
            End If
            ' BIOSTRA1 and BIOSTRA2 are read independently, so either may be set while the other
            ' stays Nothing.
            If rowTable.Columns.Contains("BIOSTRA1") Then
                If Not IsDBNull(DataRow("BIOSTRA1", CurrentVersion)) Then
                    recbiostra.biostra1 = Trim(CStr(DataRow("BIOSTRA1", CurrentVersion)))
                End If
            End If
            If rowTable.Columns.Contains("BIOSTRA2") Then
                If Not IsDBNull(DataRow("BIOSTRA2", CurrentVersion)) Then
                    recbiostra.biostra2 = Trim(CStr(DataRow("BIOSTRA2", CurrentVersion)))
                End If
            End If
            If rowTable.Columns.Contains("RELIABILIT") Then
                If Not IsDBNull(DataRow("RELIABILIT", CurrentVersion)) Then
                    recbiostra.reliabilit = Trim(CStr(DataRow("RELIABILIT", CurrentVersion)))
                End If
            End If
            ' As in the other readers, the two dates carry Specified flags and the two user names
            ' are trimmed strings.
            If rowTable.Columns.Contains("INSERTDATE") Then
                If Not IsDBNull(DataRow("INSERTDATE", CurrentVersion)) Then
                    recbiostra.insertdate = CType(DataRow("INSERTDATE", CurrentVersion), DateTime)
                    recbiostra.insertdateSpecified = True
                End If
            End If
            If rowTable.Columns.Contains("UPDATEDATE") Then
                If Not IsDBNull(DataRow("UPDATEDATE", CurrentVersion)) Then
                    recbiostra.updatedate = CType(DataRow("UPDATEDATE", CurrentVersion), DateTime)
                    recbiostra.updatedateSpecified = True
                End If
            End If
            If rowTable.Columns.Contains("INSERTUSER") Then
                If Not IsDBNull(DataRow("INSERTUSER", CurrentVersion)) Then
                    recbiostra.insertuser = Trim(CStr(DataRow("INSERTUSER", CurrentVersion)))
                End If
            End If
            If rowTable.Columns.Contains("UPDATEUSER") Then
                If Not IsDBNull(DataRow("UPDATEUSER", CurrentVersion)) Then
                    recbiostra.updateuser = Trim(CStr(DataRow("UPDATEUSER", CurrentVersion)))
                End If
            End If

            ' Runs only after all columns are copied, so the normaliser sees the untrimmed
            ' BOREHOLENO value as it was stored.
            If recbiostra.boreholeno <> "" Then
                recbiostra.boreholeno = Utilities.Strings.GetDGUNr(recbiostra.boreholeno)
            End If

            Return recbiostra

        Catch ex As Exception
            ' Returns Nothing on any exception, discarding every field already copied.
            Return Nothing

        End Try

    End Function


    ' Reads the DataRow into the class
    Public Function DeposenvRead(ByVal DataRow As DataRow) As deposenv

        ' The row's own table is taken once, so missing columns are skipped instead of raising
        ' errors.
        Dim rowTable As DataTable = DataRow.Table
        Dim CurrentVersion As DataRowVersion
        Dim recdeposenv As New deposenv

        Try
            ' A deleted row is read from its Original version, because its Current values cannot
            ' be read.
            If DataRow.RowState = DataRowState.Deleted Then
                CurrentVersion = DataRowVersion.Original
            Else
                CurrentVersion = DataRowVersion.Current
            End If

            If rowTable.Columns.Contains("GUID_BOREHOLE") Then
                If Not IsDBNull(DataRow("GUID_BOREHOLE", CurrentVersion)) Then
                    recdeposenv.guidBorehole = DataRow("GUID_BOREHOLE", CurrentVersion).ToString()
                End If
            End If
            ' BOREHOLEID and LAYERID are converted to Long and flagged as present only when the
            ' column holds a value.
            If rowTable.Columns.Contains("BOREHOLEID") Then
                If Not IsDBNull(DataRow("BOREHOLEID", CurrentVersion)) Then
                    recdeposenv.boreholeid = CType(DataRow("BOREHOLEID", CurrentVersion), Long)
                    recdeposenv.boreholeidSpecified = True
                End If
            End If
            If rowTable.Columns.Contains("BOREHOLENO") Then
                If Not IsDBNull(DataRow("BOREHOLENO", CurrentVersion)) Then
                    recdeposenv.boreholeno = CType(DataRow("BOREHOLENO", CurrentVersion), String)
                End If
            End If
            If rowTable.Columns.Contains("GUID") Then
                If Not IsDBNull(DataRow("GUID", CurrentVersion)) Then
                    recdeposenv.guid = DataRow("GUID", CurrentVersion).ToString()
                End If
            End If
            If rowTable.Columns.Contains("LAYERID") Then
                If Not IsDBNull(DataRow("LAYERID", CurrentVersion)) Then
                    recdeposenv.layerid = CType(DataRow("LAYERID", CurrentVersion), Long)
                    recdeposenv.layeridSpecified = True
                End If
            End If
            ' As in ClimstraRead, LAYERNO and TOP get no Specified flag here and only BOTTOM does.
            If rowTable.Columns.Contains("LAYERNO") Then
                If Not IsDBNull(DataRow("LAYERNO", CurrentVersion)) Then
                    recdeposenv.layerno = CType(DataRow("LAYERNO", CurrentVersion), Long)
                End If
            End If
            If rowTable.Columns.Contains("TOP") Then
                If Not IsDBNull(DataRow("TOP", CurrentVersion)) Then
                    recdeposenv.top = CType(DataRow("TOP", CurrentVersion), Double)
                End If
            End If
            If rowTable.Columns.Contains("BOTTOM") Then
                If Not IsDBNull(DataRow("BOTTOM", CurrentVersion)) Then
                    recdeposenv.bottom = CType(DataRow("BOTTOM", CurrentVersion), Double)
                    recdeposenv.bottomSpecified = True
                End If
            End If
            ' The three facies columns are independent trimmed codes; any mix of them may be null,
            ' and each null leaves its own field as Nothing.
            If rowTable.Columns.Contains("MAINFACIE1") Then
                If Not IsDBNull(DataRow("MAINFACIE1", CurrentVersion)) Then
                    recdeposenv.mainfacie1 = Trim(CStr(DataRow("MAINFACIE1", CurrentVersion)))
                End If
            End If
            If rowTable.Columns.Contains("MAINFACIE2") Then
                If Not IsDBNull(DataRow("MAINFACIE2", CurrentVersion)) Then
                    recdeposenv.mainfacie2 = Trim(CStr(DataRow("MAINFACIE2", CurrentVersion)))
                End If
            End If
            If rowTable.Columns.Contains("SUBFACIES") Then
                If Not IsDBNull(DataRow("SUBFACIES", CurrentVersion)) Then
                    recdeposenv.subfacies = Trim(CStr(DataRow("SUBFACIES", CurrentVersion)))
                End If
            End If
            If rowTable.Columns.Contains("RELIABILIT") Then
                If Not IsDBNull(DataRow("RELIABILIT", CurrentVersion)) Then
                    recdeposenv.reliabilit = Trim(CStr(DataRow("RELIABILIT", CurrentVersion)))
                End If
            End If
            ' Audit dates get Specified flags, and the user names that follow are trimmed.
            If rowTable.Columns.Contains("INSERTDATE") Then
                If Not IsDBNull(DataRow("INSERTDATE", CurrentVersion)) Then
                    recdeposenv.insertdate = CType(DataRow("INSERTDATE", CurrentVersion), DateTime)
                    recdeposenv.insertdateSpecified = True
                End If
            End If
            If rowTable.Columns.Contains("UPDATEDATE") Then
                If Not IsDBNull(DataRow("UPDATEDATE", CurrentVersion)) Then
                    recdeposenv.updatedate = CType(DataRow("UPDATEDATE", CurrentVersion), DateTime)
                    recdeposenv.updatedateSpecified = True
                End If
            End If
            If rowTable.Columns.Contains("INSERTUSER") Then
                If Not IsDBNull(DataRow("INSERTUSER", CurrentVersion)) Then
                    recdeposenv.insertuser = Trim(CStr(DataRow("INSERTUSER", CurrentVersion)))
                End If
            End If
            If rowTable.Columns.Contains("UPDATEUSER") Then
                If Not IsDBNull(DataRow("UPDATEUSER", CurrentVersion)) Then
                    recdeposenv.updateuser = Trim(CStr(DataRow("UPDATEUSER", CurrentVersion)))
                End If
            End If

            ' A null or missing borehole number compares equal to "" and skips normalisation.
            If recdeposenv.boreholeno <> "" Then
                recdeposenv.boreholeno = Utilities.Strings.GetDGUNr(recdeposenv.boreholeno)
            End If

            Return recdeposenv

        Catch ex As Exception
            ' Any conversion or lookup error yields Nothing rather than a partly filled deposenv.
            Return Nothing

        End Try

    End Function


    ' Reads the DataRow into the class
    Public Function DischargRead(ByVal DataRow As DataRow) As discharg

        ' The row's own table is taken once for the column tests, as in the biostra and deposenv
        ' readers.
        Dim rowTable As DataTable = DataRow.Table
        Dim CurrentVersion As DataRowVersion
        Dim recdischarg As New discharg

        Try
            ' The Original version is used for deleted rows, because reading their Current values
            ' throws.
            If DataRow.RowState = DataRowState.Deleted Then
                CurrentVersion = DataRowVersion.Original
            Else
                CurrentVersion = DataRowVersion.Current
            End If

            ' This record is identified by the pumping columns (GUID_PUMPING, PUMPINGID,
            ' PUMPINGNO) plus BOREHOLENO; no BOREHOLEID or layer column is read. ToString without
            ' parentheses is the same call as in the other readers.
            If rowTable.Columns.Contains("GUID_PUMPING") Then
                If Not IsDBNull(DataRow("GUID_PUMPING", CurrentVersion)) Then
                    recdischarg.guidPumping = DataRow("GUID_PUMPING", CurrentVersion).ToString
                End If
            End If
            If rowTable.Columns.Contains("BOREHOLENO") Then
                If Not IsDBNull(DataRow("BOREHOLENO", CurrentVersion)) Then
                    recdischarg.boreholeno = CType(DataRow("BOREHOLENO", CurrentVersion), String)
                End If
            End If
            If rowTable.Columns.Contains("PUMPINGID") Then
                If Not IsDBNull(DataRow("PUMPINGID", CurrentVersion)) Then
                    recdischarg.pumpingid = CType(DataRow("PUMPINGID", CurrentVersion), Long)
                    recdischarg.pumpingidSpecified = True
                End If
            End If
            If rowTable.Columns.Contains("PUMPINGNO") Then
                If Not IsDBNull(DataRow("PUMPINGNO", CurrentVersion)) Then
                    recdischarg.pumpingno = CType(DataRow("PUMPINGNO", CurrentVersion), Long)
                    recdischarg.pumpingnoSpecified = True
                End If
            End If
            If rowTable.Columns.Contains("GUID") Then
                If Not IsDBNull(DataRow("GUID", CurrentVersion)) Then
                    recdischarg.guid = DataRow("GUID", CurrentVersion).ToString
                End If
            End If
            ' DISCHARGID is flagged when present, but DISCHARGNO and DISCHARGE below are assigned
            ' without a Specified flag.
            If rowTable.Columns.Contains("DISCHARGID") Then
                If Not IsDBNull(DataRow("DISCHARGID", CurrentVersion)) Then
                    recdischarg.dischargid = CType(DataRow("DISCHARGID", CurrentVersion), Long)
                    recdischarg.dischargidSpecified = True
                End If
            End If
            If rowTable.Columns.Contains("DISCHARGNO") Then
                If Not IsDBNull(DataRow("DISCHARGNO", CurrentVersion)) Then
                    recdischarg.dischargno = CType(DataRow("DISCHARGNO", CurrentVersion), Long)
                End If
            End If
            If rowTable.Columns.Contains("DISCHARGE") Then
                If Not IsDBNull(DataRow("DISCHARGE", CurrentVersion)) Then
                    recdischarg.discharge = CType(DataRow("DISCHARGE", CurrentVersion), Double)
                End If
            End If
            ' Measured quantities go through CType to Double, so Decimal or Single column values
            ' widen. A null leaves 0 with the flag False, so a consumer that honours the flags can
            ' tell a missing drawdown from a measured zero.
            If rowTable.Columns.Contains("DRAWDOWN") Then
                If Not IsDBNull(DataRow("DRAWDOWN", CurrentVersion)) Then
                    recdischarg.drawdown = CType(DataRow("DRAWDOWN", CurrentVersion), Double)
                    recdischarg.drawdownSpecified = True
                End If
            End If
            If rowTable.Columns.Contains("DURATION") Then
                If Not IsDBNull(DataRow("DURATION", CurrentVersion)) Then
                    recdischarg.duration = CType(DataRow("DURATION", CurrentVersion), Double)
                    recdischarg.durationSpecified = True
                End If
            End If
            ' CONDUCTIVI and FLOW follow the same pattern as DRAWDOWN and DURATION: the value and
            ' its flag are set together only when a value was stored.
            If rowTable.Columns.Contains("CONDUCTIVI") Then
                If Not IsDBNull(DataRow("CONDUCTIVI", CurrentVersion)) Then
                    recdischarg.conductivi = CType(DataRow("CONDUCTIVI", CurrentVersion), Double)
                    recdischarg.conductiviSpecified = True
                End If
            End If
            If rowTable.Columns.Contains("FLOW") Then
                If Not IsDBNull(DataRow("FLOW", CurrentVersion)) Then
                    recdischarg.flow = CType(DataRow("FLOW", CurrentVersion), Double)
                    recdischarg.flowSpecified = True
                End If
            End If
            ' The insert and update dates get their flags; the two user columns after them are
            ' trimmed text.
            If rowTable.Columns.Contains("INSERTDATE") Then
                If Not IsDBNull(DataRow("INSERTDATE", CurrentVersion)) Then
                    recdischarg.insertdate = CType(DataRow("INSERTDATE", CurrentVersion), DateTime)
                    recdischarg.insertdateSpecified = True
                End If
            End If
            If rowTable.Columns.Contains("UPDATEDATE") Then
                If Not IsDBNull(DataRow("UPDATEDATE", CurrentVersion)) Then
                    recdischarg.updatedate = CType(DataRow("UPDATEDATE", CurrentVersion), DateTime)
                    recdischarg.updatedateSpecified = True
                End If
            End If
            If rowTable.Columns.Contains("INSERTUSER") Then
                If Not IsDBNull(DataRow("INSERTUSER", CurrentVersion)) Then
                    recdischarg.insertuser = Trim(CStr(DataRow("INSERTUSER", CurrentVersion)))
                End If
            End If
            If rowTable.Columns.Contains("UPDATEUSER") Then
                If Not IsDBNull(DataRow("UPDATEUSER", CurrentVersion)) Then
                    recdischarg.updateuser = Trim(CStr(DataRow("UPDATEUSER", CurrentVersion)))
                End If
            End If

            ' The borehole number is normalised only when non-empty, because a null BOREHOLENO
            ' leaves Nothing, which compares equal to "".
            If recdischarg.boreholeno <> "" Then
                recdischarg.boreholeno = Utilities.Strings.GetDGUNr(recdischarg.boreholeno)
            End If

            Return recdischarg

        Catch ex As Exception
            ' On any exception the reader returns Nothing, so one bad value discards the whole
            ' discharge record.
            Return Nothing

        End Try

    End Function


#End Region

End Class
