' Converts rows from ADO.NET tables of borehole lithology-sample and chronostratigraphy records
' into PCJupiterXLProd lithsamp and chrostra objects, one row per call. Both readers take the same
' path: pick the row version to read, copy each column that exists in the class's DataTable and is
' not DBNull into the matching property, then normalize the borehole number through GetDGUNr. The
' column test looks at the shared DataTable member and not at the row's own table, so a row passed
' in must carry every column that DataTable has. Any exception during the copy makes the reader
' return Nothing instead of a half-filled object. Option Compare Text makes the string comparisons
' in this file case-insensitive.
Option Compare Text

Imports System.Data.OleDb
Imports Utilities
Imports LogUtilities
Imports System.ServiceModel
Imports System.Data.SqlClient

Partial Public Class dbJupiter3

    ''' <summary>
    ''' Builds one lithsamp from a single row. Properties whose columns are absent from DataTable or
    ''' hold DBNull keep their defaults, so callers cannot tell a missing column from a null value.
    ''' The result is either fully copied or Nothing, never partly filled.
    ''' </summary>
    Public Function LithsampRead(DataRow As DataRow) As PCJupiterXLProd.lithsamp
    Dim lithsamp As New PCJupiterXLProd.lithsamp
    Try
      Dim DataRowVersion As DataRowVersion
      ' A deleted row throws if its Current version is read, so deleted rows are read from their
      ' Original values. This lets callers still build an object that describes the row being
      ' removed.
      If DataRow.RowState = DataRowState.Deleted Then
        DataRowVersion = DataRowVersion.Original
      Else
        DataRowVersion = DataRowVersion.Current
      End If

      ' Each line follows the same two-step guard: the column must exist in DataTable, and the
      ' cell must not be DBNull. Only then is the value converted and assigned. GUID values go
      ' through ToString so the property gets their text form.
      If DataTable.Columns.Contains("GUID_BOREHOLE") Then If Not IsDBNull(DataRow("GUID_BOREHOLE", DataRowVersion)) Then lithsamp.guidBorehole = DataRow("GUID_BOREHOLE", DataRowVersion).ToString
      ' Where the target has a matching Specified flag, the flag is set True on the same line as
      ' the value. A null or missing column therefore leaves the flag at its default, which keeps
      ' an assigned zero distinct from no value.
      If DataTable.Columns.Contains("BOREHOLEID") Then If Not IsDBNull(DataRow("BOREHOLEID", DataRowVersion)) Then lithsamp.boreholeid = CLng(DataRow("BOREHOLEID", DataRowVersion)) : lithsamp.boreholeidSpecified = True
      If DataTable.Columns.Contains("BOREHOLENO") Then If Not IsDBNull(DataRow("BOREHOLENO", DataRowVersion)) Then lithsamp.boreholeno = DataRow("BOREHOLENO", DataRowVersion)
      If DataTable.Columns.Contains("GUID") Then If Not IsDBNull(DataRow("GUID", DataRowVersion)) Then lithsamp.guid = DataRow("GUID", DataRowVersion).ToString
      If DataTable.Columns.Contains("SAMPLEID") Then If Not IsDBNull(DataRow("SAMPLEID", DataRowVersion)) Then lithsamp.sampleid = CLng(DataRow("SAMPLEID", DataRowVersion)) : lithsamp.sampleidSpecified = True
      ' SAMPLENO is converted but sets no Specified flag, unlike BAGNO and SAMPLEID. CLng rounds
      ' fractional input to the nearest even integer, so 2.5 becomes 2 and 3.5 becomes 4. A
      ' non-numeric value throws, and the method then returns Nothing.
      If DataTable.Columns.Contains("SAMPLENO") Then If Not IsDBNull(DataRow("SAMPLENO", DataRowVersion)) Then lithsamp.sampleno = CLng(DataRow("SAMPLENO", DataRowVersion))
      If DataTable.Columns.Contains("BAGNO") Then If Not IsDBNull(DataRow("BAGNO", DataRowVersion)) Then lithsamp.bagno = CLng(DataRow("BAGNO", DataRowVersion)) : lithsamp.bagnoSpecified = True
      ' TOP sets no Specified flag, while BOTTOM and the sample depths do. CDbl throws on text it
      ' cannot parse, which ends the whole read with Nothing.
      If DataTable.Columns.Contains("TOP") Then If Not IsDBNull(DataRow("TOP", DataRowVersion)) Then lithsamp.top = CDbl(DataRow("TOP", DataRowVersion))
      If DataTable.Columns.Contains("BOTTOM") Then If Not IsDBNull(DataRow("BOTTOM", DataRowVersion)) Then lithsamp.bottom = CDbl(DataRow("BOTTOM", DataRowVersion)) : lithsamp.bottomSpecified = True
      If DataTable.Columns.Contains("SAMPLEDEP") Then If Not IsDBNull(DataRow("SAMPLEDEP", DataRowVersion)) Then lithsamp.sampledep = CDbl(DataRow("SAMPLEDEP", DataRowVersion)) : lithsamp.sampledepSpecified = True
      If DataTable.Columns.Contains("SAMPLETOP") Then If Not IsDBNull(DataRow("SAMPLETOP", DataRowVersion)) Then lithsamp.sampletop = CDbl(DataRow("SAMPLETOP", DataRowVersion)) : lithsamp.sampletopSpecified = True
      If DataTable.Columns.Contains("SAMPLEBOTTOM") Then If Not IsDBNull(DataRow("SAMPLEBOTTOM", DataRowVersion)) Then lithsamp.samplebottom = CDbl(DataRow("SAMPLEBOTTOM", DataRowVersion)) : lithsamp.samplebottomSpecified = True
      ' From here on, text columns are passed through Trim, so padding from fixed-width database
      ' storage does not reach the object. Trim is only reached after the DBNull check has passed.
      If DataTable.Columns.Contains("SAMPLEKEPT") Then If Not IsDBNull(DataRow("SAMPLEKEPT", DataRowVersion)) Then lithsamp.samplekept = Trim(DataRow("SAMPLEKEPT", DataRowVersion))
      If DataTable.Columns.Contains("DEPESTIM") Then If Not IsDBNull(DataRow("DEPESTIM", DataRowVersion)) Then lithsamp.depestim = Trim(DataRow("DEPESTIM", DataRowVersion))
      If DataTable.Columns.Contains("DRILLCOLOR") Then If Not IsDBNull(DataRow("DRILLCOLOR", DataRowVersion)) Then lithsamp.drillcolor = Trim(DataRow("DRILLCOLOR", DataRowVersion))
      If DataTable.Columns.Contains("DRILLROCKT") Then If Not IsDBNull(DataRow("DRILLROCKT", DataRowVersion)) Then lithsamp.drillrockt = Trim(DataRow("DRILLROCKT", DataRowVersion))
      If DataTable.Columns.Contains("DRILLCOLSB") Then If Not IsDBNull(DataRow("DRILLCOLSB", DataRowVersion)) Then lithsamp.drillcolsb = Trim(DataRow("DRILLCOLSB", DataRowVersion))
      If DataTable.Columns.Contains("DRILLDESCR") Then If Not IsDBNull(DataRow("DRILLDESCR", DataRowVersion)) Then lithsamp.drilldescr = Trim(DataRow("DRILLDESCR", DataRowVersion))
      If DataTable.Columns.Contains("DRILLBAGNO") Then If Not IsDBNull(DataRow("DRILLBAGNO", DataRowVersion)) Then lithsamp.drillbagno = CLng(DataRow("DRILLBAGNO", DataRowVersion)) : lithsamp.drillbagnoSpecified = True
      If DataTable.Columns.Contains("DRILLSAMPLEREF") Then If Not IsDBNull(DataRow("DRILLSAMPLEREF", DataRowVersion)) Then lithsamp.drillsampleref = Trim(DataRow("DRILLSAMPLEREF", DataRowVersion))
      If DataTable.Columns.Contains("DRILLREMRK") Then If Not IsDBNull(DataRow("DRILLREMRK", DataRowVersion)) Then lithsamp.drillremrk = Trim(DataRow("DRILLREMRK", DataRowVersion))
      If DataTable.Columns.Contains("ROCKTYPE") Then If Not IsDBNull(DataRow("ROCKTYPE", DataRowVersion)) Then lithsamp.rocktype = Trim(DataRow("ROCKTYPE", DataRowVersion))
      If DataTable.Columns.Contains("TEXTURE") Then If Not IsDBNull(DataRow("TEXTURE", DataRowVersion)) Then lithsamp.texture = Trim(DataRow("TEXTURE", DataRowVersion))
      If DataTable.Columns.Contains("COLOR") Then If Not IsDBNull(DataRow("COLOR", DataRowVersion)) Then lithsamp.color = Trim(DataRow("COLOR", DataRowVersion))
      If DataTable.Columns.Contains("STRUCTURE") Then If Not IsDBNull(DataRow("STRUCTURE", DataRowVersion)) Then lithsamp.structure = Trim(DataRow("STRUCTURE", DataRowVersion))
      If DataTable.Columns.Contains("HARDNESS") Then If Not IsDBNull(DataRow("HARDNESS", DataRowVersion)) Then lithsamp.hardness = Trim(DataRow("HARDNESS", DataRowVersion))
      If DataTable.Columns.Contains("CEMENTATIO") Then If Not IsDBNull(DataRow("CEMENTATIO", DataRowVersion)) Then lithsamp.cementatio = Trim(DataRow("CEMENTATIO", DataRowVersion))
      If DataTable.Columns.Contains("DIAGENESIS") Then If Not IsDBNull(DataRow("DIAGENESIS", DataRowVersion)) Then lithsamp.diagenesis = Trim(DataRow("DIAGENESIS", DataRowVersion))
      If DataTable.Columns.Contains("CALCAREOUS") Then If Not IsDBNull(DataRow("CALCAREOUS", DataRowVersion)) Then lithsamp.calcareous = Trim(DataRow("CALCAREOUS", DataRowVersion))
      If DataTable.Columns.Contains("CLASSIFICA") Then If Not IsDBNull(DataRow("CLASSIFICA", DataRowVersion)) Then lithsamp.classifica = Trim(DataRow("CLASSIFICA", DataRowVersion))
      If DataTable.Columns.Contains("TRIVIALNAM") Then If Not IsDBNull(DataRow("TRIVIALNAM", DataRowVersion)) Then lithsamp.trivialnam = Trim(DataRow("TRIVIALNAM", DataRowVersion))
      If DataTable.Columns.Contains("ROCKSYMBOL") Then If Not IsDBNull(DataRow("ROCKSYMBOL", DataRowVersion)) Then lithsamp.rocksymbol = Trim(DataRow("ROCKSYMBOL", DataRowVersion))
      If DataTable.Columns.Contains("SORTING") Then If Not IsDBNull(DataRow("SORTING", DataRowVersion)) Then lithsamp.sorting = Trim(DataRow("SORTING", DataRowVersion))
      If DataTable.Columns.Contains("ROUNDING") Then If Not IsDBNull(DataRow("ROUNDING", DataRowVersion)) Then lithsamp.rounding = Trim(DataRow("ROUNDING", DataRowVersion))
      If DataTable.Columns.Contains("REMARKS") Then If Not IsDBNull(DataRow("REMARKS", DataRowVersion)) Then lithsamp.remarks = Trim(DataRow("REMARKS", DataRowVersion))
      If DataTable.Columns.Contains("GRAINSHAPE") Then If Not IsDBNull(DataRow("GRAINSHAPE", DataRowVersion)) Then lithsamp.grainshape = Trim(DataRow("GRAINSHAPE", DataRowVersion))
      If DataTable.Columns.Contains("MINORCOMPS") Then If Not IsDBNull(DataRow("MINORCOMPS", DataRowVersion)) Then lithsamp.minorcomps = Trim(DataRow("MINORCOMPS", DataRowVersion))
      If DataTable.Columns.Contains("ANALYSES") Then If Not IsDBNull(DataRow("ANALYSES", DataRowVersion)) Then lithsamp.analyses = Trim(DataRow("ANALYSES", DataRowVersion))
      If DataTable.Columns.Contains("MINERALS") Then If Not IsDBNull(DataRow("MINERALS", DataRowVersion)) Then lithsamp.minerals = Trim(DataRow("MINERALS", DataRowVersion))
      If DataTable.Columns.Contains("FOSSILS") Then If Not IsDBNull(DataRow("FOSSILS", DataRowVersion)) Then lithsamp.fossils = Trim(DataRow("FOSSILS", DataRowVersion))
      If DataTable.Columns.Contains("OLDCOLOR") Then If Not IsDBNull(DataRow("OLDCOLOR", DataRowVersion)) Then lithsamp.oldcolor = Trim(DataRow("OLDCOLOR", DataRowVersion))
      If DataTable.Columns.Contains("MUNSELLCOLOR") Then If Not IsDBNull(DataRow("MUNSELLCOLOR", DataRowVersion)) Then lithsamp.munsellcolor = Trim(DataRow("MUNSELLCOLOR", DataRowVersion))
      If DataTable.Columns.Contains("TOTALDESCR") Then If Not IsDBNull(DataRow("TOTALDESCR", DataRowVersion)) Then lithsamp.totaldescr = Trim(DataRow("TOTALDESCR", DataRowVersion))
      ' OTHERDESCR is the only description column here assigned without Trim, so any surrounding
      ' spaces in the stored value are kept.
      If DataTable.Columns.Contains("OTHERDESCR") Then If Not IsDBNull(DataRow("OTHERDESCR", DataRowVersion)) Then lithsamp.otherdescr = DataRow("OTHERDESCR", DataRowVersion)
      If DataTable.Columns.Contains("SAMPLETYPE") Then If Not IsDBNull(DataRow("SAMPLETYPE", DataRowVersion)) Then lithsamp.sampletype = CLng(DataRow("SAMPLETYPE", DataRowVersion)) : lithsamp.sampletypeSpecified = True
      ' Date columns are assigned directly, relying on implicit conversion from the cell's object
      ' value. The Specified flag is set only when a date is present.
      If DataTable.Columns.Contains("INSERTDATE") Then If Not IsDBNull(DataRow("INSERTDATE", DataRowVersion)) Then lithsamp.insertdate = DataRow("INSERTDATE", DataRowVersion) : lithsamp.insertdateSpecified = True
      If DataTable.Columns.Contains("UPDATEDATE") Then If Not IsDBNull(DataRow("UPDATEDATE", DataRowVersion)) Then lithsamp.updatedate = DataRow("UPDATEDATE", DataRowVersion) : lithsamp.updatedateSpecified = True
      If DataTable.Columns.Contains("INSERTUSER") Then If Not IsDBNull(DataRow("INSERTUSER", DataRowVersion)) Then lithsamp.insertuser = Trim(DataRow("INSERTUSER", DataRowVersion))
      If DataTable.Columns.Contains("UPDATEUSER") Then If Not IsDBNull(DataRow("UPDATEUSER", DataRowVersion)) Then lithsamp.updateuser = Trim(DataRow("UPDATEUSER", DataRowVersion))

      ' make sure boreholeno has at least 8 digits as Jupiter is using varchar!
      If lithsamp.boreholeno <> "" Then
        ' The test skips both an empty borehole number and one never assigned, because VB treats
        ' Nothing as equal to "". So GetDGUNr only receives a real value, and its result replaces
        ' the raw column text.
        lithsamp.boreholeno = GetDGUNr(lithsamp.boreholeno)
      End If

      Return lithsamp


    Catch ex As Exception
      ' The exception is discarded without logging. Callers must check for Nothing to detect a
      ' conversion failure or a column missing from the row's own table.
      Return Nothing
    End Try


  End Function

    ''' <summary>
    ''' Same reading pattern as LithsampRead, applied to chronostratigraphic layer rows. It uses the
    ''' same DBNull guards, Specified flags, trimming and borehole-number normalization.
    ''' </summary>
    Public Function ChrostraRead(DataRow As DataRow) As PCJupiterXLProd.chrostra

    Dim chrostra As New PCJupiterXLProd.chrostra
    Try
      Dim DataRowVersion As DataRowVersion
      If DataRow.RowState = DataRowState.Deleted Then
        ' Deleted rows expose only their Original values, so they are read from that version
        ' rather than throwing.
        DataRowVersion = DataRowVersion.Original
      Else
        DataRowVersion = DataRowVersion.Current
      End If

      If DataTable.Columns.Contains("GUID_BOREHOLE") Then If Not IsDBNull(DataRow("GUID_BOREHOLE", DataRowVersion)) Then chrostra.guidBorehole = DataRow("GUID_BOREHOLE", DataRowVersion).ToString
      If DataTable.Columns.Contains("BOREHOLEID") Then If Not IsDBNull(DataRow("BOREHOLEID", DataRowVersion)) Then chrostra.boreholeid = CLng(DataRow("BOREHOLEID", DataRowVersion)) : chrostra.boreholeidSpecified = True
      If DataTable.Columns.Contains("BOREHOLENO") Then If Not IsDBNull(DataRow("BOREHOLENO", DataRowVersion)) Then chrostra.boreholeno = DataRow("BOREHOLENO", DataRowVersion)
      If DataTable.Columns.Contains("GUID") Then If Not IsDBNull(DataRow("GUID", DataRowVersion)) Then chrostra.guid = DataRow("GUID", DataRowVersion).ToString
      ' LAYERID sets its Specified flag when present, while LAYERNO below and TOP set none. A zero
      ' LAYERNO is therefore indistinguishable from a missing one.
      If DataTable.Columns.Contains("LAYERID") Then If Not IsDBNull(DataRow("LAYERID", DataRowVersion)) Then chrostra.layerid = CLng(DataRow("LAYERID", DataRowVersion)) : chrostra.layeridSpecified = True
      If DataTable.Columns.Contains("LAYERNO") Then If Not IsDBNull(DataRow("LAYERNO", DataRowVersion)) Then chrostra.layerno = CLng(DataRow("LAYERNO", DataRowVersion))
      If DataTable.Columns.Contains("TOP") Then If Not IsDBNull(DataRow("TOP", DataRowVersion)) Then chrostra.top = CDbl(DataRow("TOP", DataRowVersion))
      If DataTable.Columns.Contains("BOTTOM") Then If Not IsDBNull(DataRow("BOTTOM", DataRowVersion)) Then chrostra.bottom = CDbl(DataRow("BOTTOM", DataRowVersion)) : chrostra.bottomSpecified = True
      ' The two stratigraphy columns and RELIABILIT are trimmed, so padded fixed-width text
      ' arrives without trailing spaces.
      If DataTable.Columns.Contains("CHRONSTRA1") Then If Not IsDBNull(DataRow("CHRONSTRA1", DataRowVersion)) Then chrostra.chronstra1 = Trim(DataRow("CHRONSTRA1", DataRowVersion))
      If DataTable.Columns.Contains("CHRONSTRA2") Then If Not IsDBNull(DataRow("CHRONSTRA2", DataRowVersion)) Then chrostra.chronstra2 = Trim(DataRow("CHRONSTRA2", DataRowVersion))
      If DataTable.Columns.Contains("RELIABILIT") Then If Not IsDBNull(DataRow("RELIABILIT", DataRowVersion)) Then chrostra.reliabilit = Trim(DataRow("RELIABILIT", DataRowVersion))
      ' Dates are copied with implicit conversion, and their Specified flags are set only when the
      ' cell has a value.
      If DataTable.Columns.Contains("INSERTDATE") Then If Not IsDBNull(DataRow("INSERTDATE", DataRowVersion)) Then chrostra.insertdate = DataRow("INSERTDATE", DataRowVersion) : chrostra.insertdateSpecified = True
      If DataTable.Columns.Contains("UPDATEDATE") Then If Not IsDBNull(DataRow("UPDATEDATE", DataRowVersion)) Then chrostra.updatedate = DataRow("UPDATEDATE", DataRowVersion) : chrostra.updatedateSpecified = True
      If DataTable.Columns.Contains("INSERTUSER") Then If Not IsDBNull(DataRow("INSERTUSER", DataRowVersion)) Then chrostra.insertuser = Trim(DataRow("INSERTUSER", DataRowVersion))
      If DataTable.Columns.Contains("UPDATEUSER") Then If Not IsDBNull(DataRow("UPDATEUSER", DataRowVersion)) Then chrostra.updateuser = Trim(DataRow("UPDATEUSER", DataRowVersion))

      ' make sure boreholeno has at least 8 digits as Jupiter is using varchar!
      If chrostra.boreholeno <> "" Then
        ' Runs only for a non-empty borehole number, so empty or never-assigned values stay as
        ' they are instead of being passed to GetDGUNr.
        chrostra.boreholeno = GetDGUNr(chrostra.boreholeno)
      End If

      Return chrostra


    Catch ex As Exception
      ' Any failure, from a failed CLng or CDbl to a column absent from the row, yields Nothing
      ' rather than a partial chrostra.
      Return Nothing
    End Try


  End Function

End Class
