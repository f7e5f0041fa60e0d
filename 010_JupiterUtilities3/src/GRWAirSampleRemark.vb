' Wraps one row of the GrwAirSampleRemark data table as a typed remark on a groundwater air
' sample, linked to its parent GRWAirSample. Both filling constructors copy the row into the
' properties through Load. The second one first creates a blank row in the borehole's data set,
' stamps the parent and new GUIDs, writes them back with UpdateRow and then adds the row to the
' table. Property edits reach the row only when UpdateRow is called, while JupiterObj builds the
' PCJupiterXLProd export object straight from the row. The shared predicates let callers search
' lists of remarks by GUID or by type and id.
Option Compare Text

Imports System.Data
Imports DBUtilities.PCJupiterXLProd

Public Class GRWAirSampleRemark
    Inherits JupiterObject

    Public Property GUID_GRWAIRSAMPLE As Guid
        Get
            Return _GUID_GRWAIRSAMPLE
        End Get
        Set(value As Guid)
            _GUID_GRWAIRSAMPLE = value
        End Set
    End Property
    ''' <summary>
    ''' The backing fields are public, so other code can change them without going through the
    ''' properties; either way the row stays unchanged until UpdateRow runs.
    ''' </summary>
    Public _GUID_GRWAIRSAMPLE As Guid
    Public _SAMPLEID As Long
    Public Property SAMPLEID As Long
        Get
            Return _SAMPLEID
        End Get
        Set(value As Long)
            _SAMPLEID = value
        End Set
    End Property

    Public _GUID As Guid
    Public Property GUID As Guid
        Get
            Return _GUID
        End Get
        Set(value As Guid)
            _GUID = value
        End Set
    End Property

    Public _REMARKID As Long
    Public Property REMARKID As Long
        Get
            Return _REMARKID
        End Get
        Set(value As Long)
            _REMARKID = value
        End Set
    End Property

    Public _REMARK As String
    Public Property REMARK As String
        Get
            Return _REMARK
        End Get
        Set(value As String)
            _REMARK = value
        End Set
    End Property

    Public _REMARKTYPE As String
    Public Property REMARKTYPE As String
        Get
            Return _REMARKTYPE
        End Get
        Set(value As String)
            _REMARKTYPE = value
        End Set
    End Property

    Public _INSERTDATE As DateTime
    Public Property INSERTDATE As DateTime
        Get
            Return _INSERTDATE
        End Get
        Set(value As DateTime)
            _INSERTDATE = value
        End Set
    End Property

    Public _UPDATEDATE As DateTime
    Public Property UPDATEDATE As DateTime
        Get
            Return _UPDATEDATE
        End Get
        Set(value As DateTime)
            _UPDATEDATE = value
        End Set
    End Property

    Public _INSERTUSER As String
    Public Property INSERTUSER As String
        Get
            Return _INSERTUSER
        End Get
        Set(value As String)
            _INSERTUSER = value
        End Set
    End Property

    Public _UPDATEUSER As String
    Public Property UPDATEUSER As String
        Get
            Return _UPDATEUSER
        End Get
        Set(value As String)
            _UPDATEUSER = value
        End Set
    End Property

    ''' <summary>
    ''' Holds the GUID as it was read by Load; setting GUID later does not change it, so it still
    ''' shows the row's original identity.
    ''' </summary>
    Public GUIDORG As Guid

    ''' <summary>
    ''' Only the new-row constructor assigns this, taking it from the parent sample.
    ''' </summary>
    Public Borehole As Borehole
    Public GRWAirSample As GRWAirSample

    Sub New()

    End Sub

    ''' <summary>
    ''' Wraps a row that already exists. The DataRow member is inherited from JupiterObject and must
    ''' be set before Load, because UpdateRow and JupiterObj later work on that same row.
    ''' </summary>
    Sub New(GRWAirSample As GRWAirSample, DataRow As DataRow)
        Try
            Me.GRWAirSample = GRWAirSample
            Me.DataRow = DataRow
            Load(DataRow)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Creates a new remark row for the parent sample under the given GUID.
    ''' </summary>
    Sub New(GRWAirSample As GRWAirSample, JupiterGuid As System.Guid)
        Try
            Me.GRWAirSample = GRWAirSample
            Borehole = Me.GRWAirSample.Borehole
            Borehole.JupiterDataSet.LoadEmpty("GrwAirSampleRemark")
            DataRow = Borehole.JupiterDataSet.GrwAirSampleRemarkDataTab.NewRow
            ' Loading the fresh row gives every property its fallback value before the two GUIDs
            ' are overwritten.
            Load(DataRow)
            GUID_GRWAIRSAMPLE = Me.GRWAirSample.GUID
            GUID = JupiterGuid
            ' The row is filled before it is added to the table, so it enters
            ' GrwAirSampleRemarkDataTab with the parent and remark GUIDs already set.
            UpdateRow()
            Borehole.JupiterDataSet.GrwAirSampleRemarkDataTab.Rows.Add(DataRow)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Reads each column through a helper that is given a fallback value: Guid.Empty for GUIDs,
    ''' -999 for ids, an empty string for text and 1 January 1900 for dates. Any exception is shown
    ''' in a message box, and the properties read before the failure keep their new values.
    ''' </summary>
    Private Sub Load(DataRow As DataRow)
        Dim ErrStr = ""
        Try
            GUID_GRWAIRSAMPLE = Utilities.Strings.ngz(DataRow("GUID_GRWAIRSAMPLE"), System.Guid.Empty)
            SAMPLEID = Utilities.Strings.nz(DataRow("SAMPLEID"), -999)

            GUID = Utilities.Strings.ngz(DataRow("GUID"), System.Guid.Empty)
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
    ''' Writes every property back into DataRow, passing each helper the same fallback that Load
    ''' uses.
    ''' </summary>
    Public Sub UpdateRow()
        Dim Errstr = ""
        Try
            DataRow("GUID_GRWAIRSAMPLE") = Utilities.Strings.nulv(GUID_GRWAIRSAMPLE, System.Guid.Empty)
            DataRow("SAMPLEID") = Utilities.Strings.nulv(SAMPLEID, -999)

            DataRow("GUID") = Utilities.Strings.nulv(GUID, System.Guid.Empty)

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
    ''' Builds the export object from DataRow, not from the properties, so unsaved property changes
    ''' are left out unless UpdateRow is called first. A column is skipped if the table lacks it or
    ''' its value is DBNull.
    ''' </summary>
    Public Function JupiterObj() As PCJupiterXLProd.grwairsampleremark

        Dim GrwAirSampleRemarkDataTab As DataTable = DataRow.Table
        Dim GRWAirSampleRemarkObj As New PCJupiterXLProd.grwairsampleremark

        Try

            If GrwAirSampleRemarkDataTab.Columns.Contains("GUID_GRWAIRSAMPLE") Then
                If Not IsDBNull(DataRow("GUID_GRWAIRSAMPLE")) Then GRWAirSampleRemarkObj.guidGrwairsample = DataRow("GUID_GRWAIRSAMPLE").ToString()
            End If


            If GrwAirSampleRemarkDataTab.Columns.Contains("SAMPLEID") Then
                If Not IsDBNull(DataRow("SAMPLEID")) Then
                    GRWAirSampleRemarkObj.sampleid = CLng(DataRow("SAMPLEID"))
                    ' Under the usual XmlSerializer pattern, a value-type member is written only
                    ' when its Specified flag is True, so a null SAMPLEID leaves the element out
                    ' instead of exporting 0.
                    GRWAirSampleRemarkObj.sampleidSpecified = True
                End If
            End If

            If GrwAirSampleRemarkDataTab.Columns.Contains("GUID") Then
                If Not IsDBNull(DataRow("GUID")) Then GRWAirSampleRemarkObj.guid = DataRow("GUID").ToString()
            End If

            If GrwAirSampleRemarkDataTab.Columns.Contains("REMARKID") Then
                If Not IsDBNull(DataRow("REMARKID")) Then
                    GRWAirSampleRemarkObj.remarkid = CLng(DataRow("REMARKID"))
                    GRWAirSampleRemarkObj.remarkidSpecified = True
                End If
            End If

            If GrwAirSampleRemarkDataTab.Columns.Contains("REMARK") Then
                If Not IsDBNull(DataRow("REMARK")) Then GRWAirSampleRemarkObj.remark = DataRow("REMARK")
            End If

            If GrwAirSampleRemarkDataTab.Columns.Contains("REMARKTYPE") Then
                ' REMARKTYPE and the user names are trimmed before export, but REMARK is passed
                ' through as it is.
                If Not IsDBNull(DataRow("REMARKTYPE")) Then GRWAirSampleRemarkObj.remarktype = Trim(DataRow("REMARKTYPE"))
            End If

            If GrwAirSampleRemarkDataTab.Columns.Contains("INSERTDATE") Then
                If Not IsDBNull(DataRow("INSERTDATE")) Then
                    GRWAirSampleRemarkObj.insertdate = DataRow("INSERTDATE")
                    GRWAirSampleRemarkObj.insertdateSpecified = True
                End If
            End If

            If GrwAirSampleRemarkDataTab.Columns.Contains("UPDATEDATE") Then
                If Not IsDBNull(DataRow("UPDATEDATE")) Then
                    GRWAirSampleRemarkObj.updatedate = DataRow("UPDATEDATE")
                    GRWAirSampleRemarkObj.updatedateSpecified = True
                End If
            End If

            If GrwAirSampleRemarkDataTab.Columns.Contains("INSERTUSER") Then
                If Not IsDBNull(DataRow("INSERTUSER")) Then GRWAirSampleRemarkObj.insertuser = Trim(DataRow("INSERTUSER"))
            End If

            If GrwAirSampleRemarkDataTab.Columns.Contains("UPDATEUSER") Then
                If Not IsDBNull(DataRow("UPDATEUSER")) Then GRWAirSampleRemarkObj.updateuser = Trim(DataRow("UPDATEUSER"))
            End If


            Return GRWAirSampleRemarkObj

        Catch ex As Exception
            ' Any failure, for example a conversion error from CLng, gives Nothing instead of a
            ' partly filled object.
            Return Nothing
        End Try

    End Function

    Public Sub UpdateRow(JObj As PCJupiterXLProd.grwairsampleremark)
        Try
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Returns a predicate for List.Find or FindAll that matches a remark by its current GUID.
    ''' </summary>
    Public Shared Function FindByGuid(Guid As Guid) As Predicate(Of GRWAirSampleRemark)
        Return Function(GRWAirSampleRemark2 As GRWAirSampleRemark) GRWAirSampleRemark2.GUID = Guid
    End Function


    ''' <summary>
    ''' Matches both the remark type and the id. REMARKTYPE is read with 1 as its fallback and
    ''' compared with the integer, so a remark with REMARKTYPE "2" and REMARKID 5 matches
    ''' FindByRemarkId(2, 5).
    ''' </summary>
    Public Shared Function FindByRemarkId(RemarkType As Integer, RemarkId As Integer) As Predicate(Of GRWAirSampleRemark)
        Return Function(GRWAirSampleRemark2 As GRWAirSampleRemark) (RemarkType = Utilities.Strings.nz(GRWAirSampleRemark2.REMARKTYPE, 1)) AndAlso
                                                                    RemarkId = GRWAirSampleRemark2.REMARKID
    End Function

End Class
