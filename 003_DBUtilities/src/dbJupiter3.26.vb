' Turns single ADO.NET DataRow objects into populated PCJupiterXLProd records for three kinds of
' data: measuring stations, catchment entries and export entries. Each Read function follows the
' same path. It first picks the row version that can still be read. Then, for each known column,
' it copies the value into the matching property only when the column exists and the value is not
' DBNull, converting numbers, dates and trimmed text on the way. Most numeric and date properties
' get a companion Specified flag set to True when a value was copied, so a missing value and a
' zero stay distinguishable. Any conversion error makes a function return Nothing instead of a
' partly filled record.
Imports System.Data.SqlClient
Imports LogUtilities.LogUtilities
Imports Utilities
Imports System.Web.HttpContext
Imports DBUtilities.DBUtilities
Imports DBUtilities.PCJupiterXLProd

Partial Public Class dbJupiter3

#Region "MeasuringStation "
    ''' <summary>
    ''' Builds a measuringstation from one row. Columns missing from the row's table are skipped
    ''' rather than failing, so a query that selects only some columns still yields a record. The
    ''' other properties keep their defaults: Nothing for text, and 0 with Specified left False for
    ''' numbers.
    ''' </summary>
    Function MeasuringStationRead(DataRow As DataRow) As PCJupiterXLProd.measuringstation

        ' Create local objects
        Dim DataTable As DataTable = DataRow.Table

        ' Create return objects
        Dim measuringstation As New PCJupiterXLProd.measuringstation

        ' The whole mapping sits in one Try. A cast failure on any column abandons the record
        ' built so far, and because the exception is not rethrown, callers see only Nothing and
        ' must check for it before use.
        Try

            ' Set the appropriate row version 
            Dim RowVersion As DataRowVersion
            ' Reading the Current version of a deleted row throws, while its Original version
            ' still holds the values it had before deletion. Reading Original here lets rows
            ' pending deletion be turned into records too.
            If DataRow.RowState = DataRowState.Deleted Then
                RowVersion = DataRowVersion.Original
            Else
                ' Added, modified and unchanged rows all have a Current version, which reflects
                ' any edits not yet accepted.
                RowVersion = DataRowVersion.Current
            End If

            ' D_MEASUREMENSTATION
            If DataTable.Columns.Contains("GUID_DRWPLANT") Then
                ' Every field passes the same two checks: the column must exist and the value must
                ' not be DBNull. Otherwise the property keeps its default.
                If Not IsDBNull(DataRow("GUID_DRWPLANT", RowVersion)) Then
                    ' The GUID is stored as text through ToString; for a Guid value this gives the
                    ' hyphenated 36-character form.
                    measuringstation.guidDrwplant = DataRow("GUID_DRWPLANT", RowVersion).ToString
                End If
            End If

            If DataTable.Columns.Contains("PLANTID") Then
                ' Only the value is assigned here; no companion flag is set for this field, unlike
                ' the numeric fields below.
                If Not IsDBNull(DataRow("PLANTID", RowVersion)) Then measuringstation.plantid = CType(DataRow("PLANTID", RowVersion), Long)
            End If
            If DataTable.Columns.Contains("GUID") Then
                If Not IsDBNull(DataRow("GUID", RowVersion)) Then
                    measuringstation.guid = DataRow("GUID", RowVersion).ToString
                End If
            End If
            If DataTable.Columns.Contains("MEASURINGSTATIONID") Then
                If Not IsDBNull(DataRow("MEASURINGSTATIONID", RowVersion)) Then
                    ' CType from Object uses VB's runtime conversion, so an Integer or Decimal
                    ' column value becomes a Long. A fractional value is rounded to the nearest
                    ' whole number with halves going to even, so 2.5 becomes 2 and 3.5 becomes 4.
                    ' A value that cannot convert throws and ends in the Catch.
                    measuringstation.measuringstationid = CType(DataRow("MEASURINGSTATIONID", RowVersion), Long)
                    ' The flag records that a real value was read. Without it, a Long property
                    ' holding 0 could not tell a stored zero from a missing one.
                    measuringstation.measuringstationidSpecified = True
                End If
            End If
            If DataTable.Columns.Contains("X") Then
                If Not IsDBNull(DataRow("X", RowVersion)) Then
                    ' X, Y and Z are read as Double, each with its own flag, so a station can have
                    ' X and Y with no Z, leaving zSpecified False.
                    measuringstation.x = CType(DataRow("X", RowVersion), Double)
                    measuringstation.xSpecified = True
                End If
            End If
            If DataTable.Columns.Contains("Y") Then
                If Not IsDBNull(DataRow("Y", RowVersion)) Then
                    measuringstation.y = CType(DataRow("Y", RowVersion), Double)
                    measuringstation.ySpecified = True
                End If
            End If
            If DataTable.Columns.Contains("Z") Then
                If Not IsDBNull(DataRow("Z", RowVersion)) Then
                    measuringstation.z = CType(DataRow("Z", RowVersion), Double)
                    measuringstation.zSpecified = True
                End If
            End If
            If DataTable.Columns.Contains("GRIDTYPE") Then
                ' Text fields are trimmed, so a value padded to a fixed width, such as "AB  ", is
                ' stored as "AB".
                If Not IsDBNull(DataRow("GRIDTYPE", RowVersion)) Then measuringstation.gridtype = Trim(CType(DataRow("GRIDTYPE", RowVersion), String))
            End If
            If DataTable.Columns.Contains("VERTICAREF") Then
                If Not IsDBNull(DataRow("VERTICAREF", RowVersion)) Then measuringstation.verticaref = Trim(CType(DataRow("VERTICAREF", RowVersion), String))
            End If
            If DataTable.Columns.Contains("UTMZONE") Then
                If Not IsDBNull(DataRow("UTMZONE", RowVersion)) Then
                    measuringstation.utmzone = CType(DataRow("UTMZONE", RowVersion), Long)
                    measuringstation.utmzoneSpecified = True
                End If
            End If
            If DataTable.Columns.Contains("SYS34ZONE") Then
                If Not IsDBNull(DataRow("SYS34ZONE", RowVersion)) Then
                    measuringstation.sys34zone = CType(DataRow("SYS34ZONE", RowVersion), Long)
                    measuringstation.sys34zoneSpecified = True
                End If
            End If
            If DataTable.Columns.Contains("DATUM") Then
                If Not IsDBNull(DataRow("DATUM", RowVersion)) Then measuringstation.datum = Trim(CType(DataRow("DATUM", RowVersion), String))
            End If
            If DataTable.Columns.Contains("LOCATMETHO") Then
                If Not IsDBNull(DataRow("LOCATMETHO", RowVersion)) Then measuringstation.locatmetho = Trim(CType(DataRow("LOCATMETHO", RowVersion), String))
            End If
            If DataTable.Columns.Contains("ELEVAMETHO") Then
                If Not IsDBNull(DataRow("ELEVAMETHO", RowVersion)) Then measuringstation.elevametho = Trim(CType(DataRow("ELEVAMETHO", RowVersion), String))
            End If
            If DataTable.Columns.Contains("BARCODE") Then
                If Not IsDBNull(DataRow("BARCODE", RowVersion)) Then measuringstation.barcode = Trim(CType(DataRow("BARCODE", RowVersion), String))
            End If
            If DataTable.Columns.Contains("DESCRIPTION") Then
                ' Description is assigned without CType or Trim, so its text is kept as stored,
                ' including any surrounding spaces.
                If Not IsDBNull(DataRow("DESCRIPTION", RowVersion)) Then measuringstation.description = DataRow("DESCRIPTION", RowVersion)
            End If
            If DataTable.Columns.Contains("ADDRESS") Then
                If Not IsDBNull(DataRow("ADDRESS", RowVersion)) Then measuringstation.address = Trim(CType(DataRow("ADDRESS", RowVersion), String))
            End If
            If DataTable.Columns.Contains("POSTALCODE") Then
                If Not IsDBNull(DataRow("POSTALCODE", RowVersion)) Then
                    ' Postal code is held as a Long; if the column holds text, "0123" becomes 123.
                    measuringstation.postalcode = CType(DataRow("POSTALCODE", RowVersion), Long)
                    measuringstation.postalcodeSpecified = True
                End If
            End If

            ' The XUTM32EUREF89 and YUTM32EUREF89 pair is read like X and Y, into separate
            ' properties with their own flags, so both coordinate sets can sit on one record.
            If DataTable.Columns.Contains("XUTM32EUREF89") Then
                If Not IsDBNull(DataRow("XUTM32EUREF89", RowVersion)) Then
                    measuringstation.xutm32euref89 = CType(DataRow("XUTM32EUREF89", RowVersion), Double)
                    measuringstation.xutm32euref89Specified = True
                End If
            End If

            If DataTable.Columns.Contains("YUTM32EUREF89") Then
                If Not IsDBNull(DataRow("YUTM32EUREF89", RowVersion)) Then
                    measuringstation.yutm32euref89 = CType(DataRow("YUTM32EUREF89", RowVersion), Double)
                    measuringstation.yutm32euref89Specified = True
                End If
            End If

            ' Audit
            If DataTable.Columns.Contains("INSERTDATE") Then
                ' CType to DateTime goes through VB's runtime conversion, so a DateTime value
                ' passes through unchanged and a text value would be parsed.
                If Not IsDBNull(DataRow("INSERTDATE", RowVersion)) Then
                    measuringstation.insertdate = CType(DataRow("INSERTDATE", RowVersion), DateTime)
                    measuringstation.insertdateSpecified = True
                End If
            End If
            If DataTable.Columns.Contains("UPDATEDATE") Then
                If Not IsDBNull(DataRow("UPDATEDATE", RowVersion)) Then
                    measuringstation.updatedate = CType(DataRow("UPDATEDATE", RowVersion), DateTime)
                    measuringstation.updatedateSpecified = True
                End If
            End If
            If DataTable.Columns.Contains("INSERTUSER") Then
                ' Insert and update users are trimmed like other text and need no flag, because a
                ' Nothing string already means no value.
                If Not IsDBNull(DataRow("INSERTUSER", RowVersion)) Then measuringstation.insertuser = Trim(CType(DataRow("INSERTUSER", RowVersion), String))
            End If
            If DataTable.Columns.Contains("UPDATEUSER") Then
                If Not IsDBNull(DataRow("UPDATEUSER", RowVersion)) Then measuringstation.updateuser = Trim(CType(DataRow("UPDATEUSER", RowVersion), String))
            End If

            ' Return
            Return measuringstation

        Catch ex As Exception

            ' Return
            Return Nothing

        End Try

    End Function

