' Wraps one row of the PointDataSet's PointMaterialsDataTab as a typed object holding a material,
' its setup and a symbol number. Values move from the row into the fields through Load and back
' through UpdateRow, so callers must run UpdateRow after changing properties. Copy, Delete and
' UpdateRow all work on the inherited DataRow. Two shared finders build predicates: one matches
' setup and material together, the other matches material alone.
Imports DBUtilities
Imports MetaDataUtilities
Imports ProjectionUtilities
Imports SystemUtilities
Imports Utilities

Public Class PointMaterial
    Inherits PointObject

    Public _Setup As String
    Public _Material As String
    Public _Description As String
    Public _JupiterId As String
    Public _SymbolNo As Integer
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
    Public Property Material() As String
        Get
            Material = _Material
        End Get
        Set(ByVal Value As String)
            _Material = Value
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
    Public Property SymbolNo() As Integer
        Get
            SymbolNo = _SymbolNo
        End Get
        Set(ByVal Value As Integer)
            _SymbolNo = Value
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
    ''' Binds to an existing row and loads its values. Exceptions in every method end in a message
    ''' box rather than propagating, so a failed load leaves the object partly set.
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
    ''' The new row is filled by UpdateRow before Rows.Add. It receives the current type defaults:
    ''' Nothing strings, SymbolNo 0, ExpiredDate DateTime.MinValue and Active False, passed through
    ''' nulv.
    ''' </summary>
    Public Sub New(ByVal PointDataSet As PointDataSet)
        Try
            Me.PointDataSet = PointDataSet
            MyBase.DataRow = Me.PointDataSet.PointMaterialsDataTab.NewRow
            UpdateRow()
            Me.PointDataSet.PointMaterialsDataTab.Rows.Add(MyBase.DataRow)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    Private Sub Load(ByVal DataRow As DataRow)
        Dim ProcName As String = ""

        Try
            ' The fallbacks given to nz here (empty string, -999, 1/1/1900) are the same ones
            ' UpdateRow gives to nulv.
            Setup = nz(DataRow.Item("Setup"), "")
            Material = nz(DataRow.Item("Material"), "")
            Description = nz(DataRow.Item("Description"), "")
            JupiterId = nz(DataRow.Item("JupiterId"), "")
            SymbolNo = nz(DataRow.Item("SymbolNo"), -999)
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
            MyBase.DataRow.Item("Material") = nulv(Material, "")
            MyBase.DataRow.Item("Description") = nulv(Description, "")
            MyBase.DataRow.Item("JupiterId") = nulv(JupiterId, "")
            MyBase.DataRow.Item("SymbolNo") = nulv(SymbolNo, -999)
            MyBase.DataRow.Item("ExpiredDate") = nulv(ExpiredDate, #1/1/1900#)
            ' Active goes into the row as it stands, without nulv.
            MyBase.DataRow.Item("Active") = Active

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub

    ''' <summary>
    ''' Copies the given object's DataRow into this row through CopyDataRow, passing OverwriteIfNull
    ''' on to it, then calls Load so the fields match the merged row.
    ''' </summary>
    Public Sub Copy(ByVal PointMethod As PointMethod, Optional ByVal OverwriteIfNull As Boolean = False)
        Try
            CopyDataRow(PointMethod.DataRow, Me.DataRow, OverwriteIfNull)
            Load(MyBase.DataRow)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    Public Sub Delete()
        Try

            ' ADO.NET removes a row still in the Added state at once and otherwise marks it
            ' Deleted until changes are accepted. After that its items cannot be read, so a later
            ' Copy on this object ends in the message box.
            MyBase.DataRow.Delete()

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Both values must match. The expression uses And, not AndAlso, so both comparisons are
    ''' evaluated on every call.
    ''' </summary>
    Public Shared Function FindByMaterial(ByVal Setup As String, ByVal Material As String) As System.Predicate(Of PointMaterial)
        Return Function(PointMaterial2 As PointMaterial) _
            Setup = PointMaterial2.Setup And Material = PointMaterial2.Material
    End Function
    ''' <summary>
    ''' Matches on material alone across all setups, so List.Find returns the first such entry in
    ''' list order.
    ''' </summary>
    Public Shared Function FindByMaterial(ByVal Material As String) As System.Predicate(Of PointMaterial)
        Return Function(PointMaterial2 As PointMaterial) _
            Material = PointMaterial2.Material
    End Function

End Class
