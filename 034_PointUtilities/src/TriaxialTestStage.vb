' Wraps one row of the point data set's triaxial test stages table, and on load builds a
' TriaxialTestCurveValue for each child curve row, so a stage holds its curve values in memory. A
' constructor either adopts an existing row or creates a stage row under a test with a fresh
' StageId. The parent chain from test to project is set before Load, because Load and the child
' constructors reach the point's data set through it. Load, UpdateRow and UpdateRowKeys move
' values between row and properties. Each method shows errors in a message box rather than
' throwing.
Imports System.Data
Imports Utilities.Strings
Imports DBUtilities.dbUtilities
Imports DBUtilities.dbMisc
Imports Utilities

''' <summary> Public Class PointUtilities.TriaxialTestStage </summary>
''' <remarks></remarks>
Public Class TriaxialTestStage
    Inherits PointObject

#Region " Variables & Objects "

    ''' <summary>
    ''' Parent chain set by the constructors from the test: the test's sample, then the sample's
    ''' point and the point's project.
    ''' </summary>
    Public Project As Project
    Public Point As Point
    Public Sample As Sample
    Public TriaxialTest As TriaxialTest

    ''' <summary>
    ''' TestId links the stage to its test row. StageId is the key that this stage's curve values
    ''' store as their own StageId.
    ''' </summary>
    Public _TestId As Guid
    Public Property TestId() As Guid
        Get
            Return _TestId
        End Get
        Set(ByVal value As Guid)
            _TestId = value
        End Set
    End Property

    Public _StageId As Guid
    Public Property StageId() As Guid
        Get
            Return _StageId
        End Get
        Set(ByVal value As Guid)
            _StageId = value
        End Set
    End Property

    ''' <summary>
    ''' Stage number that FindByStage matches on.
    ''' </summary>
    Public _stage As Int32
    Public Property stage() As Int32
        Get
            Return _stage
        End Get
        Set(ByVal value As Int32)
            _stage = value
        End Set
    End Property

    Public _di As Single
    Public Property di() As Single
        Get
            Return _di
        End Get
        Set(ByVal value As Single)
            _di = value
        End Set
    End Property

    Public _hi As Single
    Public Property hi() As Single
        Get
            Return _hi
        End Get
        Set(ByVal value As Single)
            _hi = value
        End Set
    End Property

    Public _smc As Single
    Public Property smc() As Single
        Get
            Return _smc
        End Get
        Set(ByVal value As Single)
            _smc = value
        End Set
    End Property

    Public _ubk As Single
    Public Property ubk() As Single
        Get
            Return _ubk
        End Get
        Set(ByVal value As Single)
            _ubk = value
        End Set
    End Property

    Public _v As Single
    Public Property v() As Single
        Get
            Return _v
        End Get
        Set(ByVal value As Single)
            _v = value
        End Set
    End Property

    Public _ucel As Single
    Public Property ucel() As Single
        Get
            Return _ucel
        End Get
        Set(ByVal value As Single)
            _ucel = value
        End Set
    End Property

    Public _epsmax As Single
    Public Property epsmax() As Single
        Get
            Return _epsmax
        End Get
        Set(ByVal value As Single)
            _epsmax = value
        End Set
    End Property

    Public _qu As Single
    Public Property qu() As Single
        Get
            Return _qu
        End Get
        Set(ByVal value As Single)
            _qu = value
        End Set
    End Property

    Public _fundr As Single
    Public Property fundr() As Single
        Get
            Return _fundr
        End Get
        Set(ByVal value As Single)
            _fundr = value
        End Set
    End Property

    Public _epsb50 As Single
    Public Property epsb50() As Single
        Get
            Return _epsb50
        End Get
        Set(ByVal value As Single)
            _epsb50 = value
        End Set
    End Property

    Public _Eundr50 As Single
    Public Property Eundr50() As Single
        Get
            Return _Eundr50
        End Get
        Set(ByVal value As Single)
            _Eundr50 = value
        End Set
    End Property

    Public _Em50 As Single
    Public Property Em50() As Single
        Get
            Return _Em50
        End Get
        Set(ByVal value As Single)
            _Em50 = value
        End Set
    End Property

    Public _dila As Single
    Public Property dila() As Single
        Get
            Return _dila
        End Get
        Set(ByVal value As Single)
            _dila = value
        End Set
    End Property

    Public _poison As Single
    Public Property poison() As Single
        Get
            Return _poison
        End Get
        Set(ByVal value As Single)
            _poison = value
        End Set
    End Property

    Public _G50 As Single
    Public Property G50() As Single
        Get
            Return _G50
        End Get
        Set(ByVal value As Single)
            _G50 = value
        End Set
    End Property

    ''' <summary>
    ''' Curve values of this stage, one per child curve row found by Load; created empty along with
    ''' the object.
    ''' </summary>
    Public TriaxialTestCurveValues As New List(Of TriaxialTestCurveValue)

#End Region

#Region " Symbology "


#End Region

#Region " New "

    ''' <summary> Create a new instance of PointUtilities.TriaxialTestStage </summary>
    ''' <remarks></remarks>
    Public Sub New(ByVal TriaxialTest As TriaxialTest, ByVal DataRow As DataRow)
        Try
            ' The parent chain must be in place before Load. Load reads Me.Point.PointDataSet, and
            ' each child curve value reads this stage's Sample and Point in its own constructor.
            Me.TriaxialTest = TriaxialTest
            Me.Sample = Me.TriaxialTest.Sample
            Me.Point = Me.Sample.Point
            Me.Project = Me.Point.Project
            Me.DataRow = DataRow

            Load(Me.DataRow)

        Catch ex As Exception
            ' A failure such as a Nothing test is only shown to the user. The stage is then left
            ' partly initialised, and the exception does not reach the caller.
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary> Create a new instance of PointUtilities.TriaxialTestStage </summary>
    ''' <remarks></remarks>
    Public Sub New(ByVal TriaxialTest As TriaxialTest)
        Try
            Me.TriaxialTest = TriaxialTest
            Me.Sample = Me.TriaxialTest.Sample
            Me.Point = Me.Sample.Point
            Me.Project = Me.Point.Project

            ' A blank row from the stages table is loaded first, so every property is filled
            ' through nz with its fallback before the keys are set.
            DataRow = Me.Point.PointDataSet.TriaxialTestStagesDataTab.NewRow
            Load(DataRow)

            ' The stage is tied to its test by TestId and gets a fresh StageId. Curve values
            ' created later under this stage copy that StageId.
            Me.TestId = Me.TriaxialTest.TestId
            Me.StageId = System.Guid.NewGuid
            UpdateRow()

            ' Added only after UpdateRow, so the row enters the table with both keys set. This
            ' constructor adds only the row, not the object, to a collection.
            Me.Point.PointDataSet.TriaxialTestStagesDataTab.Rows.Add(DataRow)

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

