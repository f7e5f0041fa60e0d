' Wraps one row of BackFillMaterialDataTab in a PointDataSet as typed properties. The constructors
' either attach to an existing row and read it through Load, or create a new row, fill it from the
' current fields with UpdateRow and add it to the table. Fields and row meet only through Load
' (row to fields) and UpdateRow (fields to row), so property edits reach the row only after
' UpdateRow runs. Option Compare Text makes the string = tests in FindByMaterial and
' FindByJupiterId compare as text, ignoring case. The constructors and Subs catch their own
' exceptions and show them in a message box instead of throwing.
Option Compare Text

Imports System.Data.OleDb

Public Class BackFillMaterial
    Inherits PointObject

    ''' <summary>
    ''' The backing fields are public, and each property below only reads or writes its field, so
    ''' setting either changes the same value; neither touches DataRow until UpdateRow is called.
    ''' </summary>
    Public _MaterialId As System.Guid
    Public _Material As String
    Public _Description As String
    Public _GSMin As Single
    Public _GSMax As Single
    Public _SymbolNo As Integer
    Public _JupiterId As String
    Public _Filter As Boolean
    Public _Active As Boolean

    ''' <summary>
    ''' Owning dataset; the constructor that builds a new row takes the row from its
    ''' BackFillMaterialDataTab and adds it back there.
    ''' </summary>
    Public PointDataSet As PointUtilities.PointDataSet

    Public Property MaterialId() As System.Guid
        Get
            MaterialId = _MaterialId
        End Get
        Set(ByVal value As System.Guid)
            _MaterialId = value
        End Set
    End Property

    Public Property Material() As String
        Get
            Material = _Material
        End Get
        Set(ByVal value As String)
            _Material = value
        End Set
    End Property

    Public Property Description() As String
        Get
            Description = _Description
        End Get
        Set(ByVal value As String)
            _Description = value
        End Set
    End Property

    Public Property GSMin() As Single
        Get
            GSMin = _GSMin
        End Get
        Set(ByVal value As Single)
            _GSMin = value
        End Set
    End Property

    Public Property GSMax() As Single
        Get
            GSMax = _GSMax
        End Get
        Set(ByVal value As Single)
            _GSMax = value
        End Set
    End Property

    Public Property SymbolNo() As Integer
        Get
            SymbolNo = _SymbolNo
        End Get
        Set(ByVal value As Integer)
            _SymbolNo = value
        End Set
    End Property

    Public Property JupiterId() As String
        Get
            JupiterId = _JupiterId
        End Get
        Set(ByVal value As String)
            _JupiterId = value
        End Set
    End Property

    Public Property Filter() As Boolean
        Get
            Filter = _Filter
        End Get
        Set(ByVal value As Boolean)
            _Filter = value
        End Set
    End Property

    Public Property Active() As Boolean
        Get
            Active = _Active
        End Get
        Set(ByVal value As Boolean)
            _Active = value
        End Set
    End Property

    Public Sub New()

    End Sub

    ''' <summary>
    ''' Attaches to a row that already exists; DataRow is a reference type, so this object and the
    ''' table share the same row and UpdateRow writes straight into it.
    ''' </summary>
    Public Sub New(ByVal PointDataSet As PointUtilities.PointDataSet, ByVal DataRow As DataRow)

        Try

            Me.PointDataSet = PointDataSet
            Me.DataRow = DataRow
            Load(DataRow)

        Catch ex As Exception

            MsgBox(ex.ToString)

        End Try

    End Sub

    ''' <summary>
    ''' Creates a new row rather than reading one, so no Load runs and the fields still hold their
    ''' type defaults (Guid.Empty, Nothing, 0, False) when they are written.
    ''' </summary>
    Public Sub New(ByVal PointDataSet As PointUtilities.PointDataSet)

        Try

            Me.PointDataSet = PointDataSet
            DataRow = Me.PointDataSet.BackFillMaterialDataTab.NewRow
            ' The row is filled before Rows.Add so it enters the table with values already set;
            ' MaterialId is still Guid.Empty here, so a caller has to set it and call UpdateRow
            ' again for a real key.
            UpdateRow()
            Me.PointDataSet.BackFillMaterialDataTab.Rows.Add(DataRow)

        Catch ex As Exception

            MsgBox(ex.ToString)

        End Try

    End Sub

    ''' <summary>
    ''' Each column goes through nz with a fallback, and the numeric columns pass -999 as the same
    ''' fallback that UpdateRow passes to nulv, so the two methods use matching defaults.
    ''' </summary>
    Public Sub Load(ByVal DataRow As DataRow)

        Try

            MaterialId = Utilities.Strings.nz(DataRow("MaterialId"), Guid.Empty)
            Material = Utilities.Strings.nz(DataRow("Material"), "")
            Description = Utilities.Strings.nz(DataRow("Description"), "")
            GSMin = Utilities.Strings.nz(DataRow("GSMin"), -999)
            GSMax = Utilities.Strings.nz(DataRow("GSMax"), -999)
            SymbolNo = Utilities.Strings.nz(DataRow("SymbolNo"), -999)
            JupiterId = Utilities.Strings.nz(DataRow("JupiterId"), "")
            Filter = Utilities.Strings.nz(DataRow("Filter"), False)
            Active = Utilities.Strings.nz(DataRow("Active"), False)

        Catch ex As Exception

            MsgBox(ex.ToString)

        End Try

    End Sub

    Public Sub UpdateRow()

        Try

            DataRow("MaterialId") = Utilities.Strings.nulv(MaterialId, Guid.Empty)
            DataRow("Material") = Utilities.Strings.nulv(Material, "")
            DataRow("Description") = Utilities.Strings.nulv(Description, "")
            DataRow("GSMin") = Utilities.Strings.nulv(GSMin, -999)
            DataRow("GSMax") = Utilities.Strings.nulv(GSMax, -999)
            DataRow("SymbolNo") = Utilities.Strings.nulv(SymbolNo, -999)
            DataRow("JupiterId") = Utilities.Strings.nulv(JupiterId, "")
            ' Filter and Active go into the row as they are, without a nulv fallback like the
            ' other columns.
            DataRow("Filter") = Filter
            DataRow("Active") = Active

        Catch ex As Exception

            MsgBox(ex.ToString)

        End Try

    End Sub

    ''' <summary>
    ''' Copies the other object's row into this row via CopyDataRow, passing OverwriteIfNull on
    ''' unchanged; every column is copied, including MaterialId.
    ''' </summary>
    Public Sub Copy(ByVal BackFillMaterial As PointUtilities.BackFillMaterial, Optional ByVal OverwriteIfNull As Boolean = False)

        Try

            DBUtilities.dbMisc.CopyDataRow(BackFillMaterial.DataRow, DataRow, OverwriteIfNull)
            ' Reload is required because CopyDataRow changes only the row; without it the
            ' properties would still show the values from before the copy.
            Load(DataRow)

        Catch ex As Exception

            MsgBox(ex.ToString)

        End Try

    End Sub

    Public Sub Delete()

        Try

            ' Marks the row for deletion in its table; the fields keep their values, but reading
            ' the row's columns afterwards raises an exception.
            DataRow.Delete()

        Catch ex As Exception

            MsgBox(ex.ToString)

        End Try

    End Sub

    ''' <summary>
    ''' Returns a predicate for List(Of T).Find and similar calls; the argument is captured by the
    ''' lambda, so each returned predicate keeps its own MaterialId.
    ''' </summary>
    Public Shared Function FindByMaterialId(ByVal MaterialId As Guid) As Predicate(Of PointUtilities.BackFillMaterial)

        Return New Predicate(Of PointUtilities.BackFillMaterial)(Function(BackFillMaterial2 As PointUtilities.BackFillMaterial) MaterialId = BackFillMaterial2.MaterialId)

    End Function

    Public Shared Function FindByMaterial(ByVal Material As String) As Predicate(Of PointUtilities.BackFillMaterial)

        Return New Predicate(Of PointUtilities.BackFillMaterial)(Function(BackFillMaterial2 As PointUtilities.BackFillMaterial) Material = BackFillMaterial2.Material)

    End Function

    Public Shared Function FindByJupiterId(ByVal JupiterId As String) As Predicate(Of PointUtilities.BackFillMaterial)

        Return New Predicate(Of PointUtilities.BackFillMaterial)(Function(BackFillMaterial2 As PointUtilities.BackFillMaterial) JupiterId = BackFillMaterial2.JupiterId)

    End Function

End Class
