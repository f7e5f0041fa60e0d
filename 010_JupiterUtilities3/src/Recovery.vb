' Holds one recovery record in typed fields and moves it between a DataRow and a
' PCJupiterXLProd.recovery object. The two-argument constructor stores the parent Pumping and the
' row, then Load copies each column into the matching property. UpdateRow writes the properties
' back into that same row. JupiterObj reads the row directly rather than the properties, so edits
' made to the properties show up there only after UpdateRow has run. Errors are shown with MsgBox
' and then dropped, so callers carry on with whatever state was reached.
Imports System.Data.SqlClient
Imports Utilities.Strings
Imports System.Runtime.Remoting
Imports Utilities
Imports DBUtilities.PCJupiterXLProd

Partial Public Class Recovery
    Inherits JupiterObject
    Public _GUID_PUMPING As Guid
    Public Property GUID_PUMPING As Guid
        Get
            Return _GUID_PUMPING
        End Get
        Set(value As Guid)
            _GUID_PUMPING = value
        End Set
    End Property
    Public _BOREHOLENO As String
    Public Property BOREHOLENO As String
        Get
            Return _BOREHOLENO
        End Get
        Set(value As String)
            _BOREHOLENO = value
        End Set
    End Property
    Public _PUMPINGID As Long
    Public Property PUMPINGID As Long
        Get
            Return _PUMPINGID
        End Get
        Set(value As Long)
            _PUMPINGID = value
        End Set
    End Property
    Public _PUMPINGNO As Long
    Public Property PUMPINGNO As Long
        Get
            Return _PUMPINGNO
        End Get
        Set(value As Long)
            _PUMPINGNO = value
        End Set
    End Property
    Public _GUID As Guid
    Public Property GUID As Guid
        Get
            Return Me._GUID
        End Get
        Set(value As Guid)
            Me._GUID = value
        End Set
    End Property
    Public _RECOVERYID As Long
    Public Property RECOVERYID As Long
        Get
            Return _RECOVERYID
        End Get
        Set(value As Long)
            _RECOVERYID = value
        End Set
    End Property
    Public _RECOVERYNO As Long
    Public Property RECOVERYNO As Long
        Get
            Return _RECOVERYNO
        End Get
        Set(value As Long)
            _RECOVERYNO = value
        End Set
    End Property
    Public _TIMEAFTPUM As Long
    Public Property TIMEAFTPUM As Long
        Get
            Return _TIMEAFTPUM
        End Get
        Set(value As Long)
            _TIMEAFTPUM = value
        End Set
    End Property
    Public _WATERLEVEL As Double
    Public Property WATERLEVEL As Double
        Get
            Return _WATERLEVEL
        End Get
        Set(value As Double)
            _WATERLEVEL = value
        End Set
    End Property
    Public _INSERTDATE As Date
    Public Property INSERTDATE As Date
        Get
            Return _INSERTDATE
        End Get
        Set(value As Date)
            _INSERTDATE = value
        End Set
    End Property
    Public _UPDATEDATE As Date
    Public Property UPDATEDATE As Date
        Get
            Return _UPDATEDATE
        End Get
        Set(value As Date)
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
    ''' The Pumping object that was passed to the two-argument constructor. Nothing in this class
    ''' reads it or changes it after that.
    ''' </summary>
    Public Pumping As Pumping

    ''' <summary>
    ''' Leaves DataRow unassigned, so UpdateRow and JupiterObj need a row to be supplied some other
    ''' way before they are called.
    ''' </summary>
    Public Sub New()
    End Sub

    ''' <summary>
    ''' Order matters here: DataRow must be assigned before Load, because UpdateRow and JupiterObj
    ''' later work on Me.DataRow and not on the argument. If Load fails, the message box appears and
    ''' the object is still returned, partly filled.
    ''' </summary>
    Public Sub New(Pumping As Pumping, DataRow As DataRow)
        Try
            Me.Pumping = Pumping
            Me.DataRow = DataRow
            Load(DataRow)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Reads every column through nz or ngz, each with a type-matched fallback: -999 for the
    ''' numbers, Guid.Empty for the Guids, 1 January 1900 for the dates, and an empty string for
    ''' text. If a column is missing, the indexer throws and no assignment after that one takes
    ''' place. For example, if RECOVERYNO is absent, the fields from RECOVERYNO down to UPDATEUSER
    ''' keep their type defaults (0, Nothing, Date.MinValue).
    ''' </summary>
    Private Sub Load(DataRow As DataRow)
        Dim S As String = ""

        Try

            GUID_PUMPING = ngz(DataRow("GUID_PUMPING"), Guid.Empty)
            BOREHOLENO = nz(DataRow("BOREHOLENO"), "")
            PUMPINGID = nz(DataRow("PUMPINGID"), -999)
            PUMPINGNO = nz(DataRow("PUMPINGNO"), -999)
            GUID = ngz(DataRow("GUID"), Guid.Empty)
            RECOVERYID = nz(DataRow("RECOVERYID"), -999)
            RECOVERYNO = nz(DataRow("RECOVERYNO"), -999)
            TIMEAFTPUM = nz(DataRow("TIMEAFTPUM"), -999)
            WATERLEVEL = nz(DataRow("WATERLEVEL"), -999)
            INSERTDATE = nz(DataRow("INSERTDATE"), #1/1/1900#)
            UPDATEDATE = nz(DataRow("UPDATEDATE"), #1/1/1900#)
            INSERTUSER = nz(DataRow("INSERTUSER"), "")
            UPDATEUSER = nz(DataRow("UPDATEUSER"), "")

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Mirrors Load column for column and passes the same fallback values to nulv, so both
    ''' directions treat the sentinel values the same way.
    ''' </summary>
    Public Sub UpdateRow()
        Dim S As String = ""

        Try
            DataRow("GUID_PUMPING") = nulv(GUID_PUMPING, Guid.Empty)
            DataRow("BOREHOLENO") = nulv(BOREHOLENO, "")
            DataRow("PUMPINGID") = nulv(PUMPINGID, -999)
            DataRow("PUMPINGNO") = nulv(PUMPINGNO, -999)
            DataRow("GUID") = nulv(GUID, Guid.Empty)
            DataRow("RECOVERYID") = nulv(RECOVERYID, -999)
            DataRow("RECOVERYNO") = nulv(RECOVERYNO, -999)
            DataRow("TIMEAFTPUM") = nulv(TIMEAFTPUM, -999)
            DataRow("WATERLEVEL") = nulv(WATERLEVEL, -999)
            DataRow("INSERTDATE") = nulv(INSERTDATE, #1/1/1900#)
            DataRow("UPDATEDATE") = nulv(UPDATEDATE, #1/1/1900#)
            DataRow("INSERTUSER") = nulv(INSERTUSER, "")
            DataRow("UPDATEUSER") = nulv(UPDATEUSER, "")

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Builds the export object from the raw row and ignores the properties. Each column is copied
    ''' only when the table has that column and its cell is not DBNull, so a column that is missing
    ''' or null leaves the matching member at its default.
    ''' </summary>
    Public Overloads Function JupiterObj() As PCJupiterXLProd.recovery
        Dim RT As DataTable = DataRow.Table
        Dim JObj As New PCJupiterXLProd.recovery

        Try

            ' Guids are passed on as their string form, and text columns are trimmed before they
            ' are copied.
            If RT.Columns.Contains("GUID_PUMPING") AndAlso Not IsDBNull(DataRow("GUID_PUMPING")) Then JObj.guidPumping = DataRow("GUID_PUMPING").ToString
            If RT.Columns.Contains("BOREHOLENO") AndAlso Not IsDBNull(DataRow("BOREHOLENO")) Then JObj.boreholeno = Trim(DataRow("BOREHOLENO"))
            ' When a value is copied, the paired ...Specified flag is set to True, which marks
            ' that the value came from the row and is not a default.
            If RT.Columns.Contains("PUMPINGID") AndAlso Not IsDBNull(DataRow("PUMPINGID")) Then
                JObj.pumpingid = CLng(DataRow("PUMPINGID"))
                JObj.pumpingidSpecified = True
            End If
            If RT.Columns.Contains("PUMPINGNO") AndAlso Not IsDBNull(DataRow("PUMPINGNO")) Then
                JObj.pumpingno = CLng(DataRow("PUMPINGNO"))
                JObj.pumpingnoSpecified = True
            End If
            If RT.Columns.Contains("GUID") AndAlso Not IsDBNull(DataRow("GUID")) Then JObj.guid = DataRow("GUID").ToString
            If RT.Columns.Contains("RECOVERYID") AndAlso Not IsDBNull(DataRow("RECOVERYID")) Then
                JObj.recoveryid = CLng(DataRow("RECOVERYID"))
                JObj.recoveryidSpecified = True
            End If
            ' No Specified flag is set for RECOVERYNO or TIMEAFTPUM. Only the value itself is
            ' assigned.
            If RT.Columns.Contains("RECOVERYNO") AndAlso Not IsDBNull(DataRow("RECOVERYNO")) Then JObj.recoveryno = CLng(DataRow("RECOVERYNO"))
            If RT.Columns.Contains("TIMEAFTPUM") AndAlso Not IsDBNull(DataRow("TIMEAFTPUM")) Then JObj.timeaftpum = CLng(DataRow("TIMEAFTPUM"))
            If RT.Columns.Contains("WATERLEVEL") AndAlso Not IsDBNull(DataRow("WATERLEVEL")) Then
                JObj.waterlevel = CDbl(DataRow("WATERLEVEL"))
                JObj.waterlevelSpecified = True
            End If
            If RT.Columns.Contains("INSERTDATE") AndAlso Not IsDBNull(DataRow("INSERTDATE")) Then
                ' The value is assigned straight from the row object with no explicit conversion,
                ' so it depends on the column holding a Date.
                JObj.insertdate = DataRow("INSERTDATE")
                JObj.insertdateSpecified = True
            End If
            If RT.Columns.Contains("UPDATEDATE") AndAlso Not IsDBNull(DataRow("UPDATEDATE")) Then
                JObj.updatedate = DataRow("UPDATEDATE")
                JObj.updatedateSpecified = True
            End If
            If RT.Columns.Contains("INSERTUSER") AndAlso Not IsDBNull(DataRow("INSERTUSER")) Then JObj.insertuser = Trim(DataRow("INSERTUSER"))
            If RT.Columns.Contains("UPDATEUSER") AndAlso Not IsDBNull(DataRow("UPDATEUSER")) Then JObj.updateuser = Trim(DataRow("UPDATEUSER"))
            Return JObj

        Catch ex As Exception
            ' Any failure, such as a CLng on a value that cannot be converted, returns Nothing and
            ' shows no message. Callers have to check for Nothing.
            Return Nothing
        End Try
    End Function

    Public Sub UpdateRow(JObj As PCJupiterXLProd.recovery)

        Try

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

End Class
