' Holds database-format metadata that is loaded from DataTables and written back to them. A
' DBFormat wraps one format row and builds a DB object for each child row under the "DBList"
' relation, collecting every DB's shortcuts into one flat list. DBQuery pairs a SQL text with a
' form relation id for one DB, and DBReplace holds a single text. Each class fills itself from a
' DataRow or from constructor arguments and writes itself back through Save, which appends a new
' row to the table it is given. Option Compare Text makes every = string comparison here
' case-insensitive, and the lookup methods and Find predicates rely on that.
Option Compare Text

Imports System.Guid
Imports System.Data
Imports System.Xml.Serialization

Imports Utilities
Imports SystemUtilities2
Imports LogUtilities.Log
Imports SQLUtilities.SQLUtilities
Imports DBUtilities.DBUtilities
Imports MetaDataUtilities2.DBSchema
Imports Microsoft.SqlServer

Public Class DBFormat
    Public _DBFormat, _Description, _Prefix, _SeedDB, _Version As String
    Public _Active As Boolean
    Public MetaDB As metaDB
    Public DBList As New List(Of DB)
    Public DBShortcuts As New List(Of DBShortcut)

    Public DataRow As DataRow
    Public CompanyId As Guid
    Public CompanyName, CompanyCode As String
    Public UserId As Guid
    Public UserName, UserMail, UserVersion As String

    ''' <summary>
    ''' hb and DBFormat both read and write the same _DBFormat field; the constructors, Save and
    ''' FindByDBFormat all go through hb.
    ''' </summary>
    Public Property hb As String
        Get
            Return _DBFormat
        End Get
        Set(value As String)
            _DBFormat = value
        End Set
    End Property
    Public Property DBFormat As String
        Get
            Return _DBFormat
        End Get
        Set(value As String)
            _DBFormat = value
        End Set
    End Property
    Public Property Description As String
        Get
            Return _Description
        End Get
        Set(value As String)
            _Description = value
        End Set
    End Property
    Public Property Prefix As String
        Get
            Return _Prefix
        End Get
        Set(value As String)
            _Prefix = value
        End Set
    End Property
    Public Property SeedDB As String
        Get
            Return _SeedDB
        End Get
        Set(value As String)
            _SeedDB = value
        End Set
    End Property
    Public Property Version As String
        Get
            Return _Version
        End Get
        Set(value As String)
            _Version = value
        End Set
    End Property
    Public Property Active As Boolean
        Get
            Return _Active
        End Get
        Set(value As Boolean)
            _Active = value
        End Set
    End Property

    Public Sub New(MetaDB As metaDB, DataRow As DataRow)
        Try
            Me.MetaDB = MetaDB
            Me.DataRow = DataRow
            Me.hb = Utilities.Strings.nz(DataRow("DBFormat"), "")
            Me.Description = Utilities.Strings.nz(DataRow("Description"), "")
            Me.Prefix = Utilities.Strings.nz(DataRow("Prefix"), "")
            Me.SeedDB = Utilities.Strings.nz(DataRow("SeedDB"), "")
            Me.Version = Utilities.Strings.nz(DataRow("Version"), "")
            Me.Active = Utilities.Strings.nz(DataRow("Active"), False)

            ' Child DB rows come through the "DBList" data relation, so the row's table must
            ' belong to a DataSet that defines that relation; each DB's shortcuts are appended in
            ' DB order.
            Dim DBRows() As DataRow = DataRow.GetChildRows("DBList")
            For Each DBRow As DataRow In DBRows
                Dim DB As New DB(Me, DBRow)
                DBList.Add(DB)
                For Each DBShortcut As DBShortcut In DB.DBShortcuts
                    DBShortcuts.Add(DBShortcut)
                Next
            Next
        Catch ex As Exception
            ' A failure is only shown in a message box, so the object is left partly filled
            ' instead of the error reaching the caller.
            MsgBox(ex.ToString)
        End Try
    End Sub
    Public Sub New(DBFormat As String)
        Try
            Me.hb = DBFormat
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    Public Sub New(DBFormat As String, MetaDB As metaDB)
        Try
            Me.hb = DBFormat
            Me.MetaDB = MetaDB
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    Public Sub Save(FTab As DataTable)
        Try
            ' Each call creates a new row and repoints DataRow at it, so saving twice adds two
            ' rows; strings pass through nulv with an empty default while Active is stored as is.
            DataRow = FTab.NewRow
            DataRow("DBFormat") = Utilities.Strings.nulv(Me.hb, "")
            DataRow("Description") = Utilities.Strings.nulv(Me.Description, "")
            DataRow("Prefix") = Utilities.Strings.nulv(Me.Prefix, "")
            DataRow("SeedDB") = Utilities.Strings.nulv(Me.SeedDB, "")
            DataRow("Version") = Utilities.Strings.nulv(Me.Version, "")
            DataRow("Active") = Me.Active
            FTab.Rows.Add(DataRow)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Returns the first DB whose DBShort matches, ignoring case, or Nothing; with no As clause the
    ''' result is typed Object.
    ''' </summary>
    Public Function DBByDBShort(DBShort As String)
        For Each DB As DB In Me.DBList
            If DB.DBShort = DBShort Then Return DB
        Next
        Return Nothing
    End Function
    ''' <summary>
    ''' A DB matches on its stored DBConnect or on the value from Connect(), which becomes "-" when
    ''' empty; Or evaluates both sides, so Connect() runs for every DB checked.
    ''' </summary>
    Public Function DBByDBConnect(DBConnect As String)
        For Each DB As DB In Me.DBList
            If DB.DBConnect = DBConnect Or
                Utilities.Strings.nz(DB.Connect(), "-") = DBConnect Then Return DB
        Next
        Return Nothing
    End Function

    ''' <summary>
    ''' Builds a predicate for List.Find or FindAll; for example FindByDBFormat("abc") matches a
    ''' format whose hb is "ABC".
    ''' </summary>
    Public Shared Function FindByDBFormat(ByVal DBFormat As String) As Predicate(Of DBFormat)
        Return Function(DBFormat2 As DBFormat) DBFormat = DBFormat2.hb
    End Function

