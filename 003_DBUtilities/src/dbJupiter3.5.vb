' Turns one row of a borehole data table into a borehole object, the type from the imported
' PCJupiterXLProd namespace, by copying each known column into the matching property. BoreholeRead
' first picks which version of the row to read, then walks a fixed list of column names. A column
' is copied only when the DataTable member of this partial class has it and the row's value is not
' DBNull, so a row from a narrower query yields a borehole whose other properties stay at their
' defaults. Most value-type properties get their companion Specified flag set in the same step.
' After the copy the borehole number goes through Utilities.Strings.GetDGUNr, and any exception
' anywhere makes the method return Nothing rather than a partly filled object. Option Compare Text
' makes string comparisons in this file, such as the final empty-number test, case-insensitive.
Option Compare Text

Imports System.ServiceModel
Imports DBUtilities.PCJupiterXLProd

Partial Public Class dbJupiter3

    ''' <summary>
    ''' Callers must pass a row whose columns match the class's DataTable member, because every
    ''' presence test below asks DataTable, not DataRow.Table. If a name is found there but the
    ''' row's own table lacks that column, the row indexer throws and the Catch returns Nothing.
    ''' Each call builds a new borehole, or returns Nothing on any failure.
    ''' </summary>
    Public Function BoreholeRead(ByVal DataRow As DataRow) As borehole

        ' The object is built here and handed back only after every column has been read, so the
        ' caller never receives a half-filled borehole; on an exception it gets Nothing instead.
        Dim myBorehole As New borehole
        ' The version is chosen once and used for every column read, so all values in the returned
        ' borehole come from the same version of the row.
        Dim RowVersion As DataRowVersion

        ' The Try covers every read, so the first column that fails to convert stops the whole
        ' copy.
        Try

            ' A Deleted row no longer has a Current version, and reading it that way throws
            ' DeletedRowInaccessibleException. Its Original version still holds the values as they
            ' were loaded or last accepted, which lets a deleted borehole be read at all.
            If DataRow.RowState = DataRowState.Deleted Then
                RowVersion = DataRowVersion.Original
            Else
                ' Added, Modified and Unchanged rows are read through their Current values, so
                ' edits not yet accepted are included in the result.
                RowVersion = DataRowVersion.Current
            End If

            ' Every column follows the same two-step guard: skip it if DataTable has no such
            ' column, skip it if the value is DBNull. Either way the property keeps its default.
            ' The GUID is copied through ToString without Trim, so a Guid-typed column and a text
            ' column both end up as text.
            If DataTable.Columns.Contains("GUID") Then
                If Not IsDBNull(DataRow("GUID", RowVersion)) Then
                    myBorehole.guid = DataRow("GUID", RowVersion).ToString
                End If
            End If
            ' CType to Long converts whatever numeric type the provider returned. A value with a
            ' fraction is rounded to the nearest integer, with halves going to the even neighbour,
            ' so 7.5 becomes 8 and 6.5 becomes 6. The Specified flag is set next to the value
            ' because a Long at 0 cannot otherwise be told apart from one never read;
            ' XmlSerializer's Specified convention leaves the element out while the flag is False.
            If DataTable.Columns.Contains("BOREHOLEID") Then
                If Not IsDBNull(DataRow("BOREHOLEID", RowVersion)) Then
                    myBorehole.boreholeid = CType(DataRow("BOREHOLEID", RowVersion), Long)
                    myBorehole.boreholeidSpecified = True
                End If
            End If
            ' The number is copied without Trim. After all columns are read it goes through
            ' Utilities.Strings.GetDGUNr, but only when it is not empty. Under Option Compare Text
            ' a Nothing string compares equal to "", so when this column is missing or DBNull the
            ' property stays Nothing and the conversion is skipped rather than called with
            ' Nothing.
            If DataTable.Columns.Contains("BOREHOLENO") Then
                If Not IsDBNull(DataRow("BOREHOLENO", RowVersion)) Then
                    myBorehole.boreholeno = CStr(DataRow("BOREHOLENO", RowVersion))
                End If
            End If
            ' Text columns are trimmed at both ends, so a padded value such as "  AB  " is stored
            ' as "AB". A value made only of spaces becomes an empty string, not Nothing.
            If DataTable.Columns.Contains("NAMINGSYS") Then
                If Not IsDBNull(DataRow("NAMINGSYS", RowVersion)) Then
                    myBorehole.namingsys = Trim(CStr(DataRow("NAMINGSYS", RowVersion)))
                End If
            End If
            If DataTable.Columns.Contains("PURPOSE") Then
                If Not IsDBNull(DataRow("PURPOSE", RowVersion)) Then
                    myBorehole.purpose = Trim(CStr(DataRow("PURPOSE", RowVersion)))
                End If
            End If
            ' Like the other trimmed text fields, CStr here expects a value that converts to
            ' String; a non-text type is converted by CStr before trimming.
            If DataTable.Columns.Contains("USE") Then
                If Not IsDBNull(DataRow("USE", RowVersion)) Then
                    myBorehole.use = Trim(CStr(DataRow("USE", RowVersion)))
                End If
            End If
            If DataTable.Columns.Contains("STATUS") Then
                If Not IsDBNull(DataRow("STATUS", RowVersion)) Then
                    myBorehole.status = Trim(CStr(DataRow("STATUS", RowVersion)))
                End If
            End If
            ' CType to Double widens integer and Decimal values. A Decimal such as 12.35 becomes
            ' the nearest Double, which may differ from it in the last binary digits.
            If DataTable.Columns.Contains("DRILLDEPTH") Then
                If Not IsDBNull(DataRow("DRILLDEPTH", RowVersion)) Then
                    myBorehole.drilldepth = CType(DataRow("DRILLDEPTH", RowVersion), Double)
                End If
            End If
            ' Elevation, the control-point elevation and the precision and height fields below all
            ' pair the value with its Specified flag, so an elevation of 0 counts as a real
            ' reading, distinct from no reading.
            If DataTable.Columns.Contains("ELEVATION") Then
                If Not IsDBNull(DataRow("ELEVATION", RowVersion)) Then
                    myBorehole.elevation = CType(DataRow("ELEVATION", RowVersion), Double)
                    myBorehole.elevationSpecified = True
                End If
            End If
            If DataTable.Columns.Contains("CTRPELEVA") Then
                If Not IsDBNull(DataRow("CTRPELEVA", RowVersion)) Then
                    myBorehole.ctrpeleva = CType(DataRow("CTRPELEVA", RowVersion), Double)
                    myBorehole.ctrpelevaSpecified = True
                End If
            End If
            If DataTable.Columns.Contains("VERTICAREF") Then
                If Not IsDBNull(DataRow("VERTICAREF", RowVersion)) Then
                    myBorehole.verticaref = Trim(CStr(DataRow("VERTICAREF", RowVersion)))
                End If
            End If
            If DataTable.Columns.Contains("CTRPDESCR") Then
                If Not IsDBNull(DataRow("CTRPDESCR", RowVersion)) Then
                    myBorehole.ctrpdescr = Trim(CStr(DataRow("CTRPDESCR", RowVersion)))
                End If
            End If
            If DataTable.Columns.Contains("CTRPPRECIS") Then
                If Not IsDBNull(DataRow("CTRPPRECIS", RowVersion)) Then
                    myBorehole.ctrpprecis = CType(DataRow("CTRPPRECIS", RowVersion), Double)
                    myBorehole.ctrpprecisSpecified = True
                End If
            End If
            If DataTable.Columns.Contains("CTRPZPRECIS") Then
                If Not IsDBNull(DataRow("CTRPZPRECIS", RowVersion)) Then
                    myBorehole.ctrpzprecis = CType(DataRow("CTRPZPRECIS", RowVersion), Double)
                    myBorehole.ctrpzprecisSpecified = True
                End If
            End If
            If DataTable.Columns.Contains("CTRPHEIGHT") Then
                If Not IsDBNull(DataRow("CTRPHEIGHT", RowVersion)) Then
                    myBorehole.ctrpheight = CType(DataRow("CTRPHEIGHT", RowVersion), Double)
                    myBorehole.ctrpheightSpecified = True
                End If
            End If
            If DataTable.Columns.Contains("ELEVAMETHO") Then
                If Not IsDBNull(DataRow("ELEVAMETHO", RowVersion)) Then
                    myBorehole.elevametho = Trim(CStr(DataRow("ELEVAMETHO", RowVersion)))
                End If
            End If
            If DataTable.Columns.Contains("ELEVAQUALI") Then
                If Not IsDBNull(DataRow("ELEVAQUALI", RowVersion)) Then
                    myBorehole.elevaquali = Trim(CStr(DataRow("ELEVAQUALI", RowVersion)))
                End If
            End If
            If DataTable.Columns.Contains("ELEVASOURC") Then
                If Not IsDBNull(DataRow("ELEVASOURC", RowVersion)) Then
                    myBorehole.elevasourc = Trim(CStr(DataRow("ELEVASOURC", RowVersion)))
                End If
            End If
            If DataTable.Columns.Contains("LOCATION") Then
                If Not IsDBNull(DataRow("LOCATION", RowVersion)) Then
                    myBorehole.location = Trim(CStr(DataRow("LOCATION", RowVersion)))
                End If
            End If
            If DataTable.Columns.Contains("COMMENTS") Then
                If Not IsDBNull(DataRow("COMMENTS", RowVersion)) Then
                    myBorehole.comments = Trim(CStr(DataRow("COMMENTS", RowVersion)))
                End If
            End If
            If DataTable.Columns.Contains("VARIOUS") Then
                If Not IsDBNull(DataRow("VARIOUS", RowVersion)) Then
                    myBorehole.various = Trim(CStr(DataRow("VARIOUS", RowVersion)))
                End If
            End If
            ' XUTM and YUTM are read independently of each other, so a row with only one of them
            ' filled gives a borehole with just that coordinate set.
            If DataTable.Columns.Contains("XUTM") Then
                If Not IsDBNull(DataRow("XUTM", RowVersion)) Then
                    myBorehole.xutm = CType(DataRow("XUTM", RowVersion), Double)
                End If
            End If
            If DataTable.Columns.Contains("YUTM") Then
                If Not IsDBNull(DataRow("YUTM", RowVersion)) Then
                    myBorehole.yutm = CType(DataRow("YUTM", RowVersion), Double)
                End If
            End If
            ' The zone goes through Double first and then CInt, which accepts any numeric column
            ' type. 32 stays 32, while a stored 32.5 rounds to the even 32 and 33.5 to 34. A value
            ' beyond Integer range throws OverflowException, and the method then returns Nothing.
            If DataTable.Columns.Contains("UTMZONE") Then
                If Not IsDBNull(DataRow("UTMZONE", RowVersion)) Then
                    myBorehole.utmzone = CInt(CType(DataRow("UTMZONE", RowVersion), Double))
                End If
            End If
            If DataTable.Columns.Contains("DATUM") Then
                If Not IsDBNull(DataRow("DATUM", RowVersion)) Then
                    myBorehole.datum = Trim(CStr(DataRow("DATUM", RowVersion)))
                End If
            End If
            If DataTable.Columns.Contains("MAPSHEET") Then
                If Not IsDBNull(DataRow("MAPSHEET", RowVersion)) Then
                    myBorehole.mapsheet = Trim(CStr(DataRow("MAPSHEET", RowVersion)))
                End If
            End If
            If DataTable.Columns.Contains("MAPDISTX") Then
                If Not IsDBNull(DataRow("MAPDISTX", RowVersion)) Then
                    myBorehole.mapdistx = CType(DataRow("MAPDISTX", RowVersion), Double)
                    myBorehole.mapdistxSpecified = True
                End If
            End If
            If DataTable.Columns.Contains("MAPDISTY") Then
                If Not IsDBNull(DataRow("MAPDISTY", RowVersion)) Then
                    myBorehole.mapdisty = CType(DataRow("MAPDISTY", RowVersion), Double)
                    myBorehole.mapdistySpecified = True
                End If
            End If
            ' The SYS34 pair and zone are filled one by one, so a row may give x without y when
            ' one column is DBNull. Each has its own Specified flag, which tells a consumer
            ' exactly which of the three were present.
            If DataTable.Columns.Contains("SYS34X") Then
                If Not IsDBNull(DataRow("SYS34X", RowVersion)) Then
                    myBorehole.sys34x = CType(DataRow("SYS34X", RowVersion), Double)
                    myBorehole.sys34xSpecified = True
                End If
            End If
            If DataTable.Columns.Contains("SYS34Y") Then
                If Not IsDBNull(DataRow("SYS34Y", RowVersion)) Then
                    myBorehole.sys34y = CType(DataRow("SYS34Y", RowVersion), Double)
                    myBorehole.sys34ySpecified = True
                End If
            End If
            If DataTable.Columns.Contains("SYS34ZONE") Then
                If Not IsDBNull(DataRow("SYS34ZONE", RowVersion)) Then
                    myBorehole.sys34zone = CType(DataRow("SYS34ZONE", RowVersion), Long)
                    myBorehole.sys34zoneSpecified = True
                End If
            End If
            ' Latitude and longitude are read as Doubles straight from the row. This method does
            ' not derive them from the UTM or SYS34 values, nor check them against those values.
            If DataTable.Columns.Contains("LATITUDE") Then
                If Not IsDBNull(DataRow("LATITUDE", RowVersion)) Then
                    myBorehole.latitude = CType(DataRow("LATITUDE", RowVersion), Double)
                    myBorehole.latitudeSpecified = True
                End If
            End If
            If DataTable.Columns.Contains("LONGITUDE") Then
                If Not IsDBNull(DataRow("LONGITUDE", RowVersion)) Then
                    myBorehole.longitude = CType(DataRow("LONGITUDE", RowVersion), Double)
                    myBorehole.longitudeSpecified = True
                End If
            End If
            If DataTable.Columns.Contains("LOCATMETHO") Then
                If Not IsDBNull(DataRow("LOCATMETHO", RowVersion)) Then
                    myBorehole.locatmetho = Trim(CStr(DataRow("LOCATMETHO", RowVersion)))
                End If
            End If
            If DataTable.Columns.Contains("LOCATQUALI") Then
                If Not IsDBNull(DataRow("LOCATQUALI", RowVersion)) Then
                    myBorehole.locatquali = Trim(CStr(DataRow("LOCATQUALI", RowVersion)))
                End If
            End If
            If DataTable.Columns.Contains("LOCATSOURC") Then
                If Not IsDBNull(DataRow("LOCATSOURC", RowVersion)) Then
                    myBorehole.locatsourc = Trim(CStr(DataRow("LOCATSOURC", RowVersion)))
                End If
            End If
            ' If this column holds text, CType parses it as a number, so "0800" becomes 800 and
            ' leading zeros are gone. Text that is not a number throws, which ends the read with
            ' Nothing.
            If DataTable.Columns.Contains("BORHPOSTC") Then
                If Not IsDBNull(DataRow("BORHPOSTC", RowVersion)) Then
                    myBorehole.borhpostc = CType(DataRow("BORHPOSTC", RowVersion), Long)
                    myBorehole.borhpostcSpecified = True
                End If
            End If
            If DataTable.Columns.Contains("BORHTOWNNO") Then
                If Not IsDBNull(DataRow("BORHTOWNNO", RowVersion)) Then
                    myBorehole.borhtownno = CType(DataRow("BORHTOWNNO", RowVersion), Long)
                    myBorehole.borhtownnoSpecified = True
                End If
            End If
            ' The county and town numbers, like the postal codes, are Long values with Specified
            ' flags, so a code of 0 is reported as present.
            If DataTable.Columns.Contains("COUNTYNO") Then
                If Not IsDBNull(DataRow("COUNTYNO", RowVersion)) Then
                    myBorehole.countyno = CType(DataRow("COUNTYNO", RowVersion), Long)
                    myBorehole.countynoSpecified = True
                End If
            End If
            If DataTable.Columns.Contains("MUNICIPAL") Then
                If Not IsDBNull(DataRow("MUNICIPAL", RowVersion)) Then
                    myBorehole.municipal = Trim(CStr(DataRow("MUNICIPAL", RowVersion)))
                End If
            End If
            If DataTable.Columns.Contains("HOUSEOWNAS") Then
                If Not IsDBNull(DataRow("HOUSEOWNAS", RowVersion)) Then
                    myBorehole.houseownas = CType(DataRow("HOUSEOWNAS", RowVersion), Long)
                    myBorehole.houseownasSpecified = True
                End If
            End If
            If DataTable.Columns.Contains("LANDREGNO") Then
                If Not IsDBNull(DataRow("LANDREGNO", RowVersion)) Then
                    myBorehole.landregno = Trim(CStr(DataRow("LANDREGNO", RowVersion)))
                End If
            End If
            If DataTable.Columns.Contains("DRILLER") Then
                If Not IsDBNull(DataRow("DRILLER", RowVersion)) Then
                    myBorehole.driller = Trim(CStr(DataRow("DRILLER", RowVersion)))
                End If
            End If
            If DataTable.Columns.Contains("DRILLLOGNO") Then
                If Not IsDBNull(DataRow("DRILLLOGNO", RowVersion)) Then
                    myBorehole.drilllogno = Trim(CStr(DataRow("DRILLLOGNO", RowVersion)))
                End If
            End If
            If DataTable.Columns.Contains("DRILLBORNO") Then
                If Not IsDBNull(DataRow("DRILLBORNO", RowVersion)) Then
                    myBorehole.drillborno = Trim(CStr(DataRow("DRILLBORNO", RowVersion)))
                End If
            End If
            If DataTable.Columns.Contains("REPORTEDBY") Then
                If Not IsDBNull(DataRow("REPORTEDBY", RowVersion)) Then
                    myBorehole.reportedby = Trim(CStr(DataRow("REPORTEDBY", RowVersion)))
                End If
            End If
            If DataTable.Columns.Contains("CONSULTANT") Then
                If Not IsDBNull(DataRow("CONSULTANT", RowVersion)) Then
                    myBorehole.consultant = Trim(CStr(DataRow("CONSULTANT", RowVersion)))
                End If
            End If
            If DataTable.Columns.Contains("CONSULOGNO") Then
                If Not IsDBNull(DataRow("CONSULOGNO", RowVersion)) Then
                    myBorehole.consulogno = Trim(CStr(DataRow("CONSULOGNO", RowVersion)))
                End If
            End If
            If DataTable.Columns.Contains("CONSUBORNO") Then
                If Not IsDBNull(DataRow("CONSUBORNO", RowVersion)) Then
                    myBorehole.consuborno = Trim(CStr(DataRow("CONSUBORNO", RowVersion)))
                End If
            End If
            If DataTable.Columns.Contains("DRILLEDFOR") Then
                If Not IsDBNull(DataRow("DRILLEDFOR", RowVersion)) Then
                    myBorehole.drilledfor = Trim(CStr(DataRow("DRILLEDFOR", RowVersion)))
                End If
            End If
            If DataTable.Columns.Contains("DRFORADRES") Then
                If Not IsDBNull(DataRow("DRFORADRES", RowVersion)) Then
                    myBorehole.drforadres = Trim(CStr(DataRow("DRFORADRES", RowVersion)))
                End If
            End If
            If DataTable.Columns.Contains("DRFORPOSTC") Then
                If Not IsDBNull(DataRow("DRFORPOSTC", RowVersion)) Then
                    myBorehole.drforpostc = CType(DataRow("DRFORPOSTC", RowVersion), Long)
                    myBorehole.drforpostcSpecified = True
                End If
            End If
            ' Date columns are unboxed to Date. The Specified flag shows that a date was actually
            ' stored, because Date's default value would otherwise look like a real date.
            If DataTable.Columns.Contains("DRILSTDATE") Then
                If Not IsDBNull(DataRow("DRILSTDATE", RowVersion)) Then
                    myBorehole.drilstdate = CType(DataRow("DRILSTDATE", RowVersion), Date)
                    myBorehole.drilstdateSpecified = True
                End If
            End If
            If DataTable.Columns.Contains("DRILENDATE") Then
                If Not IsDBNull(DataRow("DRILENDATE", RowVersion)) Then
                    myBorehole.drilendate = CType(DataRow("DRILENDATE", RowVersion), Date)
                    myBorehole.drilendateSpecified = True
                End If
            End If
            If DataTable.Columns.Contains("ABANDONDAT") Then
                If Not IsDBNull(DataRow("ABANDONDAT", RowVersion)) Then
                    myBorehole.abandondat = CType(DataRow("ABANDONDAT", RowVersion), Date)
                    myBorehole.abandondatSpecified = True
                End If
            End If
            If DataTable.Columns.Contains("PREVBORHNO") Then
                If Not IsDBNull(DataRow("PREVBORHNO", RowVersion)) Then
                    myBorehole.prevborhno = Trim(CStr(DataRow("PREVBORHNO", RowVersion)))
                End If
            End If
            ' Supplementary boreholes and the sample counts below are Longs with Specified flags,
            ' so a stored count of 0 reads as present and zero rather than as missing.
            If DataTable.Columns.Contains("NUMSUPLBOR") Then
                If Not IsDBNull(DataRow("NUMSUPLBOR", RowVersion)) Then
                    myBorehole.numsuplbor = CType(DataRow("NUMSUPLBOR", RowVersion), Long)
                    myBorehole.numsuplborSpecified = True
                End If
            End If
            If DataTable.Columns.Contains("SAMRECEDAT") Then
                If Not IsDBNull(DataRow("SAMRECEDAT", RowVersion)) Then
                    myBorehole.samrecedat = CType(DataRow("SAMRECEDAT", RowVersion), Date)
                    myBorehole.samrecedatSpecified = True
                End If
            End If
            If DataTable.Columns.Contains("SAMDESCDAT") Then
                If Not IsDBNull(DataRow("SAMDESCDAT", RowVersion)) Then
                    myBorehole.samdescdat = CType(DataRow("SAMDESCDAT", RowVersion), Date)
                    myBorehole.samdescdatSpecified = True
                End If
            End If
            If DataTable.Columns.Contains("NUMOFSAMPL") Then
                If Not IsDBNull(DataRow("NUMOFSAMPL", RowVersion)) Then
                    myBorehole.numofsampl = CType(DataRow("NUMOFSAMPL", RowVersion), Long)
                    myBorehole.numofsamplSpecified = True
                End If
            End If
            If DataTable.Columns.Contains("NUMSAMSTO") Then
                If Not IsDBNull(DataRow("NUMSAMSTO", RowVersion)) Then
                    myBorehole.numsamsto = CType(DataRow("NUMSAMSTO", RowVersion), Long)
                    myBorehole.numsamstoSpecified = True
                End If
            End If
            If DataTable.Columns.Contains("LITHOLNOTE") Then
                If Not IsDBNull(DataRow("LITHOLNOTE", RowVersion)) Then
                    myBorehole.litholnote = Trim(CStr(DataRow("LITHOLNOTE", RowVersion)))
                End If
            End If
            If DataTable.Columns.Contains("TOGEUSDATE") Then
                If Not IsDBNull(DataRow("TOGEUSDATE", RowVersion)) Then
                    myBorehole.togeusdate = CType(DataRow("TOGEUSDATE", RowVersion), Date)
                    myBorehole.togeusdateSpecified = True
                End If
            End If
            ' The four GRUMO columns are read as separate Longs, so a row may carry any subset of
            ' them and each flag tells which.
            If DataTable.Columns.Contains("GRUMOCOUNTYNO") Then
                If Not IsDBNull(DataRow("GRUMOCOUNTYNO", RowVersion)) Then
                    myBorehole.grumocountyno = CType(DataRow("GRUMOCOUNTYNO", RowVersion), Long)
                    myBorehole.grumocountynoSpecified = True
                End If
            End If
            If DataTable.Columns.Contains("GRUMOBORNO") Then
                If Not IsDBNull(DataRow("GRUMOBORNO", RowVersion)) Then
                    myBorehole.grumoborno = CType(DataRow("GRUMOBORNO", RowVersion), Long)
                    myBorehole.grumobornoSpecified = True
                End If
            End If
            If DataTable.Columns.Contains("GRUMOBORTYPE") Then
                If Not IsDBNull(DataRow("GRUMOBORTYPE", RowVersion)) Then
                    myBorehole.grumobortype = CType(DataRow("GRUMOBORTYPE", RowVersion), Long)
                    myBorehole.grumobortypeSpecified = True
                End If
            End If
            If DataTable.Columns.Contains("GRUMOAREANO") Then
                If Not IsDBNull(DataRow("GRUMOAREANO", RowVersion)) Then
                    myBorehole.grumoareano = CType(DataRow("GRUMOAREANO", RowVersion), Long)
                    myBorehole.grumoareanoSpecified = True
                End If
            End If
            If DataTable.Columns.Contains("BORHTOWNNO2007") Then
                If Not IsDBNull(DataRow("BORHTOWNNO2007", RowVersion)) Then
                    myBorehole.borhtownno2007 = CType(DataRow("BORHTOWNNO2007", RowVersion), Long)
                End If
            End If
            If DataTable.Columns.Contains("LOCQUALI") Then
                If Not IsDBNull(DataRow("LOCQUALI", RowVersion)) Then
                    myBorehole.locquali = Trim(CStr(DataRow("LOCQUALI", RowVersion)))
                End If
            End If
            ' The LOOP area, station and type are handled the same way as the GRUMO columns: three
            ' independent Longs, each with its own flag.
            If DataTable.Columns.Contains("LOOPAREANO") Then
                If Not IsDBNull(DataRow("LOOPAREANO", RowVersion)) Then
                    myBorehole.loopareano = CType(DataRow("LOOPAREANO", RowVersion), Long)
                    myBorehole.loopareanoSpecified = True
                End If
            End If
            If DataTable.Columns.Contains("LOOPSTATION") Then
                If Not IsDBNull(DataRow("LOOPSTATION", RowVersion)) Then
                    myBorehole.loopstation = CType(DataRow("LOOPSTATION", RowVersion), Long)
                    myBorehole.loopstationSpecified = True
                End If
            End If
            If DataTable.Columns.Contains("LOOPTYPE") Then
                If Not IsDBNull(DataRow("LOOPTYPE", RowVersion)) Then
                    myBorehole.looptype = CType(DataRow("LOOPTYPE", RowVersion), Long)
                    myBorehole.looptypeSpecified = True
                End If
            End If
            If DataTable.Columns.Contains("USECHANGEDATE") Then
                If Not IsDBNull(DataRow("USECHANGEDATE", RowVersion)) Then
                    myBorehole.usechangedate = CType(DataRow("USECHANGEDATE", RowVersion), Date)
                    myBorehole.usechangedateSpecified = True
                End If
            End If
            If DataTable.Columns.Contains("ENVCEN") Then
                If Not IsDBNull(DataRow("ENVCEN", RowVersion)) Then
                    myBorehole.envcen = CType(DataRow("ENVCEN", RowVersion), Long)
                    myBorehole.envcenSpecified = True
                End If
            End If
            If DataTable.Columns.Contains("ABANDCAUSE") Then
                If Not IsDBNull(DataRow("ABANDCAUSE", RowVersion)) Then
                    myBorehole.abandcause = Trim(CStr(DataRow("ABANDCAUSE", RowVersion)))
                End If
            End If
            If DataTable.Columns.Contains("ABANDCONTR") Then
                If Not IsDBNull(DataRow("ABANDCONTR", RowVersion)) Then
                    myBorehole.abandcontr = Trim(CStr(DataRow("ABANDCONTR", RowVersion)))
                End If
            End If
            ' The unknown-day and unknown-month markers are kept as trimmed text, not turned into
            ' Boolean, so callers see the exact code the database holds.
            If DataTable.Columns.Contains("STARTDAYUNKNOWN") Then
                If Not IsDBNull(DataRow("STARTDAYUNKNOWN", RowVersion)) Then
                    myBorehole.startdayunknown = Trim(CStr(DataRow("STARTDAYUNKNOWN", RowVersion)))
                End If
            End If
            If DataTable.Columns.Contains("STARTMNTHUNKNWN") Then
                If Not IsDBNull(DataRow("STARTMNTHUNKNWN", RowVersion)) Then
                    myBorehole.startmnthunknwn = Trim(CStr(DataRow("STARTMNTHUNKNWN", RowVersion)))
                End If
            End If
            If DataTable.Columns.Contains("WWBOREHOLENO") Then
                If Not IsDBNull(DataRow("WWBOREHOLENO", RowVersion)) Then
                    myBorehole.wwboreholeno = Trim(CStr(DataRow("WWBOREHOLENO", RowVersion)))
                End If
            End If
            ' These EUREF89 coordinates and the height below are kept apart from XUTM, YUTM and
            ' ELEVATION above. When both sets are present both are copied, and neither is computed
            ' from the other here.
            If DataTable.Columns.Contains("XUTM32EUREF89") Then
                If Not IsDBNull(DataRow("XUTM32EUREF89", RowVersion)) Then
                    myBorehole.xutm32euref89 = CType(DataRow("XUTM32EUREF89", RowVersion), Double)
                    myBorehole.xutm32euref89Specified = True
                End If
            End If
            If DataTable.Columns.Contains("YUTM32EUREF89") Then
                If Not IsDBNull(DataRow("YUTM32EUREF89", RowVersion)) Then
                    myBorehole.yutm32euref89 = CType(DataRow("YUTM32EUREF89", RowVersion), Double)
                    myBorehole.yutm32euref89Specified = True
                End If
            End If
            If DataTable.Columns.Contains("ZDVR90") Then
                If Not IsDBNull(DataRow("ZDVR90", RowVersion)) Then
                    myBorehole.zdvr90 = CType(DataRow("ZDVR90", RowVersion), Double)
                    myBorehole.zdvr90Specified = True
                End If
            End If
            If DataTable.Columns.Contains("INSTALLATION") Then
                If Not IsDBNull(DataRow("INSTALLATION", RowVersion)) Then
                    myBorehole.installation = Trim(CStr(DataRow("INSTALLATION", RowVersion)))
                End If
            End If
            If DataTable.Columns.Contains("WORKINGCONDITIONS") Then
                If Not IsDBNull(DataRow("WORKINGCONDITIONS", RowVersion)) Then
                    myBorehole.workingconditions = Trim(CStr(DataRow("WORKINGCONDITIONS", RowVersion)))
                End If
            End If
            If DataTable.Columns.Contains("APPROACH") Then
                If Not IsDBNull(DataRow("APPROACH", RowVersion)) Then
                    myBorehole.approach = Trim(CStr(DataRow("APPROACH", RowVersion)))
                End If
            End If
            ' Apart from GUID and BOREHOLENO, the access remark is the only text column copied
            ' without Trim, so its leading and trailing spaces are kept.
            If DataTable.Columns.Contains("ACCESSREMARK") Then
                If Not IsDBNull(DataRow("ACCESSREMARK", RowVersion)) Then
                    myBorehole.accessremark = CStr(DataRow("ACCESSREMARK", RowVersion))
                End If
            End If
            If DataTable.Columns.Contains("LOCATEPERSONEMAIL") Then
                If Not IsDBNull(DataRow("LOCATEPERSONEMAIL", RowVersion)) Then
                    myBorehole.locatepersonemail = Trim(CStr(DataRow("LOCATEPERSONEMAIL", RowVersion)))
                End If
            End If
            ' The zone, region and cause codes are numeric here, unlike the many code columns
            ' above read as trimmed text, so a text value in these columns must parse as a number
            ' or the read fails.
            If DataTable.Columns.Contains("PRESERVATIONZONE") Then
                If Not IsDBNull(DataRow("PRESERVATIONZONE", RowVersion)) Then
                    myBorehole.preservationzone = CType(DataRow("PRESERVATIONZONE", RowVersion), Long)
                    myBorehole.preservationzoneSpecified = True
                End If
            End If
            If DataTable.Columns.Contains("PROTECTIONZONE") Then
                If Not IsDBNull(DataRow("PROTECTIONZONE", RowVersion)) Then
                    myBorehole.protectionzone = CType(DataRow("PROTECTIONZONE", RowVersion), Long)
                    myBorehole.protectionzoneSpecified = True
                End If
            End If
            If DataTable.Columns.Contains("REGION") Then
                If Not IsDBNull(DataRow("REGION", RowVersion)) Then
                    myBorehole.region = CType(DataRow("REGION", RowVersion), Long)
                    myBorehole.regionSpecified = True
                End If
            End If
            If DataTable.Columns.Contains("USECHANGECAUSE") Then
                If Not IsDBNull(DataRow("USECHANGECAUSE", RowVersion)) Then
                    myBorehole.usechangecause = CType(DataRow("USECHANGECAUSE", RowVersion), Long)
                    myBorehole.usechangecauseSpecified = True
                End If
            End If
            ' The audit columns are copied like any other, so the borehole shows who inserted and
            ' last updated the row, as seen in the chosen row version.
            If DataTable.Columns.Contains("INSERTDATE") Then
                If Not IsDBNull(DataRow("INSERTDATE", RowVersion)) Then
                    myBorehole.insertdate = CType(DataRow("INSERTDATE", RowVersion), Date)
                    myBorehole.insertdateSpecified = True
                End If
            End If
            If DataTable.Columns.Contains("UPDATEDATE") Then
                If Not IsDBNull(DataRow("UPDATEDATE", RowVersion)) Then
                    myBorehole.updatedate = CType(DataRow("UPDATEDATE", RowVersion), Date)
                    myBorehole.updatedateSpecified = True
                End If
            End If
            If DataTable.Columns.Contains("INSERTUSER") Then
                If Not IsDBNull(DataRow("INSERTUSER", RowVersion)) Then
                    myBorehole.insertuser = Trim(CStr(DataRow("INSERTUSER", RowVersion)))
                End If
            End If
            If DataTable.Columns.Contains("UPDATEUSER") Then
                If Not IsDBNull(DataRow("UPDATEUSER", RowVersion)) Then
                    myBorehole.updateuser = Trim(CStr(DataRow("UPDATEUSER", RowVersion)))
                End If
            End If
            ' DATAOWNER is the last column read. After it comes the borehole-number conversion and
            ' then the return. A new column needs its own guarded block before that point, with
            ' the matching conversion and, for a value type, its Specified flag.
            If DataTable.Columns.Contains("DATAOWNER") Then
                If Not IsDBNull(DataRow("DATAOWNER", RowVersion)) Then
                    myBorehole.dataowner = Trim(CStr(DataRow("DATAOWNER", RowVersion)))
                End If
            End If

            'Convert Boreholeno with / to Borholeno withour /
            If myBorehole.boreholeno <> "" Then myBorehole.boreholeno = Utilities.Strings.GetDGUNr(myBorehole.boreholeno)

            'Returner verdi
            BoreholeRead = myBorehole

        Catch ex As Exception

            ' Any exception from a cast, a column missing from the row, or GetDGUNr ends up here,
            ' and the caller gets Nothing with no error detail. Callers must therefore test for
            ' Nothing before using the result.
            BoreholeRead = Nothing

        End Try

    End Function

End Class
