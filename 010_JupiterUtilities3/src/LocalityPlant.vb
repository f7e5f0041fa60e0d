' Wraps one row of a locality-to-plant link table in typed properties. Load copies the columns
' into the properties, UpdateRow writes them back under the same names, and JupiterObj builds a
' DBUtilities localityplant from the row. Objects are made only around an existing row, which is
' stored in the inherited DataRow member before Load runs. Errors in the constructor, Load and
' UpdateRow are shown in a message box and not rethrown.
Imports Utilities.Strings

Public Class LocalityPlant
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

    Public _GUID_DRWPLANT As System.Guid
    Public Property GUID_DRWPLANT() As System.Guid
        Get
            Return _GUID_DRWPLANT
        End Get
        Set(ByVal value As System.Guid)
            _GUID_DRWPLANT = value
        End Set
    End Property

    Public _PLANTID As Long
    Public Property PLANTID() As Long
        Get
            Return _PLANTID
        End Get
        Set(ByVal value As Long)
            _PLANTID = value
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
    ''' Set by the row constructor. No constructor here assigns DRWPlant.
    ''' </summary>
    Public Locality As Locality

    Public DRWPlant As DRWPlant

    Public Sub New()
    End Sub

    ''' <summary>
    ''' Me.DataRow is stored before Load, because UpdateRow and JupiterObj later work on Me.DataRow
    ''' rather than on this argument.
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
    ''' Each column is read by name with a default of matching type: Guid.Empty for GUIDs, -999 for
    ''' the IDs, #1/1/1900# for the dates and an empty string for the users. A missing column makes
    ''' the indexer throw, which skips the remaining properties.
    ''' </summary>
    Private Sub Load(ByVal DataRow As System.Data.DataRow)

        Dim msg As String = ""
        Try
            With Me
                Me.GUID_LOCALITY = ngz(DataRow("GUID_LOCALITY"), Guid.Empty)
                Me.LOCALITYID = nz(DataRow("LOCALITYID"), -999)
                Me.GUID = ngz(DataRow("GUID"), Guid.Empty)
                Me.GUID_DRWPLANT = ngz(DataRow("GUID_DRWPLANT"), Guid.Empty)
                Me.PLANTID = nz(DataRow("PLANTID"), -999)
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
    ''' Mirrors Load column for column, including the defaults, so a row read and then written keeps
    ''' its values.
    ''' </summary>
    Public Sub UpdateRow()
        Dim msg As String = ""
        Try
            With Me
                Me.DataRow("GUID_LOCALITY") = nulv(Me.GUID_LOCALITY, Guid.Empty)
                Me.DataRow("LOCALITYID") = nulv(Me.LOCALITYID, -999)
                Me.DataRow("GUID") = nulv(Me.GUID, Guid.Empty)
                Me.DataRow("GUID_DRWPLANT") = nulv(Me.GUID_DRWPLANT, Guid.Empty)
                Me.DataRow("PLANTID") = nulv(Me.PLANTID, -999)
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
    ''' Reads the row rather than the properties, so changes not yet written by UpdateRow are not
    ''' included. Each member is filled only when its column exists and is not DBNull, and the
    ''' Specified flags are set True only alongside their values.
    ''' </summary>
    Public Function JupiterObj() As DBUtilities.PCJupiterXLProd.localityplant
        ' Outside the Try, so a Nothing DataRow raises to the caller instead of producing a
        ' Nothing result.
        Dim DataTable As System.Data.DataTable = DataRow.Table
        Dim JObj As New DBUtilities.PCJupiterXLProd.localityplant
        Try
            With JObj

                If DataTable.Columns.Contains("GUID_LOCALITY") AndAlso Not IsDBNull(DataRow("GUID_LOCALITY")) Then
                    .guidLocality = DataRow("GUID_LOCALITY").ToString
                End If

                If DataTable.Columns.Contains("LOCALITYID") AndAlso Not IsDBNull(DataRow("LOCALITYID")) Then
                    .localityid = CInt(CLng(DataRow("LOCALITYID")))
                    .localityidSpecified = True
                End If

                If DataTable.Columns.Contains("GUID") AndAlso Not IsDBNull(DataRow("GUID")) Then
                    .guid = DataRow("GUID").ToString
                End If

                If DataTable.Columns.Contains("GUID_DRWPLANT") AndAlso Not IsDBNull(DataRow("GUID_DRWPLANT")) Then
                    .guidDrwplant = DataRow("GUID_DRWPLANT").ToString
                End If

                If DataTable.Columns.Contains("PLANTID") AndAlso Not IsDBNull(DataRow("PLANTID")) Then
                    ' CInt throws OverflowException for a PLANTID above Integer.MaxValue, and the
                    ' Catch then discards the partly built object.
                    .plantid = CInt(CLng(DataRow("PLANTID")))
                    .plantidSpecified = True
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
                    ' User names are trimmed before they are copied.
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


    Public Sub UpdateRow(ByVal JObj As DBUtilities.PCJupiterXLProd.localityplant)
        Try
        Catch ex As System.Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

End Class