#End Region

#Region "Wrrcatchment"

    ''' <summary>
    ''' Builds a wrrcatchment from one row. It uses the same row-version choice, per-column checks
    ''' and Nothing-on-error behaviour as MeasuringStationRead.
    ''' </summary>
    Function WrrcatchmentRead(DataRow As DataRow) As PCJupiterXLProd.wrrcatchment

        ' Create return objects
        Dim wrrcatchment As New PCJupiterXLProd.wrrcatchment

        ' As in the other Read functions, any exception inside this block yields Nothing rather
        ' than a partly filled wrrcatchment.
        Try

            ' Set the appropriate row version 
            Dim RowVersion As DataRowVersion
            ' Deleted rows expose only their Original values, so this choice is what lets a row
            ' removed from its table still be mapped.
            If DataRow.RowState = DataRowState.Deleted Then
                RowVersion = DataRowVersion.Original
            Else
                RowVersion = DataRowVersion.Current
            End If

            If DataTable.Columns.Contains("GUID_DRWPLANT") Then
                If Not IsDBNull(DataRow("GUID_DRWPLANT", RowVersion)) Then
                    wrrcatchment.guidDrwplant = DataRow("GUID_DRWPLANT", RowVersion).ToString
                End If
            End If

            If DataTable.Columns.Contains("PLANTID") Then
                If Not IsDBNull(DataRow("PLANTID", RowVersion)) Then
                    ' Here plantid does get its Specified flag, so a stored 0 can be told apart
                    ' from no value.
                    wrrcatchment.plantid = CType(DataRow("PLANTID", RowVersion), Long)
                    wrrcatchment.plantidSpecified = True
                End If
            End If

            If DataTable.Columns.Contains("GUID") Then
                If Not IsDBNull(DataRow("GUID", RowVersion)) Then
                    wrrcatchment.guid = DataRow("GUID", RowVersion).ToString
                End If
            End If
            If DataTable.Columns.Contains("PLANTCATCHMENTID") Then
                If Not IsDBNull(DataRow("PLANTCATCHMENTID", RowVersion)) Then
                    wrrcatchment.plantcatchmentid = CType(DataRow("PLANTCATCHMENTID", RowVersion), Long)
                    wrrcatchment.plantcatchmentidSpecified = True
                End If
            End If
            If DataTable.Columns.Contains("CATCHMENTNO") Then
                If Not IsDBNull(DataRow("CATCHMENTNO", RowVersion)) Then
                    wrrcatchment.catchmentno = CType(DataRow("CATCHMENTNO", RowVersion), Long)
                    wrrcatchment.catchmentnoSpecified = True
                End If
            End If

            If DataTable.Columns.Contains("STARTDATE") Then
                If Not IsDBNull(DataRow("STARTDATE", RowVersion)) Then
                    ' StartDate is assigned straight from the Object, without CType and without a
                    ' flag. The conversion to the property's type happens implicitly at
                    ' assignment, and a DBNull value or a missing column leaves the property at
                    ' its default.
                    wrrcatchment.startdate = DataRow("STARTDATE", RowVersion)
                End If
            End If

            If DataTable.Columns.Contains("ENDDATE") Then
                If Not IsDBNull(DataRow("ENDDATE", RowVersion)) Then
                    ' EndDate follows the same pattern, so a catchment with no end date keeps the
                    ' property's default value.
                    wrrcatchment.enddate = DataRow("ENDDATE", RowVersion)
                End If
            End If

            If DataTable.Columns.Contains("ATTRIBUTE") Then
                If Not IsDBNull(DataRow("ATTRIBUTE", RowVersion)) Then wrrcatchment.attribute = Trim(CType(DataRow("ATTRIBUTE", RowVersion), String))
            End If

            If DataTable.Columns.Contains("AMOUNT") Then
                If Not IsDBNull(DataRow("AMOUNT", RowVersion)) Then
                    ' Amount is converted to Long, so a fractional stored amount is rounded: 12.5
                    ' becomes 12 and 13.5 becomes 14.
                    wrrcatchment.amount = CType(DataRow("AMOUNT", RowVersion), Long)
                    wrrcatchment.amountSpecified = True
                End If
            End If

            If DataTable.Columns.Contains("METHOD") Then
                If Not IsDBNull(DataRow("METHOD", RowVersion)) Then
                    ' Method is read as a numeric Long code, not as text, and gets its own flag.
                    wrrcatchment.method = CType(DataRow("METHOD", RowVersion), Long)
                    wrrcatchment.methodSpecified = True
                End If
            End If

            If DataTable.Columns.Contains("FLOWMETERSTART") Then
                If Not IsDBNull(DataRow("FLOWMETERSTART", RowVersion)) Then
                    ' Meter start and end readings are kept as Double with separate flags, so a
                    ' record can carry a start reading without an end one. Nothing here computes
                    ' the difference between them.
                    wrrcatchment.flowmeterstart = CType(DataRow("FLOWMETERSTART", RowVersion), Double)
                    wrrcatchment.flowmeterstartSpecified = True
                End If
            End If

            If DataTable.Columns.Contains("FLOWMETEREND") Then
                If Not IsDBNull(DataRow("FLOWMETEREND", RowVersion)) Then
                    wrrcatchment.flowmeterend = CType(DataRow("FLOWMETEREND", RowVersion), Double)
                    wrrcatchment.flowmeterendSpecified = True
                End If
            End If

            If DataTable.Columns.Contains("REMARK") Then
                ' Remark is copied untrimmed, like Description in MeasuringStationRead.
                If Not IsDBNull(DataRow("REMARK", RowVersion)) Then wrrcatchment.remark = DataRow("REMARK", RowVersion)
            End If

            If DataTable.Columns.Contains("CONVERSIONFACTOR") Then
                If Not IsDBNull(DataRow("CONVERSIONFACTOR", RowVersion)) Then
                    ' When no factor is read, conversionfactorSpecified stays False and the
                    ' property remains 0, which must not be taken as a real factor.
                    wrrcatchment.conversionfactor = CType(DataRow("CONVERSIONFACTOR", RowVersion), Double)
                    wrrcatchment.conversionfactorSpecified = True
                End If
            End If

            If DataTable.Columns.Contains("SURFACEWATERVOLUME") Then
                If Not IsDBNull(DataRow("SURFACEWATERVOLUME", RowVersion)) Then
                    ' SurfaceWaterVolume is converted to Long, so a fractional volume is rounded
                    ' to a whole number.
                    wrrcatchment.surfacewatervolume = CType(DataRow("SURFACEWATERVOLUME", RowVersion), Long)
                    wrrcatchment.surfacewatervolumeSpecified = True
                End If
            End If

            ' Audit
            If DataTable.Columns.Contains("INSERTDATE") Then
                ' The audit block matches the other Read functions: dates carry flags, and user
                ' names are trimmed.
                If Not IsDBNull(DataRow("INSERTDATE", RowVersion)) Then
                    wrrcatchment.insertdate = CType(DataRow("INSERTDATE", RowVersion), DateTime)
                    wrrcatchment.insertdateSpecified = True
                End If
            End If

            If DataTable.Columns.Contains("UPDATEDATE") Then
                If Not IsDBNull(DataRow("UPDATEDATE", RowVersion)) Then
                    wrrcatchment.updatedate = CType(DataRow("UPDATEDATE", RowVersion), DateTime)
                    wrrcatchment.updatedateSpecified = True
                End If
            End If

            If DataTable.Columns.Contains("INSERTUSER") Then
                If Not IsDBNull(DataRow("INSERTUSER", RowVersion)) Then wrrcatchment.insertuser = Trim(CType(DataRow("INSERTUSER", RowVersion), String))
            End If

            If DataTable.Columns.Contains("UPDATEUSER") Then
                If Not IsDBNull(DataRow("UPDATEUSER", RowVersion)) Then wrrcatchment.updateuser = Trim(CType(DataRow("UPDATEUSER", RowVersion), String))
            End If

            ' Return
            Return wrrcatchment

        Catch ex As Exception

            ' Return
            Return Nothing

        End Try

    End Function

