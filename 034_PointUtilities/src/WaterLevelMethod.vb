' Wraps one row of the water level methods table as an object whose six properties mirror the
' row's columns. Load copies column values into the properties, and UpdateRow writes the
' properties back into the same DataRow. The constructors either attach an existing row and load
' it, or create a new row in PointDataSet's WaterLevelMethodsDataTab, fill it and add it. Errors
' in every step are shown in a message box instead of being thrown. FindByMethodId builds a search
' predicate over MethodId.
Option Compare Text

Imports Utilities

Partial Public Class WaterLevelMethod
    Inherits PointObject

    Public _MethodId As String
    Public Property MethodId() As String
        Get
            Return _MethodId
        End Get
        Set(ByVal Value As String)
            _MethodId = Value
        End Set
    End Property
    Public _Method As String
    Public Property Method() As String
        Get
            Return _Method
        End Get
        Set(ByVal Value As String)
            _Method = Value
        End Set
    End Property
    Public _StandatId As String
    Public Property StandatId() As String
        Get
            Return _StandatId
        End Get
        Set(ByVal Value As String)
            _StandatId = Value
        End Set
    End Property
    Public _Standat As String
    Public Property Standat() As String
        Get
            Return _Standat
        End Get
        Set(ByVal Value As String)
            _Standat = Value
        End Set
    End Property
    Public _JupiterId As String
    Public Property JupiterId() As String
        Get
            Return _JupiterId
        End Get
        Set(ByVal Value As String)
            _JupiterId = Value
        End Set
    End Property
    Public _Active As Boolean
    Public Property Active() As Boolean
        Get
            Return _Active
        End Get
        Set(ByVal Value As Boolean)
            _Active = Value
        End Set
    End Property
    ''' <summary>
    ''' Set only by the first two constructors; the constructor taking just a DataRow leaves it
    ''' Nothing.
    ''' </summary>
    Public PointDataSet As PointDataSet

    Public Sub New()
    End Sub

    ''' <summary>
    ''' A failure during Load is only shown by MsgBox, so the object is still created, possibly with
    ''' only some properties set.
    ''' </summary>
    Public Sub New(ByVal PointDataSet As PointDataSet, ByVal DataRow As DataRow)

        Try
            Me.PointDataSet = PointDataSet
            Me.DataRow = DataRow
            Load(DataRow)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    Public Sub New(ByVal PointDataSet As PointDataSet)

        Try
            Me.PointDataSet = PointDataSet
            ' The new row is filled from the still-unset properties before Rows.Add, so its
            ' columns already hold values when it joins the table.
            Me.DataRow = Me.PointDataSet.WaterLevelMethodsDataTab.NewRow
            UpdateRow()
            Me.PointDataSet.WaterLevelMethodsDataTab.Rows.Add(Me.DataRow)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    Public Sub New(ByVal DataRow As DataRow)

        Try
            Me.DataRow = DataRow
            Load(DataRow)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    Private Sub Load(ByVal DataRow As DataRow)
        Dim Row As String = ""

        Try
            ' The second nz argument is the fallback for each column: an empty string for text
            ' columns and False for Active.
            MethodId = CStr(nz(DataRow.Item("MethodId"), ""))
            Method = CStr(nz(DataRow.Item("Method"), ""))
            StandatId = CStr(nz(DataRow.Item("StandatId"), ""))
            Standat = CStr(nz(DataRow.Item("Standat"), ""))
            JupiterId = CStr(nz(DataRow.Item("JupiterId"), ""))
            Active = CBool(nz(DataRow.Item("Active"), False))

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub

    Public Sub UpdateRow()
        Dim Row As String = ""

        Try
            DataRow.Item("MethodId") = nulv(MethodId, "")
            DataRow.Item("Method") = nulv(Method, "")
            DataRow.Item("StandatId") = nulv(StandatId, "")
            DataRow.Item("Standat") = nulv(Standat, "")
            DataRow.Item("JupiterId") = nulv(JupiterId, "")
            ' Active is written as is, without nulv, because a Boolean property cannot be Nothing.
            DataRow.Item("Active") = Active

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub

    Public Shared Function FindByMethodId(ByVal MethodId As String) As Predicate(Of WaterLevelMethod)
        ' Option Compare Text makes this = comparison case-insensitive, so "ab" matches "AB". The
        ' lambda captures MethodId for use with calls such as List(Of T).Find.
        Return Function(WaterLevelMethod2 As PointUtilities.WaterLevelMethod) MethodId = WaterLevelMethod2.MethodId
    End Function
End Class
