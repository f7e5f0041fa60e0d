' Wraps one row of the point data set's triaxial test curves table as an object whose properties
' mirror the row's columns. A constructor either adopts an existing row, or creates, fills and
' adds a new row under a given stage; both first walk from the stage up to its sample, point and
' project. Load copies columns into the properties, and UpdateRow or UpdateRowKeys write them
' back, so property changes reach the row only when one of those is called. Copy, Delete and the
' SCNo predicate act on the same row, and each method shows exceptions in a message box instead of
' throwing them.
Imports System.Data
Imports Utilities.Strings
Imports DBUtilities.dbUtilities
Imports DBUtilities.dbMisc
Imports Utilities

''' <summary> Public Class PointUtilities.TriaxialTestCurveValue </summary>
''' <remarks></remarks>
Public Class TriaxialTestCurveValue
    Inherits PointObject

#Region " Variables & Objects "

    ''' <summary>
    ''' Parent chain set by the constructors from the stage: the stage's sample, then the sample's
    ''' point and the point's project.
    ''' </summary>
    Public Project As Project
    Public Point As Point
    Public Sample As Sample
    Public TriaxialTest As TriaxialTest
    Public TriaxialTestStage As TriaxialTestStage

    ''' <summary>
    ''' StageId links this value to its stage row, and ValueId is its own key; both are Guid columns
    ''' in the row.
    ''' </summary>
    Public _StageId As Guid
    Public Property StageId() As Guid
        Get
            Return _StageId
        End Get
        Set(ByVal value As Guid)
            _StageId = value
        End Set
    End Property

    Public _ValueId As Guid
    Public Property ValueId() As Guid
        Get
            Return _ValueId
        End Get
        Set(ByVal value As Guid)
            _ValueId = value
        End Set
    End Property

    ''' <summary>
    ''' Curve point number that FindBySCNo matches on.
    ''' </summary>
    Public _SCNo As Int32
    Public Property SCNo() As Int32
        Get
            Return _SCNo
        End Get
        Set(ByVal value As Int32)
            _SCNo = value
        End Set
    End Property

    Public _Eps1 As Single
    Public Property Eps1() As Single
        Get
            Return _Eps1
        End Get
        Set(ByVal value As Single)
            _Eps1 = value
        End Set
    End Property

    Public _Epsv As Single
    Public Property Epsv() As Single
        Get
            Return _Epsv
        End Get
        Set(ByVal value As Single)
            _Epsv = value
        End Set
    End Property

    Public _s3 As Single
    Public Property s3() As Single
        Get
            Return _s3
        End Get
        Set(ByVal value As Single)
            _s3 = value
        End Set
    End Property

    Public _s1s3 As Single
    Public Property s1s3() As Single
        Get
            Return _s1s3
        End Get
        Set(ByVal value As Single)
            _s1s3 = value
        End Set
    End Property

    Public _sm As Single
    Public Property sm() As Single
        Get
            Return _sm
        End Get
        Set(ByVal value As Single)
            _sm = value
        End Set
    End Property

    Public _t As Single
    Public Property t() As Single
        Get
            Return _t
        End Get
        Set(ByVal value As Single)
            _t = value
        End Set
    End Property

    Public _dub As Single
    Public Property dub() As Single
        Get
            Return _dub
        End Get
        Set(ByVal value As Single)
            _dub = value
        End Set
    End Property

    Public _dv As Single
    Public Property dv() As Single
        Get
            Return _dv
        End Get
        Set(ByVal value As Single)
            _dv = value
        End Set
    End Property

    Public _tetam As Single
    Public Property tetam() As Single
        Get
            Return _tetam
        End Get
        Set(ByVal value As Single)
            _tetam = value
        End Set
    End Property

    Public _cm As Single
    Public Property cm() As Single
        Get
            Return _cm
        End Get
        Set(ByVal value As Single)
            _cm = value
        End Set
    End Property

#End Region

#Region " Symbology "

#End Region

#Region " New "

    ''' <summary> Create a new instance of PointUtilities.TriaxialTestCurveValue </summary>
    ''' <remarks></remarks>
    Public Sub New(ByVal TriaxialTestStage As TriaxialTestStage, ByVal DataRow As DataRow)
        ' Me.DataRow is the member inherited from PointObject. UpdateRow, Copy and Delete later
        ' act on it, so the caller's row object itself is kept.
        Try
            Me.TriaxialTestStage = TriaxialTestStage
            Me.Sample = Me.TriaxialTestStage.Sample
            Me.Point = Me.Sample.Point
            Me.Project = Me.Point.Project
            Me.DataRow = DataRow

            Load(Me.DataRow)

        Catch ex As Exception
            ' A failure such as a Nothing stage or a stage without a sample is only shown to the
            ' user. The object is then left partly initialised, and the exception does not reach
            ' the caller.
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary> Create a new instance of PointUtilities.TriaxialTestCurveValue </summary>
    ''' <remarks></remarks>
    Public Sub New(ByVal TriaxialTestStage As TriaxialTestStage)
        Try
            Me.TriaxialTestStage = TriaxialTestStage
            Me.Sample = Me.TriaxialTestStage.Sample
            Me.Point = Me.Sample.Point
            Me.Project = Me.Point.Project

            ' A blank row from the curves table is loaded first, so every property is filled
            ' through nz with its fallback before the keys are set.
            DataRow = Me.Point.PointDataSet.TriaxialTestCurvesDataTab.NewRow
            Load(DataRow)

            ' The new value is tied to its stage by StageId and gets a fresh ValueId. UpdateRow
            ' then writes every property, keys included, into the row.
            Me.StageId = Me.TriaxialTestStage.StageId
            Me.ValueId = System.Guid.NewGuid
            UpdateRow()

            ' The row joins the table only after its keys are written, so it is added already
            ' carrying its StageId and ValueId. This constructor adds only the row, not the
            ' object, to a collection.
            Me.Point.PointDataSet.TriaxialTestCurvesDataTab.Rows.Add(DataRow)

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

