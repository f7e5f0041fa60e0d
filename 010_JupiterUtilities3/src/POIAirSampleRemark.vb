' Holds one air-sample remark as typed fields that mirror one row of the PoiAirSampleRemark data
' table. Load copies the row into the fields, UpdateRow writes the fields back, and JupiterObj
' builds a PCJupiterXLProd.poiairsampleremark from the row's current values. One constructor wraps
' an existing row; the other creates a new row in the sample site's dataset, links it to its
' parent sample and adds it to the table. Property changes reach the row only when UpdateRow is
' called, and errors are shown in a message box instead of being raised.
Option Compare Text

Imports System
Imports System.Xml.Serialization
Imports Utilities.Strings

Partial Public Class POIAirSampleRemark
    Inherits JupiterObject

    Public _GUID_POIAIRSAMPLE As System.Guid
    Public _SAMPLEID As Long
    Public _GUID As System.Guid
    Public _REMARKID As Long
    Public _REMARK As String
    Public _REMARKTYPE As String
    Public _INSERTDATE As System.DateTime
    Public _UPDATEDATE As System.DateTime
    Public _INSERTUSER As String
    Public _UPDATEUSER As String
    ''' <summary>
    ''' Keeps the GUID as Load read it, so the row's loaded identity stays known after the GUID
    ''' property is reassigned.
    ''' </summary>
    Public GUIDORG As System.Guid
    ''' <summary>
    ''' Assigned only by the constructor that creates a new row; it stays Nothing when an existing
    ''' row is wrapped.
    ''' </summary>
    Public SampleSite As SampleSite
    Public POIAirSample As POIAirSample

#Region "Properties"
    Public Property GUID_POIAIRSAMPLE() As System.Guid
        Get
            Return _GUID_POIAIRSAMPLE
        End Get
        Set(value As System.Guid)
            _GUID_POIAIRSAMPLE = value
        End Set
    End Property

    Public Property SAMPLEID() As Long
        Get
            Return _SAMPLEID
        End Get
        Set(value As Long)
            _SAMPLEID = value
        End Set
    End Property

    Public Property GUID() As System.Guid
        Get
            Return Me._GUID
        End Get
        Set(value As System.Guid)
            Me._GUID = value
        End Set
    End Property

    Public Property REMARKID() As Long
        Get
            Return _REMARKID
        End Get
        Set(value As Long)
            _REMARKID = value
        End Set
    End Property

    Public Property REMARK() As String
        Get
            Return _REMARK
        End Get
        Set(value As String)
            _REMARK = value
        End Set
    End Property

    Public Property REMARKTYPE() As String
        Get
            Return _REMARKTYPE
        End Get
        Set(value As String)
            _REMARKTYPE = value
        End Set
    End Property

    Public Property INSERTDATE() As System.DateTime
        Get
            Return _INSERTDATE
        End Get
        Set(value As System.DateTime)
            _INSERTDATE = value
        End Set
    End Property

    Public Property UPDATEDATE() As System.DateTime
        Get
            Return _UPDATEDATE
        End Get
        Set(value As System.DateTime)
            _UPDATEDATE = value
        End Set
    End Property

    Public Property INSERTUSER() As String
        Get
            Return _INSERTUSER
        End Get
        Set(value As String)
            _INSERTUSER = value
        End Set
    End Property

    Public Property UPDATEUSER() As String
        Get
            Return _UPDATEUSER
        End Get
        Set(value As String)
            _UPDATEUSER = value
        End Set
    End Property
#End Region

