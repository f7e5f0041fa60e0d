' Wraps one row of a locality-to-borehole link table in typed properties and moves values between
' that row and two other forms. Load copies the row's columns into the properties, UpdateRow
' writes them back under the same column names, and JupiterObj builds a DBUtilities
' localityborhole directly from the row. The row is held in the inherited DataRow member, which
' the constructors set before Load or UpdateRow runs. Errors in the constructors, Load and
' UpdateRow are shown in a message box and not rethrown.
Imports Utilities.Strings

Public Class LocalityBorhole
    Inherits JupiterObject


    Public _GUID_LOCALITY As System.Guid
    Public Property GUID_LOCALITY() As System.Guid
        Get
            Return _GUID_LOCALITY
        End Get
        Set(ByVal value As System.Guid)
            _GUID_LOCALITY = value
        End Set
    End Property

    Public _LOCALITYID As Long
    Public Property LOCALITYID() As Long
        Get
            Return _LOCALITYID
        End Get
        Set(ByVal value As Long)
            _LOCALITYID = value
        End Set
    End Property

    Public _GUID As System.Guid
    Public Property GUID() As System.Guid
        Get
            Return _GUID
        End Get
        Set(ByVal value As System.Guid)
            _GUID = value
        End Set
    End Property

    Public _GUID_BOREHOLE As System.Guid
    Public Property GUID_BOREHOLE() As System.Guid
        Get
            Return _GUID_BOREHOLE
        End Get
        Set(ByVal value As System.Guid)
            _GUID_BOREHOLE = value
        End Set
    End Property

    Public _BOREHOLEID As Long
    Public Property BOREHOLEID() As Long
        Get
            Return _BOREHOLEID
        End Get
        Set(ByVal value As Long)
            _BOREHOLEID = value
        End Set
    End Property

    Public _BOREHOLENO As String
    Public Property BOREHOLENO() As String
        Get
            Return _BOREHOLENO
        End Get
        Set(ByVal value As String)
            _BOREHOLENO = value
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
    ''' Owning locality. Both non-empty constructors set it, and the second one reaches its
    ''' JupiterDataSet through it. No constructor here assigns Borehole.
    ''' </summary>
    Public Locality As Locality

    Public Borehole As Borehole

    Public Sub New()
    End Sub

    ''' <summary>
    ''' Wraps an existing row. Me.DataRow must be stored before Load, because UpdateRow and
    ''' JupiterObj later work on Me.DataRow, not on this argument.
    ''' </summary>
    Public Sub New(ByVal Locality As Locality, ByVal DataRow As System.Data.DataRow)
        Try
            Me.Locality = Locality
            Me.DataRow = DataRow
            Load(DataRow)
        Catch ex As System.Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Creates a new link together with its row. The order matters: a blank row is taken from the
    ''' table, Load fills every property from it, the link fields are overwritten, UpdateRow writes
    ''' all properties back into the row, and only then is the row added, so it joins the table
    ''' already filled. LOCALITYID and BOREHOLEID are not set here and keep whatever Load read from
    ''' the blank row.
    ''' </summary>
    Public Sub New(ByVal Locality As Locality, ByVal BoreholeGuid As Guid, Optional ByVal BoreholeNo As String = "")
        Try
            Me.Locality = Locality

            Me.Locality.JupiterDataSet.LoadEmpty("LocalityBorhole")
            DataRow = Me.Locality.JupiterDataSet.LocalityBorholeDataTab.NewRow
            Load(DataRow)

            Me.GUID = System.Guid.NewGuid
            Me.GUID_LOCALITY = Locality.GUID
            Me.GUID_BOREHOLE = BoreholeGuid
            Me.BOREHOLENO = BoreholeNo

            Me.UpdateRow()

            Me.Locality.JupiterDataSet.LocalityBorholeDataTab.Rows.Add(DataRow)
        Catch ex As System.Exception
            MsgBox(ex.ToString)
        End Try
    End Sub


    ''' <summary>
    ''' Reads each column by name and passes a default of matching type with it (Guid.Empty, -999,
    ''' #1/1/1900# or an empty string). If the row lacks one of these columns, the indexer throws
    ''' inside the Try, and every property after that column keeps its earlier value.
    ''' </summary>
    Private Sub Load(ByVal DataRow As System.Data.DataRow)

        Dim msg As String = ""
        Try
            With Me
                Me.GUID_LOCALITY = ngz(DataRow("GUID_LOCALITY"), Guid.Empty)
                Me.LOCALITYID = nz(DataRow("LOCALITYID"), -999)
                Me.GUID = ngz(DataRow("GUID"), Guid.Empty)
                Me.GUID_BOREHOLE = ngz(DataRow("GUID_BOREHOLE"), Guid.Empty)
                Me.BOREHOLEID = nz(DataRow("BOREHOLEID"), -999)
                Me.BOREHOLENO = nz(DataRow("BOREHOLENO"), "")
                Me.INSERTDATE = nz(DataRow("INSERTDATE"), #1/1/1900#)
                Me.UPDATEDATE = nz(DataRow("UPDATEDATE"), #1/1/1900#)
                Me.INSERTUSER = nz(DataRow("INSERTUSER"), "")
                Me.UPDATEUSER = nz(DataRow("UPDATEUSER"), "")

            End With

        Catch ex As System.Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Uses the same column names and defaults as Load, so Load followed by UpdateRow writes the
    ''' same values back.
    ''' </summary>
    Public Sub UpdateRow()
        Dim msg As String = ""
        Try
            With Me
                Me.DataRow("GUID_LOCALITY") = nulv(Me.GUID_LOCALITY, Guid.Empty)
                Me.DataRow("LOCALITYID") = nulv(Me.LOCALITYID, -999)
                Me.DataRow("GUID") = nulv(Me.GUID, Guid.Empty)
                Me.DataRow("GUID_BOREHOLE") = nulv(Me.GUID_BOREHOLE, Guid.Empty)
                Me.DataRow("BOREHOLEID") = nulv(Me.BOREHOLEID, -999)
                Me.DataRow("BOREHOLENO") = nulv(Me.BOREHOLENO, "")
                Me.DataRow("INSERTDATE") = nulv(Me.INSERTDATE, #1/1/1900#)
                Me.DataRow("UPDATEDATE") = nulv(Me.UPDATEDATE, #1/1/1900#)
                Me.DataRow("INSERTUSER") = nulv(Me.INSERTUSER, "")
                Me.DataRow("UPDATEUSER") = nulv(Me.UPDATEUSER, "")

            End With
        Catch ex As System.Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Reads the row, not the properties, so property changes that UpdateRow has not yet written
    ''' are left out. A column is copied only if the table has it and the cell is not DBNull.
    ''' Otherwise the member keeps its default, and for numbers and dates its Specified flag stays
    ''' False.
    ''' </summary>
    Public Function JupiterObj() As DBUtilities.PCJupiterXLProd.localityborhole
        ' Taken before the Try, so a Nothing DataRow raises to the caller instead of returning
        ' Nothing.
        Dim DataTable As System.Data.DataTable = DataRow.Table
        Dim JObj As New DBUtilities.PCJupiterXLProd.localityborhole
        Try
            With JObj

                If DataTable.Columns.Contains("GUID_LOCALITY") AndAlso Not IsDBNull(DataRow("GUID_LOCALITY")) Then
                    .guidLocality = DataRow("GUID_LOCALITY").ToString
                End If

                If DataTable.Columns.Contains("LOCALITYID") AndAlso Not IsDBNull(DataRow("LOCALITYID")) Then
                    ' Narrows Long to Integer. A value outside Integer range throws
                    ' OverflowException, and the Catch then returns Nothing for the whole object.
                    .localityid = CInt(CLng(DataRow("LOCALITYID")))
                    .localityidSpecified = True
                End If

                If DataTable.Columns.Contains("GUID") AndAlso Not IsDBNull(DataRow("GUID")) Then
                    .guid = DataRow("GUID").ToString
                End If

                If DataTable.Columns.Contains("GUID_BOREHOLE") AndAlso Not IsDBNull(DataRow("GUID_BOREHOLE")) Then
                    .guidBorehole = DataRow("GUID_BOREHOLE").ToString
                End If

                If DataTable.Columns.Contains("BOREHOLEID") AndAlso Not IsDBNull(DataRow("BOREHOLEID")) Then
                    .boreholeid = CInt(CLng(DataRow("BOREHOLEID")))
                    .boreholeidSpecified = True
                End If

                If DataTable.Columns.Contains("BOREHOLENO") AndAlso Not IsDBNull(DataRow("BOREHOLENO")) Then
                    ' Text is trimmed, so "  A1  " is passed on as "A1".
                    .boreholeno = Trim(CStr(DataRow("BOREHOLENO")))
                End If

                If DataTable.Columns.Contains("INSERTDATE") AndAlso Not IsDBNull(DataRow("INSERTDATE")) Then
                    .insertdate = CDate(DataRow("INSERTDATE"))
                    .insertdateSpecified = True
                End If

                If DataTable.Columns.Contains("UPDATEDATE") AndAlso Not IsDBNull(DataRow("UPDATEDATE")) Then
                    .updatedate = CDate(DataRow("UPDATEDATE"))
                    .updatedateSpecified = True
                End If

                If DataTable.Columns.Contains("INSERTUSER") AndAlso Not IsDBNull(DataRow("INSERTUSER")) Then
                    .insertuser = Trim(CStr(DataRow("INSERTUSER")))
                End If

                If DataTable.Columns.Contains("UPDATEUSER") AndAlso Not IsDBNull(DataRow("UPDATEUSER")) Then
                    .updateuser = Trim(CStr(DataRow("UPDATEUSER")))
                End If

            End With

            Return JObj

        Catch ex As Exception
            Return Nothing
        End Try
    End Function


    Public Sub UpdateRow(ByVal JObj As DBUtilities.PCJupiterXLProd.localityborhole)
        Try
        Catch ex As System.Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Builds a predicate for List(Of LocalityBorhole).Find and similar methods.
    ''' Find(FindByBoreholeGuid(g)) returns the first link whose GUID_BOREHOLE equals g, or Nothing
    ''' if none matches.
    ''' </summary>
    Public Shared Function FindByBoreholeGuid(ByVal BoreholeGuid As Guid) As Predicate(Of LocalityBorhole)
        Return Function(LocalityBorhole2) BoreholeGuid = LocalityBorhole2.GUID_BOREHOLE
    End Function


End Class
