' Wraps one remark row belonging to a POIWaterSample. Load copies the row's columns into the
' properties, UpdateRow writes them back, and JupiterObj builds a
' PCJupiterXLProd.poiwatersampleremark from the row. Both constructors take the parent sample,
' which supplies the SampleSite whose data set holds the row, so the parent's SampleSite must
' already be set. The shared functions return predicates for finding a remark in a list, either by
' GUID or by remark type and id.
Option Compare Text

''' <summary>
''' One remark on a POIWaterSample (Jupiter table POIWATERSAMPLEREMARK), wrapped like POIAirSampleRemark.
''' </summary>
Partial Public Class POIWaterSampleRemark
    Inherits JupiterObject

    Public Property GUID_POIWATERSAMPLE As Guid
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
    ''' Set only by Load, to the GUID read from the row. Later assignments to GUID leave it
    ''' unchanged.
    ''' </summary>
    Public GUIDORG As Guid
    ''' <summary>
    ''' Copied from the parent sample rather than passed in, so at construction it is the parent's
    ''' SampleSite.
    ''' </summary>
    Public SampleSite As SampleSite
    Public POIWaterSample As POIWaterSample

    Public Sub New()
    End Sub

    ''' <summary>
    ''' The parent must not be Nothing. Dereferencing it throws inside the Try, and the error is
    ''' only shown in a message box.
    ''' </summary>
    Public Sub New(POIWaterSample As POIWaterSample, DataRow As DataRow)
        Try
            Me.POIWaterSample = POIWaterSample
            Me.SampleSite = Me.POIWaterSample.SampleSite
            Me.DataRow = DataRow
            Load(DataRow)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Follows the same order as POIWaterSample's GUID constructor: Load on the fresh row, then set
    ''' the parent GUID and JupiterGuid, then UpdateRow, then add the filled row to
    ''' PoiWaterSampleRemarkDataTab. The new remark is not added to the parent's
    ''' POIWaterSampleRemarks list here.
    ''' </summary>
    Public Sub New(POIWaterSample As POIWaterSample, JupiterGuid As Guid)
        Try
            Me.POIWaterSample = POIWaterSample
            Me.SampleSite = Me.POIWaterSample.SampleSite
            Me.SampleSite.JupiterDataSet.LoadEmpty("PoiWaterSampleRemark")
            DataRow = Me.SampleSite.JupiterDataSet.PoiWaterSampleRemarkDataTab.NewRow
            Load(DataRow)
            GUID_POIWATERSAMPLE = Me.POIWaterSample.GUID
            GUID = JupiterGuid
            UpdateRow()
            Me.SampleSite.JupiterDataSet.PoiWaterSampleRemarkDataTab.Rows.Add(DataRow)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' A column missing from the table throws at its lookup. The catch shows the error and leaves
    ''' the remaining properties at their defaults.
    ''' </summary>
    Private Sub Load(DataRow As DataRow)
        Try
            GUID_POIWATERSAMPLE = Utilities.Strings.ngz(DataRow("GUID_POIWATERSAMPLE"), Guid.Empty)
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

    ''' <summary>
    ''' Uses the same fallbacks as Load. Call it before JupiterObj, which reads the row rather than
    ''' the properties.
    ''' </summary>
    Public Sub UpdateRow()
        Try
            DataRow("GUID_POIWATERSAMPLE") = Utilities.Strings.nulv(GUID_POIWATERSAMPLE, Guid.Empty)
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
    Public Function JupiterObj() As PCJupiterXLProd.poiwatersampleremark
        ' Table is read outside the Try, so a DataRow of Nothing throws to the caller instead of
        ' returning Nothing.
        Dim Table As DataTable = DataRow.Table
        Dim JObj As New PCJupiterXLProd.poiwatersampleremark
        Try
            ' As for the sample, numeric and date members that get a value have their Specified
            ' flag set, GUIDs are sent as strings and text is trimmed.
            If Table.Columns.Contains("GUID_POIWATERSAMPLE") AndAlso Not IsDBNull(DataRow("GUID_POIWATERSAMPLE")) Then JObj.guidPoiwatersample = DataRow("GUID_POIWATERSAMPLE").ToString
            If Table.Columns.Contains("SAMPLEID") AndAlso Not IsDBNull(DataRow("SAMPLEID")) Then JObj.sampleid = CLng(DataRow("SAMPLEID")) : JObj.sampleidSpecified = True
            If Table.Columns.Contains("GUID") AndAlso Not IsDBNull(DataRow("GUID")) Then JObj.guid = DataRow("GUID").ToString
            If Table.Columns.Contains("REMARKID") AndAlso Not IsDBNull(DataRow("REMARKID")) Then JObj.remarkid = CLng(DataRow("REMARKID")) : JObj.remarkidSpecified = True
            If Table.Columns.Contains("REMARK") AndAlso Not IsDBNull(DataRow("REMARK")) Then JObj.remark = Trim(DataRow("REMARK"))
            If Table.Columns.Contains("REMARKTYPE") AndAlso Not IsDBNull(DataRow("REMARKTYPE")) Then JObj.remarktype = Trim(DataRow("REMARKTYPE"))
            If Table.Columns.Contains("INSERTDATE") AndAlso Not IsDBNull(DataRow("INSERTDATE")) Then JObj.insertdate = CDate(DataRow("INSERTDATE")) : JObj.insertdateSpecified = True
            If Table.Columns.Contains("UPDATEDATE") AndAlso Not IsDBNull(DataRow("UPDATEDATE")) Then JObj.updatedate = CDate(DataRow("UPDATEDATE")) : JObj.updatedateSpecified = True
            If Table.Columns.Contains("INSERTUSER") AndAlso Not IsDBNull(DataRow("INSERTUSER")) Then JObj.insertuser = Trim(DataRow("INSERTUSER"))
            If Table.Columns.Contains("UPDATEUSER") AndAlso Not IsDBNull(DataRow("UPDATEUSER")) Then JObj.updateuser = Trim(DataRow("UPDATEUSER"))
            Return JObj
        Catch ex As Exception
            Return Nothing
        End Try
    End Function

    Public Shared Function FindByGuid(ByVal Guid As Guid) As Predicate(Of POIWaterSampleRemark)
        ' The lambda captures Guid and can be passed to List.Find, FindAll or Exists.
        Return Function(POIWaterSampleRemark2 As POIWaterSampleRemark) POIWaterSampleRemark2.GUID = Guid
    End Function

    ' A remark without a type counts as type 1, as in GRWSampleRemark.FindByRemarkId.
    Public Shared Function FindByRemarkId(RemarkType As Integer, RemarkId As Integer) As Predicate(Of POIWaterSampleRemark)
        ' Both conditions must hold. For example, FindByRemarkId(1, 7) matches a remark with
        ' REMARKID 7 and no type. The Integer RemarkId is compared with the Long REMARKID.
        Return Function(POIWaterSampleRemark2 As POIWaterSampleRemark) RemarkType = Utilities.Strings.nz(POIWaterSampleRemark2.REMARKTYPE, 1) AndAlso RemarkId = POIWaterSampleRemark2.REMARKID
    End Function

End Class
