Imports Utilities
Imports LogUtilities
Imports DBUtilities.PCJupiterXLProd
Imports JupiterUtilities3.DBUtilities



Partial Public Class FieldWatCond
    Inherits JupiterObject

    ''' <summary>
    ''' Public backing fields that the properties below read and write; code that sets these
    ''' directly bypasses the properties but changes the same stored values.
    ''' </summary>
    Public _GUID_BORECATCHCOND As Guid
    Public _BOREHOLEID As Long
    Public _BOREHOLENO As String
    Public _PERMISSIONID As Long
    Public _PERMISSIONNO As Long
    Public _GUID As Guid
    Public _ADMINISTRATORID As Long
    Public _IRRIGATEAREA As Double
    Public _NOZZLECOMPRESSION As Double
    Public _LEASEAREA As Double
    Public _NOZZLESIZE As Double
    Public _REMARK As String
    Public _INSERTDATE As Date
    Public _UPDATEDATE As Date
    Public _INSERTUSER As String
    Public _UPDATEUSER As String


    Public Property GUID_BORECATCHCOND As Guid
        Get
            Return _GUID_BORECATCHCOND
        End Get
        Set(value As Guid)
            _GUID_BORECATCHCOND = value
        End Set
    End Property

    Public Property BOREHOLEID As Long
        Get
            Return _BOREHOLEID
        End Get
        Set(value As Long)
            _BOREHOLEID = value
        End Set
    End Property

    Public Property BOREHOLENO As String
        Get
            Return _BOREHOLENO
        End Get
        Set(value As String)
            _BOREHOLENO = value
        End Set
    End Property

    Public Property PERMISSIONID As Long
        Get
            Return _PERMISSIONID
        End Get
        Set(value As Long)
            _PERMISSIONID = value
        End Set
    End Property

    Public Property PERMISSIONNO As Long
        Get
            Return _PERMISSIONNO
        End Get
        Set(value As Long)
            _PERMISSIONNO = value
        End Set
    End Property

    ''' <summary>
    ''' Separate from GUID_BORECATCHCOND: each is loaded from and written to its own column.
    ''' </summary>
    Public Property GUID As Guid
        Get
            Return Me._GUID
        End Get
        Set(value As Guid)
            Me._GUID = value
        End Set
    End Property

    Public Property ADMINISTRATORID As Long
        Get
            Return _ADMINISTRATORID
        End Get
        Set(value As Long)
            _ADMINISTRATORID = value
        End Set
    End Property

    Public Property IRRIGATEAREA As Double
        Get
            Return _IRRIGATEAREA
        End Get
        Set(value As Double)
            _IRRIGATEAREA = value
        End Set
    End Property

    Public Property NOZZLECOMPRESSION As Double
        Get
            Return _NOZZLECOMPRESSION
        End Get
        Set(value As Double)
            _NOZZLECOMPRESSION = value
        End Set
    End Property

    Public Property LEASEAREA As Double
        Get
            Return _LEASEAREA
        End Get
        Set(value As Double)
            _LEASEAREA = value
        End Set
    End Property

    Public Property NOZZLESIZE As Double
        Get
            Return _NOZZLESIZE
        End Get
        Set(value As Double)
            _NOZZLESIZE = value
        End Set
    End Property


    Public Property REMARK As String
        Get
            Return _REMARK
        End Get
        Set(value As String)
            _REMARK = value
        End Set
    End Property

    Public Property INSERTDATE As Date
        Get
            Return _INSERTDATE
        End Get
        Set(value As Date)
            _INSERTDATE = value
        End Set
    End Property

    Public Property UPDATEDATE As Date
        Get
            Return _UPDATEDATE
        End Get
        Set(value As Date)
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


    ''' <summary>
    ''' Any exception is shown in a message box and swallowed, so the caller still gets an instance,
    ''' with whichever properties Load had filled before the failure.
    ''' </summary>
    Public Sub New(ByVal DataRow As DataRow)
        Try

            ' Stored before loading because UpdateRow writes back through this inherited property
            ' and depends on it holding the row.
            Me.DataRow = DataRow
            Load(DataRow)

        Catch Exception As System.Exception
            MsgBox(Exception.ToString)

        End Try

    End Sub

    ''' <summary>
    ''' Columns are read in the order listed; if one is missing or holds a value that will not
    ''' convert, the exception skips every later column, which keep their type defaults (Nothing, 0
    ''' or Guid.Empty) rather than the fallbacks.
    ''' </summary>
    Private Sub Load(ByVal DataRow As DataRow)
        Dim sSql As System.String = ""

        Try

            Me.GUID_BORECATCHCOND = ngz(DataRow("GUID_BORECATCHCOND"), Guid.Empty)
            ' The numeric fallback -999 is the same value UpdateRow passes to nulv for this
            ' column, and the same holds for every column, so a load followed by a write uses one
            ' sentinel per type.
            Me.BOREHOLEID = nz(DataRow("BOREHOLEID"), -999)
            Me.BOREHOLENO = nz(DataRow("BOREHOLENO"), "")
            Me.PERMISSIONID = nz(DataRow("PERMISSIONID"), -999)
            Me.PERMISSIONNO = nz(DataRow("PERMISSIONNO"), -999)
            Me.GUID = ngz(DataRow("GUID"), Guid.Empty)
            Me.ADMINISTRATORID = nz(DataRow("ADMINISTRATORID"), -999)
            Me.IRRIGATEAREA = nz(DataRow("IRRIGATEAREA"), -999)
            Me.NOZZLECOMPRESSION = nz(DataRow("NOZZLECOMPRESSION"), -999)
            Me.LEASEAREA = nz(DataRow("LEASEAREA"), -999)
            Me.NOZZLESIZE = nz(DataRow("NOZZLESIZE"), -999)
            Me.REMARK = nz(DataRow("REMARK"), "")
            ' The date fallback #1/1/1900# matches the one UpdateRow passes for INSERTDATE and
            ' UPDATEDATE.
            Me.INSERTDATE = nz(DataRow("INSERTDATE"), #1/1/1900#)
            Me.UPDATEDATE = nz(DataRow("UPDATEDATE"), #1/1/1900#)
            Me.INSERTUSER = nz(DataRow("INSERTUSER"), "")
            Me.UPDATEUSER = nz(DataRow("UPDATEUSER"), "")

        Catch Exception As System.Exception
            MsgBox(Exception.ToString)

        End Try

    End Sub

    ''' <summary>
    ''' Writes every property into the row stored by the constructor; a failure partway leaves the
    ''' columns before it already changed in the row.
    ''' </summary>
    Public Sub UpdateRow()
        Dim sSql As System.String = ""

        Try

            DataRow("GUID_BORECATCHCOND") = nulv(Me.GUID_BORECATCHCOND, Guid.Empty)
            DataRow("BOREHOLEID") = nulv(Me.BOREHOLEID, -999)
            DataRow("BOREHOLENO") = nulv(Me.BOREHOLENO, "")
            DataRow("PERMISSIONID") = nulv(Me.PERMISSIONID, -999)
            DataRow("PERMISSIONNO") = nulv(Me.PERMISSIONNO, -999)
            DataRow("GUID") = nulv(Me.GUID, Guid.Empty)
            DataRow("ADMINISTRATORID") = nulv(Me.ADMINISTRATORID, -999)
            DataRow("IRRIGATEAREA") = nulv(Me.IRRIGATEAREA, -999)
            DataRow("NOZZLECOMPRESSION") = nulv(Me.NOZZLECOMPRESSION, -999)
            DataRow("LEASEAREA") = nulv(Me.LEASEAREA, -999)
            DataRow("NOZZLESIZE") = nulv(Me.NOZZLESIZE, -999)
            DataRow("REMARK") = nulv(Me.REMARK, "")
            DataRow("INSERTDATE") = nulv(Me.INSERTDATE, #1/1/1900#)
            DataRow("UPDATEDATE") = nulv(Me.UPDATEDATE, #1/1/1900#)
            DataRow("INSERTUSER") = nulv(Me.INSERTUSER, "")
            DataRow("UPDATEUSER") = nulv(Me.UPDATEUSER, "")

        Catch Exception As System.Exception
            MsgBox(Exception.ToString)

        End Try

    End Sub


    ''' <summary>
    ''' Builds a new object column by column from the given row. A column absent from the table or
    ''' holding DBNull is skipped, so the matching member keeps its default. Any exception returns
    ''' Nothing, so callers need to check the result.
    ''' </summary>
    Public Function JupiterObj(ByVal DataRow As DataRow) As PCJupiterXLProd.fieldwatcond
        Dim tbl As DataTable = DataRow.Table
        Dim JObj As New PCJupiterXLProd.fieldwatcond

        Try

            ' ADO.NET does not allow reading the Current version of a deleted row, so deleted rows
            ' are read from Original. For example, a row with RowState Deleted reads Original
            ' values, while an Added or Modified row reads Current.
            Dim DataVersion As DataRowVersion
            If DataRow.RowState = DataRowState.Deleted Then
                DataVersion = DataRowVersion.Original
            Else
                DataVersion = DataRowVersion.Current
            End If

            If tbl.Columns.Contains("GUID_BORECATCHCOND") Then
                ' GUID columns are passed on as their string form, not as Guid values.
                If Not IsDBNull(DataRow("GUID_BORECATCHCOND", DataVersion)) Then JObj.guidBorecatchcond = DataRow("GUID_BORECATCHCOND", DataVersion).ToString
            End If
            If tbl.Columns.Contains("BOREHOLEID") Then
                ' Each numeric or date member has a paired Specified flag that is set to True only
                ' here, when a value was copied; a row whose BOREHOLEID is DBNull leaves both
                ' boreholeid and boreholeidSpecified at their defaults.
                If Not IsDBNull(DataRow("BOREHOLEID", DataVersion)) Then
                    JObj.boreholeid = CType(DataRow("BOREHOLEID", DataVersion), Long)
                    JObj.boreholeidSpecified = True
                End If
            End If
            If tbl.Columns.Contains("BOREHOLENO") Then
                ' Borehole number and the two user names are trimmed; REMARK is copied without
                ' trimming.
                If Not IsDBNull(DataRow("BOREHOLENO", DataVersion)) Then JObj.boreholeno = Trim(DataRow("BOREHOLENO", DataVersion))
            End If
            If tbl.Columns.Contains("PERMISSIONID") Then
                If Not IsDBNull(DataRow("PERMISSIONID", DataVersion)) Then
                    JObj.permissionid = CType(DataRow("PERMISSIONID", DataVersion), Long)
                    JObj.permissionidSpecified = True
                End If
            End If
            If tbl.Columns.Contains("PERMISSIONNO") Then
                If Not IsDBNull(DataRow("PERMISSIONNO", DataVersion)) Then
                    JObj.permissionno = CType(DataRow("PERMISSIONNO", DataVersion), Long)
                    JObj.permissionnoSpecified = True
                End If
            End If
            If tbl.Columns.Contains("GUID") Then
                If Not IsDBNull(DataRow("GUID", DataVersion)) Then JObj.guid = DataRow("GUID", DataVersion).ToString
            End If
            If tbl.Columns.Contains("ADMINISTRATORID") Then
                ' Unlike the other numeric columns, no Specified flag is set alongside
                ' administratorid.
                If Not IsDBNull(DataRow("ADMINISTRATORID", DataVersion)) Then JObj.administratorid = CType(DataRow("ADMINISTRATORID", DataVersion), Long)
            End If
            If tbl.Columns.Contains("IRRIGATEAREA") Then
                If Not IsDBNull(DataRow("IRRIGATEAREA", DataVersion)) Then
                    JObj.irrigatearea = CType(DataRow("IRRIGATEAREA", DataVersion), Double)
                    JObj.irrigateareaSpecified = True
                End If
            End If
            If tbl.Columns.Contains("NOZZLECOMPRESSION") Then
                If Not IsDBNull(DataRow("NOZZLECOMPRESSION", DataVersion)) Then
                    JObj.nozzlecompression = CType(DataRow("NOZZLECOMPRESSION", DataVersion), Double)
                    JObj.nozzlecompressionSpecified = True
                End If
            End If
            If tbl.Columns.Contains("LEASEAREA") Then
                If Not IsDBNull(DataRow("LEASEAREA", DataVersion)) Then
                    JObj.leasearea = CType(DataRow("LEASEAREA", DataVersion), Double)
                    JObj.leaseareaSpecified = True
                End If
            End If
            If tbl.Columns.Contains("NOZZLESIZE") Then
                If Not IsDBNull(DataRow("NOZZLESIZE", DataVersion)) Then
                    JObj.nozzlesize = CType(DataRow("NOZZLESIZE", DataVersion), Double)
                    JObj.nozzlesizeSpecified = True
                End If
            End If
            If tbl.Columns.Contains("REMARK") Then
                If Not IsDBNull(DataRow("REMARK", DataVersion)) Then JObj.remark = DataRow("REMARK", DataVersion)
            End If
            If tbl.Columns.Contains("INSERTDATE") Then
                If Not IsDBNull(DataRow("INSERTDATE", DataVersion)) Then
                    ' Dates are assigned straight from the row value without an explicit
                    ' conversion, relying on the column holding a date.
                    JObj.insertdate = DataRow("INSERTDATE", DataVersion)
                    JObj.insertdateSpecified = True
                End If
            End If
            If tbl.Columns.Contains("UPDATEDATE") Then
                If Not IsDBNull(DataRow("UPDATEDATE", DataVersion)) Then
                    JObj.updatedate = DataRow("UPDATEDATE", DataVersion)
                    JObj.updatedateSpecified = True
                End If
            End If
            If tbl.Columns.Contains("INSERTUSER") Then
                If Not IsDBNull(DataRow("INSERTUSER", DataVersion)) Then JObj.insertuser = Trim(DataRow("INSERTUSER", DataVersion))
            End If
            If tbl.Columns.Contains("UPDATEUSER") Then
                If Not IsDBNull(DataRow("UPDATEUSER", DataVersion)) Then JObj.updateuser = Trim(DataRow("UPDATEUSER", DataVersion))
            End If

            ' Reached only if every present column converted; the result reflects whichever row
            ' version was chosen above.
            Return JObj

        Catch Exception As System.Exception
            Return Nothing

        End Try

    End Function


    Public Sub UpdateRow(ByVal JObj As PCJupiterXLProd.fieldwatcond)

        Try


        Catch Exception As System.Exception
            MsgBox(Exception.ToString)

        End Try

    End Sub

End Class