#End Region


#Region "Wrrexport"

    ''' <summary>
    ''' Builds a wrrexport from one row, following the same pattern. It picks the row version by
    ''' state, checks each column for presence and DBNull, sets flags for numeric and audit fields,
    ''' and returns Nothing on any error.
    ''' </summary>
    Function WrrexportRead(DataRow As DataRow) As PCJupiterXLProd.wrrexport

        ' Create return objects
        Dim wrrexport As New PCJupiterXLProd.wrrexport

        Try

            ' Set the appropriate row version 
            Dim RowVersion As DataRowVersion
            ' Original is used only for deleted rows; every other state reads Current.
            If DataRow.RowState = DataRowState.Deleted Then
                RowVersion = DataRowVersion.Original
            Else
                RowVersion = DataRowVersion.Current
            End If

            If DataTable.Columns.Contains("GUID_DRWPLANT") Then
                If Not IsDBNull(DataRow("GUID_DRWPLANT", RowVersion)) Then
                    wrrexport.guidDrwplant = DataRow("GUID_DRWPLANT", RowVersion).ToString
                End If
            End If

            If DataTable.Columns.Contains("PLANTID") Then
                If Not IsDBNull(DataRow("PLANTID", RowVersion)) Then
                    wrrexport.plantid = CType(DataRow("PLANTID", RowVersion), Long)
                    wrrexport.plantidSpecified = True
                End If
            End If

            If DataTable.Columns.Contains("GUID") Then
                If Not IsDBNull(DataRow("GUID", RowVersion)) Then
                    wrrexport.guid = DataRow("GUID", RowVersion).ToString
                End If
            End If

            If DataTable.Columns.Contains("EXPID") Then
                If Not IsDBNull(DataRow("EXPID", RowVersion)) Then
                    wrrexport.expid = CType(DataRow("EXPID", RowVersion), Long)
                    wrrexport.expidSpecified = True
                End If
            End If

            If DataTable.Columns.Contains("GUID_DRWPLANT_EI") Then
                If Not IsDBNull(DataRow("GUID_DRWPLANT_EI", RowVersion)) Then
                    ' GUID_DRWPLANT_EI and EIPLANTID form a second GUID and id pair, held in their
                    ' own properties apart from GUID_DRWPLANT and PLANTID, so the two pairs never
                    ' overwrite each other.
                    wrrexport.guidDrwplantEi = DataRow("GUID_DRWPLANT_EI", RowVersion).ToString
                End If
            End If

            If DataTable.Columns.Contains("EIPLANTID") Then
                If Not IsDBNull(DataRow("EIPLANTID", RowVersion)) Then
                    wrrexport.eiplantid = CType(DataRow("EIPLANTID", RowVersion), Long)
                    wrrexport.eiplantidSpecified = True
                End If
            End If

            If DataTable.Columns.Contains("YEAR") Then
                If Not IsDBNull(DataRow("YEAR", RowVersion)) Then
                    ' Year is assigned without CType or a flag and relies on implicit conversion
                    ' to the property's type at assignment.
                    wrrexport.year = DataRow("YEAR", RowVersion)
                End If
            End If

            If DataTable.Columns.Contains("IE") Then
                If Not IsDBNull(DataRow("IE", RowVersion)) Then
                    ' IE is text and trimmed, so a fixed-width value padded with spaces comes back
                    ' without them.
                    wrrexport.ie = Trim(CType(DataRow("IE", RowVersion), String))
                End If
            End If

            If DataTable.Columns.Contains("AMOUNT") Then
                If Not IsDBNull(DataRow("AMOUNT", RowVersion)) Then
                    wrrexport.amount = CType(DataRow("AMOUNT", RowVersion), Long)
                    wrrexport.amountSpecified = True
                End If
            End If


            If DataTable.Columns.Contains("REMARK") Then
                ' Remark is copied without trimming, keeping any surrounding spaces.
                If Not IsDBNull(DataRow("REMARK", RowVersion)) Then wrrexport.remark = DataRow("REMARK", RowVersion)
            End If


            ' Audit
            If DataTable.Columns.Contains("INSERTDATE") Then
                If Not IsDBNull(DataRow("INSERTDATE", RowVersion)) Then
                    wrrexport.insertdate = CType(DataRow("INSERTDATE", RowVersion), DateTime)
                    wrrexport.insertdateSpecified = True
                End If
            End If

            If DataTable.Columns.Contains("UPDATEDATE") Then
                ' The update date and user are read the same way as the insert ones; a row with no
                ' update date leaves updatedateSpecified False.
                If Not IsDBNull(DataRow("UPDATEDATE", RowVersion)) Then
                    wrrexport.updatedate = CType(DataRow("UPDATEDATE", RowVersion), DateTime)
                    wrrexport.updatedateSpecified = True
                End If
            End If

            If DataTable.Columns.Contains("INSERTUSER") Then
                If Not IsDBNull(DataRow("INSERTUSER", RowVersion)) Then wrrexport.insertuser = Trim(CType(DataRow("INSERTUSER", RowVersion), String))
            End If

            If DataTable.Columns.Contains("UPDATEUSER") Then
                ' This is the last field read. The returned record holds every property whose
                ' column existed with a non-null value, and the rest stay at their defaults.
                If Not IsDBNull(DataRow("UPDATEUSER", RowVersion)) Then wrrexport.updateuser = Trim(CType(DataRow("UPDATEUSER", RowVersion), String))
            End If

            ' Return
            Return wrrexport

        Catch ex As Exception

            ' Return
            Return Nothing

        End Try

    End Function

#End Region
End Class
