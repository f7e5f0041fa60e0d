' Holds one record of the HydrometersDataTab table as typed fields, and keeps the fields and the
' row in step only through explicit calls. Load reads the held DataRow's columns into the
' properties, giving nz a fallback of -999, an empty string or Guid.Empty. UpdateRow writes the
' properties back through nulv with the same fallbacks. Constructors either wrap an existing row
' and Load it, or create a new row, fill it with UpdateRow and add it to the table. Every method
' catches its own exceptions and shows them in a message box instead of passing them on.
Imports DBUtilities
Imports Utilities

Public Class Hydrometer


    Inherits PointObject
    ''' <summary>
    ''' The underscore fields are Public, so code can change them without going through the
    ''' properties. Either way the row stays unchanged until UpdateRow runs.
    ''' </summary>
    Public _HydrometerId As Guid
    Public Property HydrometerId As Guid
        Get
            Return _HydrometerId
        End Get
        Set(ByVal value As Guid)
            _HydrometerId = value
        End Set
    End Property
    Public Property Hydrometer() As String
        Get
            Return _Hydrometer
        End Get
        Set(ByVal value As String)
            _Hydrometer = value
        End Set
    End Property
    Public _Hydrometer As String
    Public Property Description() As String
        Get
            Return _Description
        End Get
        Set(ByVal value As String)
            _Description = value
        End Set
    End Property
    Public _Description As String
    Public Property A() As Double
        Get
            Return _A
        End Get
        Set(ByVal value As Double)
            _A = value
        End Set
    End Property
    Public _A As Double
    Public Property B() As Double
        Get
            Return _B
        End Get
        Set(ByVal value As Double)
            _B = value
        End Set
    End Property
    Public _B As Double
    Public Property TA() As Double
        Get
            Return _TA
        End Get
        Set(ByVal value As Double)
            _TA = value
        End Set
    End Property
    Public _TA As Double
    Public Property TB() As Double
        Get
            Return _TB
        End Get
        Set(ByVal value As Double)
            _TB = value
        End Set
    End Property
    Public _TB As Double
    Public Property C() As Double
        Get
            Return _C
        End Get
        Set(ByVal value As Double)
            _C = value
        End Set
    End Property
    Public _C As Double
    Public Property D() As Double
        Get
            Return _D
        End Get
        Set(ByVal value As Double)
            _D = value
        End Set
    End Property
    Public _D As Double
    Public Property SA() As Double
        Get
            Return _SA
        End Get
        Set(ByVal value As Double)
            _SA = value
        End Set
    End Property
    Public _SA As Double
    Public Property SB() As Double
        Get
            Return _SB
        End Get
        Set(ByVal value As Double)
            _SB = value
        End Set
    End Property
    Public _SB As Double
    Public Property MeC() As Double
        Get
            Return _MeC
        End Get
        Set(ByVal value As Double)
            _MeC = value
        End Set
    End Property
    Public _MeC As Double

    ''' <summary>
    ''' Set only by the constructors that take a PointDataSet. It stays Nothing when the object is
    ''' built from a DataRow alone or with New().
    ''' </summary>
    Public PointDataSet As PointDataSet


    ''' <summary>
    ''' Leaves DataRow and PointDataSet unset, so Load, UpdateRow, Copy and Delete fail into a
    ''' message box until a row is assigned.
    ''' </summary>
    Public Sub New()

    End Sub
    ''' <summary>
    ''' Keeps the given row as the backing row and fills the properties from it. The row is not
    ''' added to any table here.
    ''' </summary>
    Public Sub New(ByVal PointDataSet As PointDataSet, ByVal DataRow As DataRow)
        Try
            Me.PointDataSet = PointDataSet
            Me.DataRow = DataRow
            Load()
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    Public Sub New(ByVal PointDataSet As PointDataSet)
        Try
            Me.PointDataSet = PointDataSet
            ' The fresh row is filled from fields that still hold their type defaults (Guid.Empty,
            ' Nothing, 0), which UpdateRow passes through nulv.
            DataRow = Me.PointDataSet.HydrometersDataTab.NewRow
            UpdateRow()
            ' UpdateRow handles its own errors, so the row is added even if filling it failed and
            ' a message was shown.
            Me.PointDataSet.HydrometersDataTab.Rows.Add(DataRow)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    Public Sub New(ByVal DataRow As DataRow)
        Try


            Me.DataRow = DataRow
            Load()

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    Private Sub Load()
        Dim planText As String = ""
        Try
            ' Each column goes through nz with a fallback of matching type before conversion.
            ' DirectCast to Guid needs the column value or the fallback to already be a Guid.
            HydrometerId = DirectCast(nz(DataRow("HydrometerId"), Guid.Empty), Guid)
            Hydrometer = CStr(nz(DataRow("Hydrometer"), ""))
            Description = CStr(nz(DataRow("Description"), ""))
            A = CDbl(nz(DataRow("A"), -999))
            B = CDbl(nz(DataRow("B"), -999))
            TA = CDbl(nz(DataRow("TA"), -999))
            TB = CDbl(nz(DataRow("TB"), -999))
            C = CDbl(nz(DataRow("C"), -999))
            D = CDbl(nz(DataRow("D"), -999))
            SA = CDbl(nz(DataRow("SA"), -999))
            SB = CDbl(nz(DataRow("SB"), -999))
            MeC = CDbl(nz(DataRow("MeC"), -999))
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    Public Sub UpdateRow()
        Try
            ' Writes the same columns that Load reads, giving nulv the same fallback value for
            ' each one.
            DataRow("HydrometerId") = nulv(HydrometerId, Guid.Empty)
            DataRow("Hydrometer") = nulv(Hydrometer, "")
            DataRow("Description") = nulv(Description, "")
            DataRow("A") = nulv(A, -999)
            DataRow("B") = nulv(B, -999)
            DataRow("TA") = nulv(TA, -999)
            DataRow("TB") = nulv(TB, -999)
            DataRow("C") = nulv(C, -999)
            DataRow("D") = nulv(D, -999)
            DataRow("SA") = nulv(SA, -999)
            DataRow("SB") = nulv(SB, -999)
            DataRow("MeC") = nulv(MeC, -999)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Copies the source object's row into this one via dbMisc.CopyDataRow, passing OverwriteIfNull
    ''' through. It then reloads the fields so the properties match what the copy left in the row.
    ''' Only the source's row is read, so source property edits not yet written by its UpdateRow are
    ''' not copied.
    ''' </summary>
    Public Sub Copy(ByVal Hydrometer As Hydrometer, Optional ByVal OverwriteIfNull As Boolean = False)
        Try
            dbMisc.CopyDataRow(Hydrometer.DataRow, DataRow, OverwriteIfNull)
            Load()
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub


    Public Sub Delete()
        Try
            ' ADO.NET removes a row still in the Added state at once, and otherwise marks it
            ' Deleted until changes are accepted. This object keeps its field values in both
            ' cases.
            DataRow.Delete()
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Builds a predicate for List(Of Hydrometer).Find and similar calls. The lambda captures the
    ''' HydrometerId argument, so each returned predicate matches only that Guid.
    ''' </summary>
    Public Shared Function FindByHydrometerId(ByVal HydrometerId As Guid) As Predicate(Of Hydrometer)
        Return Function(Hydrometer2) HydrometerId = Hydrometer2.HydrometerId
    End Function
End Class
