' Wraps one remark row of a chemical sample so its columns can be edited as typed properties and
' written back. The constructor records the owning PLTChemSample and takes its DRWPlant, stores
' the row in the inherited DataRow member, and calls Load, which copies each column into a
' property. UpdateRow copies the properties back into the same row. JupiterObj builds a
' PCJupiterXLProd record from the row itself, not from the properties, so edits reach that record
' only after UpdateRow has run. Errors in the constructor, Load and UpdateRow are shown in a
' message box instead of being thrown.
Option Compare Text

''' <summary>
''' One remark on a water plant chemical sample (Jupiter table PLTCHEMSAMPLEREMARK), wrapped like
''' PLTAirSampleRemark.
''' </summary>
Partial Public Class PLTChemSampleRemark
    Inherits JupiterObject

    Public Property GUID_PLTCHEMSAMPLE As Guid
    Public Property SAMPLEID As Long
    Public Property GUID As Guid
    Public Property REMARKID As Long
    Public Property REMARK As String
    Public Property REMARKTYPE As String
    Public Property INSERTDATE As Date
    Public Property UPDATEDATE As Date
    Public Property INSERTUSER As String
    Public Property UPDATEUSER As String

    ''' <summary>
    ''' Copy of GUID taken when Load runs; later assignments to GUID leave it unchanged, so the two
    ''' differ once GUID is edited.
    ''' </summary>
    Public GUIDORG As Guid
    Public DRWPlant As DRWPlant
    Public PLTChemSample As PLTChemSample

    Public Sub New()
    End Sub

    Public Sub New(PLTChemSample As PLTChemSample, DataRow As DataRow)
        Try
            Me.PLTChemSample = PLTChemSample
            ' DRWPlant is read through the sample, so a Nothing PLTChemSample throws here; the
            ' message box shows it and DataRow stays unset, with Load never run.
            Me.DRWPlant = Me.PLTChemSample.DRWPlant
            Me.DataRow = DataRow
            Load(DataRow)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    Private Sub Load(DataRow As DataRow)
        Try
            ' Each column is read by name with the fallback given beside it (-999, empty text,
            ' 1/1/1900 or Guid.Empty). A column absent from the table throws, the message box
            ' appears, and the properties after it keep their type defaults.
            GUID_PLTCHEMSAMPLE = Utilities.Strings.ngz(DataRow("GUID_PLTCHEMSAMPLE"), Guid.Empty)
            SAMPLEID = Utilities.Strings.nz(DataRow("SAMPLEID"), -999)
            GUID = Utilities.Strings.ngz(DataRow("GUID"), Guid.Empty)
            GUIDORG = GUID
            REMARKID = Utilities.Strings.nz(DataRow("REMARKID"), -999)
            REMARK = Utilities.Strings.nz(DataRow("REMARK"), "")
            REMARKTYPE = Utilities.Strings.nz(DataRow("REMARKTYPE"), "")
            INSERTDATE = Utilities.Strings.nz(DataRow("INSERTDATE"), #1/1/1900#)
            UPDATEDATE = Utilities.Strings.nz(DataRow("UPDATEDATE"), #1/1/1900#)
            INSERTUSER = Utilities.Strings.nz(DataRow("INSERTUSER"), "")
            UPDATEUSER = Utilities.Strings.nz(DataRow("UPDATEUSER"), "")
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    Public Sub UpdateRow()
        Try
            ' Writes each property back with the same fallback Load used for that column. DataRow
            ' must already be set; after the parameterless constructor it is not, and the error
            ' goes to the message box.
            DataRow("GUID_PLTCHEMSAMPLE") = Utilities.Strings.nulv(GUID_PLTCHEMSAMPLE, Guid.Empty)
            DataRow("SAMPLEID") = Utilities.Strings.nulv(SAMPLEID, -999)
            DataRow("GUID") = Utilities.Strings.nulv(GUID, Guid.Empty)
            DataRow("REMARKID") = Utilities.Strings.nulv(REMARKID, -999)
            DataRow("REMARK") = Utilities.Strings.nulv(REMARK, "")
            DataRow("REMARKTYPE") = Utilities.Strings.nulv(REMARKTYPE, "")
            DataRow("INSERTDATE") = Utilities.Strings.nulv(INSERTDATE, #1/1/1900#)
            DataRow("UPDATEDATE") = Utilities.Strings.nulv(UPDATEDATE, #1/1/1900#)
            DataRow("INSERTUSER") = Utilities.Strings.nulv(INSERTUSER, "")
            DataRow("UPDATEUSER") = Utilities.Strings.nulv(UPDATEUSER, "")
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Builds the service record from the row, not from the properties. A column that is missing
    ''' or DBNull leaves its member unset; any failed conversion returns Nothing.
    ''' </summary>
    Public Function JupiterObj() As PCJupiterXLProd.pltchemsampleremark
        ' Read before the Try, so a Nothing DataRow throws to the caller instead of returning
        ' Nothing.
        Dim Table As DataTable = DataRow.Table
        Dim JObj As New PCJupiterXLProd.pltchemsampleremark
        Try
            If Table.Columns.Contains("GUID_PLTCHEMSAMPLE") AndAlso Not IsDBNull(DataRow("GUID_PLTCHEMSAMPLE")) Then JObj.guidPltchemsample = DataRow("GUID_PLTCHEMSAMPLE").ToString
            ' CInt narrows the column value; a number outside Integer range throws and the whole
            ' method returns Nothing.
            If Table.Columns.Contains("SAMPLEID") AndAlso Not IsDBNull(DataRow("SAMPLEID")) Then JObj.sampleid = CInt(DataRow("SAMPLEID"))
            If Table.Columns.Contains("GUID") AndAlso Not IsDBNull(DataRow("GUID")) Then JObj.guid = DataRow("GUID").ToString
            If Table.Columns.Contains("REMARKID") AndAlso Not IsDBNull(DataRow("REMARKID")) Then JObj.remarkid = CInt(DataRow("REMARKID"))
            If Table.Columns.Contains("REMARK") AndAlso Not IsDBNull(DataRow("REMARK")) Then JObj.remark = Trim(DataRow("REMARK"))
            If Table.Columns.Contains("REMARKTYPE") AndAlso Not IsDBNull(DataRow("REMARKTYPE")) Then JObj.remarktype = Trim(DataRow("REMARKTYPE"))
            If Table.Columns.Contains("INSERTDATE") AndAlso Not IsDBNull(DataRow("INSERTDATE")) Then JObj.insertdate = CDate(DataRow("INSERTDATE"))
            If Table.Columns.Contains("UPDATEDATE") AndAlso Not IsDBNull(DataRow("UPDATEDATE")) Then JObj.updatedate = CDate(DataRow("UPDATEDATE"))
            If Table.Columns.Contains("INSERTUSER") AndAlso Not IsDBNull(DataRow("INSERTUSER")) Then JObj.insertuser = Trim(DataRow("INSERTUSER"))
            If Table.Columns.Contains("UPDATEUSER") AndAlso Not IsDBNull(DataRow("UPDATEUSER")) Then JObj.updateuser = Trim(DataRow("UPDATEUSER"))
            Return JObj
        Catch ex As Exception
            Return Nothing
        End Try
    End Function

End Class
