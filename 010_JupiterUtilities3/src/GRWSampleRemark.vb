' Wraps one sample remark row: each column is mirrored by a property, Load copies a DataRow into
' the properties and UpdateRow writes them back, so edits made through the properties reach the
' row only after UpdateRow runs. The first constructor wraps an existing row, while the second
' creates, fills and appends a new row to the borehole's remark table. JupiterObj turns the row
' into a PCJupiterXLProd.grwsampleremark, and the shared Find functions build predicates for
' searching lists of remarks. Errors are shown in a message box and swallowed rather than thrown,
' and Option Compare Text makes string comparisons here ignore case.
Option Compare Text
Imports DBUtilities
Imports Utilities
Imports System.Runtime.CompilerServices
Partial Public Class GRWSampleRemark
    Inherits JupiterObject

    Public _GUID_GRWCHEMSAMPLE As Guid
    Public Property GUID_GRWCHEMSAMPLE() As Guid
        Get
            GUID_GRWCHEMSAMPLE = _GUID_GRWCHEMSAMPLE
        End Get
        Set(ByVal Value As Guid)
            _GUID_GRWCHEMSAMPLE = Value
        End Set
    End Property

    Public _SAMPLEID As Long
    Public Property SAMPLEID() As Long
        Get
            SAMPLEID = _SAMPLEID
        End Get
        Set(ByVal Value As Long)
            _SAMPLEID = Value
        End Set
    End Property

    Public _GUID As Guid
    Public Property GUID() As Guid
        Get
            GUID = Me._GUID
        End Get
        Set(ByVal Value As Guid)
            Me._GUID = Value
        End Set
    End Property

    Public _REMARKID As Long
    Public Property REMARKID() As Long
        Get
            REMARKID = _REMARKID
        End Get
        Set(ByVal Value As Long)
            _REMARKID = Value
        End Set
    End Property

    Public _REMARK As String
    Public Property REMARK() As String
        Get
            REMARK = _REMARK
        End Get
        Set(ByVal Value As String)
            _REMARK = Value
        End Set
    End Property

    Public _REMARKTYPE As String
    Public Property REMARKTYPE() As String
        Get
            REMARKTYPE = _REMARKTYPE
        End Get
        Set(ByVal Value As String)
            _REMARKTYPE = Value
        End Set
    End Property

    Public _INSERTDATE As Date
    Public Property INSERTDATE() As Date
        Get
            INSERTDATE = _INSERTDATE
        End Get
        Set(ByVal Value As Date)
            _INSERTDATE = Value
        End Set
    End Property

    Public _UPDATEDATE As Date
    Public Property UPDATEDATE() As Date
        Get
            UPDATEDATE = _UPDATEDATE
        End Get
        Set(ByVal Value As Date)
            _UPDATEDATE = Value
        End Set
    End Property

    Public _INSERTUSER As String
    Public Property INSERTUSER() As String
        Get
            INSERTUSER = _INSERTUSER
        End Get
        Set(ByVal Value As String)
            _INSERTUSER = Value
        End Set
    End Property

    Public _UPDATEUSER As String
    Public Property UPDATEUSER() As String
        Get
            UPDATEUSER = _UPDATEUSER
        End Get
        Set(ByVal Value As String)
            _UPDATEUSER = Value
        End Set
    End Property

    Public Sub New()
    End Sub
    ''' <summary>
    ''' Set by Load to the GUID read from the row and left alone when GUID is later assigned, so it
    ''' keeps the loaded value.
    ''' </summary>
    Public GUIDORG As Guid
    Public Borehole As Borehole
    Public GRWChemSample As GRWChemSample
    ''' <summary>
    ''' Keeps the given row as this object's DataRow, so a later UpdateRow writes back into that
    ''' same row.
    ''' </summary>
    Public Sub New(GRWChemSample As GRWChemSample, DataRow As DataRow)
        Try
            Me.GRWChemSample = GRWChemSample
            Me.DataRow = DataRow
            Load(DataRow)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Builds a new remark: ensures the remark table is loaded, takes a new row from it, fills the
    ''' row and appends it to the table.
    ''' </summary>
    Public Sub New(GRWChemSample As GRWChemSample, JupiterGuid As Guid)
        Try
            Me.GRWChemSample = GRWChemSample
            Me.Borehole = Me.GRWChemSample.Borehole
            Me.Borehole.JupiterDataSet.LoadEmpty("GrwSampleRemark")
            Me.DataRow = Me.Borehole.JupiterDataSet.GrwSampleRemarkDataTab.NewRow
            ' Reading the fresh row sets every property before the two GUIDs are assigned, so
            ' GUIDORG comes from the new row, not from JupiterGuid.
            Load(Me.DataRow)
            Me.GUID_GRWCHEMSAMPLE = Me.GRWChemSample.GUID
            Me.GUID = JupiterGuid
            ' Writes the properties into the row before it is added, so the table receives a
            ' filled row. An exception anywhere above skips the Add and leaves the row outside the
            ' table.
            UpdateRow()
            Me.Borehole.JupiterDataSet.GrwSampleRemarkDataTab.Rows.Add(Me.DataRow)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    Private Sub Load(ByVal DataRow As DataRow)
        Dim Proc As String = ""
        Try
            Me.GUID_GRWCHEMSAMPLE = ngz(DataRow("GUID_GRWCHEMSAMPLE"), Guid.Empty)
            ' The second argument for each column is -999 for the ids, Guid.Empty for the GUIDs,
            ' an empty string for text and a fixed date literal for the dates. UpdateRow passes
            ' the same values in the same roles.
            Me.SAMPLEID = nz(DataRow("SAMPLEID"), -999)
            Me.GUID = ngz(DataRow("GUID"), Guid.Empty)
            Me.GUIDORG = Me.GUID
            Me.REMARKID = nz(DataRow("REMARKID"), -999)
            Me.REMARK = nz(DataRow("REMARK"), "")
            Me.REMARKTYPE = nz(DataRow("REMARKTYPE"), "")
            Me.INSERTDATE = CDate(nz(DataRow("INSERTDATE"), #1/1/1900#))
            Me.UPDATEDATE = CDate(nz(DataRow("UPDATEDATE"), #1/1/1900#))
            Me.INSERTUSER = nz(DataRow("INSERTUSER"), "")
            Me.UPDATEUSER = nz(DataRow("UPDATEUSER"), "")
        Catch ex As Exception
            ' A failure on one column stops the copy there, and the later properties keep their
            ' previous values.
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Copies the properties into DataRow in the same column order as Load. It must be called after
    ''' property changes for the row to see them.
    ''' </summary>
    Public Sub UpdateRow()
        Dim Proc As String = ""
        Try
            Me.DataRow("GUID_GRWCHEMSAMPLE") = nulv(Me.GUID_GRWCHEMSAMPLE, Guid.Empty)
            Me.DataRow("SAMPLEID") = nulv(Me.SAMPLEID, -999)
            Me.DataRow("GUID") = nulv(Me.GUID, Guid.Empty)
            Me.DataRow("REMARKID") = nulv(Me.REMARKID, -999)
            Me.DataRow("REMARK") = nulv(Me.REMARK, "")
            Me.DataRow("REMARKTYPE") = nulv(Me.REMARKTYPE, "")
            Me.DataRow("INSERTDATE") = nulv(Me.INSERTDATE, #1/1/1900#)
            Me.DataRow("UPDATEDATE") = nulv(Me.UPDATEDATE, #1/1/1900#)
            Me.DataRow("INSERTUSER") = nulv(Me.INSERTUSER, "")
            Me.DataRow("UPDATEUSER") = nulv(Me.UPDATEUSER, "")
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Copies only the columns that exist in the row's table and hold a value, so missing or DBNull
    ''' columns leave the export field at its default. Numeric and date fields also set their
    ''' Specified flag.
    ''' </summary>
    Public Function JupiterObj() As PCJupiterXLProd.grwsampleremark
        Dim Table As DataTable = Me.DataRow.Table
        Dim XLRemark As New PCJupiterXLProd.grwsampleremark
        Try
            If Table.Columns.Contains("GUID_GRWCHEMSAMPLE") AndAlso Not IsDBNull(Me.DataRow("GUID_GRWCHEMSAMPLE")) Then
                XLRemark.guidGrwchemsample = Me.DataRow("GUID_GRWCHEMSAMPLE").ToString
            End If
            If Table.Columns.Contains("SAMPLEID") AndAlso Not IsDBNull(Me.DataRow("SAMPLEID")) Then
                ' The stored Int64 is narrowed to Integer. For example, a SAMPLEID of
                ' 3,000,000,000 exceeds the Integer range and throws, which makes the whole
                ' function return Nothing.
                XLRemark.sampleid = CInt(CType(Me.DataRow("SAMPLEID"), Int64))
                XLRemark.sampleidSpecified = True
            End If
            If Table.Columns.Contains("GUID") AndAlso Not IsDBNull(Me.DataRow("GUID")) Then
                XLRemark.guid = Me.DataRow("GUID").ToString
            End If
            If Table.Columns.Contains("REMARKID") AndAlso Not IsDBNull(Me.DataRow("REMARKID")) Then
                XLRemark.remarkid = CInt(CType(Me.DataRow("REMARKID"), Int64))
                XLRemark.remarkidSpecified = True
            End If
            If Table.Columns.Contains("REMARK") AndAlso Not IsDBNull(Me.DataRow("REMARK")) Then
                ' Unlike the remark type and the user names, the remark text is copied without
                ' trimming.
                XLRemark.remark = CType(Me.DataRow("REMARK"), String)
            End If
            If Table.Columns.Contains("REMARKTYPE") AndAlso Not IsDBNull(Me.DataRow("REMARKTYPE")) Then
                XLRemark.remarktype = Trim(CType(Me.DataRow("REMARKTYPE"), String))
            End If
            If Table.Columns.Contains("INSERTDATE") AndAlso Not IsDBNull(Me.DataRow("INSERTDATE")) Then
                XLRemark.insertdate = CDate(Me.DataRow("INSERTDATE"))
                XLRemark.insertdateSpecified = True
            End If
            If Table.Columns.Contains("UPDATEDATE") AndAlso Not IsDBNull(Me.DataRow("UPDATEDATE")) Then
                XLRemark.updatedate = CDate(Me.DataRow("UPDATEDATE"))
                XLRemark.updatedateSpecified = True
            End If
            If Table.Columns.Contains("INSERTUSER") AndAlso Not IsDBNull(Me.DataRow("INSERTUSER")) Then
                XLRemark.insertuser = Trim(CType(Me.DataRow("INSERTUSER"), String))
            End If
            If Table.Columns.Contains("UPDATEUSER") AndAlso Not IsDBNull(Me.DataRow("UPDATEUSER")) Then
                XLRemark.updateuser = Trim(CType(Me.DataRow("UPDATEUSER"), String))
            End If

            JupiterObj = XLRemark
        Catch ex As Exception
            ' Any conversion failure discards the partly filled object instead of returning it.
            JupiterObj = Nothing
        End Try
    End Function

    Public Sub UpdateRow(JObj As PCJupiterXLProd.grwsampleremark)
        Try

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Returns a predicate for List(Of GRWSampleRemark).Find or FindAll that matches on GUID.
    ''' </summary>
    Public Shared Function FindByGuid(Guid As Guid) As Predicate(Of GRWSampleRemark)
        Return Function(GRWSampleRemark2 As GRWSampleRemark) GRWSampleRemark2.GUID = Guid
    End Function

    Public Shared Function FindByRemarkId(RemarkType As Integer, RemarkId As Integer) As Predicate(Of GRWSampleRemark)
        ' REMARKTYPE is a String, so the comparison with the integer RemarkType depends on VB's
        ' implicit conversion. Both conditions must hold for a remark to match.
        Return Function(GRWSampleRemark2 As GRWSampleRemark) (RemarkType = nz(GRWSampleRemark2.REMARKTYPE, 1) AndAlso RemarkId = GRWSampleRemark2.REMARKID)
    End Function

End Class
