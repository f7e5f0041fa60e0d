' Holds one row of the PointDataSet's AnalysisFractionsDataTab behind typed properties. An object
' either wraps an existing row and fills its properties with Load, or creates a row, fills it from
' its properties with UpdateRow and adds it to the table. Unlike the color and equipment types, it
' has no JupiterId column. The properties and the row agree only after an explicit Load or
' UpdateRow. Every method catches its exceptions and shows them in a message box.
Imports System.Data.OleDb

Imports Utilities.Strings
Imports DBUtilities.dbMisc


''' <summary>
''' The inherited DataRow member holds the mapped row; the empty constructor sets no row, so one
''' must be assigned before Load, UpdateRow, Copy or Delete.
''' </summary>
Public Class AnalysisFraction
    Inherits PointUtilities.PointObject
    '================================================================================
    '= Define Properties
    '================================================================================
    Public _FractionId As Integer
    ''' <summary>
    ''' The properties store whatever they are given, and their public backing fields can be set
    ''' directly; nothing is written to the row until UpdateRow.
    ''' </summary>
    Public Property FractionId() As Integer
        Get
            Return _FractionId
        End Get
        Set(ByVal Value As Integer)
            _FractionId = Value
        End Set
    End Property

    Public _Fraction As String
    Public Property Fraction() As String
        Get
            Return _Fraction
        End Get
        Set(ByVal Value As String)
            _Fraction = Value
        End Set
    End Property

    Public _Description As String
    Public Property Description() As String
        Get
            Return _Description
        End Get
        Set(ByVal Value As String)
            _Description = Value
        End Set
    End Property
    Public _StandatId As Integer
    Public Property StandatId() As Integer
        Get
            Return _StandatId
        End Get
        Set(ByVal Value As Integer)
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

    Public _ScCode As Integer
    Public Property ScCode() As Integer
        Get
            Return _ScCode
        End Get
        Set(ByVal Value As Integer)
            _ScCode = Value
        End Set
    End Property
    Public _ExpiredDate As Date
    Public Property ExpiredDate() As Date
        Get
            Return _ExpiredDate
        End Get
        Set(ByVal Value As Date)
            _ExpiredDate = Value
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

    '================================================================================
    '= Declare Module Variables
    '================================================================================

    Public PointDataSet As PointDataSet 'Data Cache

    '================================================================================
    '= Define Object Constructors
    '================================================================================
    Sub New()

    End Sub 'New

    ''' <summary>
    ''' Keeps the caller's row by reference, so this object and any other holder of the row see the
    ''' same data.
    ''' </summary>
    Sub New(ByVal PointDataSet As PointDataSet, ByVal DataRow As DataRow)
        Try
            Me.PointDataSet = PointDataSet
            Me.DataRow = DataRow
            Load(DataRow)
        Catch ex As Exception
            MsgBox(ex.ToString())
        End Try
    End Sub

    ''' <summary>
    ''' The properties still hold type defaults here (0, Nothing, Date's minimum value, False), and
    ''' those defaults are what UpdateRow writes. The row is filled first and only then added to the
    ''' table.
    ''' </summary>
    Sub New(ByVal PointDataSet As PointDataSet)
        Try
            Me.PointDataSet = PointDataSet
            Me.DataRow = Me.PointDataSet.AnalysisFractionsDataTab.NewRow
            UpdateRow()
            Me.PointDataSet.AnalysisFractionsDataTab.Rows.Add(DataRow)
        Catch ex As Exception
            MsgBox(ex.ToString())
        End Try
    End Sub
    ''' <summary>
    ''' The returned predicate compares against the captured id. For example,
    ''' Find(FindByFractionId(3)) returns the first fraction whose FractionId is 3.
    ''' </summary>
    Public Shared Function FindByFractionId(ByVal FractionId As Integer) As Predicate(Of AnalysisFraction)
        Return Function(AnalysisFraction2 As AnalysisFraction) FractionId = AnalysisFraction2.FractionId
    End Function

    '================================================================================
    '= Object Load
    '================================================================================
    Sub Load(ByVal DataRow As DataRow)
        Try
            ' The nz defaults are -999 for FractionId, StandatId and ScCode, an empty string for
            ' text, 1/1/1900 for ExpiredDate and False for Active. If a column read throws, later
            ' properties keep their previous values.
            FractionId = nz(DataRow("FractionId"), -999)
            Fraction = nz(DataRow("Fraction"), "")
            Description = nz(DataRow("Description"), "")
            StandatId = nz(DataRow("StandatId"), -999)
            Standat = nz(DataRow("Standat"), "")
            ScCode = nz(DataRow("ScCode"), -999)
            ExpiredDate = nz(DataRow("ExpiredDate"), #1/1/1900#)
            Active = nz(DataRow("Active"), False)
        Catch ex As Exception
            MsgBox(ex.ToString())
        End Try
    End Sub
    '================================================================================
    '= Object UpdateRow
    '================================================================================
    Sub UpdateRow()
        Try
            ' Keeps the same defaults as Load, so the column lists of the two methods must match.
            DataRow("FractionId") = nulv(FractionId, -999)
            DataRow("Fraction") = nulv(Fraction, "")
            DataRow("Description") = nulv(Description, "")
            DataRow("StandatId") = nulv(StandatId, -999)
            DataRow("Standat") = nulv(Standat, "")
            DataRow("ScCode") = nulv(ScCode, -999)
            DataRow("ExpiredDate") = nulv(ExpiredDate, #1/1/1900#)
            ' Active skips nulv and is written as the plain Boolean.
            DataRow("Active") = Active
        Catch ex As Exception
            MsgBox(ex.ToString())
        End Try
    End Sub
    '================================================================================
    '= Object Copy
    '================================================================================
    Sub Copy(ByVal AnalysisFraction As AnalysisFraction, Optional ByVal OverwriteIfNull As Boolean = False)
        Try
            ' CopyDataRow receives the source row, this row and OverwriteIfNull. Reloading
            ' afterwards is what brings the properties up to date.
            CopyDataRow(AnalysisFraction.DataRow, DataRow, OverwriteIfNull)
            Load(DataRow)
        Catch ex As Exception
            MsgBox(ex.ToString())
        End Try
    End Sub
    '================================================================================
    '= Object Delete
    '================================================================================
    Sub Delete()
        Try
            ' A row added but never accepted is removed, and any other row is marked Deleted; the
            ' properties keep their values, but reading the row's fields then throws.
            DataRow.Delete()
        Catch ex As Exception
            MsgBox(ex.ToString())
        End Try
    End Sub
End Class 'AnalysisFraction
