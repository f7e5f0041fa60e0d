' Two classes wrap rows of a PointDataSet so that callers can work with typed properties instead
' of raw columns: AnalysisParameter wraps a row of AnalysisParametersDataTab, and
' AnalysisParameterUnit wraps a row of AnalysisParameterUnitsDataTab. In both classes, Load copies
' columns into fields through Utilities.Strings.nz with a fallback for each type, UpdateRow writes
' the fields back through Utilities.Strings.nulv, and Save calls UpdateRow before the dataset's
' Save. A constructor either wraps an existing row or builds a new row, fills it and adds it to
' its table. AnalysisParameter.Load also builds child objects from related rows and hands each one
' the parent, and the units then reach the shared dataset through that parent. Most methods catch
' every exception, show it in a message box and return normally.
Imports DBUtilities.dbMisc

#Region "graphical objects"

''' <summary>
''' Wraps one parameter row together with three lists of child objects, which Load fills from that
''' row's related rows.
''' </summary>
Public Class AnalysisParameter

    Inherits PointObject

#Region "Variables"

    ''' <summary>
    ''' Backing fields are Public, so code can change them without going through the properties;
    ''' UpdateRow writes whatever they hold at that moment.
    ''' </summary>
    Public _ParameterId As Long
    Public _Parameter As String
    Public _LongName As String
    Public _CommonName As String
    Public _UnitId As Integer
    Public _GroupId As Guid
    Public _GroupNo As Integer
    Public _MainIon As Boolean
    Public _IonType As Integer
    Public _Formula As String
    Public _Divisor As Single
    Public _Factor As Single
    Public _AggregationId As String
    Public _AggregationMin As Integer
    Public _StandatId As Integer
    Public _ScCode As Integer
    Public _CASNo As String
    Public _EUNo As String
    Public _LabRef As String
    Public _ReplacedById As Long
    Public _Remark As String
    Public _Status As Long
    Public _StartDate As Date
    Public _ValidDate As Date
    Public _ExpiredDate As Date
    Public _JupiterValid As Boolean
    Public _Active As Boolean

    ''' <summary>
    ''' Owning dataset: Load checks it for the child tables, the new-row constructor takes its table
    ''' from it, and Save calls its Save method.
    ''' </summary>
    Public PointDataSet As PointDataSet

    ''' <summary>
    ''' These lists only grow: Load appends child objects, and nothing in this class clears them, so
    ''' every Load or Copy adds the children again.
    ''' </summary>
    Public AnalysisAttachedParameters As New List(Of AnalysisAttachedParameter)
    Public AnalysisLimitValues As New List(Of AnalysisLimitValue)
    Public AnalysisParameterUnits As New List(Of AnalysisParameterUnit)

#End Region

