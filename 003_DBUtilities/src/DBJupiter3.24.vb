' Converts single ADO.NET DataRow records into instances of the PCJupiterXLProd drwplant and
' catchperm types. Both readers follow the same path: pick the row version to read, then copy each
' known column that exists and is not DBNull into the matching property. Integer columns go
' through CLng, decimal columns go through CDbl, and most text is trimmed. Column presence is
' tested against the class's DataTable member, not the row's own table, so the caller must pass
' rows whose table has that same schema. Any exception during a copy makes the reader return
' Nothing instead of a partly filled object.
Imports System.Data.SqlClient
Imports Utilities
Imports System.ServiceModel

Partial Public Class dbJupiter3

    ''' <summary>
    ''' Builds one drwplant from a row. Columns absent from DataTable, or holding DBNull, leave the
    ''' property at its default; for numeric and date properties the paired Specified flag also
    ''' stays False. Callers must test the result for Nothing, because any failed conversion
    ''' discards the whole record.
    ''' </summary>
    Public Overloads Function DrwplantRead(
        ByVal DataRow As DataRow) As PCJupiterXLProd.drwplant

        ' The object is created before the Try but is only returned on the success path; the Catch
        ' never hands back this partly filled instance.
        Dim drwplant As New PCJupiterXLProd.drwplant

        Try

            ' this part is need to still be able to find the objects.
            Dim MatchVersion As DataRowVersion
            ' Reading the Current version of a Deleted row throws DeletedRowInaccessibleException,
            ' while the Original version still holds the values it had before deletion. Choosing
            ' the version once and passing it to every lookup below lets deleted rows still be
            ' turned into objects.
            If DataRow.RowState = DataRowState.Deleted Then
                MatchVersion = DataRowVersion.Original
            Else
                MatchVersion = DataRowVersion.Current
            End If

            ' Each block checks DataTable for the column name first, so a result set without a
            ' column silently skips it. The indexer then looks the name up in the row's own table.
            ' If that table lacks a column DataTable has, the indexer throws, and the method
            ' returns Nothing.
            If DataTable.Columns.Contains("GUID") Then
                If Not IsDBNull(DataRow("GUID", MatchVersion)) Then
                    ' The GUID is copied with ToString and no Trim, so a Guid-typed column arrives
                    ' in the Guid's standard string format.
                    drwplant.guid = DataRow("GUID", MatchVersion).ToString
                End If
            End If
            If DataTable.Columns.Contains("PLANTID") Then
                If Not IsDBNull(DataRow("PLANTID", MatchVersion)) Then
                    ' CLng rounds fractions to the nearest even integer, so 2.5 becomes 2 and 3.5
                    ' becomes 4. Values outside the Long range raise OverflowException and end in
                    ' Nothing. Setting the Specified flag marks the value as present; with the
                    ' flag False, the zero default cannot be told apart from a missing value.
                    drwplant.plantid = CLng(DataRow("PLANTID", MatchVersion))
                    drwplant.plantidSpecified = True
                End If
            End If
            If DataTable.Columns.Contains("MUNICIPALITYNO2007") Then
                If Not IsDBNull(DataRow("MUNICIPALITYNO2007", MatchVersion)) Then
                    drwplant.municipalityno2007 = CLng(DataRow("MUNICIPALITYNO2007", MatchVersion))
                    drwplant.municipalityno2007Specified = True
                End If
            End If
            If DataTable.Columns.Contains("ENVCEN") Then
                If Not IsDBNull(DataRow("ENVCEN", MatchVersion)) Then
                    drwplant.envcen = CLng(DataRow("ENVCEN", MatchVersion))
                    drwplant.envcenSpecified = True
                End If
            End If
            If DataTable.Columns.Contains("REGION") Then
                If Not IsDBNull(DataRow("REGION", MatchVersion)) Then
                    drwplant.region = CLng(DataRow("REGION", MatchVersion))
                    drwplant.regionSpecified = True
                End If
            End If
            If DataTable.Columns.Contains("ADMINISTRATORID") Then
                If Not IsDBNull(DataRow("ADMINISTRATORID", MatchVersion)) Then
                    drwplant.administratorid = CLng(DataRow("ADMINISTRATORID", MatchVersion))
                    drwplant.administratoridSpecified = True
                End If
            End If
            If DataTable.Columns.Contains("ACTIVE") Then
                If Not IsDBNull(DataRow("ACTIVE", MatchVersion)) Then
                    drwplant.active = CLng(DataRow("ACTIVE", MatchVersion))
                    drwplant.activeSpecified = True
                End If
            End If
            If DataTable.Columns.Contains("PLANTTYPE") Then
                If Not IsDBNull(DataRow("PLANTTYPE", MatchVersion)) Then
                    drwplant.planttype = CLng(DataRow("PLANTTYPE", MatchVersion))
                    drwplant.planttypeSpecified = True
                End If
            End If
            If DataTable.Columns.Contains("PERMIT") Then
                If Not IsDBNull(DataRow("PERMIT", MatchVersion)) Then
                    drwplant.permit = CLng(DataRow("PERMIT", MatchVersion))
                    drwplant.permitSpecified = True
                End If
            End If
            If DataTable.Columns.Contains("UTMZONE") Then
                If Not IsDBNull(DataRow("UTMZONE", MatchVersion)) Then
                    drwplant.utmzone = CLng(DataRow("UTMZONE", MatchVersion))
                    drwplant.utmzoneSpecified = True
                End If
            End If
            If DataTable.Columns.Contains("DATUM") Then
                If Not IsDBNull(DataRow("DATUM", MatchVersion)) Then
                    ' Trim converts the cell to a String and strips leading and trailing spaces,
                    ' so a fixed-width value such as "ABC   " is stored as "ABC". Text properties
                    ' have no Specified flag; a missing value simply stays Nothing.
                    drwplant.datum = Trim(DataRow("DATUM", MatchVersion))
                End If
            End If
            If DataTable.Columns.Contains("XUTM") Then
                If Not IsDBNull(DataRow("XUTM", MatchVersion)) Then
                    ' CDbl widens numeric cells, or parses text cells with the current culture,
                    ' before the Specified flag is raised.
                    drwplant.xutm = CDbl(DataRow("XUTM", MatchVersion))
                    drwplant.xutmSpecified = True
                End If
            End If
            If DataTable.Columns.Contains("YUTM") Then
                If Not IsDBNull(DataRow("YUTM", MatchVersion)) Then
                    drwplant.yutm = CDbl(DataRow("YUTM", MatchVersion))
                    drwplant.yutmSpecified = True
                End If
            End If
            If DataTable.Columns.Contains("PLANTNAME") Then
                If Not IsDBNull(DataRow("PLANTNAME", MatchVersion)) Then
                    drwplant.plantname = Trim(DataRow("PLANTNAME", MatchVersion))
                End If
            End If
            If DataTable.Columns.Contains("PLANTADDRESS") Then
                If Not IsDBNull(DataRow("PLANTADDRESS", MatchVersion)) Then
                    drwplant.plantaddress = Trim(DataRow("PLANTADDRESS", MatchVersion))
                End If
            End If
            If DataTable.Columns.Contains("PLANTPOSTALCODE") Then
                If Not IsDBNull(DataRow("PLANTPOSTALCODE", MatchVersion)) Then
                    ' If the cell holds text, CLng parses it, so " 42 " becomes 42. Text that is
                    ' not numeric throws and makes the whole read return Nothing.
                    drwplant.plantpostalcode = CLng(DataRow("PLANTPOSTALCODE", MatchVersion))
                    drwplant.plantpostalcodeSpecified = True
                End If
            End If
            If DataTable.Columns.Contains("WATERTYPE") Then
                If Not IsDBNull(DataRow("WATERTYPE", MatchVersion)) Then
                    drwplant.watertype = Trim(DataRow("WATERTYPE", MatchVersion))
                End If
            End If
            If DataTable.Columns.Contains("OWNER") Then
                If Not IsDBNull(DataRow("OWNER", MatchVersion)) Then
                    drwplant.owner = Trim(DataRow("OWNER", MatchVersion))
                End If
            End If
            If DataTable.Columns.Contains("CTRLPROGRAM") Then
                If Not IsDBNull(DataRow("CTRLPROGRAM", MatchVersion)) Then
                    drwplant.ctrlprogram = CLng(DataRow("CTRLPROGRAM", MatchVersion))
                    drwplant.ctrlprogramSpecified = True
                End If
            End If
            If DataTable.Columns.Contains("DISCHARGETO") Then
                If Not IsDBNull(DataRow("DISCHARGETO", MatchVersion)) Then
                    drwplant.dischargeto = Trim(DataRow("DISCHARGETO", MatchVersion))
                End If
            End If
            If DataTable.Columns.Contains("SUPPLANT") Then
                If Not IsDBNull(DataRow("SUPPLANT", MatchVersion)) Then
                    drwplant.supplant = CLng(DataRow("SUPPLANT", MatchVersion))
                    drwplant.supplantSpecified = True
                End If
            End If
            If DataTable.Columns.Contains("LOCATREMARK") Then
                If Not IsDBNull(DataRow("LOCATREMARK", MatchVersion)) Then
                    ' Unlike most text columns, the remark is assigned untrimmed, so any
                    ' surrounding whitespace in the stored value is kept.
                    drwplant.locatremark = DataRow("LOCATREMARK", MatchVersion)
                End If
            End If
            If DataTable.Columns.Contains("STARTDATE") Then
                If Not IsDBNull(DataRow("STARTDATE", MatchVersion)) Then
                    ' Date cells are assigned through late-bound implicit conversion to the
                    ' property's type. A cell that cannot convert throws and ends in Nothing.
                    drwplant.startdate = DataRow("STARTDATE", MatchVersion)
                    drwplant.startdateSpecified = True
                End If
            End If
            If DataTable.Columns.Contains("ENDDATE") Then
                If Not IsDBNull(DataRow("ENDDATE", MatchVersion)) Then
                    drwplant.enddate = DataRow("ENDDATE", MatchVersion)
                    drwplant.enddateSpecified = True
                End If
            End If
            If DataTable.Columns.Contains("VERTICAREF") Then
                If Not IsDBNull(DataRow("VERTICAREF", MatchVersion)) Then
                    drwplant.verticaref = Trim(DataRow("VERTICAREF", MatchVersion))
                End If
            End If
            If DataTable.Columns.Contains("GRIDTYPE") Then
                If Not IsDBNull(DataRow("GRIDTYPE", MatchVersion)) Then
                    drwplant.gridtype = Trim(DataRow("GRIDTYPE", MatchVersion))
                End If
            End If
            If DataTable.Columns.Contains("LOCATMETHO") Then
                If Not IsDBNull(DataRow("LOCATMETHO", MatchVersion)) Then
                    drwplant.locatmetho = Trim(DataRow("LOCATMETHO", MatchVersion))
                End If
            End If
            If DataTable.Columns.Contains("ELEVAMETHO") Then
                If Not IsDBNull(DataRow("ELEVAMETHO", MatchVersion)) Then
                    drwplant.elevametho = Trim(DataRow("ELEVAMETHO", MatchVersion))
                End If
            End If
            If DataTable.Columns.Contains("AREAHA") Then
                If Not IsDBNull(DataRow("AREAHA", MatchVersion)) Then
                    ' Decimal area values are read the same way as the coordinates: CDbl, then the
                    ' Specified flag.
                    drwplant.areaha = CDbl(DataRow("AREAHA", MatchVersion))
                    drwplant.areahaSpecified = True
                End If
            End If
            If DataTable.Columns.Contains("XUTM32EUREF89") Then
                If Not IsDBNull(DataRow("XUTM32EUREF89", MatchVersion)) Then
                    drwplant.xutm32euref89 = CDbl(DataRow("XUTM32EUREF89", MatchVersion))
                    drwplant.xutm32euref89Specified = True
                End If
            End If
            If DataTable.Columns.Contains("YUTM32EUREF89") Then
                If Not IsDBNull(DataRow("YUTM32EUREF89", MatchVersion)) Then
                    drwplant.yutm32euref89 = CDbl(DataRow("YUTM32EUREF89", MatchVersion))
                    drwplant.yutm32euref89Specified = True
                End If
            End If
            If DataTable.Columns.Contains("PROPERTYNO") Then
                If Not IsDBNull(DataRow("PROPERTYNO", MatchVersion)) Then
                    drwplant.propertyno = Trim(DataRow("PROPERTYNO", MatchVersion))
                End If
            End If
            If DataTable.Columns.Contains("DATAOWNER") Then
                If Not IsDBNull(DataRow("DATAOWNER", MatchVersion)) Then
                    drwplant.dataowner = Trim(DataRow("DATAOWNER", MatchVersion))
                End If
            End If
            If DataTable.Columns.Contains("CTRLMUNICIPALNO") Then
                If Not IsDBNull(DataRow("CTRLMUNICIPALNO", MatchVersion)) Then
                    ' Like every other CLng column, this number keeps its Specified flag False
                    ' when the cell is DBNull, so zero only counts as present when the flag is
                    ' True.
                    drwplant.ctrlmunicipalno = CLng(DataRow("CTRLMUNICIPALNO", MatchVersion))
                    drwplant.ctrlmunicipalnoSpecified = True
                End If
            End If
            If DataTable.Columns.Contains("METHOD") Then
                If Not IsDBNull(DataRow("METHOD", MatchVersion)) Then
                    drwplant.method = CLng(DataRow("METHOD", MatchVersion))
                    drwplant.methodSpecified = True
                End If
            End If
            If DataTable.Columns.Contains("CONVERSIONFACTOR") Then
                If Not IsDBNull(DataRow("CONVERSIONFACTOR", MatchVersion)) Then
                    drwplant.conversionfactor = CDbl(DataRow("CONVERSIONFACTOR", MatchVersion))
                    drwplant.conversionfactorSpecified = True
                End If
            End If
            If DataTable.Columns.Contains("WWW") Then
                If Not IsDBNull(DataRow("WWW", MatchVersion)) Then
                    drwplant.www = Trim(DataRow("WWW", MatchVersion))
                End If
            End If
            If DataTable.Columns.Contains("PARTICIPANTVATNO") Then
                If Not IsDBNull(DataRow("PARTICIPANTVATNO", MatchVersion)) Then
                    ' Long holds at most 9223372036854775807, so a numeric VAT value beyond that
                    ' overflows, and the read returns Nothing.
                    drwplant.participantvatno = CLng(DataRow("PARTICIPANTVATNO", MatchVersion))
                    drwplant.participantvatnoSpecified = True
                End If
            End If
            If DataTable.Columns.Contains("INSERTDATE") Then
                If Not IsDBNull(DataRow("INSERTDATE", MatchVersion)) Then
                    drwplant.insertdate = DataRow("INSERTDATE", MatchVersion)
                    drwplant.insertdateSpecified = True
                End If
            End If
            If DataTable.Columns.Contains("UPDATEDATE") Then
                If Not IsDBNull(DataRow("UPDATEDATE", MatchVersion)) Then
                    ' The audit dates and users at the end are copied like the other dates and
                    ' trimmed strings. They have no special handling, so absent audit columns
                    ' leave these properties unset.
                    drwplant.updatedate = DataRow("UPDATEDATE", MatchVersion)
                    drwplant.updatedateSpecified = True
                End If
            End If
            If DataTable.Columns.Contains("INSERTUSER") Then
                If Not IsDBNull(DataRow("INSERTUSER", MatchVersion)) Then
                    drwplant.insertuser = Trim(DataRow("INSERTUSER", MatchVersion))
                End If
            End If
            If DataTable.Columns.Contains("UPDATEUSER") Then
                If Not IsDBNull(DataRow("UPDATEUSER", MatchVersion)) Then
                    drwplant.updateuser = Trim(DataRow("UPDATEUSER", MatchVersion))
                End If
            End If
            ' Reached only if every present column converted without error.
            Return drwplant

        Catch ex As Exception
            ' The exception is swallowed, so callers cannot tell a conversion failure from any
            ' other failure, and no partial drwplant escapes.
            Return Nothing
        End Try

    End Function

    ''' <summary>
    ''' Builds one catchperm from a row with the same rules as DrwplantRead: the version is chosen
    ''' by RowState, columns are checked against DataTable, DBNull is skipped, and Specified flags
    ''' are set for numeric and date values. Any exception returns Nothing.
    ''' </summary>
    Public Overloads Function CatchpermRead(
        ByVal DataRow As DataRow) As PCJupiterXLProd.catchperm

        Dim catchperm As New PCJupiterXLProd.catchperm

        Try


            ' this part is need to still be able to find the objects.
            Dim MatchVersion As DataRowVersion
            ' Same reasoning as in DrwplantRead: deleted rows only expose their Original version,
            ' so this choice keeps deleted permissions readable.
            If DataRow.RowState = DataRowState.Deleted Then
                MatchVersion = DataRowVersion.Original
            Else
                MatchVersion = DataRowVersion.Current
            End If
            ' GUID_DRWPLANT is copied as untrimmed text via ToString, in the same way as the
            ' record's own GUID below.
            If DataTable.Columns.Contains("GUID_DRWPLANT") Then
                If Not IsDBNull(DataRow("GUID_DRWPLANT", MatchVersion)) Then
                    catchperm.guidDrwplant = DataRow("GUID_DRWPLANT", MatchVersion).ToString
                End If
            End If
            If DataTable.Columns.Contains("PLANTID") Then
                If Not IsDBNull(DataRow("PLANTID", MatchVersion)) Then
                    ' The same CLng rounding and overflow rules apply here. For example, 7.5
                    ' becomes 8, and a value too large for Long aborts the read.
                    catchperm.plantid = CLng(DataRow("PLANTID", MatchVersion))
                    catchperm.plantidSpecified = True
                End If
            End If
            If DataTable.Columns.Contains("COMPANYTYPE") Then
                If Not IsDBNull(DataRow("COMPANYTYPE", MatchVersion)) Then
                    ' The company type is trimmed, so padded codes such as "A  " compare equal to
                    ' "A" afterwards.
                    catchperm.companytype = Trim(DataRow("COMPANYTYPE", MatchVersion))
                End If
            End If
            If DataTable.Columns.Contains("GUID") Then
                If Not IsDBNull(DataRow("GUID", MatchVersion)) Then
                    catchperm.guid = DataRow("GUID", MatchVersion).ToString
                End If
            End If
            If DataTable.Columns.Contains("PERMISSIONID") Then
                If Not IsDBNull(DataRow("PERMISSIONID", MatchVersion)) Then
                    catchperm.permissionid = CLng(DataRow("PERMISSIONID", MatchVersion))
                    catchperm.permissionidSpecified = True
                End If
            End If
            If DataTable.Columns.Contains("PERMISSIONTYPE") Then
                If Not IsDBNull(DataRow("PERMISSIONTYPE", MatchVersion)) Then
                    catchperm.permissiontype = CLng(DataRow("PERMISSIONTYPE", MatchVersion))
                    catchperm.permissiontypeSpecified = True
                End If
            End If
            If DataTable.Columns.Contains("STARTDATE") Then
                If Not IsDBNull(DataRow("STARTDATE", MatchVersion)) Then
                    catchperm.startdate = DataRow("STARTDATE", MatchVersion)
                    catchperm.startdateSpecified = True
                End If
            End If
            If DataTable.Columns.Contains("ENDDATE") Then
                If Not IsDBNull(DataRow("ENDDATE", MatchVersion)) Then
                    catchperm.enddate = DataRow("ENDDATE", MatchVersion)
                    catchperm.enddateSpecified = True
                End If
            End If
            If DataTable.Columns.Contains("JOURNALNO") Then
                If Not IsDBNull(DataRow("JOURNALNO", MatchVersion)) Then
                    catchperm.journalno = Trim(DataRow("JOURNALNO", MatchVersion))
                End If
            End If
            If DataTable.Columns.Contains("SPECIALTERMS") Then
                If Not IsDBNull(DataRow("SPECIALTERMS", MatchVersion)) Then
                    ' Special terms and the remark below are assigned without Trim, so long free
                    ' text keeps its exact spacing and line breaks.
                    catchperm.specialterms = DataRow("SPECIALTERMS", MatchVersion)
                End If
            End If
            If DataTable.Columns.Contains("REMARK") Then
                If Not IsDBNull(DataRow("REMARK", MatchVersion)) Then
                    catchperm.remark = DataRow("REMARK", MatchVersion)
                End If
            End If
            If DataTable.Columns.Contains("BOREHOLEMAXDEPTH") Then
                If Not IsDBNull(DataRow("BOREHOLEMAXDEPTH", MatchVersion)) Then
                    ' The depth and the flow values below are converted with CDbl and flagged as
                    ' Specified. A DBNull cell leaves the flag False, so 0 never stands in for a
                    ' missing depth.
                    catchperm.boreholemaxdepth = CDbl(DataRow("BOREHOLEMAXDEPTH", MatchVersion))
                    catchperm.boreholemaxdepthSpecified = True
                End If
            End If
            If DataTable.Columns.Contains("MEDIANMINWATFLOW") Then
                If Not IsDBNull(DataRow("MEDIANMINWATFLOW", MatchVersion)) Then
                    catchperm.medianminwatflow = CDbl(DataRow("MEDIANMINWATFLOW", MatchVersion))
                    catchperm.medianminwatflowSpecified = True
                End If
            End If
            If DataTable.Columns.Contains("SOURCE") Then
                If Not IsDBNull(DataRow("SOURCE", MatchVersion)) Then
                    ' The source code number follows the CLng path, so text such as "3" is parsed
                    ' to 3 and non-numeric text fails the whole read.
                    catchperm.source = CLng(DataRow("SOURCE", MatchVersion))
                    catchperm.sourceSpecified = True
                End If
            End If
            If DataTable.Columns.Contains("WATERTYPE") Then
                If Not IsDBNull(DataRow("WATERTYPE", MatchVersion)) Then
                    catchperm.watertype = Trim(DataRow("WATERTYPE", MatchVersion))
                End If
            End If
            If DataTable.Columns.Contains("MUNICIPALITYNO2007") Then
                If Not IsDBNull(DataRow("MUNICIPALITYNO2007", MatchVersion)) Then
                    catchperm.municipalityno2007 = CLng(DataRow("MUNICIPALITYNO2007", MatchVersion))
                    catchperm.municipalityno2007Specified = True
                End If
            End If
            If DataTable.Columns.Contains("AMOUNTPERHOUR") Then
                If Not IsDBNull(DataRow("AMOUNTPERHOUR", MatchVersion)) Then
                    ' The hourly and yearly amounts are independent. One may be present while the
                    ' other stays unspecified; no relation between them is checked here.
                    catchperm.amountperhour = CDbl(DataRow("AMOUNTPERHOUR", MatchVersion))
                    catchperm.amountperhourSpecified = True
                End If
            End If
            If DataTable.Columns.Contains("AMOUNTPERYEAR") Then
                If Not IsDBNull(DataRow("AMOUNTPERYEAR", MatchVersion)) Then
                    catchperm.amountperyear = CDbl(DataRow("AMOUNTPERYEAR", MatchVersion))
                    catchperm.amountperyearSpecified = True
                End If
            End If
            If DataTable.Columns.Contains("REVOKED") Then
                If Not IsDBNull(DataRow("REVOKED", MatchVersion)) Then
                    ' Revoked is kept as trimmed text, not converted to a Boolean, and so it has
                    ' no Specified flag. Whatever marker the column stores arrives unchanged apart
                    ' from the spaces.
                    catchperm.revoked = Trim(DataRow("REVOKED", MatchVersion))
                End If
            End If
            If DataTable.Columns.Contains("REVOKEDDATE") Then
                If Not IsDBNull(DataRow("REVOKEDDATE", MatchVersion)) Then
                    ' The revocation date is read separately from the Revoked text. Its Specified
                    ' flag depends only on this column not being DBNull.
                    catchperm.revokeddate = DataRow("REVOKEDDATE", MatchVersion)
                    catchperm.revokeddateSpecified = True
                End If
            End If
            If DataTable.Columns.Contains("INSERTDATE") Then
                If Not IsDBNull(DataRow("INSERTDATE", MatchVersion)) Then
                    catchperm.insertdate = DataRow("INSERTDATE", MatchVersion)
                    catchperm.insertdateSpecified = True
                End If
            End If
            If DataTable.Columns.Contains("UPDATEDATE") Then
                If Not IsDBNull(DataRow("UPDATEDATE", MatchVersion)) Then
                    catchperm.updatedate = DataRow("UPDATEDATE", MatchVersion)
                    catchperm.updatedateSpecified = True
                End If
            End If
            If DataTable.Columns.Contains("INSERTUSER") Then
                If Not IsDBNull(DataRow("INSERTUSER", MatchVersion)) Then
                    catchperm.insertuser = Trim(DataRow("INSERTUSER", MatchVersion))
                End If
            End If
            If DataTable.Columns.Contains("UPDATEUSER") Then
                If Not IsDBNull(DataRow("UPDATEUSER", MatchVersion)) Then
                    catchperm.updateuser = Trim(DataRow("UPDATEUSER", MatchVersion))
                End If
            End If

            ' Returned only after every present column copied successfully.
            Return catchperm

        Catch ex As Exception
            ' Swallowing the exception makes a single bad column, such as an unparsable date, drop
            ' the whole permission record as Nothing.
            Return Nothing
        End Try

    End Function

End Class
