' Wraps one row of the PointMethodsDataTab table that belongs to a PointDataSet, following the
' same pattern as the other row wrappers. Load copies row values into the properties, UpdateRow
' writes them back, and property changes reach the row only through UpdateRow. Of the three
' constructors, one leaves the object unbound, one wraps an existing row, and one creates and adds
' a new row. The two FindByMethod overloads build predicates that match on Setup and Method or on
' Method alone.
Imports Utilities.Strings
Imports DBUtilities

Public Class PointMethod
    Inherits PointObject
    Public _Setup As String
    Public _Method As String
    Public _Description As String
    Public _JupiterId As String
    Public _SymbolNo As Integer
    Public _DrawingId As Guid
    Public _ExpiredDate As Date
    Public _Active As Boolean

    ''' <summary>
    ''' This is the owning dataset, whose PointMethodsDataTab holds the wrapped row.
    ''' </summary>
    Public PointDataSet As PointDataSet

    Public Property Setup As String
        Get
            Return _Setup
        End Get
        Set(value As String)
            _Setup = value
        End Set
    End Property
    Public Property Method As String
        Get
            Return _Method
        End Get
        Set(value As String)
            _Method = value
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
    Public Property JupiterId As String
        Get
            Return _JupiterId
        End Get
        Set(value As String)
            _JupiterId = value
        End Set
    End Property
    Public Property SymbolNo As Integer
        Get
            Return _SymbolNo
        End Get
        Set(value As Integer)
            _SymbolNo = value
        End Set
    End Property
    Public Property DrawingId As Guid
        Get
            Return _DrawingId
        End Get
        Set(value As Guid)
            _DrawingId = value
        End Set
    End Property
    Public Property ExpiredDate As Date
        Get
            Return _ExpiredDate
        End Get
        Set(value As Date)
            _ExpiredDate = value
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

    ''' <summary>
    ''' Here PointDataSet and DataRow stay Nothing. Load, UpdateRow, Copy and Delete all use
    ''' DataRow, so a row must be assigned before they are called.
    ''' </summary>
    Public Sub New()

    End Sub

    Public Sub New(PointDataSet As PointDataSet, DataRow As DataRow)
        Try
            Me.PointDataSet = PointDataSet
            Me.DataRow = DataRow
            Load(Me.DataRow)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    Public Sub New(PointDataSet As PointDataSet)
        Try
            Me.PointDataSet = PointDataSet
            Me.DataRow = Me.PointDataSet.PointMethodsDataTab.NewRow()
            ' Load is not called first, so the new row receives the fields' VB default values
            ' through nulv. These are Nothing strings, SymbolNo 0, Guid.Empty, the default Date
            ' and Active False. The test-wrapper classes differ here because they load the fresh
            ' row first.
            UpdateRow()
            Me.PointDataSet.PointMethodsDataTab.Rows.Add(Me.DataRow)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    Public Sub Load(DataRow As DataRow)
        Try
            Setup = nz(DataRow.Item("Setup"), "")
            Method = nz(DataRow.Item("Method"), "")
            Description = nz(DataRow.Item("Description"), "")
            JupiterId = nz(DataRow.Item("JupiterId"), "")
            SymbolNo = nz(DataRow.Item("SymbolNo"), -999)
            DrawingId = nz(DataRow.Item("DrawingId"), Guid.Empty)
            ' #1/1/1900# is the value paired with ExpiredDate, in both Load and UpdateRow.
            ExpiredDate = nz(DataRow.Item("ExpiredDate"), #1/1/1900#)
            Active = nz(DataRow.Item("Active"), False)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    Public Sub UpdateRow()
        Try
            DataRow.Item("Setup") = nulv(Setup, "")
            DataRow.Item("Method") = nulv(Method, "")
            DataRow.Item("Description") = nulv(Description, "")
            DataRow.Item("JupiterId") = nulv(JupiterId, "")
            DataRow.Item("SymbolNo") = nulv(SymbolNo, -999)
            DataRow.Item("DrawingId") = nulv(DrawingId, Guid.Empty)
            DataRow.Item("ExpiredDate") = nulv(ExpiredDate, #1/1/1900#)
            ' Active is a Boolean and is written directly, without nulv.
            DataRow.Item("Active") = Active
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' There is no key handling here, so every value copied from the source row replaces this
    ''' object's values.
    ''' </summary>
    Public Sub Copy(PointMethod As PointMethod, Optional ByVal OverwriteIfNull As Boolean = False)
        Try
            dbMisc.CopyDataRow(PointMethod.DataRow, DataRow, OverwriteIfNull)
            Load(DataRow)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    Public Sub Delete()
        Try
            DataRow.Delete()
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    Public Shared Function FindByMethod(Setup As String, Method As String) As Predicate(Of PointMethod)
        Return Function(PointMethod2 As PointMethod)
                   ' And evaluates both comparisons, and the predicate is true only when Setup and
                   ' Method both equal the given values.
                   Return Setup = PointMethod2.Setup And Method = PointMethod2.Method
               End Function
    End Function
    Public Shared Function FindByMethod(Method As String) As Predicate(Of PointMethod)
        Return Function(PointMethod2 As PointMethod)
                   ' Setup is ignored here. If several setups share a method name, List.Find
                   ' returns the first one in list order.
                   Return Method = PointMethod2.Method
               End Function
    End Function
End Class
