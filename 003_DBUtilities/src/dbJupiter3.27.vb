' Converts ADO.NET data rows into PCJupiterXLProd entity objects, with one function each for a
' supply record, a firm and a firm-to-plant reference. Each function first picks the row version
' that is readable for the row's state. It then copies every column that the class's DataTable
' member contains and that is not DBNull into the matching entity property, converting numbers
' with CLng and trimming several text fields. Column presence is tested against that DataTable
' member rather than the row's own table, so the two need to agree on column names. Any exception
' throws away the whole entity and the caller gets Nothing instead of a half-filled object.
Imports LogUtilities.LogUtilities
Imports Utilities.Utilities

Partial Public Class dbJupiter3


#Region "WRRSUPPLY"
    ''' <summary>
    ''' Builds a wrrsupply from one row. Columns the DataTable lacks, and DBNull values, leave the
    ''' property at its default and its Specified flag False, so a caller can tell "absent" from
    ''' "zero".
    ''' </summary>
    Public Function WrrsupplyRead(ByVal DataRow As System.Data.DataRow) As PCJupiterXLProd.wrrsupply
        ' Created before the Try, but it is only returned when every column copy succeeds. Any
        ' failure returns Nothing instead.
        Dim wrrsupplyEntity As New PCJupiterXLProd.wrrsupply

        Try
            ' A deleted row throws DeletedRowInaccessibleException when its Current version is
            ' read, so deleted rows are read from Original. Every other state, including Added
            ' rows that have no Original version, uses Current.
            Dim DataRowDataRowVersion As DataRowVersion
            If DataRow.RowState = DataRowState.Deleted Then
                DataRowDataRowVersion = DataRowVersion.Original
            Else
                DataRowDataRowVersion = DataRowVersion.Current
            End If

            ' If the DataTable member has this column but the passed row's table does not, the
            ' indexer below throws ArgumentException and the whole function returns Nothing.
            If DataTable.Columns.Contains("GUID_DRWPLANT") Then
                If Not IsDBNull(DataRow("GUID_DRWPLANT", DataRowDataRowVersion)) Then
                    ' ToString turns whatever type the column holds, such as a Guid, into its text
                    ' form, so the entity always carries a string.
                    wrrsupplyEntity.guidDrwplant = DataRow("GUID_DRWPLANT", DataRowDataRowVersion).ToString
                End If
            End If

            If DataTable.Columns.Contains("PLANTID") Then
                If Not IsDBNull(DataRow("PLANTID", DataRowDataRowVersion)) Then
                    ' CLng rounds fractional values to the nearest even integer, so 2.5 becomes 2
                    ' and 3.5 becomes 4. Values outside the Long range or non-numeric text throw,
                    ' which ends in Nothing.
                    wrrsupplyEntity.plantid = CLng(DataRow("PLANTID", DataRowDataRowVersion))
                    ' The Specified flag is set only together with a real value, so a DBNull
                    ' PLANTID leaves plantid at 0 with the flag False.
                    wrrsupplyEntity.plantidSpecified = True
                End If
            End If

            If DataTable.Columns.Contains("GUID") Then
                If Not IsDBNull(DataRow("GUID", DataRowDataRowVersion)) Then
                    wrrsupplyEntity.guid = DataRow("GUID", DataRowDataRowVersion).ToString
                End If
            End If

            If DataTable.Columns.Contains("STARTDATE") Then
                If Not IsDBNull(DataRow("STARTDATE", DataRowDataRowVersion)) Then
                    ' The Object is assigned straight to the property through implicit conversion.
                    ' Unlike insertdate, no Specified flag is set for startdate here.
                    wrrsupplyEntity.startdate = DataRow("STARTDATE", DataRowDataRowVersion)
                End If
            End If

            If DataTable.Columns.Contains("SUPPLYTYPE") Then
                If Not IsDBNull(DataRow("SUPPLYTYPE", DataRowDataRowVersion)) Then
                    ' Only the value is assigned. No supplytypeSpecified flag is set, unlike the
                    ' other Long fields in this function.
                    wrrsupplyEntity.supplytype = CLng(DataRow("SUPPLYTYPE", DataRowDataRowVersion))

                End If
            End If

            If DataTable.Columns.Contains("VOLUME") Then
                If Not IsDBNull(DataRow("VOLUME", DataRowDataRowVersion)) Then
                    wrrsupplyEntity.volume = CLng(DataRow("VOLUME", DataRowDataRowVersion))
                    wrrsupplyEntity.volumeSpecified = True
                End If
            End If

            If DataTable.Columns.Contains("RECIPIENTNUMBER") Then
                If Not IsDBNull(DataRow("RECIPIENTNUMBER", DataRowDataRowVersion)) Then
                    wrrsupplyEntity.recipientnumber = CLng(DataRow("RECIPIENTNUMBER", DataRowDataRowVersion))
                    wrrsupplyEntity.recipientnumberSpecified = True
                End If
            End If

            If DataTable.Columns.Contains("ENDDATE") Then
                If Not IsDBNull(DataRow("ENDDATE", DataRowDataRowVersion)) Then
                    ' Assigned like startdate: the value only, with no Specified flag.
                    wrrsupplyEntity.enddate = DataRow("ENDDATE", DataRowDataRowVersion)
                End If
            End If

            If DataTable.Columns.Contains("INDIVIDUALNUMBER") Then
                If Not IsDBNull(DataRow("INDIVIDUALNUMBER", DataRowDataRowVersion)) Then
                    wrrsupplyEntity.individualnumber = CLng(DataRow("INDIVIDUALNUMBER", DataRowDataRowVersion))
                    wrrsupplyEntity.individualnumberSpecified = True
                End If
            End If

            If DataTable.Columns.Contains("INDIVIDUALNUMBERUNIT") Then
                If Not IsDBNull(DataRow("INDIVIDUALNUMBERUNIT", DataRowDataRowVersion)) Then
                    wrrsupplyEntity.individualnumberunit = CLng(DataRow("INDIVIDUALNUMBERUNIT", DataRowDataRowVersion))
                    wrrsupplyEntity.individualnumberunitSpecified = True
                End If
            End If

            If DataTable.Columns.Contains("VOLUMECALCULATED") Then
                If Not IsDBNull(DataRow("VOLUMECALCULATED", DataRowDataRowVersion)) Then
                    wrrsupplyEntity.volumecalculated = CLng(DataRow("VOLUMECALCULATED", DataRowDataRowVersion))
                    wrrsupplyEntity.volumecalculatedSpecified = True
                End If
            End If

            If DataTable.Columns.Contains("REMARK") Then
                If Not IsDBNull(DataRow("REMARK", DataRowDataRowVersion)) Then
                    ' Copied without Trim, so leading and trailing spaces in the remark are kept,
                    ' while the user columns below are trimmed.
                    wrrsupplyEntity.remark = DataRow("REMARK", DataRowDataRowVersion)
                End If
            End If

            If DataTable.Columns.Contains("INSERTDATE") Then
                If Not IsDBNull(DataRow("INSERTDATE", DataRowDataRowVersion)) Then
                    wrrsupplyEntity.insertdate = DataRow("INSERTDATE", DataRowDataRowVersion)
                    wrrsupplyEntity.insertdateSpecified = True
                End If
            End If

            If DataTable.Columns.Contains("UPDATEDATE") Then
                If Not IsDBNull(DataRow("UPDATEDATE", DataRowDataRowVersion)) Then
                    wrrsupplyEntity.updatedate = DataRow("UPDATEDATE", DataRowDataRowVersion)
                    wrrsupplyEntity.updatedateSpecified = True
                End If
            End If

            If DataTable.Columns.Contains("INSERTUSER") Then
                If Not IsDBNull(DataRow("INSERTUSER", DataRowDataRowVersion)) Then
                    ' Trim drops leading and trailing spaces, so a padded value such as "ABC   "
                    ' is stored as "ABC".
                    wrrsupplyEntity.insertuser = Trim(DataRow("INSERTUSER", DataRowDataRowVersion))
                End If
            End If

            If DataTable.Columns.Contains("UPDATEUSER") Then
                If Not IsDBNull(DataRow("UPDATEUSER", DataRowDataRowVersion)) Then
                    wrrsupplyEntity.updateuser = Trim(DataRow("UPDATEUSER", DataRowDataRowVersion))
                End If
            End If

            ' Reached only when every present, non-null column converted without error.
            Return wrrsupplyEntity
        Catch ex As Exception

            ' The exception is discarded, so callers must check for Nothing and cannot learn which
            ' column failed.
            Return Nothing
        End Try
    End Function

#End Region

#Region "DRWFIRM"
    ''' <summary>
    ''' Builds a drwfirm from one row with the same version choice, presence test and DBNull
    ''' skipping as WrrsupplyRead. Most text fields are trimmed, and numeric fields set their
    ''' Specified flags.
    ''' </summary>
    Public Function DrwfirmRead(ByVal DataRow As System.Data.DataRow) As PCJupiterXLProd.drwfirm
        Dim drwfirmEntity As New PCJupiterXLProd.drwfirm

        Try
            Dim DataRowDataRowVersion As DataRowVersion
            ' Deleted rows only expose their Original values, so reading Current from them would
            ' throw and turn the result into Nothing.
            If DataRow.RowState = DataRowState.Deleted Then
                DataRowDataRowVersion = DataRowVersion.Original
            Else
                DataRowDataRowVersion = DataRowVersion.Current
            End If

            ' The presence test uses the class's DataTable member, not DataRow.Table, so that
            ' member must describe the rows passed in.
            If DataTable.Columns.Contains("GUID") Then
                If Not IsDBNull(DataRow("GUID", DataRowDataRowVersion)) Then
                    drwfirmEntity.guid = DataRow("GUID", DataRowDataRowVersion).ToString
                End If
            End If

            If DataTable.Columns.Contains("FIRMID") Then
                If Not IsDBNull(DataRow("FIRMID", DataRowDataRowVersion)) Then
                    drwfirmEntity.firmid = CLng(DataRow("FIRMID", DataRowDataRowVersion))
                    drwfirmEntity.firmidSpecified = True
                End If
            End If

            If DataTable.Columns.Contains("FIRMNAME") Then
                If Not IsDBNull(DataRow("FIRMNAME", DataRowDataRowVersion)) Then
                    ' The text columns below are trimmed of surrounding spaces. For example, a
                    ' fixed-width value "Firm A    " becomes "Firm A".
                    drwfirmEntity.firmname = Trim(DataRow("FIRMNAME", DataRowDataRowVersion))
                End If
            End If

            If DataTable.Columns.Contains("ADDRESS1") Then
                If Not IsDBNull(DataRow("ADDRESS1", DataRowDataRowVersion)) Then
                    drwfirmEntity.address1 = Trim(DataRow("ADDRESS1", DataRowDataRowVersion))
                End If
            End If

            If DataTable.Columns.Contains("ADDRESS2") Then
                If Not IsDBNull(DataRow("ADDRESS2", DataRowDataRowVersion)) Then
                    drwfirmEntity.address2 = Trim(DataRow("ADDRESS2", DataRowDataRowVersion))
                End If
            End If

            If DataTable.Columns.Contains("POSTALNO") Then
                If Not IsDBNull(DataRow("POSTALNO", DataRowDataRowVersion)) Then
                    ' CLng turns the stored value into a Long, so a text value like "0800" becomes
                    ' 800 and its leading zero is lost. Text with non-digits throws and yields
                    ' Nothing.
                    drwfirmEntity.postalno = CLng(DataRow("POSTALNO", DataRowDataRowVersion))
                    drwfirmEntity.postalnoSpecified = True
                End If
            End If

            If DataTable.Columns.Contains("PHONE") Then
                If Not IsDBNull(DataRow("PHONE", DataRowDataRowVersion)) Then
                    ' Assigned without CLng or Trim, so the result depends on the implicit
                    ' conversion to the phone property's type. A value that cannot convert throws
                    ' and yields Nothing.
                    drwfirmEntity.phone = DataRow("PHONE", DataRowDataRowVersion)
                    drwfirmEntity.phoneSpecified = True
                End If
            End If

            If DataTable.Columns.Contains("MOBILE") Then
                If Not IsDBNull(DataRow("MOBILE", DataRowDataRowVersion)) Then
                    ' Handled like PHONE: a direct assignment followed by setting the Specified
                    ' flag.
                    drwfirmEntity.mobile = DataRow("MOBILE", DataRowDataRowVersion)
                    drwfirmEntity.mobileSpecified = True
                End If
            End If

            If DataTable.Columns.Contains("PARTICIPANTVATNO") Then
                If Not IsDBNull(DataRow("PARTICIPANTVATNO", DataRowDataRowVersion)) Then
                    drwfirmEntity.participantvatno = Trim(DataRow("PARTICIPANTVATNO", DataRowDataRowVersion))
                End If
            End If

            If DataTable.Columns.Contains("EMAIL") Then
                If Not IsDBNull(DataRow("EMAIL", DataRowDataRowVersion)) Then
                    drwfirmEntity.email = Trim(DataRow("EMAIL", DataRowDataRowVersion))
                End If
            End If

            If DataTable.Columns.Contains("WWW") Then
                If Not IsDBNull(DataRow("WWW", DataRowDataRowVersion)) Then
                    drwfirmEntity.www = Trim(DataRow("WWW", DataRowDataRowVersion))
                End If
            End If

            If DataTable.Columns.Contains("CONTACTNAME") Then
                If Not IsDBNull(DataRow("CONTACTNAME", DataRowDataRowVersion)) Then
                    drwfirmEntity.contactname = Trim(DataRow("CONTACTNAME", DataRowDataRowVersion))
                End If
            End If

            If DataTable.Columns.Contains("DEBITORNO") Then
                If Not IsDBNull(DataRow("DEBITORNO", DataRowDataRowVersion)) Then
                    drwfirmEntity.debitorno = Trim(DataRow("DEBITORNO", DataRowDataRowVersion))
                End If
            End If

            If DataTable.Columns.Contains("REMARK") Then
                If Not IsDBNull(DataRow("REMARK", DataRowDataRowVersion)) Then
                    ' REMARK is the one text column here that is not trimmed, so spacing in
                    ' remarks is kept as stored.
                    drwfirmEntity.remark = DataRow("REMARK", DataRowDataRowVersion)
                End If
            End If

            If DataTable.Columns.Contains("EANNO") Then
                If Not IsDBNull(DataRow("EANNO", DataRowDataRowVersion)) Then
                    drwfirmEntity.eanno = Trim(DataRow("EANNO", DataRowDataRowVersion))
                End If
            End If

            If DataTable.Columns.Contains("SOCIALSECURITYNO") Then
                If Not IsDBNull(DataRow("SOCIALSECURITYNO", DataRowDataRowVersion)) Then
                    drwfirmEntity.socialsecurityno = Trim(DataRow("SOCIALSECURITYNO", DataRowDataRowVersion))
                End If
            End If

            If DataTable.Columns.Contains("MUNICIPALITYNO2007") Then
                If Not IsDBNull(DataRow("MUNICIPALITYNO2007", DataRowDataRowVersion)) Then
                    ' Same CLng conversion and Specified pairing as the other numeric fields. A
                    ' fractional or out-of-range value behaves as in FIRMID.
                    drwfirmEntity.municipalityno2007 = CLng(DataRow("MUNICIPALITYNO2007", DataRowDataRowVersion))
                    drwfirmEntity.municipalityno2007Specified = True
                End If
            End If

            If DataTable.Columns.Contains("INSERTDATE") Then
                If Not IsDBNull(DataRow("INSERTDATE", DataRowDataRowVersion)) Then
                    ' The date is assigned through implicit conversion. If the stored value cannot
                    ' become the property's type, the function returns Nothing.
                    drwfirmEntity.insertdate = DataRow("INSERTDATE", DataRowDataRowVersion)
                    drwfirmEntity.insertdateSpecified = True
                End If
            End If

            If DataTable.Columns.Contains("UPDATEDATE") Then
                If Not IsDBNull(DataRow("UPDATEDATE", DataRowDataRowVersion)) Then
                    drwfirmEntity.updatedate = DataRow("UPDATEDATE", DataRowDataRowVersion)
                    drwfirmEntity.updatedateSpecified = True
                End If
            End If

            If DataTable.Columns.Contains("INSERTUSER") Then
                If Not IsDBNull(DataRow("INSERTUSER", DataRowDataRowVersion)) Then
                    drwfirmEntity.insertuser = Trim(DataRow("INSERTUSER", DataRowDataRowVersion))
                End If
            End If

            If DataTable.Columns.Contains("UPDATEUSER") Then
                If Not IsDBNull(DataRow("UPDATEUSER", DataRowDataRowVersion)) Then
                    drwfirmEntity.updateuser = Trim(DataRow("UPDATEUSER", DataRowDataRowVersion))
                End If
            End If

            ' The entity is returned only after all present columns have been copied in order.
            Return drwfirmEntity
        Catch ex As Exception

            ' Any failure, including a Nothing row that throws on RowState, ends here with Nothing
            ' and no record of the exception.
            Return Nothing
        End Try
    End Function

