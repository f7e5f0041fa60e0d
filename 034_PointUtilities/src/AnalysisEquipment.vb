' Maps one row of the PointDataSet's AnalysisEquipmentsDataTab to an object with typed properties.
' The two-argument constructor wraps a row that already exists and reads it through Load. The
' one-argument constructor builds a new row, writes the properties into it with UpdateRow and then
' adds it to the table. After that the object and its row are kept in step only by explicit calls:
' UpdateRow pushes properties to the row, and Load pulls the row into the properties. Each method
' traps any exception and reports it in a message box instead of rethrowing.
Imports System.Data.OleDb

Imports Utilities.Strings
Imports DBUtilities.dbMisc


''' <summary>
''' The mapped row lives in the inherited DataRow member; the parameterless constructor sets none,
''' so a row must be assigned before the other methods are used.
''' </summary>
Public Class AnalysisEquipment
    Inherits PointUtilities.PointObject
    '================================================================================
    '= Define Properties
    '================================================================================
    Public _EquipmentId As Integer
    ''' <summary>
    ''' The setters store values without validation, and the public backing fields can be written
    ''' directly; neither touches the row until UpdateRow.
    ''' </summary>
    Public Property EquipmentId() As Integer
        Get
            Return _EquipmentId
        End Get
        Set(ByVal Value As Integer)
            _EquipmentId = Value
        End Set
    End Property

    Public _Equipment As String
    Public Property Equipment() As String
        Get
            Return _Equipment
        End Get
        Set(ByVal Value As String)
            _Equipment = Value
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
    ''' Keeps a reference to the caller's row rather than a copy, so edits written later by
    ''' UpdateRow land in that same row.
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
    ''' Because Load never runs on this path, the new row receives the properties' type defaults: 0,
    ''' Nothing, Date's minimum value and False. UpdateRow fills the row before Rows.Add puts it in
    ''' the table.
    ''' </summary>
    Sub New(ByVal PointDataSet As PointDataSet)
        Try
            Me.PointDataSet = PointDataSet
            Me.DataRow = Me.PointDataSet.AnalysisEquipmentsDataTab.NewRow
            UpdateRow()
            Me.PointDataSet.AnalysisEquipmentsDataTab.Rows.Add(DataRow)
        Catch ex As Exception
            MsgBox(ex.ToString())
        End Try
    End Sub
    ''' <summary>
    ''' Returns a closure over the given id, suited to List(Of AnalysisEquipment).Find or FindAll.
    ''' For example, FindByEquipmentId(12) accepts an object only when its EquipmentId is 12.
    ''' </summary>
    Public Shared Function FindByEquipmentId(ByVal EquipmentId As Integer) As Predicate(Of AnalysisEquipment)
        Return Function(AnalysisEquipment2 As AnalysisEquipment) EquipmentId = AnalysisEquipment2.EquipmentId
    End Function

    '================================================================================
    '= Object Load
    '================================================================================
    Sub Load(ByVal DataRow As DataRow)
        Try
            ' Each column passes through nz with a default: -999 for EquipmentId, StandatId and
            ' ScCode, an empty string for text, 1/1/1900 for ExpiredDate and False for Active. A
            ' throw partway through, such as from a missing column, leaves the later properties
            ' unchanged.
            EquipmentId = nz(DataRow("EquipmentId"), -999)
            Equipment = nz(DataRow("Equipment"), "")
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
            ' Passes nulv the same defaults Load uses, column by column, so the two methods must
            ' change together.
            DataRow("EquipmentId") = nulv(EquipmentId, -999)
            DataRow("Equipment") = nulv(Equipment, "")
            DataRow("Description") = nulv(Description, "")
            DataRow("StandatId") = nulv(StandatId, -999)
            DataRow("Standat") = nulv(Standat, "")
            DataRow("JupiterId") = nulv(JupiterId, "")
            DataRow("ScCode") = nulv(ScCode, -999)
            DataRow("ExpiredDate") = nulv(ExpiredDate, #1/1/1900#)
            ' Written straight from the Boolean property, unlike the other columns.
            DataRow("Active") = Active
        Catch ex As Exception
            MsgBox(ex.ToString())
        End Try
    End Sub
    '================================================================================
    '= Object Copy
    '================================================================================
    Sub Copy(ByVal AnalysisEquipment As AnalysisEquipment, Optional ByVal OverwriteIfNull As Boolean = False)
        Try
            ' Only the two rows reach CopyDataRow, with OverwriteIfNull passed through; the Load
            ' that follows refreshes the properties from the updated row.
            CopyDataRow(AnalysisEquipment.DataRow, DataRow, OverwriteIfNull)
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
            ' An added but unaccepted row is removed outright, and any other row is only marked
            ' Deleted; reading the row's fields after this throws, and the properties are left as
            ' they were.
            DataRow.Delete()
        Catch ex As Exception
            MsgBox(ex.ToString())
        End Try
    End Sub
End Class 'AnalysisEquipment
