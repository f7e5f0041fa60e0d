' Wraps one row of the point data set's shear box test values table as a typed object that belongs
' to a ShearBoxTest. The constructors take the Sample from the owning test and reach the Point and
' Project through it. Load copies the row's columns into properties, and UpdateRow or
' UpdateRowKeys writes them back to the same DataRow. The TestId column links each value to its
' parent test, and ValueId identifies the value itself. Copy replaces the row contents with
' another value's and can keep this row's two keys.
Imports System.ComponentModel
Imports DBUtilities
Imports Utilities

''' <summary>
''' Each property only wraps the public underscore field of the same name. Setting either one leaves
''' DataRow unchanged until UpdateRow or UpdateRowKeys runs.
''' </summary>
Public Class ShearBoxTestValue
    Inherits PointObject
    Public _TestId As Guid
    Public Property TestId As Guid
        Get
            Return _TestId
        End Get
        Set(value As Guid)
            _TestId = value
        End Set
    End Property
    Public _ValueId As Guid
    Public Property ValueId As Guid
        Get
            Return _ValueId
        End Get
        Set(value As Guid)
            _ValueId = value
        End Set
    End Property
    Public _ValueNo As Integer
    Public Property ValueNo As Integer
        Get
            Return _ValueNo
        End Get
        Set(value As Integer)
            _ValueNo = value
        End Set
    End Property
    Public _MC As Single
    Public Property MC As Single
        Get
            Return _MC
        End Get
        Set(value As Single)
            _MC = value
        End Set
    End Property
    Public _MCInitial As Single
    Public Property MCInitial As Single
        Get
            Return _MCInitial
        End Get
        Set(value As Single)
            _MCInitial = value
        End Set
    End Property
    Public _EInitial As Single
    Public Property EInitial As Single
        Get
            Return _EInitial
        End Get
        Set(value As Single)
            _EInitial = value
        End Set
    End Property
    Public _MCFinal As Single
    Public Property MCFinal As Single
        Get
            Return _MCFinal
        End Get
        Set(value As Single)
            _MCFinal = value
        End Set
    End Property
    Public _DD As Single
    Public Property DD As Single
        Get
            Return _DD
        End Get
        Set(value As Single)
            _DD = value
        End Set
    End Property
    Public _DSEstim As Single
    Public Property DSEstim As Single
        Get
            Return _DSEstim
        End Get
        Set(value As Single)
            _DSEstim = value
        End Set
    End Property
    Public _PeakShearStress As Single
    Public Property PeakShearStress As Single
        Get
            Return _PeakShearStress
        End Get
        Set(value As Single)
            _PeakShearStress = value
        End Set
    End Property
    Public _ResDisp As Single
    Public Property ResDisp As Single
        Get
            Return _ResDisp
        End Get
        Set(value As Single)
            _ResDisp = value
        End Set
    End Property
    Public _DispRate As Single
    Public Property DispRate As Single
        Get
            Return _DispRate
        End Get
        Set(value As Single)
            _DispRate = value
        End Set
    End Property
    Public _NormStress As Single
    Public Property NormStress As Single
        Get
            Return _NormStress
        End Get
        Set(value As Single)
            _NormStress = value
        End Set
    End Property
    Public _ResShearStress As Single
    Public Property ResShearStress As Single
        Get
            Return _ResShearStress
        End Get
        Set(value As Single)
            _ResShearStress = value
        End Set
    End Property
    Public _PeakDisp As Single
    Public Property PeakDisp As Single
        Get
            Return _PeakDisp
        End Get
        Set(value As Single)
            _PeakDisp = value
        End Set
    End Property
    Public _Description As String
    Public Property Description As String
        Get
            Return _Description
        End Get
        Set(value As String)
            _Description = value
        End Set
    End Property

    Public Project As Project
    Public Point As Point
    Public Sample As Sample
    ''' <summary>
    ''' Owning test. Sample, Point and Project are reached through it in the constructors, so its
    ''' Sample must already be set.
    ''' </summary>
    Public ShearBoxTest As ShearBoxTest

    ''' <summary>
    ''' Wraps an existing row. ShearBoxTest.Sample.Point.Project must all be set; otherwise the
    ''' exception goes to a message box and the object stays partly filled.
    ''' </summary>
    Public Sub New(ByVal ShearBoxTest As ShearBoxTest, ByVal DataRow As DataRow)
        Try
            Me.ShearBoxTest = ShearBoxTest
            Me.Sample = Me.ShearBoxTest.Sample
            Me.Point = Sample.Point
            Me.Project = Point.Project
            Me.DataRow = DataRow
            Load(Me.DataRow)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Creates a new row and loads it for defaults. It sets the parent's TestId and a fresh
    ''' ValueId, writes the row back, and then adds it to the values table.
    ''' </summary>
    Public Sub New(ByVal ShearBoxTest As ShearBoxTest)
        Try
            Me.ShearBoxTest = ShearBoxTest
            Me.Sample = Me.ShearBoxTest.Sample
            Me.Point = Sample.Point
            Me.Project = Point.Project
            Me.DataRow = Me.Point.PointDataSet.ShearBoxTestValuesDataTab.NewRow
            Load(Me.DataRow)
            ' Copying the parent's TestId makes the new row a child of that test through the
            ' relation that ShearBoxTest.Load follows.
            TestId = Me.ShearBoxTest.TestId
            ValueId = System.Guid.NewGuid
            UpdateRow()
            ' The new value is added to the table but not to the parent's ShearBoxTestValues list.
            ' The caller must add it there if the list should include it.
            Me.Point.PointDataSet.ShearBoxTestValuesDataTab.Rows.Add(DataRow)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    Public Sub Copy(ByVal ShearBoxTestValue As ShearBoxTestValue, Optional OverwriteIfNull As Boolean = False, Optional ByVal KeepKey As Boolean = False)
        Try
            ' Both keys are saved first, because CopyDataRow and the reload overwrite them with
            ' the source's keys.
            Dim SavedTestId As Guid = Me.TestId
            Dim SavedValueId As Guid = Me.ValueId

            dbMisc.CopyDataRow(ShearBoxTestValue.DataRow, Me.DataRow, OverwriteIfNull)
            Load(DataRow)

            ' With KeepKey, the copied measurements stay under this value's own test and ValueId.
            ' For example, copying a value from test A onto a row under test B keeps TestId as B.
            ' Without KeepKey, the row takes test A's TestId and the source's ValueId.
            If KeepKey = True Then
                'Maintain Primary Key
                TestId = SavedTestId
                ValueId = SavedValueId
                UpdateRowKeys()
            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Reads all 16 columns through nz, with -999 as the numeric fallback, an empty Guid for ids
    ''' and an empty string for Description. Unlike ShearBoxTest.Load, it reads no child rows.
    ''' </summary>
    Public Sub Load(ByVal DataRow As DataRow)
        Try
            TestId = nz(DataRow("TestId"), System.Guid.Empty)
            ValueId = nz(DataRow("ValueId"), System.Guid.Empty)
            ' ValueNo is an Integer, so its -999 fallback is exact. FindByValueNo can therefore
            ' match it directly.
            ValueNo = nz(DataRow("ValueNo"), -999)
            MC = nz(DataRow("MC"), -999)
            MCInitial = nz(DataRow("MCInitial"), -999)
            EInitial = nz(DataRow("EInitial"), -999)
            MCFinal = nz(DataRow("MCFinal"), -999)
            DD = nz(DataRow("DD"), -999)
            DSEstim = nz(DataRow("DSEstim"), -999)
            PeakShearStress = nz(DataRow("PeakShearStress"), -999)
            ResDisp = nz(DataRow("ResDisp"), -999)
            DispRate = nz(DataRow("DispRate"), -999)
            NormStress = nz(DataRow("NormStress"), -999)
            ResShearStress = nz(DataRow("ResShearStress"), -999)
            PeakDisp = nz(DataRow("PeakDisp"), -999)
            Description = nz(DataRow("Description"), "")
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Writes only the two key columns. Copy uses this to restore the keys without rewriting the
    ''' copied measurements.
    ''' </summary>
    Public Sub UpdateRowKeys()

        Try
            DataRow("TestId") = nulv(TestId, System.Guid.Empty)
            DataRow("ValueId") = nulv(ValueId, System.Guid.Empty)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub
    ''' <summary>
    ''' Writes back all 16 columns that Load reads, so a Load then UpdateRow with no changes in
    ''' between leaves the values as loaded.
    ''' </summary>
    Public Sub UpdateRow()
        Try
            DataRow("TestId") = nulv(TestId, System.Guid.Empty)
            DataRow("ValueId") = nulv(ValueId, System.Guid.Empty)
            DataRow("ValueNo") = nulv(ValueNo, -999)
            DataRow("MC") = nulv(MC, -999)
            DataRow("MCInitial") = nulv(MCInitial, -999)
            DataRow("EInitial") = nulv(EInitial, -999)
            DataRow("MCFinal") = nulv(MCFinal, -999)
            DataRow("DD") = nulv(DD, -999)
            DataRow("DSEstim") = nulv(DSEstim, -999)
            DataRow("PeakShearStress") = nulv(PeakShearStress, -999)
            DataRow("ResDisp") = nulv(ResDisp, -999)
            DataRow("DispRate") = nulv(DispRate, -999)
            DataRow("NormStress") = nulv(NormStress, -999)
            DataRow("ResShearStress") = nulv(ResShearStress, -999)
            DataRow("PeakDisp") = nulv(PeakDisp, -999)
            DataRow("Description") = nulv(Description, "")
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try


    End Sub
    ''' <summary>
    ''' The object stays in the parent's ShearBoxTestValues list after its row is deleted. Under
    ''' ADO.NET, a row still in the Added state leaves the table at once.
    ''' </summary>
    Public Sub Delete()
        Try
            DataRow.Delete()
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Returns a predicate for List.Find that needs an exact match. For example, FindByValueNo(3)
    ''' matches only the value whose ValueNo is 3.
    ''' </summary>
    Shared Function FindByValueNo(ByVal ValueNo As Integer) As Predicate(Of ShearBoxTestValue)

        FindByValueNo = Function(ShearBoxTestValue As ShearBoxTestValue) (ShearBoxTestValue.ValueNo = ValueNo)

    End Function
End Class
