' Holds one row of the point's ConsolidationTestCurvesDataTab as typed properties, with links to
' its parent test, sample, point and project. Both constructors walk the chain ConsolidationTest →
' Sample → Point → Project. One constructor then wraps a given row. The other creates a new row,
' gives it the test's TestId and a fresh ValueId, writes it back and adds it to the table.
' Property changes reach the row only through UpdateRow or UpdateRowKeys, and Load goes the other
' way. Every method shows exceptions in a message box and swallows them, so a failure leaves the
' object partly filled.
Imports Utilities

Partial Public Class ConsolidationTestCurveValue
    Inherits PointObject

    ''' <summary>
    ''' The public backing fields can be written directly, and like the properties they change only
    ''' this object until UpdateRow runs.
    ''' </summary>
    Public _TestId As Guid
    Public _ValueId As Guid
    Public _StepNo As Integer
    Public _TTime As Single
    Public _SLoad As Single
    Public _ELoad As Single
    Public _hi As Single
    Public _e As Single
    Public _Csec As Single
    Public _cv As Single
    Public _mv As Single
    Public _Eoed As Single
    Public _kv As Single
    ''' <summary>
    ''' These four parent references are set only by the constructors, in chain order from
    ''' ConsolidationTest.
    ''' </summary>
    Public Project As Project
    Public Point As Point
    Public Sample As Sample
    Public ConsolidationTest As ConsolidationTest

    Property TestId As Guid
        Get
            Return _TestId
        End Get
        Set(value As Guid)
            _TestId = value
        End Set
    End Property

    Property ValueId As Guid
        Get
            Return _ValueId
        End Get
        Set(value As Guid)
            _ValueId = value
        End Set
    End Property

    Property StepNo As Integer
        Get
            Return _StepNo
        End Get
        Set(value As Integer)
            _StepNo = value
        End Set
    End Property

    Property TTime As Single
        Get
            Return _TTime
        End Get
        Set(value As Single)
            _TTime = value
        End Set
    End Property

    Property SLoad As Single
        Get
            Return _SLoad
        End Get
        Set(value As Single)
            _SLoad = value
        End Set
    End Property

    Property ELoad As Single
        Get
            Return _ELoad
        End Get
        Set(value As Single)
            _ELoad = value
        End Set
    End Property

    Property hi As Single
        Get
            Return _hi
        End Get
        Set(value As Single)
            _hi = value
        End Set
    End Property

    Property e As Single
        Get
            Return _e
        End Get
        Set(value As Single)
            _e = value
        End Set
    End Property

    Property Csec As Single
        Get
            Return _Csec
        End Get
        Set(value As Single)
            _Csec = value
        End Set
    End Property

    Property cv As Single
        Get
            Return _cv
        End Get
        Set(value As Single)
            _cv = value
        End Set
    End Property

    Property mv As Single
        Get
            Return _mv
        End Get
        Set(value As Single)
            _mv = value
        End Set
    End Property

    Property Eoed As Single
        Get
            Return _Eoed
        End Get
        Set(value As Single)
            _Eoed = value
        End Set
    End Property

    Property kv As Single
        Get
            Return _kv
        End Get
        Set(value As Single)
            _kv = value
        End Set
    End Property

    ''' <summary>
    ''' Wraps an existing row without adding it to any table. If any link in the parent chain is
    ''' Nothing, the next line throws, and the row is neither stored nor loaded.
    ''' </summary>
    Public Sub New(ConsolidationTest As ConsolidationTest, DataRow As DataRow)
        Try
            Me.ConsolidationTest = ConsolidationTest
            Me.Sample = Me.ConsolidationTest.Sample
            Me.Point = Me.Sample.Point
            Me.Project = Me.Point.Project
            Me.DataRow = DataRow

            Load(Me.DataRow)

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    Public Sub New(ConsolidationTest As ConsolidationTest)
        Try
            Me.ConsolidationTest = ConsolidationTest
            Me.Sample = Me.ConsolidationTest.Sample
            Me.Point = Me.Sample.Point
            Me.Project = Me.Point.Project
            ' The new row comes from the table but is not in it yet. It is added only at the end,
            ' after its columns are filled.
            Me.DataRow = Me.Point.PointDataSet.ConsolidationTestCurvesDataTab.NewRow

            Load(Me.DataRow)

            ' The keys are set after Load, because Load would otherwise replace them with the new
            ' row's column values.
            Me.TestId = Me.ConsolidationTest.TestId
            Me.ValueId = Guid.NewGuid
            UpdateRow()

            ' The row is added last, so it joins the table with its keys and values already
            ' written by UpdateRow.
            Me.Point.PointDataSet.ConsolidationTestCurvesDataTab.Rows.Add(Me.DataRow)


        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' With KeepKey, the keys saved before the copy are put back into the fields and the row
    ''' afterwards. This row then takes the source's data but keeps its own identity. Without it,
    ''' the source's TestId and ValueId are copied too.
    ''' </summary>
    Public Overloads Sub Copy(ConsolidationTestCurveValue As ConsolidationTestCurveValue, Optional OverwriteIfNull As Boolean = False, Optional KeepKey As Boolean = False)
        Try
            Dim TempTestId = Me.TestId
            Dim TempValueId = Me.ValueId

            DBUtilities.dbMisc.CopyDataRow(ConsolidationTestCurveValue.DataRow, Me.DataRow, OverwriteIfNull)

            ' Reloads the fields because CopyDataRow changed only the row.
            Me.Load(Me.DataRow)

            If KeepKey = True Then
                Me.TestId = TempTestId
                Me.ValueId = TempValueId
                Me.UpdateRowKeys()
            End If


        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Columns are read by name, and StepNo comes from the "Step" column. If a column is missing,
    ''' the exception stops the loading, so later fields keep their earlier values. Each numeric
    ''' column passes -999 to nz, the same value UpdateRow passes to nulv.
    ''' </summary>
    Public Sub Load(DataRow As DataRow)
        Try
            TestId = nz(DataRow("TestId"), Guid.Empty)
            ValueId = nz(DataRow("ValueId"), Guid.Empty)

            StepNo = nz(DataRow("Step"), -999)
            TTime = nz(DataRow("TTime"), -999)
            SLoad = nz(DataRow("SLoad"), -999)
            ELoad = nz(DataRow("ELoad"), -999)
            hi = nz(DataRow("hi"), -999)
            e = nz(DataRow("e"), -999)
            Csec = nz(DataRow("Csec"), -999)
            cv = nz(DataRow("cv"), -999)
            mv = nz(DataRow("mv"), -999)
            Eoed = nz(DataRow("Eoed"), -999)
            kv = nz(DataRow("kv"), -999)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Writes only the two key columns and leaves the measured values in the row as they are. Copy
    ''' uses it to restore the kept keys.
    ''' </summary>
    Public Sub UpdateRowKeys()
        Try
            DataRow("TestId") = nulv(TestId, Guid.Empty)
            DataRow("ValueId") = nulv(ValueId, Guid.Empty)

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Writes every property back to its column, with StepNo going to "Step". It must run before
    ''' the row is saved, or property changes are lost.
    ''' </summary>
    Public Sub UpdateRow()
        Try
            DataRow("TestId") = nulv(TestId, Guid.Empty)
            DataRow("ValueId") = nulv(ValueId, Guid.Empty)

            DataRow("Step") = nulv(StepNo, -999)
            DataRow("TTime") = nulv(TTime, -999)
            DataRow("SLoad") = nulv(SLoad, -999)
            DataRow("ELoad") = nulv(ELoad, -999)
            DataRow("hi") = nulv(hi, -999)
            DataRow("e") = nulv(e, -999)
            DataRow("Csec") = nulv(Csec, -999)
            DataRow("cv") = nulv(cv, -999)
            DataRow("mv") = nulv(mv, -999)
            DataRow("Eoed") = nulv(Eoed, -999)
            DataRow("kv") = nulv(kv, -999)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Under ADO.NET rules, a row never accepted into its table is removed, and any other row is
    ''' marked Deleted. This object still holds the row either way.
    ''' </summary>
    Public Sub Delete()
        Try
            Me.DataRow.Delete()

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Builds a predicate for List.Find or FindAll. For example, FindByStepNo(3) matches only
    ''' values whose StepNo equals 3.
    ''' </summary>
    Public Shared Function FindByStepNo(ByVal StepNo As Integer) As Predicate(Of ConsolidationTestCurveValue)
        Return Function(ConsolidationTestCurveValue2 As ConsolidationTestCurveValue) ConsolidationTestCurveValue2.StepNo = StepNo
    End Function

End Class