#Region "Constructors"
    Public Sub New()

    End Sub

    ''' <summary>
    ''' Wraps a row that already exists. DataRow is stored before Load so that later UpdateRow calls
    ''' write to this same row.
    ''' </summary>
    Public Sub New(POIAirSample As POIAirSample, DataRow As DataRow)
        Try
            Me.POIAirSample = POIAirSample
            Me.DataRow = DataRow
            Load(DataRow)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    Public Sub New(POIAIRSample As POIAirSample, JupiterGuid As Guid)
        Try
            Me.POIAirSample = POIAIRSample
            SampleSite = Me.POIAirSample.SampleSite
            ' Prepares the remark table in the site's dataset before NewRow is called on it.
            SampleSite.JupiterDataSet.LoadEmpty("PoiAirSampleRemark")
            DataRow = SampleSite.JupiterDataSet.PoiAirSampleRemarkDataTab.NewRow
            ' Load runs on the fresh row, so every field starts at its fallback value: -999 for
            ' the ids, an empty GUID or string, or 1 January 1900 for the dates.
            Load(DataRow)
            GUID_POIAIRSAMPLE = Me.POIAirSample.GUID
            GUID = JupiterGuid
            ' Writes the parent link and the new GUID into the row before it is added, so the row
            ' enters the table with both already set.
            UpdateRow()
            SampleSite.JupiterDataSet.PoiAirSampleRemarkDataTab.Rows.Add(DataRow)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

#End Region

