' Wraps one row of the PointDataSet's PointCoordinateMethodsDataTab as a typed object. Load copies
' the row into the fields and UpdateRow writes them back, so property changes reach the row only
' after UpdateRow runs. Copy, Delete and UpdateRow all act on the inherited DataRow. Option
' Compare Text makes the string match in FindByMethod ignore case.
Option Compare Text
Imports DBUtilities
Imports MetaDataUtilities
Imports ProjectionUtilities
Imports SystemUtilities
Imports Utilities

Public Class PointCoordinateMethod
    Inherits PointObject

    Public _Setup As String
    Public _CoordinateMethod As String
    Public _Description As String
    Public _JupiterId As String
    Public _Quality As Integer
    Public _ExpiredDate As DateTime
    Public _Active As Boolean

    Public Property Setup() As String
        Get
            Setup = _Setup
        End Get
        Set(ByVal Value As String)
            _Setup = Value
        End Set
    End Property
    Public Property CoordinateMethod() As String
        Get
            CoordinateMethod = _CoordinateMethod
        End Get
        Set(ByVal Value As String)
            _CoordinateMethod = Value
        End Set
    End Property
    Public Property Description() As String
        Get
            Description = _Description
        End Get
        Set(ByVal Value As String)
            _Description = Value
        End Set
    End Property
    Public Property JupiterId() As String
        Get
            JupiterId = _JupiterId
        End Get
        Set(ByVal Value As String)
            _JupiterId = Value
        End Set
    End Property
    Public Property Quality() As Integer
        Get
            Quality = _Quality
        End Get
        Set(ByVal Value As Integer)
            _Quality = Value
        End Set
    End Property
    Public Property ExpiredDate() As DateTime
        Get
            ExpiredDate = _ExpiredDate
        End Get
        Set(ByVal Value As DateTime)
            _ExpiredDate = Value
        End Set
    End Property
    Public Property Active() As Boolean
        Get
            Active = _Active
        End Get
        Set(ByVal Value As Boolean)
            _Active = Value
        End Set
    End Property
    Public PointDataSet As PointDataSet

    ''' <summary>
    ''' Leaves PointDataSet and DataRow unset, so a DataRow must be assigned before UpdateRow, Copy
    ''' or Delete can work on it.
    ''' </summary>
    Public Sub New()
    End Sub

    ''' <summary>
    ''' Binds to an existing row and loads its values. Each method here catches its own exceptions
    ''' and shows them in a message box, so a failure leaves the object partly set instead of
    ''' reaching the caller.
    ''' </summary>
    Public Sub New(ByVal PointDataSet As PointDataSet, ByVal DataRow As DataRow)
        Try
            Me.PointDataSet = PointDataSet
            MyBase.DataRow = DataRow
            Load(DataRow)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' UpdateRow runs before Rows.Add so the row joins the table already filled. The fields still
    ''' hold their type defaults at that point (Nothing strings, Quality 0, ExpiredDate
    ''' DateTime.MinValue, Active False), and those pass through nulv.
    ''' </summary>
    Public Sub New(ByVal PointDataSet As PointDataSet)
        Try
            Me.PointDataSet = PointDataSet
            MyBase.DataRow = Me.PointDataSet.PointCoordinateMethodsDataTab.NewRow
            UpdateRow()
            Me.PointDataSet.PointCoordinateMethodsDataTab.Rows.Add(MyBase.DataRow)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    Private Sub Load(ByVal DataRow As DataRow)
        Dim ProcName As String = ""

        Try
            ' Load and UpdateRow pass the same fallbacks (empty string, -999, 1/1/1900) to nz and
            ' nulv.
            Setup = nz(DataRow.Item("Setup"), "")
            CoordinateMethod = nz(DataRow.Item("CoordinateMethod"), "")
            Description = nz(DataRow.Item("Description"), "")
            JupiterId = nz(DataRow.Item("JupiterId"), "")
            Quality = nz(DataRow.Item("Quality"), -999)
            ExpiredDate = nz(DataRow.Item("ExpiredDate"), #1/1/1900#)
            Active = nz(DataRow.Item("Active"), False)

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub

    Public Sub UpdateRow()
        Dim ProcName As String = ""
        Try

            MyBase.DataRow.Item("Setup") = nulv(Setup, "")
            MyBase.DataRow.Item("CoordinateMethod") = nulv(CoordinateMethod, "")
            MyBase.DataRow.Item("Description") = nulv(Description, "")
            MyBase.DataRow.Item("JupiterId") = nulv(JupiterId, "")
            MyBase.DataRow.Item("Quality") = nulv(Quality, -999)
            MyBase.DataRow.Item("ExpiredDate") = nulv(ExpiredDate, #1/1/1900#)
            ' Active is written as it stands, without nulv.
            MyBase.DataRow.Item("Active") = Active

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub

    ''' <summary>
    ''' CopyDataRow moves the source row's values into this row, passing OverwriteIfNull on to it,
    ''' and Load then refreshes the fields from the merged row.
    ''' </summary>
    Public Sub Copy(ByVal PointCoordinateMethod As PointCoordinateMethod, Optional ByVal OverwriteIfNull As Boolean = False)
        Try
            CopyDataRow(PointCoordinateMethod.DataRow, Me.DataRow, OverwriteIfNull)
            Load(MyBase.DataRow)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    Public Sub Delete()
        Try

            MyBase.DataRow.Delete()

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Builds a predicate for List.Find and similar calls. Because the comparison ignores case,
    ''' "gps" matches a method stored as "GPS".
    ''' </summary>
    Public Shared Function FindByMethod(ByVal CoordinateMethod As String) As System.Predicate(Of PointCoordinateMethod)
        Return Function(PointCoordinateMethod2 As PointCoordinateMethod) _
            CoordinateMethod = PointCoordinateMethod2.CoordinateMethod
    End Function

End Class