End Class

Public Class DBQuery
    Public DB As DB
    Public FormRelationId As Guid,
        SQL As String

    ''' <summary>
    ''' FormRelationId falls back to Guid.Empty and SQL to an empty string.
    ''' </summary>
    Public Sub New(DB As DB, QRow As DataRow)
        Try
            Me.DB = DB
            Me.FormRelationId = Utilities.Strings.nz(QRow("FormRelationId"), System.Guid.Empty)
            Me.SQL = Utilities.Strings.nz(QRow("SQL"), "")
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    Public Sub Save(QTab As DataTable)
        Try
            Dim QRow = QTab.NewRow
            ' DBId is taken from the owning DB, so DB must be set, or the row is never added and
            ' only a message box appears.
            QRow("DBId") = Me.DB.DBId
            QRow("FormRelationId") = Utilities.Strings.nulv(Me.FormRelationId, System.Guid.Empty)
            QRow("SQL") = Utilities.Strings.nulv(Me.SQL, "")
            QTab.Rows.Add(QRow)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
End Class

Public Class DBReplace
    Public _Text As String

    Public Property Text As String
        Get
            Return _Text
        End Get
        Set(value As String)
            _Text = value
        End Set
    End Property

    Public Sub New(Text As String)
        Try
            Me.Text = Text
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    Public Sub Save(RTab As DataTable)
        Try
            Dim RRow = RTab.NewRow
            RRow("Text") = Utilities.Strings.nulv(Me.Text, "")
            RTab.Rows.Add(RRow)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Case-insensitive text match, usable with List.Find or Exists to detect a replacement text
    ''' that is already present.
    ''' </summary>
    Public Shared Function FindByText(ByVal Text As String) As Predicate(Of DBReplace)
        Return Function(DBReplace2 As DBReplace) Text = DBReplace2.Text
    End Function

End Class
