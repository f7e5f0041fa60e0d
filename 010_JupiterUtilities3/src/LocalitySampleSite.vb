' Wraps one row of a table that links a locality to a sample site, keeping the row's values in
' typed fields between loading and saving. An instance is either built over an existing row, or
' creates a fresh row in its locality's data set with a new GUID and both link GUIDs filled in.
' Load copies the row into the properties, UpdateRow copies the properties back, and JupiterObj
' builds a PCJupiterXLProd.localitysamplesite straight from the row. Errors are shown in a message
' box instead of being thrown, so callers may get a partly filled object.
Imports Utilities

Partial Public Class LocalitySampleSite
  Inherits JupiterObject

    Public _GUID_LOCALITY As System.Guid
    Public _LOCALITYID As Long
    Public _GUID As System.Guid
    Public _GUID_SAMPLESITE As System.Guid
    Public _SAMPLESITEID As Long
    Public _INSERTDATE As Date
    Public _UPDATEDATE As Date
    Public _INSERTUSER As String
    Public _UPDATEUSER As String

    ''' <summary>
    ''' Parent locality; the second constructor uses its JupiterDataSet and GUID, so it must be set
    ''' before any row is created.
    ''' </summary>
    Public Locality As Locality
    Public SampleSite As SampleSite

    Public Property GUID_LOCALITY As System.Guid
        Get
            Return _GUID_LOCALITY
        End Get
        Set(value As System.Guid)
            _GUID_LOCALITY = value
        End Set
    End Property

    Public Property LOCALITYID As Long
        Get
            Return _LOCALITYID
        End Get
        Set(value As Long)
            _LOCALITYID = value
        End Set
    End Property

    Public Property GUID As System.Guid
        Get
            Return _GUID
        End Get
        Set(value As System.Guid)
            _GUID = value
        End Set
    End Property

    Public Property GUID_SAMPLESITE As System.Guid
        Get
            Return _GUID_SAMPLESITE
        End Get
        Set(value As System.Guid)
            _GUID_SAMPLESITE = value
        End Set
    End Property

    Public Property SAMPLESITEID As Long
        Get
            Return _SAMPLESITEID
        End Get
        Set(value As Long)
            _SAMPLESITEID = value
        End Set
    End Property

    Public Property INSERTDATE As DateTime
        Get
            Return _INSERTDATE
        End Get
        Set(value As DateTime)
            _INSERTDATE = value
        End Set
    End Property

    Public Property UPDATEDATE As DateTime
        Get
            Return _UPDATEDATE
        End Get
        Set(value As DateTime)
            _UPDATEDATE = value
        End Set
    End Property

    Public Property INSERTUSER As String
        Get
            Return _INSERTUSER
        End Get
        Set(value As String)
            _INSERTUSER = value
        End Set
    End Property

    Public Property UPDATEUSER As String
        Get
            Return _UPDATEUSER
        End Get
        Set(value As String)
            _UPDATEUSER = value
        End Set
    End Property

    Public Sub New()

    End Sub

    ''' <summary>
    ''' Keeps a reference to the caller's row rather than a copy, so a later UpdateRow writes into
    ''' that same row.
    ''' </summary>
    Public Sub New(Locality As Locality, DataRow As DataRow)
        Try
            Me.Locality = Locality
            Me.DataRow = DataRow
            Load(DataRow)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    Public Sub New(Locality As Locality, SampleSiteGuid As System.Guid)
        Try
            Me.Locality = Locality
            ' LoadEmpty is called before NewRow so the row is taken from the table's current
            ' LocalitySampleSite schema.
            Me.Locality.JupiterDataSet.LoadEmpty("LocalitySampleSite")
            DataRow = Me.Locality.JupiterDataSet.LocalitySampleSiteDataTab.NewRow
            ' Loading the blank row fills every property from its column values first, so
            ' LOCALITYID, SAMPLESITEID, dates and users start from whatever the new row holds.
            Load(DataRow)
            GUID = System.Guid.NewGuid
            GUID_LOCALITY = Locality.GUID
            GUID_SAMPLESITE = SampleSiteGuid
            ' The properties are written back before Rows.Add, so the row joins the table with its
            ' GUID and both link GUIDs already filled in.
            UpdateRow()
            Me.Locality.JupiterDataSet.LocalitySampleSiteDataTab.Rows.Add(DataRow)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Each value is read by column name, so the row's table must hold all nine columns. If a
    ''' column is missing, the lookup throws and is caught, and only the fields before it are set.
    ''' </summary>
    Private Sub Load(DataRow As DataRow)
        Dim ErrStr As String = ""
        Try
            GUID_LOCALITY = Utilities.ngz(DataRow("GUID_LOCALITY"), System.Guid.Empty)
            LOCALITYID = nz(DataRow("LOCALITYID"), -999)
            GUID = Utilities.ngz(DataRow("GUID"), System.Guid.Empty)
            GUID_SAMPLESITE = Utilities.ngz(DataRow("GUID_SAMPLESITE"), System.Guid.Empty)
            SAMPLESITEID = nz(DataRow("SAMPLESITEID"), -999)
            INSERTDATE = nz(DataRow("INSERTDATE"), #1/1/1900#)
            UPDATEDATE = nz(DataRow("UPDATEDATE"), #1/1/1900#)
            INSERTUSER = nz(DataRow("INSERTUSER"), "")
            UPDATEUSER = nz(DataRow("UPDATEUSER"), "")
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' This is the only shown path from the properties back to the row. Call it before JupiterObj
    ''' or any save that reads DataRow, otherwise changes made through the properties are not seen.
    ''' </summary>
    Public Sub UpdateRow()
        Dim ErrStr As String = ""
        Try
            DataRow("GUID_LOCALITY") = nulv(GUID_LOCALITY, System.Guid.Empty)
            DataRow("LOCALITYID") = nulv(LOCALITYID, -999)
            DataRow("GUID") = nulv(GUID, System.Guid.Empty)
            DataRow("GUID_SAMPLESITE") = nulv(GUID_SAMPLESITE, System.Guid.Empty)
            DataRow("SAMPLESITEID") = nulv(SAMPLESITEID, -999)
            DataRow("INSERTDATE") = nulv(INSERTDATE, #1/1/1900#)
            DataRow("UPDATEDATE") = nulv(UPDATEDATE, #1/1/1900#)
            DataRow("INSERTUSER") = nulv(INSERTUSER, "")
            DataRow("UPDATEUSER") = nulv(UPDATEUSER, "")
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Reads the row, not the properties. A column that is absent or DBNull is skipped, leaving
    ''' that member at its default. The xxxSpecified flags are raised only for the numeric and date
    ''' members, so they mark which of those were really supplied. Any exception returns Nothing
    ''' instead of showing a message.
    ''' </summary>
    Public Function JupiterObj() As PCJupiterXLProd.localitysamplesite
        Dim DataTable As DataTable = DataRow.Table
        Dim LocalitySampleSite As New PCJupiterXLProd.localitysamplesite
        Try
            If DataTable.Columns.Contains("GUID_LOCALITY") Then
                ' GUIDs travel as text. For example, Guid.Empty becomes
                ' "00000000-0000-0000-0000-000000000000", so an unset link still appears as a
                ' value rather than being omitted.
                If Not IsDBNull(DataRow("GUID_LOCALITY")) Then LocalitySampleSite.guidLocality = DataRow("GUID_LOCALITY").ToString
            End If
            If DataTable.Columns.Contains("LOCALITYID") Then
                If Not IsDBNull(DataRow("LOCALITYID")) Then LocalitySampleSite.localityid = CLng(DataRow("LOCALITYID")) : LocalitySampleSite.localityidSpecified = True
            End If
            If DataTable.Columns.Contains("GUID") Then
                If Not IsDBNull(DataRow("GUID")) Then LocalitySampleSite.guid = DataRow("GUID").ToString
            End If
            If DataTable.Columns.Contains("GUID_SAMPLESITE") Then
                If Not IsDBNull(DataRow("GUID_SAMPLESITE")) Then LocalitySampleSite.guidSamplesite = DataRow("GUID_SAMPLESITE").ToString
            End If
            If DataTable.Columns.Contains("SAMPLESITEID") Then
                If Not IsDBNull(DataRow("SAMPLESITEID")) Then LocalitySampleSite.samplesiteid = CLng(DataRow("SAMPLESITEID")) : LocalitySampleSite.samplesiteidSpecified = True
            End If
            If DataTable.Columns.Contains("INSERTDATE") Then
                If Not IsDBNull(DataRow("INSERTDATE")) Then LocalitySampleSite.insertdate = DataRow("INSERTDATE") : LocalitySampleSite.insertdateSpecified = True
            End If
            If DataTable.Columns.Contains("UPDATEDATE") Then
                If Not IsDBNull(DataRow("UPDATEDATE")) Then LocalitySampleSite.updatedate = DataRow("UPDATEDATE") : LocalitySampleSite.updatedateSpecified = True
            End If
            If DataTable.Columns.Contains("INSERTUSER") Then
                ' User names are trimmed, so padded values such as "abc  " arrive as "abc".
                If Not IsDBNull(DataRow("INSERTUSER")) Then LocalitySampleSite.insertuser = Trim(DataRow("INSERTUSER"))
            End If
            If DataTable.Columns.Contains("UPDATEUSER") Then
                If Not IsDBNull(DataRow("UPDATEUSER")) Then LocalitySampleSite.updateuser = Trim(DataRow("UPDATEUSER"))
            End If
            Return LocalitySampleSite
        Catch ex As Exception
            Return Nothing
        End Try
    End Function

    Public Sub UpdateRow(JObj As PCJupiterXLProd.localitysamplesite)
        Try

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Builds a matcher for List(Of LocalitySampleSite).Find or FindAll. The GUID is captured once,
    ''' and each candidate's GUID_SAMPLESITE is compared to it. For example, passing a site's GUID
    ''' returns every link row that points to that site.
    ''' </summary>
    Public Shared Function FindBySampleSiteGuid(SampleSiteGuid As System.Guid) As Predicate(Of LocalitySampleSite)
        Return Function(LocalitySampleSite As LocalitySampleSite) SampleSiteGuid = LocalitySampleSite.GUID_SAMPLESITE
    End Function

End Class
