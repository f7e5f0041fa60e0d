' Wraps one row of the PointDataSet's AnalysisColorsDataTab as an object with typed properties. An
' existing row is passed in and read by Load, or a new row is created, filled by UpdateRow from
' the current properties and then added to the table. The properties and the row are kept in step
' only by explicit calls: UpdateRow after property changes, and Load after row changes, as Copy
' does. Every method catches its own exceptions and shows them in a message box, so callers never
' see a failure.
Imports System.Data.OleDb

Imports Utilities.Strings
Imports DBUtilities.dbMisc


''' <summary>
''' The row is held in the inherited DataRow member, and the parameterless constructor assigns none,
''' so Load, UpdateRow, Copy and Delete need a row set first.
''' </summary>
Public Class AnalysisColor
    Inherits PointUtilities.PointObject
    '================================================================================
    '= Define Properties
    '================================================================================
    Public _ColorId As Integer
    ''' <summary>
    ''' Each property only reads and writes its public backing field, with no checks; a change
    ''' reaches the table only when UpdateRow runs.
    ''' </summary>
    Public Property ColorId() As Integer
        Get
            Return _ColorId
        End Get
        Set(ByVal Value As Integer)
            _ColorId = Value
        End Set
    End Property

    Public _Color As String
    Public Property Color() As String
        Get
            Return _Color
        End Get
        Set(ByVal Value As String)
            _Color = Value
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

    Public _JupiterId As String
    Public Property JupiterId() As String
        Get
            Return _JupiterId
        End Get
        Set(ByVal Value As String)
            _JupiterId = Value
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
    ''' The row is shared, not copied, so later UpdateRow or Delete calls act on the caller's row.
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
    ''' No Load has run here, so UpdateRow writes the properties' type defaults: 0 for ids and
    ''' ScCode, Nothing for strings, Date's minimum value and False. The row is filled before
    ''' Rows.Add, so it enters the table already populated.
    ''' </summary>
    Sub New(ByVal PointDataSet As PointDataSet)
        Try
            Me.PointDataSet = PointDataSet
            Me.DataRow = Me.PointDataSet.AnalysisColorsDataTab.NewRow
            UpdateRow()
            Me.PointDataSet.AnalysisColorsDataTab.Rows.Add(DataRow)
        Catch ex As Exception
            MsgBox(ex.ToString())
        End Try
    End Sub
    ''' <summary>
    ''' Captures the requested id for use with List(Of AnalysisColor).Find or FindAll. For example,
    ''' FindByColorId(5) matches only objects whose ColorId is 5.
    ''' </summary>
    Public Shared Function FindByColorId(ByVal ColorId As Integer) As Predicate(Of AnalysisColor)
        Return Function(AnalysisColor2 As AnalysisColor) ColorId = AnalysisColor2.ColorId
    End Function

    '================================================================================
    '= Object Load
    '================================================================================
    Sub Load(ByVal DataRow As DataRow)
        Try
            ' Ids and ScCode get -999 as the nz default, text gets an empty string, the date
            ' 1/1/1900 and Active False. If one column read throws, for example on a missing
            ' column, the remaining properties keep their earlier values.
            ColorId = nz(DataRow("ColorId"), -999)
            Color = nz(DataRow("Color"), "")
            Description = nz(DataRow("Description"), "")
            StandatId = nz(DataRow("StandatId"), -999)
            Standat = nz(DataRow("Standat"), "")
            JupiterId = nz(DataRow("JupiterId"), "")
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
            ' Uses the same defaults as Load, so a column added to one method must be added to the
            ' other.
            DataRow("ColorId") = nulv(ColorId, -999)
            DataRow("Color") = nulv(Color, "")
            DataRow("Description") = nulv(Description, "")
            DataRow("StandatId") = nulv(StandatId, -999)
            DataRow("Standat") = nulv(Standat, "")
            DataRow("JupiterId") = nulv(JupiterId, "")
            DataRow("ScCode") = nulv(ScCode, -999)
            DataRow("ExpiredDate") = nulv(ExpiredDate, #1/1/1900#)
            ' Active is a non-nullable Boolean and is written directly, without nulv.
            DataRow("Active") = Active
        Catch ex As Exception
            MsgBox(ex.ToString())
        End Try
    End Sub
    '================================================================================
    '= Object Copy
    '================================================================================
    Sub Copy(ByVal AnalysisColor As AnalysisColor, Optional ByVal OverwriteIfNull As Boolean = False)
        Try
            ' CopyDataRow is handed only the two rows, source first. Load then re-reads this row
            ' so the properties match what was copied.
            CopyDataRow(AnalysisColor.DataRow, DataRow, OverwriteIfNull)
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
            ' ADO.NET removes a row that was added but never accepted, and otherwise marks it
            ' Deleted; reading its fields afterwards throws, although this object's properties
            ' keep their values.
            DataRow.Delete()
        Catch ex As Exception
            MsgBox(ex.ToString())
        End Try
    End Sub
End Class 'AnalysisColor