#End Region

#Region "DRWFIRMREF"
    ''' <summary>
    ''' Builds a drwfirmref that links a plant and a firm by both GUID and numeric id. It follows
    ''' the same version, presence and DBNull rules as the other two functions.
    ''' </summary>
    Public Function DrwfirmrefRead(ByVal DataRow As System.Data.DataRow) As PCJupiterXLProd.drwfirmref
        Dim drwfirmrefEntity As New PCJupiterXLProd.drwfirmref

        Try
            Dim DataRowDataRowVersion As DataRowVersion
            ' Same Original-for-deleted rule, so a reference that was removed from the table can
            ' still be read, for example to process a pending delete.
            If DataRow.RowState = DataRowState.Deleted Then
                DataRowDataRowVersion = DataRowVersion.Original
            Else
                DataRowDataRowVersion = DataRowVersion.Current
            End If

            If DataTable.Columns.Contains("GUID_DRWPLANT") Then
                If Not IsDBNull(DataRow("GUID_DRWPLANT", DataRowDataRowVersion)) Then
                    drwfirmrefEntity.guidDrwplant = DataRow("GUID_DRWPLANT", DataRowDataRowVersion).ToString
                End If
            End If

            If DataTable.Columns.Contains("PLANTID") Then
                If Not IsDBNull(DataRow("PLANTID", DataRowDataRowVersion)) Then
                    drwfirmrefEntity.plantid = CLng(DataRow("PLANTID", DataRowDataRowVersion))
                    drwfirmrefEntity.plantidSpecified = True
                End If
            End If

            ' The GUID is stored as text via ToString, matching how guidDrwplant and guid are
            ' filled.
            If DataTable.Columns.Contains("GUID_DRWFIRM") Then
                If Not IsDBNull(DataRow("GUID_DRWFIRM", DataRowDataRowVersion)) Then
                    drwfirmrefEntity.guidDrwfirm = DataRow("GUID_DRWFIRM", DataRowDataRowVersion).ToString
                End If
            End If

            If DataTable.Columns.Contains("FIRMID") Then
                If Not IsDBNull(DataRow("FIRMID", DataRowDataRowVersion)) Then
                    ' Both the firm GUID and FIRMID are copied independently. One can be present
                    ' while the other is DBNull, leaving firmidSpecified False.
                    drwfirmrefEntity.firmid = CLng(DataRow("FIRMID", DataRowDataRowVersion))
                    drwfirmrefEntity.firmidSpecified = True
                End If
            End If

            If DataTable.Columns.Contains("GUID") Then
                If Not IsDBNull(DataRow("GUID", DataRowDataRowVersion)) Then
                    drwfirmrefEntity.guid = DataRow("GUID", DataRowDataRowVersion).ToString
                End If
            End If

            If DataTable.Columns.Contains("CONTACTTYPEID") Then
                If Not IsDBNull(DataRow("CONTACTTYPEID", DataRowDataRowVersion)) Then
                    ' Same CLng rounding and overflow behaviour as the other id columns. For
                    ' example, 4.5 becomes 4.
                    drwfirmrefEntity.contacttypeid = CLng(DataRow("CONTACTTYPEID", DataRowDataRowVersion))
                    drwfirmrefEntity.contacttypeidSpecified = True
                End If
            End If

            If DataTable.Columns.Contains("STARTDATE") Then
                If Not IsDBNull(DataRow("STARTDATE", DataRowDataRowVersion)) Then
                    ' Here startdate does set its Specified flag, unlike in WrrsupplyRead, so a
                    ' null start date can be told from the default date.
                    drwfirmrefEntity.startdate = DataRow("STARTDATE", DataRowDataRowVersion)
                    drwfirmrefEntity.startdateSpecified = True
                End If
            End If

            If DataTable.Columns.Contains("ENDDATE") Then
                If Not IsDBNull(DataRow("ENDDATE", DataRowDataRowVersion)) Then
                    ' A DBNull ENDDATE leaves enddateSpecified False, which is how a reference
                    ' with no end date shows up on the entity.
                    drwfirmrefEntity.enddate = DataRow("ENDDATE", DataRowDataRowVersion)
                    drwfirmrefEntity.enddateSpecified = True
                End If
            End If

            If DataTable.Columns.Contains("REMARK") Then
                If Not IsDBNull(DataRow("REMARK", DataRowDataRowVersion)) Then
                    ' Kept untrimmed, like REMARK in the other functions.
                    drwfirmrefEntity.remark = DataRow("REMARK", DataRowDataRowVersion)
                End If
            End If

            If DataTable.Columns.Contains("INSERTDATE") Then
                If Not IsDBNull(DataRow("INSERTDATE", DataRowDataRowVersion)) Then
                    drwfirmrefEntity.insertdate = DataRow("INSERTDATE", DataRowDataRowVersion)
                    drwfirmrefEntity.insertdateSpecified = True
                End If
            End If

            If DataTable.Columns.Contains("UPDATEDATE") Then
                If Not IsDBNull(DataRow("UPDATEDATE", DataRowDataRowVersion)) Then
                    drwfirmrefEntity.updatedate = DataRow("UPDATEDATE", DataRowDataRowVersion)
                    drwfirmrefEntity.updatedateSpecified = True
                End If
            End If

            If DataTable.Columns.Contains("INSERTUSER") Then
                If Not IsDBNull(DataRow("INSERTUSER", DataRowDataRowVersion)) Then
                    ' Trimmed, so padded user names compare equal to unpadded ones.
                    drwfirmrefEntity.insertuser = Trim(DataRow("INSERTUSER", DataRowDataRowVersion))
                End If
            End If

            If DataTable.Columns.Contains("UPDATEUSER") Then
                If Not IsDBNull(DataRow("UPDATEUSER", DataRowDataRowVersion)) Then
                    drwfirmrefEntity.updateuser = Trim(DataRow("UPDATEUSER", DataRowDataRowVersion))
                End If
            End If

            ' Returned only when every present, non-null column converted successfully.
            Return drwfirmrefEntity
        Catch ex As Exception

            ' As in the other functions, the error is swallowed and Nothing signals failure to the
            ' caller.
            Return Nothing
        End Try
    End Function

#End Region

End Class