#End Region

#Region " Methods "

    ''' <summary>
    ''' Copies the other stage's row into this one's row with CopyDataRow, passing OverwriteIfNull
    ''' through, then reloads. With KeepKey, the TestId and StageId held before the copy are
    ''' restored in both properties and row. Without it, the stage takes the keys its row holds
    ''' after the copy.
    ''' </summary>
    Public Sub Copy(ByVal TriaxialTestStage As TriaxialTestStage, Optional ByVal OverwriteIfNull As Boolean = False, Optional ByVal KeepKey As Boolean = False)

        Try

            ' Captured before the copy so that KeepKey can restore them afterwards.
            Dim SavedKey1 As System.Guid = Me.TestId
            Dim SavedKey2 As System.Guid = Me.StageId

            DBUtilities.dbMisc.CopyDataRow(TriaxialTestStage.DataRow, Me.DataRow, OverwriteIfNull)

            Load(Me.DataRow)

            If KeepKey Then
                Me.TestId = SavedKey1
                Me.StageId = SavedKey2
                ' Only the key columns are rewritten, so the copied stage values stay as copied.
                UpdateRowKeys()
            End If

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Reads the stage columns through nz, with Guid.Empty for the keys and -999 for the numbers.
    ''' It then builds curve values from the child rows linked through the
    ''' TriaxialTestStageTriaxialTestCurves relation.
    ''' </summary>
    Public Sub Load(ByVal DataRow As DataRow)

        Try
            Me.TestId = nz(DataRow.Item("TestId"), System.Guid.Empty)
            Me.StageId = nz(DataRow.Item("StageId"), System.Guid.Empty)
            Me.stage = nz(DataRow.Item("stage"), -999)
            Me.di = nz(DataRow.Item("di"), -999)
            Me.hi = nz(DataRow.Item("hi"), -999)
            Me.smc = nz(DataRow.Item("smc"), -999)
            Me.ubk = nz(DataRow.Item("ubk"), -999)
            Me.v = nz(DataRow.Item("v"), -999)
            Me.ucel = nz(DataRow.Item("ucel"), -999)
            Me.epsmax = nz(DataRow.Item("epsmax"), -999)
            Me.qu = nz(DataRow.Item("qu"), -999)
            Me.fundr = nz(DataRow.Item("fundr"), -999)
            Me.epsb50 = nz(DataRow.Item("epsb50"), -999)
            Me.Eundr50 = nz(DataRow.Item("Eundr50"), -999)
            Me.Em50 = nz(DataRow.Item("Em50"), -999)
            Me.dila = nz(DataRow.Item("dila"), -999)
            Me.poison = nz(DataRow.Item("poison"), -999)
            Me.G50 = nz(DataRow.Item("G50"), -999)

            ' The curves table is checked first, so a data set without it skips loading curve
            ' values and the list stays as it was.
            If Not IsNothing(Me.Point.PointDataSet.TriaxialTestCurvesDataTab) Then
                For Each DataRow In DataRow.GetChildRows("TriaxialTestStageTriaxialTestCurves")
                    ' Each child row goes to the row-adopting TriaxialTestCurveValue constructor,
                    ' which loads that row's columns and takes this stage as its parent.
                    Me.TriaxialTestCurveValues.Add(New TriaxialTestCurveValue(Me, DataRow))
                Next
            End If

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Writes only TestId and StageId back to the row.
    ''' </summary>
    Public Sub UpdateRowKeys()

        Try
            Me.DataRow.Item("TestId") = nulv(Me.TestId, System.Guid.Empty)
            Me.DataRow.Item("StageId") = nulv(Me.StageId, System.Guid.Empty)

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Writes every stage property back through nulv, using the same fallbacks as Load. Curve
    ''' values are not written here; each one has its own UpdateRow.
    ''' </summary>
    Public Sub UpdateRow()

        Try
            Me.DataRow.Item("TestId") = nulv(Me.TestId, System.Guid.Empty)
            Me.DataRow.Item("StageId") = nulv(Me.StageId, System.Guid.Empty)
            Me.DataRow.Item("stage") = nulv(Me.stage, -999)
            Me.DataRow.Item("di") = nulv(Me.di, -999)
            Me.DataRow.Item("hi") = nulv(Me.hi, -999)
            Me.DataRow.Item("smc") = nulv(Me.smc, -999)
            Me.DataRow.Item("ubk") = nulv(Me.ubk, -999)
            Me.DataRow.Item("v") = nulv(Me.v, -999)
            Me.DataRow.Item("ucel") = nulv(Me.ucel, -999)
            Me.DataRow.Item("epsmax") = nulv(Me.epsmax, -999)
            Me.DataRow.Item("qu") = nulv(Me.qu, -999)
            Me.DataRow.Item("fundr") = nulv(Me.fundr, -999)
            Me.DataRow.Item("epsb50") = nulv(Me.epsb50, -999)
            Me.DataRow.Item("Eundr50") = nulv(Me.Eundr50, -999)
            Me.DataRow.Item("Em50") = nulv(Me.Em50, -999)
            Me.DataRow.Item("dila") = nulv(Me.dila, -999)
            Me.DataRow.Item("poison") = nulv(Me.poison, -999)
            Me.DataRow.Item("G50") = nulv(Me.G50, -999)

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Acts only on the stage row and leaves TriaxialTestCurveValues as it is. Any effect on the
    ''' child curve rows depends on how the data set's relation is configured.
    ''' </summary>
    Public Sub Delete()

        Try
            Me.DataRow.Delete()
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Returns a predicate that captures the stage number. For a list holding stages 1, 2 and 3,
    ''' list.Find(FindByStage(2)) returns the stage whose stage is 2. If numbers repeat, FindAll
    ''' returns every match.
    ''' </summary>
    Public Shared Function FindByStage(ByVal Stage As Int32) As Predicate(Of TriaxialTestStage)
        Return Function(TriaxialTestStage2 As TriaxialTestStage) TriaxialTestStage2.stage = Stage
    End Function

#End Region

End Class