#End Region

#Region " Methods "

    ''' <summary>
    ''' Copies the other value's row into this one's row with CopyDataRow, passing OverwriteIfNull
    ''' through, then reloads the properties from the result. With KeepKey, the keys held before the
    ''' copy are restored in both properties and row, so this value keeps its identity and stage
    ''' link. Without KeepKey, it takes whatever StageId and ValueId its row holds after the copy.
    ''' </summary>
    Public Sub Copy(ByVal TriaxialTestCurveValue As TriaxialTestCurveValue, Optional ByVal OverwriteIfNull As Boolean = False, Optional ByVal KeepKey As Boolean = False)

        Try

            ' Captured before the copy so that KeepKey can restore them afterwards.
            Dim SavedKey1 As System.Guid = Me.StageId
            Dim SavedKey2 As System.Guid = Me.ValueId

            DBUtilities.dbMisc.CopyDataRow(TriaxialTestCurveValue.DataRow, Me.DataRow, OverwriteIfNull)

            Load(Me.DataRow)

            If KeepKey Then
                Me.StageId = SavedKey1
                Me.ValueId = SavedKey2
                ' Only the two key columns are rewritten, so the copied values in the row stay as
                ' copied.
                UpdateRowKeys()
            End If

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Reads each column through nz, with Guid.Empty as the fallback for the two keys and -999 for
    ''' the numeric columns. It only fills properties and leaves the row unchanged.
    ''' </summary>
    Public Sub Load(ByVal DataRow As DataRow)

        Try
            Me.StageId = nz(DataRow.Item("StageId"), System.Guid.Empty)
            Me.ValueId = nz(DataRow.Item("ValueId"), System.Guid.Empty)
            Me.SCNo = nz(DataRow.Item("SCNo"), -999)
            Me.Eps1 = nz(DataRow.Item("Eps1"), -999)
            Me.Epsv = nz(DataRow.Item("Epsv"), -999)
            Me.s3 = nz(DataRow.Item("s3"), -999)
            Me.s1s3 = nz(DataRow.Item("s1s3"), -999)
            Me.sm = nz(DataRow.Item("sm"), -999)
            Me.t = nz(DataRow.Item("t"), -999)
            Me.dub = nz(DataRow.Item("dub"), -999)
            Me.dv = nz(DataRow.Item("dv"), -999)
            Me.tetam = nz(DataRow.Item("tetam"), -999)
            Me.cm = nz(DataRow.Item("cm"), -999)

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Writes just StageId and ValueId back to the row.
    ''' </summary>
    Public Sub UpdateRowKeys()

        Try
            Me.DataRow.Item("StageId") = nulv(Me.StageId, System.Guid.Empty)
            Me.DataRow.Item("ValueId") = nulv(Me.ValueId, System.Guid.Empty)

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Pushes every property into its column through nulv, using the same fallback pairs as Load.
    ''' Values set in code reach the data set only after this call.
    ''' </summary>
    Public Sub UpdateRow()

        Try
            Me.DataRow.Item("StageId") = nulv(Me.StageId, System.Guid.Empty)
            Me.DataRow.Item("ValueId") = nulv(Me.ValueId, System.Guid.Empty)
            Me.DataRow.Item("SCNo") = nulv(Me.SCNo, -999)
            Me.DataRow.Item("Eps1") = nulv(Me.Eps1, -999)
            Me.DataRow.Item("Epsv") = nulv(Me.Epsv, -999)
            Me.DataRow.Item("s3") = nulv(Me.s3, -999)
            Me.DataRow.Item("s1s3") = nulv(Me.s1s3, -999)
            Me.DataRow.Item("sm") = nulv(Me.sm, -999)
            Me.DataRow.Item("t") = nulv(Me.t, -999)
            Me.DataRow.Item("dub") = nulv(Me.dub, -999)
            Me.DataRow.Item("dv") = nulv(Me.dv, -999)
            Me.DataRow.Item("tetam") = nulv(Me.tetam, -999)
            Me.DataRow.Item("cm") = nulv(Me.cm, -999)

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' DataRow.Delete marks a stored row as deleted, or removes a row still in the Added state. The
    ''' object itself stays in any list that holds it.
    ''' </summary>
    Public Sub Delete()

        Try
            Me.DataRow.Delete()
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Returns a predicate that captures SCNo for List(Of TriaxialTestCurveValue) searches. For
    ''' example, list.Find(FindBySCNo(3)) returns the first value whose SCNo is 3, or Nothing if
    ''' none matches.
    ''' </summary>
    Public Shared Function FindBySCNo(ByVal SCNo As Int32) As Predicate(Of TriaxialTestCurveValue)
        Return Function(TriaxialTestCurveValue2 As TriaxialTestCurveValue) TriaxialTestCurveValue2.SCNo = SCNo
    End Function

#End Region

End Class