#Region "Load, insert and update"
    ''' <summary>
    ''' Reads each column with a fallback value in case the column is null. The same fallbacks are
    ''' used in UpdateRow, so a row that is loaded and then written back unchanged keeps its values.
    ''' </summary>
    Private Sub Load(DataRow As DataRow)
        Dim ErrorString As String = ""
        Try
            GUID_POIAIRSAMPLE = ngz(DataRow("GUID_POIAIRSAMPLE"), System.Guid.Empty)
            SAMPLEID = nz(DataRow("SAMPLEID"), -999)
            GUID = ngz(DataRow("GUID"), System.Guid.Empty)
            ' Copied after GUID is read, so it holds the same value as GUID at load time.
            GUIDORG = GUID
            REMARKID = nz(DataRow("REMARKID"), -999)
            REMARK = nz(DataRow("REMARK"), "")
            REMARKTYPE = nz(DataRow("REMARKTYPE"), "")
            INSERTDATE = nz(DataRow("INSERTDATE"), #1/1/1900#)
            UPDATEDATE = nz(DataRow("UPDATEDATE"), #1/1/1900#)
            INSERTUSER = nz(DataRow("INSERTUSER"), "")
            UPDATEUSER = nz(DataRow("UPDATEUSER"), "")
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Needs DataRow to be set first, either by a constructor or by the caller. It writes every
    ''' field back, including any that have not changed.
    ''' </summary>
    Public Sub UpdateRow()
        Dim ErrorString As String = ""
        Try
            DataRow("GUID_POIAIRSAMPLE") = nulv(GUID_POIAIRSAMPLE, System.Guid.Empty)
            DataRow("SAMPLEID") = nulv(SAMPLEID, -999)
            DataRow("GUID") = nulv(GUID, System.Guid.Empty)
            DataRow("REMARKID") = nulv(REMARKID, -999)
            DataRow("REMARK") = nulv(REMARK, "")
            DataRow("REMARKTYPE") = nulv(REMARKTYPE, "")
            DataRow("INSERTDATE") = nulv(INSERTDATE, #1/1/1900#)
            DataRow("UPDATEDATE") = nulv(UPDATEDATE, #1/1/1900#)
            DataRow("INSERTUSER") = nulv(INSERTUSER, "")
            DataRow("UPDATEUSER") = nulv(UPDATEUSER, "")
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Reads from DataRow, not from the properties, so property edits are included only if
    ''' UpdateRow ran before this call. A column is copied only when the table has it and it is not
    ''' DBNull. GUIDs become strings, and the remark type and user names are trimmed.
    ''' </summary>
    Public Function JupiterObj() As PCJupiterXLProd.poiairsampleremark
        Dim dt As DataTable
        dt = DataRow.Table
        Dim poiairsampleremark As New PCJupiterXLProd.poiairsampleremark
        Try
            If dt.Columns.Contains("GUID_POIAIRSAMPLE") AndAlso Not IsDBNull(DataRow("GUID_POIAIRSAMPLE")) Then
                poiairsampleremark.guidPoiairsample = DataRow("GUID_POIAIRSAMPLE").ToString
            End If
            If dt.Columns.Contains("SAMPLEID") AndAlso Not IsDBNull(DataRow("SAMPLEID")) Then
                poiairsampleremark.sampleid = CLng(DataRow("SAMPLEID"))
                ' XmlSerializer writes sampleid only when this matching Specified flag is True.
                ' The flags for remarkid, insertdate and updatedate work the same way.
                poiairsampleremark.sampleidSpecified = True
            End If
            If dt.Columns.Contains("GUID") AndAlso Not IsDBNull(DataRow("GUID")) Then
                poiairsampleremark.guid = DataRow("GUID").ToString
            End If
            If dt.Columns.Contains("REMARKID") AndAlso Not IsDBNull(DataRow("REMARKID")) Then
                poiairsampleremark.remarkid = CLng(DataRow("REMARKID"))
                poiairsampleremark.remarkidSpecified = True
            End If
            If dt.Columns.Contains("REMARK") AndAlso Not IsDBNull(DataRow("REMARK")) Then
                poiairsampleremark.remark = DataRow("REMARK")
            End If
            If dt.Columns.Contains("REMARKTYPE") AndAlso Not IsDBNull(DataRow("REMARKTYPE")) Then
                poiairsampleremark.remarktype = Trim(DataRow("REMARKTYPE"))
            End If
            If dt.Columns.Contains("INSERTDATE") AndAlso Not IsDBNull(DataRow("INSERTDATE")) Then
                poiairsampleremark.insertdate = DataRow("INSERTDATE")
                poiairsampleremark.insertdateSpecified = True
            End If
            If dt.Columns.Contains("UPDATEDATE") AndAlso Not IsDBNull(DataRow("UPDATEDATE")) Then
                poiairsampleremark.updatedate = DataRow("UPDATEDATE")
                poiairsampleremark.updatedateSpecified = True
            End If
            If dt.Columns.Contains("INSERTUSER") AndAlso Not IsDBNull(DataRow("INSERTUSER")) Then
                poiairsampleremark.insertuser = Trim(DataRow("INSERTUSER"))
            End If
            If dt.Columns.Contains("UPDATEUSER") AndAlso Not IsDBNull(DataRow("UPDATEUSER")) Then
                poiairsampleremark.updateuser = Trim(DataRow("UPDATEUSER"))
            End If

            Return poiairsampleremark
        Catch ex As Exception
            ' Any conversion failure gives Nothing instead of a partly filled object.
            Return Nothing
        End Try
    End Function

    Public Sub UpdateRow(JObj As PCJupiterXLProd.poiairsampleremark)
        Try
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

#End Region

#Region "Find Function"
    ''' <summary>
    ''' Builds a predicate for List.Find or FindAll that matches on the exact GUID.
    ''' </summary>
    Public Shared Function FindByGuid(Guid As Guid) As Predicate(Of POIAirSampleRemark)
        Return Function(POIAirSampleRemark) POIAirSampleRemark.GUID = Guid
    End Function

    Public Shared Function FindByRemarkId(RemarkType As Integer, RemarkId As Integer) As Predicate(Of POIAirSampleRemark)
        ' REMARKTYPE is a string, so it is converted to a number to compare with RemarkType, and a
        ' null type counts as 1. For example, FindByRemarkId(2, 5) matches a remark with
        ' REMARKTYPE "2" and REMARKID 5.
        Return Function(POIAirSampleRemark) CBool(RemarkType = nz(POIAirSampleRemark.REMARKTYPE, 1) AndAlso RemarkId = POIAirSampleRemark.REMARKID)
    End Function

#End Region
End Class