#Region "Properties"

    Public Property ParameterId() As Long
        Get
            Return _ParameterId
        End Get
        Set(value As Long)
            _ParameterId = value
        End Set
    End Property
    Public Property Parameter() As String
        Get
            Return _Parameter
        End Get
        Set(value As String)
            _Parameter = value
        End Set
    End Property
    Public Property LongName() As String
        Get
            Return _LongName
        End Get
        Set(value As String)
            _LongName = value
        End Set
    End Property
    Public Property CommonName() As String
        Get
            Return _CommonName
        End Get
        Set(value As String)
            _CommonName = value
        End Set
    End Property
    Public Property UnitId() As Integer
        Get
            Return _UnitId
        End Get
        Set(value As Integer)
            _UnitId = value
        End Set
    End Property
    Public Property GroupId() As Guid
        Get
            Return _GroupId
        End Get
        Set(value As Guid)
            _GroupId = value
        End Set
    End Property
    Public Property GroupNo() As Integer
        Get
            Return _GroupNo
        End Get
        Set(value As Integer)
            _GroupNo = value
        End Set
    End Property
    Public Property MainIon() As Boolean
        Get
            Return _MainIon
        End Get
        Set(value As Boolean)
            _MainIon = value
        End Set
    End Property
    Public Property IonType() As Integer
        Get
            Return _IonType
        End Get
        Set(value As Integer)
            _IonType = value
        End Set
    End Property
    Public Property Formula() As String
        Get
            Return _Formula
        End Get
        Set(value As String)
            _Formula = value
        End Set
    End Property
    Public Property Divisor() As Single
        Get
            Return _Divisor
        End Get
        Set(value As Single)
            _Divisor = value
        End Set
    End Property
    Public Property Factor() As Single
        Get
            Return _Factor
        End Get
        Set(value As Single)
            _Factor = value
        End Set
    End Property

    Public Property AggregationId() As String
        Get
            Return _AggregationId
        End Get
        Set(value As String)
            _AggregationId = value
        End Set
    End Property

    Public Property AggregationMin() As Integer
        Get
            Return _AggregationMin
        End Get
        Set(value As Integer)
            _AggregationMin = value
        End Set
    End Property

    Public Property StandatId() As Integer
        Get
            Return _StandatId
        End Get
        Set(value As Integer)
            _StandatId = value
        End Set
    End Property

    Public Property ScCode() As Integer
        Get
            Return _ScCode
        End Get
        Set(value As Integer)
            _ScCode = value
        End Set
    End Property

    Public Property CASNo() As String
        Get
            Return _CASNo
        End Get
        Set(value As String)
            _CASNo = value
        End Set
    End Property
    Public Property EUNo() As String
        Get
            Return _EUNo
        End Get
        Set(value As String)
            _EUNo = value
        End Set
    End Property
    Public Property LabRef() As String
        Get
            Return _LabRef
        End Get
        Set(value As String)
            _LabRef = value
        End Set
    End Property

    Public Property ReplacedById() As Long
        Get
            Return _ReplacedById
        End Get
        Set(value As Long)
            _ReplacedById = value
        End Set
    End Property
    Public Property Remark() As String
        Get
            Return _Remark
        End Get
        Set(value As String)
            _Remark = value
        End Set
    End Property
    Public Property Status() As Long
        Get
            Return _Status
        End Get
        Set(value As Long)
            _Status = value
        End Set
    End Property
    Public Property StartDate() As Date
        Get
            Return _StartDate
        End Get
        Set(value As Date)
            _StartDate = value
        End Set
    End Property
    Public Property ValidDate() As Date
        Get
            Return _ValidDate
        End Get
        Set(value As Date)
            _ValidDate = value
        End Set
    End Property
    Public Property ExpiredDate() As Date
        Get
            Return _ExpiredDate
        End Get
        Set(value As Date)
            _ExpiredDate = value
        End Set
    End Property
    Public Property JupiterValid() As Boolean
        Get
            Return _JupiterValid
        End Get
        Set(value As Boolean)
            _JupiterValid = value
        End Set
    End Property
    Public Property Active() As Boolean
        Get
            Return _Active
        End Get
        Set(value As Boolean)
            _Active = value
        End Set
    End Property

#End Region

