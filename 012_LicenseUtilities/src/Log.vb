' Maps one row of the Log table to typed properties and writes new log entries through the owning
' Installation's LicenseDataSet. One constructor wraps an existing row and reads its columns with
' null defaults. The other builds a new row, updates the installation's login or logout fields for
' those actions, appends the row, and saves the whole data set. UpdateRow copies properties back
' to the row, and Save calls it before saving the data set, because otherwise the saved row would
' lack the current values.
Imports Utilities
Imports System.Data.SqlClient

Public Class Log
    Public _InstallationId As Guid
    Property InstallationId As Guid
        Get
            Return _InstallationId
        End Get
        Set(value As Guid)
            _InstallationId = value
        End Set
    End Property
    Public _SessionId As Guid
    Property SessionId As Guid
        Get
            Return _SessionId
        End Get
        Set(value As Guid)
            _SessionId = value
        End Set
    End Property
    Public _Action As Integer
    ''' <summary>
    ''' Backed by an Integer field, and the property converts to and from ActionType.
    ''' </summary>
    Property Action As ActionType
        Get
            Return _Action
        End Get
        Set(value As ActionType)
            _Action = value
        End Set
    End Property
    ''' <summary>
    ''' NoAction is 0, Login 1, Logout 2; these integers are stored in the Action column.
    ''' </summary>
    Enum ActionType
        NoAction
        Login
        Logout
    End Enum
    Public _Date1 As Date
    Property Date1 As Date
        Get
            Return _Date1
        End Get
        Set(value As Date)
            _Date1 = value
        End Set
    End Property
    ''' <summary>
    ''' Neither constructor sets it directly; it gets a value only from Load.
    ''' </summary>
    Public _Date2 As Date
    Property Date2 As Date
        Get
            Return _Date2
        End Get
        Set(value As Date)
            _Date2 = value
        End Set
    End Property
    Public _Version As String
    Property Version As String
        Get
            Return _Version
        End Get
        Set(value As String)
            _Version = value
        End Set
    End Property
    Public _Comment As String
    Property Comment As String
        Get
            Return _Comment
        End Get
        Set(value As String)
            _Comment = value
        End Set
    End Property
    ''' <summary>
    ''' Parent objects of this entry; User is copied from Installation.User in both constructors.
    ''' </summary>
    Public User As User
    Public Installation As Installation

    Public DataRow As DataRow

    ''' <summary>
    ''' Wraps an existing row. If Installation is Nothing, reading its User throws and the error is
    ''' only shown in a message box.
    ''' </summary>
    Public Sub New(Installation As Installation, DataRow As DataRow)
        Try
            Me.Installation = Installation
            Me.User = Installation.User
            Me.DataRow = DataRow
            Load(DataRow)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    Public Sub New(Installation As Installation, Action As ActionType, Date1 As Date, Version As String, Comment As String)
        Dim ErrMsg As String = ""
        Try
            Me.Installation = Installation
            Me.User = Installation.User
            ' Created from the Logs table schema, but added to the table only after the fields are
            ' set.
            DataRow = Me.Installation.LicenseDataSet.LogsDataTab.NewRow

            Me.InstallationId = Installation.InstallationId
            ' Every new entry gets its own session id.
            Me.SessionId = Guid.NewGuid
            Me.Action = Action
            Me.Date1 = Date1
            Me.Version = Version
            Me.Comment = Comment

            ' Login stores the version and time and resets DateLogOut to the same fixed date that
            ' Load uses as its null default. Logout stamps the logout time. Both update the
            ' installation row before the log is saved.
            If Me.Action = ActionType.Login Then
                Me.Installation.CurrentVersion = Version
                Me.Installation.DateLogIn = Me.Date1
                Me.Installation.DateLogOut = New Date(599266080000000000)
                Me.Installation.UpdateRow()
            ElseIf Me.Action = ActionType.Logout Then
                Me.Installation.DateLogOut = Me.Date1
                Me.Installation.UpdateRow()
            End If

            Me.Installation.LicenseDataSet.LogsDataTab.Rows.Add(DataRow)
            ' Saves the whole LicenseDataSet, so other pending edits are written at the same time.
            Save()

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    Private Sub Load(DataRow As DataRow)
        Dim ErrMsg As String = ""
        Try
            ' Each column falls back to the default given to nz, e.g. a missing Version becomes
            ' "".
            InstallationId = CType(nz(DataRow("InstallationId"), Guid.Empty), Guid)
            SessionId = CType(nz(DataRow("SessionId"), Guid.Empty), Guid)
            Action = CInt(nz(DataRow("Action"), 0))
            Date1 = CDate(nz(DataRow("Date1"), New Date(599266080000000000)))
            Date2 = CDate(nz(DataRow("Date2"), New Date(599266080000000000)))
            Version = CStr(nz(DataRow("Version"), ""))
            Comment = CStr(nz(DataRow("Comment"), ""))

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub


    Public Sub UpdateRow()
        Try
            DataRow("InstallationId") = nulv(InstallationId, Guid.Empty)
            DataRow("SessionId") = nulv(SessionId, Guid.Empty)
            DataRow("Action") = nulv(Action, -999)
            DataRow("Date1") = nulv(Date1, New Date(599266080000000000))
            DataRow("Date2") = nulv(Date2, New Date(599266080000000000))
            DataRow("Version") = nulv(Version, "")
            DataRow("Comment") = nulv(Comment, "")

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' The row must hold current values before the data set is saved, so UpdateRow comes first.
    ''' </summary>
    Public Sub Save()
        UpdateRow()
        Installation.LicenseDataSet.Save()
    End Sub

    ''' <summary>
    ''' Deletes the row in memory only; the database changes when the LicenseDataSet is saved.
    ''' </summary>
    Public Sub Delete()
        Try
            DataRow.Delete()

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

End Class
