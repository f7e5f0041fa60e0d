' Converts one ADO.NET DataRow into a grwsoilsample object, copying each soil-sample column into
' the matching field when that column exists and holds a value. Column presence is tested against
' DataTable rather than the row's own Table, so that table's schema decides which fields are even
' tried. Deleted rows are read from their Original version and all other rows from Current.
' Value-type fields get a paired Specified flag set only when a value was copied. Any exception
' during the copy makes the method return Nothing instead of a partly filled object. Text
' comparison mode makes string comparisons in this file case-insensitive.
Option Compare Text

Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports System.Environment
Imports System.Net.Mail

Imports System.Data.Odbc
Imports System.Runtime.InteropServices

Imports Microsoft.VisualBasic

Imports LogUtilities.Log
Imports Utilities
Imports DBUtilities.PCJupiterXLProd

Partial Public Class dbJupiter3

#Region "Jupiter 3 grwsoilsample"

    ''' <summary>
    ''' Callers must test the result for Nothing, since any conversion or access failure is caught
    ''' and reported that way rather than rethrown.
    ''' </summary>
    Public Function GrwsoilsampleRead(ByVal DataRow As DataRow) As grwsoilsample
        ' Fields start at their type defaults and are overwritten one by one, so a column that is
        ' absent or null leaves its field at the default.
        Dim grwsoilsample As New grwsoilsample
        Try
            ' --- geotechnisches Schema ---
            Dim DataRowVersion As DataRowVersion

            ' A deleted row throws when its Current version is read, so its last committed values
            ' come from Original; for example, a row deleted after loading SAMPLEID 17 still
            ' yields sampleid 17.
            If DataRow.RowState = DataRowState.Deleted Then
                DataRowVersion = DataRowVersion.Original
            Else
                DataRowVersion = DataRowVersion.Current
            End If

            ' The nested single-line If acts like AndAlso: the row is indexed only after the
            ' column is known to exist, so a missing column is skipped rather than raising an
            ' error. GUID values are kept in their string form.
            If DataTable.Columns.Contains("GUID_BOREHOLE") Then If Not IsDBNull(DataRow("GUID_BOREHOLE", DataRowVersion)) Then grwsoilsample.guidBorehole = DataRow("GUID_BOREHOLE", DataRowVersion).ToString
            ' Numeric identifiers pass through CLng, which rounds fractional values to even (2.5
            ' becomes 2, 3.5 becomes 4) and throws on non-numeric text, which sends control to the
            ' Catch.
            If DataTable.Columns.Contains("BOREHOLEID") AndAlso Not IsDBNull(DataRow("BOREHOLEID", DataRowVersion)) Then
                grwsoilsample.boreholeid = CLng(DataRow("BOREHOLEID", DataRowVersion))
                ' The Specified flag tells users of the object that boreholeid really came from
                ' the row, so a stored 0 is not confused with an unset field.
                grwsoilsample.boreholeidSpecified = True
            End If
            If DataTable.Columns.Contains("BOREHOLENO") Then If Not IsDBNull(DataRow("BOREHOLENO", DataRowVersion)) Then grwsoilsample.boreholeno = DataRow("BOREHOLENO", DataRowVersion)

            If DataTable.Columns.Contains("GUID_INTAKE") Then If Not IsDBNull(DataRow("GUID_INTAKE", DataRowVersion)) Then grwsoilsample.guidIntake = DataRow("GUID_INTAKE", DataRowVersion).ToString
            If DataTable.Columns.Contains("INTAKEID") AndAlso Not IsDBNull(DataRow("INTAKEID", DataRowVersion)) Then
                grwsoilsample.intakeid = CLng(DataRow("INTAKEID", DataRowVersion))
                grwsoilsample.intakeidSpecified = True
            End If
            If DataTable.Columns.Contains("INTAKENO") AndAlso Not IsDBNull(DataRow("INTAKENO", DataRowVersion)) Then
                grwsoilsample.intakeno = CLng(DataRow("INTAKENO", DataRowVersion))
                grwsoilsample.intakenoSpecified = True
            End If

            If DataTable.Columns.Contains("GUID") Then If Not IsDBNull(DataRow("GUID", DataRowVersion)) Then grwsoilsample.guid = DataRow("GUID", DataRowVersion).ToString
            If DataTable.Columns.Contains("SAMPLEID") AndAlso Not IsDBNull(DataRow("SAMPLEID", DataRowVersion)) Then
                grwsoilsample.sampleid = CLng(DataRow("SAMPLEID", DataRowVersion))
                grwsoilsample.sampleidSpecified = True
            End If
            ' Trim removes leading and trailing spaces from the text value; fields such as
            ' BOREHOLENO, SAMPLEDATE and REMARK are copied without trimming.
            If DataTable.Columns.Contains("PROJECT") Then If Not IsDBNull(DataRow("PROJECT", DataRowVersion)) Then grwsoilsample.project = Trim(DataRow("PROJECT", DataRowVersion))
            If DataTable.Columns.Contains("SAMPLETOP") AndAlso Not IsDBNull(DataRow("SAMPLETOP", DataRowVersion)) Then
                ' CDbl keeps fractional depths, so a stored 1.25 stays 1.25, unlike the CLng
                ' fields.
                grwsoilsample.sampletop = CDbl(DataRow("SAMPLETOP", DataRowVersion))
                grwsoilsample.sampletopSpecified = True
            End If
            If DataTable.Columns.Contains("SAMPLEBOTTOM") AndAlso Not IsDBNull(DataRow("SAMPLEBOTTOM", DataRowVersion)) Then
                grwsoilsample.samplebottom = CDbl(DataRow("SAMPLEBOTTOM", DataRowVersion))
                grwsoilsample.samplebottomSpecified = True
            End If
            ' SAMPLEDATE is assigned without any Specified flag, while LABORATORYRECEIVEDDATE,
            ' REPORTDATE and the other date fields below set one.
            If DataTable.Columns.Contains("SAMPLEDATE") Then If Not IsDBNull(DataRow("SAMPLEDATE", DataRowVersion)) Then grwsoilsample.sampledate = DataRow("SAMPLEDATE", DataRowVersion)
            If DataTable.Columns.Contains("SAMPLELOCALITY") Then If Not IsDBNull(DataRow("SAMPLELOCALITY", DataRowVersion)) Then grwsoilsample.samplelocality = Trim(DataRow("SAMPLELOCALITY", DataRowVersion))
            If DataTable.Columns.Contains("GUID_PROJECTPHASE") Then If Not IsDBNull(DataRow("GUID_PROJECTPHASE", DataRowVersion)) Then grwsoilsample.guidProjectphase = DataRow("GUID_PROJECTPHASE", DataRowVersion).ToString
            If DataTable.Columns.Contains("PROJECTPHASE") AndAlso Not IsDBNull(DataRow("PROJECTPHASE", DataRowVersion)) Then
                grwsoilsample.projectphase = CLng(DataRow("PROJECTPHASE", DataRowVersion))
                grwsoilsample.projectphaseSpecified = True
            End If
            If DataTable.Columns.Contains("CLIENT") AndAlso Not IsDBNull(DataRow("CLIENT", DataRowVersion)) Then
                grwsoilsample.client = CLng(DataRow("CLIENT", DataRowVersion))
                grwsoilsample.clientSpecified = True
            End If
            If DataTable.Columns.Contains("CLIENTNAME") Then If Not IsDBNull(DataRow("CLIENTNAME", DataRowVersion)) Then grwsoilsample.clientname = Trim(DataRow("CLIENTNAME", DataRowVersion))

            If DataTable.Columns.Contains("LABORATORY") AndAlso Not IsDBNull(DataRow("LABORATORY", DataRowVersion)) Then
                grwsoilsample.laboratory = CLng(DataRow("LABORATORY", DataRowVersion))
                grwsoilsample.laboratorySpecified = True
            End If
            If DataTable.Columns.Contains("LABORATORYRECEIVEDDATE") AndAlso Not IsDBNull(DataRow("LABORATORYRECEIVEDDATE", DataRowVersion)) Then
                ' The value is assigned without an explicit conversion, so it relies on the column
                ' type converting implicitly to the field's type; a mismatch throws and ends in
                ' the Catch.
                grwsoilsample.laboratoryreceiveddate = DataRow("LABORATORYRECEIVEDDATE", DataRowVersion)
                grwsoilsample.laboratoryreceiveddateSpecified = True
            End If
            If DataTable.Columns.Contains("SAMPLEDBY") Then If Not IsDBNull(DataRow("SAMPLEDBY", DataRowVersion)) Then grwsoilsample.sampledby = Trim(DataRow("SAMPLEDBY", DataRowVersion))
            If DataTable.Columns.Contains("SAMPLINGFIRM") AndAlso Not IsDBNull(DataRow("SAMPLINGFIRM", DataRowVersion)) Then
                grwsoilsample.samplingfirm = CLng(DataRow("SAMPLINGFIRM", DataRowVersion))
                grwsoilsample.samplingfirmSpecified = True
            End If
            If DataTable.Columns.Contains("REFERENCENO") Then If Not IsDBNull(DataRow("REFERENCENO", DataRowVersion)) Then grwsoilsample.referenceno = Trim(DataRow("REFERENCENO", DataRowVersion))
            If DataTable.Columns.Contains("REPORTDATE") AndAlso Not IsDBNull(DataRow("REPORTDATE", DataRowVersion)) Then
                grwsoilsample.reportdate = DataRow("REPORTDATE", DataRowVersion)
                grwsoilsample.reportdateSpecified = True
            End If
            If DataTable.Columns.Contains("SAMPLINGEQUIPMENT") AndAlso Not IsDBNull(DataRow("SAMPLINGEQUIPMENT", DataRowVersion)) Then
                grwsoilsample.samplingequipment = CLng(DataRow("SAMPLINGEQUIPMENT", DataRowVersion))
                grwsoilsample.samplingequipmentSpecified = True
            End If
            If DataTable.Columns.Contains("SAMPLINGMETHOD") AndAlso Not IsDBNull(DataRow("SAMPLINGMETHOD", DataRowVersion)) Then
                grwsoilsample.samplingmethod = CLng(DataRow("SAMPLINGMETHOD", DataRowVersion))
                grwsoilsample.samplingmethodSpecified = True
            End If
            If DataTable.Columns.Contains("ODEUR") AndAlso Not IsDBNull(DataRow("ODEUR", DataRowVersion)) Then
                grwsoilsample.odeur = CLng(DataRow("ODEUR", DataRowVersion))
                grwsoilsample.odeurSpecified = True
            End If
            If DataTable.Columns.Contains("DISCOLOURATION") Then If Not IsDBNull(DataRow("DISCOLOURATION", DataRowVersion)) Then grwsoilsample.discolouration = Trim(DataRow("DISCOLOURATION", DataRowVersion))
            ' REMARK keeps any surrounding spaces, unlike the other free-text columns, which are
            ' trimmed.
            If DataTable.Columns.Contains("REMARK") Then If Not IsDBNull(DataRow("REMARK", DataRowVersion)) Then grwsoilsample.remark = DataRow("REMARK", DataRowVersion)
            If DataTable.Columns.Contains("RESAMPLESTATUS") AndAlso Not IsDBNull(DataRow("RESAMPLESTATUS", DataRowVersion)) Then
                grwsoilsample.resamplestatus = CLng(DataRow("RESAMPLESTATUS", DataRowVersion))
                grwsoilsample.resamplestatusSpecified = True
            End If

            If DataTable.Columns.Contains("PREVIOUSSAMPLE") AndAlso Not IsDBNull(DataRow("PREVIOUSSAMPLE", DataRowVersion)) Then
                ' PREVIOUSSAMPLE is copied without CLng, unlike the other numeric columns, but it
                ' still sets its Specified flag.
                grwsoilsample.previoussample = DataRow("PREVIOUSSAMPLE", DataRowVersion)
                grwsoilsample.previoussampleSpecified = True
            End If

            If DataTable.Columns.Contains("QUALITYCONTROL") AndAlso Not IsDBNull(DataRow("QUALITYCONTROL", DataRowVersion)) Then
                grwsoilsample.qualitycontrol = CLng(DataRow("QUALITYCONTROL", DataRowVersion))
                grwsoilsample.qualitycontrolSpecified = True
            End If
            If DataTable.Columns.Contains("SAMPLESTATUS") AndAlso Not IsDBNull(DataRow("SAMPLESTATUS", DataRowVersion)) Then
                grwsoilsample.samplestatus = CLng(DataRow("SAMPLESTATUS", DataRowVersion))
                grwsoilsample.samplestatusSpecified = True
            End If
            If DataTable.Columns.Contains("SAMPLEQUALITYMARK") AndAlso Not IsDBNull(DataRow("SAMPLEQUALITYMARK", DataRowVersion)) Then
                grwsoilsample.samplequalitymark = CLng(DataRow("SAMPLEQUALITYMARK", DataRowVersion))
                grwsoilsample.samplequalitymarkSpecified = True
            End If
            If DataTable.Columns.Contains("SAMPLESTATUSUSER") Then If Not IsDBNull(DataRow("SAMPLESTATUSUSER", DataRowVersion)) Then grwsoilsample.samplestatususer = Trim(DataRow("SAMPLESTATUSUSER", DataRowVersion))
            If DataTable.Columns.Contains("SAMPLESTATUSDATE") AndAlso Not IsDBNull(DataRow("SAMPLESTATUSDATE", DataRowVersion)) Then
                grwsoilsample.samplestatusdate = DataRow("SAMPLESTATUSDATE", DataRowVersion)
                grwsoilsample.samplestatusdateSpecified = True
            End If

            ' The audit columns follow the same rules as above: text is trimmed, and dates are
            ' copied as stored with their Specified flags set.
            If DataTable.Columns.Contains("DATAOWNER") Then If Not IsDBNull(DataRow("DATAOWNER", DataRowVersion)) Then grwsoilsample.dataowner = Trim(DataRow("DATAOWNER", DataRowVersion))
            If DataTable.Columns.Contains("INSERTDATE") AndAlso Not IsDBNull(DataRow("INSERTDATE", DataRowVersion)) Then
                grwsoilsample.insertdate = DataRow("INSERTDATE", DataRowVersion)
                grwsoilsample.insertdateSpecified = True
            End If
            If DataTable.Columns.Contains("UPDATEDATE") AndAlso Not IsDBNull(DataRow("UPDATEDATE", DataRowVersion)) Then
                grwsoilsample.updatedate = DataRow("UPDATEDATE", DataRowVersion)
                grwsoilsample.updatedateSpecified = True
            End If
            If DataTable.Columns.Contains("INSERTUSER") Then If Not IsDBNull(DataRow("INSERTUSER", DataRowVersion)) Then grwsoilsample.insertuser = Trim(DataRow("INSERTUSER", DataRowVersion))
            If DataTable.Columns.Contains("UPDATEUSER") Then If Not IsDBNull(DataRow("UPDATEUSER", DataRowVersion)) Then grwsoilsample.updateuser = Trim(DataRow("UPDATEUSER", DataRowVersion))

            ' Normalisation runs only after every column has been read, so it works on the final
            ' borehole number. If boreholeno is a String left at Nothing, VB compares Nothing as
            ' equal to "", so GetDGUNr is not called for a missing or null BOREHOLENO.
            If grwsoilsample.boreholeno <> "" Then grwsoilsample.boreholeno = Utilities.Strings.GetDGUNr(grwsoilsample.boreholeno)

            Return grwsoilsample
        Catch
            ' Returning Nothing discards every field copied before the failure, so a caller never
            ' receives a half-filled sample.
            Return Nothing
        End Try

    End Function '_grwsoilsample 

#End Region

End Class
