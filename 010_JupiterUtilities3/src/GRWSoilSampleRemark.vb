' Wraps one row of the borehole dataset's GrwSoilSampleRemark table in typed properties and moves
' values between the row and those properties. One constructor wraps an existing row; the other
' creates a row, fills it and adds it to the table. Load copies the row into the properties, and
' UpdateRow copies the properties back, so property edits reach the row only after UpdateRow.
' JupiterObj builds a PCJupiterXLProd.grwsoilsampleremark from the row itself. The shared FindBy
' functions return predicates for searching lists of remarks.
Option Compare Text
Imports System.Data.SqlClient
Imports System.Data
Imports Microsoft.SqlServer.Server
Imports Utilities
Imports DBUtilities.PCJupiterXLProd
Public Class GRWSoilSampleRemark
    Inherits JupiterObject
    ''' <summary>
    ''' The backing fields are public, so callers can set them directly as well as through the
    ''' properties; either way only this object changes until UpdateRow writes it to the row.
    ''' </summary>
    Public _GUID_GRWSOILSAMPLE As Guid
    Public Property GUID_GRWSOILSAMPLE() As Guid
        Get
            Return _GUID_GRWSOILSAMPLE
        End Get
        Set(ByVal value As Guid)
            _GUID_GRWSOILSAMPLE = value
        End Set
    End Property
    Public _SAMPLEID As Long
    Public Property SAMPLEID() As Long
        Get
            Return _SAMPLEID
        End Get
        Set(ByVal value As Long)
            _SAMPLEID = value
        End Set
    End Property
    Public _GUID As Guid
    Public Property GUID() As Guid
        Get
            Return _GUID
        End Get
        Set(ByVal value As Guid)
            _GUID = value
        End Set
    End Property
    Public _REMARKID As Long
    Public Property REMARKID() As Long
        Get
            Return _REMARKID
        End Get
        Set(ByVal value As Long)
            _REMARKID = value
        End Set
    End Property
    Public _REMARK As String
    Public Property REMARK() As String
        Get
            Return _REMARK
        End Get
        Set(ByVal value As String)
            _REMARK = value
        End Set
    End Property
    Public _REMARKTYPE As String
    Public Property REMARKTYPE() As String
        Get
            Return _REMARKTYPE
        End Get
        Set(ByVal value As String)
            _REMARKTYPE = value
        End Set
    End Property
    Public _INSERTDATE As Date
    Public Property INSERTDATE() As Date
        Get
            Return _INSERTDATE
        End Get
        Set(ByVal value As Date)
            _INSERTDATE = value
        End Set
    End Property
    Public _UPDATEDATE As Date
    Public Property UPDATEDATE() As Date
        Get
            Return _UPDATEDATE
        End Get
        Set(ByVal value As Date)
            _UPDATEDATE = value
        End Set
    End Property
    Public _INSERTUSER As String
    Public Property INSERTUSER() As String
        Get
            Return _INSERTUSER
        End Get
        Set(ByVal value As String)
            _INSERTUSER = value
        End Set
    End Property
    Public _UPDATEUSER As String
    Public Property UPDATEUSER() As String
        Get
            Return _UPDATEUSER
        End Get
        Set(ByVal value As String)
            _UPDATEUSER = value
        End Set
    End Property
    ''' <summary>
    ''' Load sets this from GUID, so it keeps the GUID the row had when loaded; later assignments to
    ''' GUID leave it unchanged.
    ''' </summary>
    Public GUIDORG As Guid
    ''' <summary>
    ''' Both constructors take the borehole from the parent sample, so the sample must already have
    ''' its Borehole set.
    ''' </summary>
    Public Borehole As Borehole
    Public GRWSoilSample As GRWSoilSample
    Public Sub New()
    End Sub
    ''' <summary>
    ''' Wraps a row that already exists without adding it anywhere. Any exception, including a
    ''' Nothing sample, is shown in a message box and leaves the object partly set.
    ''' </summary>
    Public Sub New(ByVal GRWSoilSample As GRWSoilSample, ByVal DataRow As DataRow)
        Try
            Me.GRWSoilSample = GRWSoilSample
            Me.Borehole = Me.GRWSoilSample.Borehole
            Me.DataRow = DataRow
            Me.Load(DataRow)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' LoadEmpty is called before a new row is taken from GrwSoilSampleRemarkDataTab. Loading that
    ''' blank row first gives every property its fallback value. The parent GUID and the given GUID
    ''' are then set, and UpdateRow writes all properties into the row. Only then is the row added
    ''' to the table, so it enters the table with both keys filled.
    ''' </summary>
    Public Sub New(ByVal GRWSoilSample As GRWSoilSample, ByVal JupiterGuid As Guid)
        Try
            Me.GRWSoilSample = GRWSoilSample
            Me.Borehole = Me.GRWSoilSample.Borehole
            Me.Borehole.JupiterDataSet.LoadEmpty("GrwSoilSampleRemark")
            DataRow = Me.Borehole.JupiterDataSet.GrwSoilSampleRemarkDataTab.NewRow
            Me.Load(DataRow)
            Me.GUID_GRWSOILSAMPLE = Me.GRWSoilSample.GUID
            Me.GUID = JupiterGuid
            Me.UpdateRow()
            Me.Borehole.JupiterDataSet.GrwSoilSampleRemarkDataTab.Rows.Add(DataRow)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Reads each column through nz, or ngz for Guid columns, with a fallback for its type: -999,
    ''' empty string, 1/1/1900 or Guid.Empty. UpdateRow uses the same fallbacks, so a loaded row
    ''' written back keeps those values.
    ''' </summary>
    Private Sub Load(ByVal DataRow As DataRow)
        Dim ExcStr = ""
        Try
            Me.GUID_GRWSOILSAMPLE = ngz(DataRow("GUID_GRWSOILSAMPLE"), Guid.Empty)
            Me.SAMPLEID = nz(DataRow("SAMPLEID"), -999)
            Me.GUID = ngz(DataRow("GUID"), Guid.Empty)
            Me.GUIDORG = Me.GUID
            Me.REMARKID = nz(DataRow("REMARKID"), -999)
            Me.REMARK = nz(DataRow("REMARK"), "")
            Me.REMARKTYPE = nz(DataRow("REMARKTYPE"), "")
            Me.INSERTDATE = nz(DataRow("INSERTDATE"), #1/1/1900#)
            Me.UPDATEDATE = nz(DataRow("UPDATEDATE"), #1/1/1900#)
            Me.INSERTUSER = nz(DataRow("INSERTUSER"), "")
            Me.UPDATEUSER = nz(DataRow("UPDATEUSER"), "")
            Exit Sub
        Catch ex As Exception
            MsgBox(ex.ToString)
            Exit Sub
        End Try
    End Sub
    ''' <summary>
    ''' Writes every property into the row held by this object, column by column. If one assignment
    ''' throws, the columns before it are already written and the rest are not.
    ''' </summary>
    Public Sub UpdateRow()
        Dim ExcStr = ""
        Try
            DataRow("GUID_GRWSOILSAMPLE") = nulv(Me.GUID_GRWSOILSAMPLE, Guid.Empty)
            DataRow("SAMPLEID") = nulv(Me.SAMPLEID, -999)
            DataRow("GUID") = nulv(Me.GUID, Guid.Empty)
            DataRow("REMARKID") = nulv(Me.REMARKID, -999)
            DataRow("REMARK") = nulv(Me.REMARK, "")
            DataRow("REMARKTYPE") = nulv(Me.REMARKTYPE, "")
            DataRow("INSERTDATE") = nulv(Me.INSERTDATE, #1/1/1900#)
            DataRow("UPDATEDATE") = nulv(Me.UPDATEDATE, #1/1/1900#)
            DataRow("INSERTUSER") = nulv(Me.INSERTUSER, "")
            DataRow("UPDATEUSER") = nulv(Me.UPDATEUSER, "")
            Exit Sub
        Catch ex As Exception
            MsgBox(ex.ToString)
            Exit Sub
        End Try
    End Sub
    ''' <summary>
    ''' Reads the DataRow rather than the properties, so property changes appear here only after
    ''' UpdateRow. A column missing from the table or holding DBNull is skipped, which leaves the
    ''' matching Specified flag unset for numbers and dates. For example, SAMPLEID 42 with REMARKID
    ''' DBNull gives sampleid 42, sampleidSpecified True and no remarkid. An exception inside the
    ''' Try returns Nothing without a message.
    ''' </summary>
    Public Function JupiterObj() As PCJupiterXLProd.grwsoilsampleremark
        ' This runs before the Try, so a Nothing DataRow throws out of the function instead of
        ' returning Nothing.
        Dim DT As DataTable = Me.DataRow.Table
        Dim GRWSAMPLEREMARK = New PCJupiterXLProd.grwsoilsampleremark
        Try
            ' Guid values are passed on as their string form.
            If DT.Columns.Contains("GUID_GRWSOILSAMPLE") Then If Not IsDBNull(Me.DataRow("GUID_GRWSOILSAMPLE")) Then GRWSAMPLEREMARK.guidGrwsoilsample = Me.DataRow("GUID_GRWSOILSAMPLE").ToString
            If DT.Columns.Contains("SAMPLEID") Then If Not IsDBNull(Me.DataRow("SAMPLEID")) Then GRWSAMPLEREMARK.sampleid = CLng(Me.DataRow("SAMPLEID")) : GRWSAMPLEREMARK.sampleidSpecified = True
            If DT.Columns.Contains("GUID") Then If Not IsDBNull(Me.DataRow("GUID")) Then GRWSAMPLEREMARK.guid = Me.DataRow("GUID").ToString
            If DT.Columns.Contains("REMARKID") Then If Not IsDBNull(Me.DataRow("REMARKID")) Then GRWSAMPLEREMARK.remarkid = CLng(Me.DataRow("REMARKID")) : GRWSAMPLEREMARK.remarkidSpecified = True
            If DT.Columns.Contains("REMARK") Then If Not IsDBNull(Me.DataRow("REMARK")) Then GRWSAMPLEREMARK.remark = Me.DataRow("REMARK")
            ' REMARKTYPE, INSERTUSER and UPDATEUSER are trimmed before copying, while REMARK is
            ' copied as stored.
            If DT.Columns.Contains("REMARKTYPE") Then If Not IsDBNull(Me.DataRow("REMARKTYPE")) Then GRWSAMPLEREMARK.remarktype = Trim(Me.DataRow("REMARKTYPE"))
            If DT.Columns.Contains("INSERTDATE") Then If Not IsDBNull(Me.DataRow("INSERTDATE")) Then GRWSAMPLEREMARK.insertdate = Me.DataRow("INSERTDATE") : GRWSAMPLEREMARK.insertdateSpecified = True
            If DT.Columns.Contains("UPDATEDATE") Then If Not IsDBNull(Me.DataRow("UPDATEDATE")) Then GRWSAMPLEREMARK.updatedate = Me.DataRow("UPDATEDATE") : GRWSAMPLEREMARK.updatedateSpecified = True
            If DT.Columns.Contains("INSERTUSER") Then If Not IsDBNull(Me.DataRow("INSERTUSER")) Then GRWSAMPLEREMARK.insertuser = Trim(Me.DataRow("INSERTUSER"))
            If DT.Columns.Contains("UPDATEUSER") Then If Not IsDBNull(Me.DataRow("UPDATEUSER")) Then GRWSAMPLEREMARK.updateuser = Trim(Me.DataRow("UPDATEUSER"))
            Return GRWSAMPLEREMARK
        Catch ex As Exception
            Return Nothing
        End Try
    End Function
    Public Sub UpdateRow(ByVal JObj As PCJupiterXLProd.grwsoilsampleremark)
        Try
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Returns a predicate that matches a remark whose GUID equals the given one, for use with
    ''' methods such as List.Find.
    ''' </summary>
    Public Shared Function FindByGuid(ByVal Guid As Guid) As Predicate(Of GRWSoilSampleRemark)
        Return Function(GRWSoilSampleRemark2 As GRWSoilSampleRemark) GRWSoilSampleRemark2.GUID = Guid
    End Function
    ''' <summary>
    ''' The predicate matches only when both the type and REMARKID equal the arguments. REMARKTYPE
    ''' goes through nz with fallback 1 before it is compared.
    ''' </summary>
    Public Shared Function FindByRemarkId(ByVal RemarkType As Integer, ByVal RemarkId As Integer) As Predicate(Of GRWSoilSampleRemark)
        Return Function(GRWSoilSampleRemark2 As GRWSoilSampleRemark) RemarkType = nz(GRWSoilSampleRemark2.REMARKTYPE, 1) AndAlso RemarkId = GRWSoilSampleRemark2.REMARKID
    End Function
End Class