#Region "Methods"


    ''' <summary>
    ''' Wraps an existing row. PointDataSet must be assigned before Load, because Load reads the
    ''' child tables from it. If anything throws, the message box appears and the object is left
    ''' partly filled.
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

    ''' <summary>
    ''' Creates a new row with the fields still at their type defaults (0, Nothing, False,
    ''' Guid.Empty). UpdateRow fills the row before Rows.Add, so any column constraints checked when
    ''' the row is added see those values instead of empty columns. The child lists stay empty.
    ''' </summary>
    Public Sub New(ByVal PointDataSet As PointDataSet)

        Try

            'initiate
            Me.PointDataSet = PointDataSet

            'new datarow
            DataRow = Me.PointDataSet.AnalysisParametersDataTab.NewRow
            UpdateRow()
            Me.PointDataSet.AnalysisParametersDataTab.Rows.Add(DataRow)

        Catch ex As Exception

            MsgBox(ex.ToString)

        End Try

    End Sub

    ''' <summary>
    ''' Copies the source object's row into this object's row, passing OverwriteIfNull on to
    ''' CopyDataRow, then reloads the fields so they match the row.
    ''' </summary>
    Public Sub Copy(ByVal AnalysisParameter As AnalysisParameter, Optional OverwriteIfNull As Boolean = False)

        Try

            CopyDataRow(AnalysisParameter.DataRow, DataRow, OverwriteIfNull)
            Load(DataRow)

        Catch ex As Exception

            MsgBox(ex.ToString)

        End Try

    End Sub

    ''' <summary>
    ''' Fills every property from the given row, then builds the child objects from the rows related
    ''' to DataRow through named relations.
    ''' </summary>
    Public Sub Load(ByVal DataRow As DataRow)

        Try

            'load from datarow
            ParameterId = Utilities.Strings.nz(DataRow("ParameterId"), -999)
            ' Each string column falls back to an empty string; numeric columns fall back to -999
            ' and date columns to a fixed early date, so the code reading them can test for those
            ' values.
            Parameter = Utilities.Strings.nz(DataRow("Parameter"), "")
            LongName = Utilities.Strings.nz(DataRow("LongName"), "")
            CommonName = Utilities.Strings.nz(DataRow("CommonName"), "")
            UnitId = Utilities.Strings.nz(DataRow("UnitId"), -999)
            ' GroupId is a Guid and falls back to Guid.Empty instead of -999.
            GroupId = Utilities.Strings.nz(DataRow("GroupId"), Guid.Empty)
            GroupNo = Utilities.Strings.nz(DataRow("GroupNo"), -999)
            MainIon = Utilities.Strings.nz(DataRow("MainIon"), False)
            IonType = Utilities.Strings.nz(DataRow("IonType"), -999)
            Formula = Utilities.Strings.nz(DataRow("Formula"), "")
            ' Divisor and Factor are Single, so the -999 fallback is stored as -999.0.
            Divisor = Utilities.Strings.nz(DataRow("Divisor"), -999)
            Factor = Utilities.Strings.nz(DataRow("Factor"), -999)
            AggregationId = Utilities.Strings.nz(DataRow("AggregationId"), "")
            AggregationMin = Utilities.Strings.nz(DataRow("AggregationMin"), -999)
            StandatId = Utilities.Strings.nz(DataRow("StandatId"), -999)
            ScCode = Utilities.Strings.nz(DataRow("ScCode"), -999)
            CASNo = Utilities.Strings.nz(DataRow("CASNo"), "")
            EUNo = Utilities.Strings.nz(DataRow("EUNo"), "")
            LabRef = Utilities.Strings.nz(DataRow("LabRef"), "")
            ReplacedById = Utilities.Strings.nz(DataRow("ReplacedById"), -999)
            Remark = Utilities.Strings.nz(DataRow("Remark"), "")
            Status = Utilities.Strings.nz(DataRow("Status"), -999)
            ' The three date columns share one fixed fallback date, and UpdateRow writes the same
            ' date back when the field holds it.
            StartDate = Utilities.Strings.nz(DataRow("StartDate"), #1/1/1900#)
            ValidDate = Utilities.Strings.nz(DataRow("ValidDate"), #1/1/1900#)
            ExpiredDate = Utilities.Strings.nz(DataRow("ExpiredDate"), #1/1/1900#)
            JupiterValid = Utilities.Strings.nz(DataRow("JupiterValid"), False)
            Active = Utilities.Strings.nz(DataRow("Active"), False)

            'children
            If Not IsNothing(PointDataSet.AnalysisAttachedParametersDataTab) Then

                ' GetChildRows with a relation name throws if the DataSet has no relation of that
                ' name. Checking for the child table does not guard against that, and an exception
                ' here skips the remaining child lists through the catch below.
                For Each ChildDataRow As DataRow In DataRow.GetChildRows("AnalysisAttachedParameters")

                    AnalysisAttachedParameters.Add(New AnalysisAttachedParameter(Me, ChildDataRow))

                Next

            End If

            If Not IsNothing(PointDataSet.AnalysisLimitValuesDataTab) Then

                ' The relation name for limit values differs in form from the other two and must
                ' match the DataSet's relation exactly.
                For Each ChildDataRow As DataRow In DataRow.GetChildRows("AnalysisParametersAnalysisLimitValues")

                    AnalysisLimitValues.Add(New AnalysisLimitValue(Me, ChildDataRow))

                Next

            End If

            If Not IsNothing(PointDataSet.AnalysisParameterUnitsDataTab) Then

                For Each ChildDataRow As DataRow In DataRow.GetChildRows("AnalysisParameterUnits")

                    ' Each unit receives Me, and its constructor takes PointDataSet from this
                    ' parent.
                    AnalysisParameterUnits.Add(New AnalysisParameterUnit(Me, ChildDataRow))

                Next

            End If


        Catch ex As Exception

            MsgBox(ex.ToString)

        End Try

    End Sub


    ''' <summary>
    ''' Writes only the key column, for example after ParameterId has been changed without touching
    ''' the other fields.
    ''' </summary>
    Public Sub UpdateRowKeys()

        Try

            DataRow("ParameterId") = Utilities.Strings.nulv(ParameterId, -999)

        Catch ex As Exception

            MsgBox(ex.ToString)

        End Try

    End Sub

    ''' <summary>
    ''' Writes every field to the row. MainIon, JupiterValid and Active are Booleans and go in
    ''' directly, without nulv. The column names must exist in the table, or the first missing one
    ''' throws, and the columns after it are not written.
    ''' </summary>
    Public Sub UpdateRow()

        Try

            DataRow("ParameterId") = Utilities.Strings.nulv(ParameterId, -999)
            DataRow("Parameter") = Utilities.Strings.nulv(Parameter, "")
            DataRow("LongName") = Utilities.Strings.nulv(LongName, "")
            DataRow("CommonName") = Utilities.Strings.nulv(CommonName, "")
            DataRow("UnitId") = Utilities.Strings.nulv(UnitId, -999)
            DataRow("GroupId") = CObj(Utilities.Strings.nulv(GroupId, Guid.Empty))
            DataRow("GroupNo") = Utilities.Strings.nulv(GroupNo, -999)
            DataRow("MainIon") = MainIon
            DataRow("IonType") = Utilities.Strings.nulv(IonType, -999)
            DataRow("Formula") = Utilities.Strings.nulv(Formula, "")
            DataRow("Divisor") = Utilities.Strings.nulv(Divisor, -999)
            DataRow("Factor") = Utilities.Strings.nulv(Factor, -999)
            DataRow("AggregationId") = CObj(Utilities.Strings.nulv(AggregationId, ""))
            DataRow("AggregationMin") = Utilities.Strings.nulv(AggregationMin, -999)
            DataRow("StandatId") = Utilities.Strings.nulv(StandatId, -999)
            DataRow("ScCode") = Utilities.Strings.nulv(ScCode, -999)
            DataRow("CASNo") = Utilities.Strings.nulv(CASNo, "")
            DataRow("EUNo") = Utilities.Strings.nulv(EUNo, "")
            DataRow("LabRef") = Utilities.Strings.nulv(LabRef, "")
            DataRow("ReplacedById") = Utilities.Strings.nulv(ReplacedById, -999)
            DataRow("Remark") = Utilities.Strings.nulv(Remark, "")
            DataRow("Status") = Utilities.Strings.nulv(Status, -999)
            DataRow("StartDate") = CObj(Utilities.Strings.nulv(StartDate, #1/1/1900#))
            DataRow("ValidDate") = CObj(Utilities.Strings.nulv(ValidDate, #1/1/1900#))
            DataRow("ExpiredDate") = CObj(Utilities.Strings.nulv(ExpiredDate, #1/1/1900#))
            DataRow("JupiterValid") = JupiterValid
            DataRow("Active") = Active

        Catch ex As Exception

            MsgBox(ex.ToString)

        End Try

    End Sub

    ''' <summary>
    ''' Has no Try, unlike the other methods, so errors from the dataset's Save reach the caller.
    ''' UpdateRow runs first, so property changes not yet written reach the row before saving.
    ''' </summary>
    Public Sub Save()

        UpdateRow()
        PointDataSet.Save(Nothing, Nothing)

    End Sub

    ''' <summary>
    ''' DataRow.Delete removes a row that was only added and not yet accepted, and otherwise marks
    ''' it Deleted until changes are accepted. This object and its child objects stay in memory.
    ''' </summary>
    Public Sub Delete()

        Try

            DataRow.Delete()

        Catch ex As Exception

            MsgBox(ex.ToString)

        End Try

    End Sub

    ''' <summary>
    ''' Builds a predicate for List.Find or FindAll. The Integer argument widens to Long for the
    ''' comparison, so FindByParameterId(12) matches a parameter whose ParameterId is 12.
    ''' </summary>
    Public Shared Function FindByParameterId(ByVal ParameterId As Integer) As Predicate(Of AnalysisParameter)

        Return Function(AnalysisParameter2 As AnalysisParameter) ParameterId = AnalysisParameter2.ParameterId

    End Function

    ''' <summary>
    ''' Same pattern, matching on ScCode. Parameters that loaded a null ScCode hold -999, so
    ''' FindByScCode(-999) matches all of them.
    ''' </summary>
    Public Shared Function FindByScCode(ByVal ScCode As Integer) As Predicate(Of AnalysisParameter)

        Return Function(AnalysisParameter2 As AnalysisParameter) ScCode = AnalysisParameter2.ScCode

    End Function

#End Region

End Class

''' <summary>
''' Wraps one row linking a parameter and a medium to a unit. ParameterId and MediumId together act
''' as the key, as UpdateRowKeys and the finder show.
''' </summary>
Public Class AnalysisParameterUnit

    Inherits PointObject

#Region "Variables"

    Public _ParameterId As Long
    Public _MediumId As Integer
    Public _UnitId As Integer

    Public PointDataSet As PointDataSet
    ''' <summary>
    ''' Parent parameter, set only by the constructor that takes a parent; the new-row constructor
    ''' leaves it Nothing.
    ''' </summary>
    Public AnalysisParameter As AnalysisParameter

#End Region

#Region "Properties"

    Public Property ParameterId() As Long
        Get
            Return _ParameterId
        End Get
        Set(value As Long)
            _ParameterId = value
        End Set
    End Property
    Public Property MediumId() As Integer
        Get
            Return _MediumId
        End Get
        Set(value As Integer)
            _MediumId = value
        End Set
    End Property
    Public Property UnitId() As Integer
        Get
            Return _UnitId
        End Get
        Set(value As Integer)
            _UnitId = value
        End Set
    End Property

#End Region

#Region "Methods"

    ''' <summary>
    ''' PointDataSet is taken from the parent, so the parent must already have its dataset set, as
    ''' AnalysisParameter.Load ensures when it creates units.
    ''' </summary>
    Public Sub New(ByVal AnalysisParameter As AnalysisParameter, ByVal DataRow As DataRow)

        Try

            'initiate
            Me.AnalysisParameter = AnalysisParameter
            PointDataSet = AnalysisParameter.PointDataSet
            Me.DataRow = DataRow
            Load(DataRow)

        Catch ex As Exception

            MsgBox(ex.ToString)

        End Try

    End Sub

    ''' <summary>
    ''' Adds a new row whose fields are still 0. The unit is not attached to any AnalysisParameter
    ''' and is not added to a parent's list.
    ''' </summary>
    Public Sub New(ByVal PointDataSet As PointDataSet)

        Try

            'initiate
            Me.PointDataSet = PointDataSet

            'new datarow
            DataRow = Me.PointDataSet.AnalysisParameterUnitsDataTab.NewRow
            UpdateRow()
            Me.PointDataSet.AnalysisParameterUnitsDataTab.Rows.Add(DataRow)

        Catch ex As Exception

            MsgBox(ex.ToString)

        End Try

    End Sub

    Public Sub Copy(ByVal AnalysisParameterUnit As AnalysisParameterUnit, Optional OverwriteIfNull As Boolean = False)

        Try

            CopyDataRow(AnalysisParameterUnit.DataRow, DataRow, OverwriteIfNull)
            Load(DataRow)

        Catch ex As Exception

            MsgBox(ex.ToString)

        End Try

    End Sub

    Public Sub Load(ByVal DataRow As DataRow)

        Try

            ' The bang syntax DataRow!ParameterId is shorthand for DataRow("ParameterId"). Each
            ' key column falls back to -999.
            ParameterId = Utilities.Strings.nz(DataRow!ParameterId, -999)
            MediumId = Utilities.Strings.nz(DataRow!MediumId, -999)
            UnitId = Utilities.Strings.nz(DataRow!UnitId, -999)

        Catch ex As Exception

            MsgBox(ex.ToString)

        End Try

    End Sub

    ''' <summary>
    ''' Writes both key columns, leaving UnitId in the row unchanged.
    ''' </summary>
    Public Sub UpdateRowKeys()

        Try

            DataRow("ParameterId") = Utilities.Strings.nulv(ParameterId, -999)
            DataRow("MediumId") = Utilities.Strings.nulv(MediumId, -999)

        Catch ex As Exception

            MsgBox(ex.ToString)

        End Try

    End Sub

    ''' <summary>
    ''' Writes all three columns. A field still holding -999 from Load is written back as it stands.
    ''' </summary>
    Public Sub UpdateRow()

        Try

            DataRow("ParameterId") = Utilities.Strings.nulv(ParameterId, -999)
            DataRow("MediumId") = Utilities.Strings.nulv(MediumId, -999)
            DataRow("UnitId") = Utilities.Strings.nulv(UnitId, -999)


        Catch ex As Exception

            MsgBox(ex.ToString)

        End Try

    End Sub

    ''' <summary>
    ''' Same order as the parent's Save: write the fields to the row first, then save the dataset.
    ''' Exceptions are not caught here.
    ''' </summary>
    Public Sub Save()

        UpdateRow()
        PointDataSet.Save(Nothing, Nothing)

    End Sub

    Public Sub Delete()

        Try

            DataRow.Delete()

        Catch ex As Exception

            MsgBox(ex.ToString)

        End Try

    End Sub

    ''' <summary>
    ''' Both conditions must hold. FindByParameterId(5, 2) matches only a unit with ParameterId 5
    ''' and MediumId 2, not other media of parameter 5.
    ''' </summary>
    Public Shared Function FindByParameterId(ByVal ParameterId As Long, ByVal MediumId As Integer) As Predicate(Of AnalysisParameterUnit)

        Return Function(AnalysisParameterUnit2 As AnalysisParameterUnit) ParameterId = AnalysisParameterUnit2.ParameterId And MediumId = AnalysisParameterUnit2.MediumId

    End Function

#End Region

End Class

#End Region
