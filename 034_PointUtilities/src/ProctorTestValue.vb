' Wraps one row of the point data set's Proctor test values table as a typed object, linked back
' to its ProctorTest, Sample, Point and Project. Values move from the row into the fields through
' load, and back through UpdateRow or UpdateRowKeys. After a caller changes properties, it must
' call UpdateRow before the row shows them. Two constructors create a new row and add it to the
' table, while the other wraps an existing row. Calculate derives moisture content and dry density
' from the weighings and the test's cylinder data, and -999 is the default for numeric columns
' both ways.
Imports System.Math
Imports Utilities
Imports DBUtilities

Public Class ProctorTestValue
    Inherits PointObject

    Public _TestId As System.Guid
    Public _ValueId As System.Guid
    Public _ValueNo As Integer
    Public _MC As Single
    Public _DD As Single
    Public _WMCSam As Single
    Public _WMSam As Single
    Public _WDSam As Single
    Public _WTare As Single
    Public _Internal As Boolean

    Public Project As Project
    Public Point As Point
    Public Sample As Sample
    Public ProctorTest As ProctorTest

    Public Property TestId As System.Guid
        Get
            Return _TestId
        End Get
        Set(ByVal Value As System.Guid)
            _TestId = Value
        End Set
    End Property

    Public Property ValueId As System.Guid
        Get
            Return _ValueId
        End Get
        Set(ByVal Value As System.Guid)
            _ValueId = Value
        End Set
    End Property


    Public Property ValueNo As Integer
        Get
            Return _ValueNo
        End Get
        Set(ByVal Value As Integer)
            _ValueNo = Value
        End Set
    End Property
    Public Property MC As Single
        Get
            Return _MC
        End Get
        Set(ByVal Value As Single)
            _MC = Value
        End Set
    End Property
    Public Property DD As Single
        Get
            Return _DD
        End Get
        Set(ByVal Value As Single)
            _DD = Value
        End Set
    End Property
    Public Property WMCSam As Single
        Get
            Return _WMCSam
        End Get
        Set(ByVal Value As Single)
            _WMCSam = Value
        End Set
    End Property
    Public Property WMSam As Single
        Get
            Return _WMSam
        End Get
        Set(ByVal Value As Single)
            _WMSam = Value
        End Set
    End Property
    Public Property WDSam As Single
        Get
            Return _WDSam
        End Get
        Set(ByVal Value As Single)
            _WDSam = Value
        End Set
    End Property
    Public Property WTare As Single
        Get
            Return _WTare
        End Get
        Set(ByVal Value As Single)
            _WTare = Value
        End Set
    End Property
    Public Property Internal As Boolean
        Get
            Return _Internal
        End Get
        Set(ByVal Value As Boolean)
            _Internal = Value
        End Set
    End Property


    ''' <summary>
    ''' Wraps an existing row. Sample, Point and Project are reached through the test, so the test
    ''' must already have them set; otherwise the exception is shown in a message box and the object
    ''' is left partly built.
    ''' </summary>
    Public Sub New(ProctorTest As ProctorTest, DataRow As DataRow)

        Try
            Me.ProctorTest = ProctorTest
            Sample = Me.ProctorTest.Sample
            Point = Sample.Point
            Project = Point.Project
            Me.DataRow = DataRow
            load(Me.DataRow)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub

    Public Sub New(ProctorTest As ProctorTest)

        Try
            Me.ProctorTest = ProctorTest
            Sample = Me.ProctorTest.Sample
            Point = Sample.Point
            Project = Point.Project

            ' The new row comes from the point's table, and load runs on it so the fields start
            ' from the row's contents.
            Me.DataRow = Point.PointDataSet.ProctorTestValuesDataTab.NewRow

            load(Me.DataRow)

            ' Keys are assigned after load, because load would overwrite them with the blank row's
            ' values. UpdateRow then writes every field to the row before it is added to the
            ' table.
            Me.TestId = Me.ProctorTest.TestId
            Me.ValueId = System.Guid.NewGuid
            Me.UpdateRow()

            Point.PointDataSet.ProctorTestValuesDataTab.Rows.Add(Me.DataRow)

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub

    ''' <summary>
    ''' Copies every column of the other row into this one through dbMisc.CopyDataRow, then reloads
    ''' the fields. Without KeepKey this object takes on the source's TestId and ValueId.
    ''' </summary>
    Public Sub Copy(ProctorTestValue As ProctorTestValue, Optional OverwriteIfNull As Boolean = False, Optional KeepKey As Boolean = False)

        Try

            Dim TestId As System.Guid = Me.TestId
            Dim ValueId As System.Guid = Me.ValueId

            dbMisc.CopyDataRow(ProctorTestValue.DataRow, Me.DataRow, OverwriteIfNull)

            load(Me.DataRow)

            ' The keys saved before the copy are restored and only the key columns are rewritten.
            ' The copy therefore stays attached to this test instead of duplicating the source's
            ' key.
            If KeepKey Then
                Me.TestId = TestId
                Me.ValueId = ValueId
                Me.UpdateRowKeys()
            End If

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub

    ''' <summary>
    ''' Each column goes through nz with a default: Guid.Empty for keys, -999 for numbers and False
    ''' for Internal.
    ''' </summary>
    Public Sub load(DataRow As DataRow)

        Try
            TestId = nz(DataRow("TestId"), System.Guid.Empty)
            ValueId = nz(DataRow("ValueId"), System.Guid.Empty)
            ValueNo = nz(DataRow("ValueNo"), -999)
            MC = nz(DataRow("MC"), -999)
            DD = nz(DataRow("DD"), -999)
            WMCSam = nz(DataRow("WMCSam"), -999)
            WMSam = nz(DataRow("WMSam"), -999)
            WDSam = nz(DataRow("WDSam"), -999)
            WTare = nz(DataRow("WTare"), -999)
            Internal = nz(DataRow("Internal"), False)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub

    ''' <summary>
    ''' Only Me.ProctorTest is set here, so the Sample, Point and Project fields stay unset. The
    ''' weighings start at -999, while MC and DD are taken as passed.
    ''' </summary>
    Public Sub New(ProctorTest As ProctorTest, ValueNo As Integer, MC As Single, DD As Single, Internal As Boolean)

        Try

            Me.ProctorTest = ProctorTest

            DataRow = Me.ProctorTest.Sample.Point.PointDataSet.ProctorTestValuesDataTab.NewRow

            TestId = ProctorTest.TestId
            ValueId = System.Guid.NewGuid
            Me.ValueNo = ValueNo
            Me.MC = MC
            Me.DD = DD
            WMCSam = -999
            WMSam = -999
            WDSam = -999
            WTare = -999
            Me.Internal = Internal
            Me.UpdateRow()

            Me.ProctorTest.Sample.Point.PointDataSet.ProctorTestValuesDataTab.Rows.Add(DataRow)


        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub

    ''' <summary>
    ''' Writes only the two key columns, so Copy can restore keys without rewriting the other copied
    ''' columns.
    ''' </summary>
    Sub UpdateRowKeys()

        Try
            DataRow("TestId") = nulv(TestId, System.Guid.Empty)
            DataRow("ValueId") = nulv(ValueId, System.Guid.Empty)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub

    Sub UpdateRow()

        Try
            DataRow("TestId") = nulv(TestId, System.Guid.Empty)
            DataRow("ValueId") = nulv(ValueId, System.Guid.Empty)
            DataRow("ValueNo") = nulv(ValueNo, -999)
            DataRow("MC") = nulv(MC, -999)
            DataRow("DD") = nulv(DD, -999)
            DataRow("WMCSam") = nulv(WMCSam, -999)
            DataRow("WMSam") = nulv(WMSam, -999)
            DataRow("WDSam") = nulv(WDSam, -999)
            DataRow("WTare") = nulv(WTare, -999)
            DataRow("Internal") = Internal

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub

    ''' <summary>
    ''' Marks the row deleted in its table. Any list holding this object still holds it.
    ''' </summary>
    Sub Delete()

        Try

            DataRow.Delete()

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub

    Public Sub Calculate()

        Try

            ' Both masses must be positive, so the -999 defaults skip the whole calculation and
            ' nothing is written.
            If WMSam > 0 And WDSam > 0 Then

                ' Example: wet 120, dry 100, tare 20 gives (120 - 100) * 100 / (100 - 20) = 25.00.
                MC = Round(((WMSam - WDSam) * 100) / (WDSam - nz(WTare, 0, -999)), 2)

                ' Example: WMCSam 6000, cylinder mass 4000, volume 1000, MC 25 gives (6000 - 4000)
                ' / 1.25 / 1000 = 1.600. If these inputs fail the check, DD keeps its old value
                ' while MC is still updated.
                If ProctorTest.CylinderMass >= 0 And ProctorTest.CylinderVolume > 0 And WMCSam > 0 Then
                    DD = Round((WMCSam - ProctorTest.CylinderMass) / (1 + (MC / 100)) / ProctorTest.CylinderVolume, 3)
                End If

                UpdateRow()

            End If


        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub

    ''' <summary>
    ''' Returns a predicate for List.Find and similar calls, matching on ValueNo. If several values
    ''' share a number, Find returns the first one.
    ''' </summary>
    Public Shared Function FindByValueNo(ValueNo As Integer) As Predicate(Of ProctorTestValue)

        Return Function(ProctorTestValue2 As ProctorTestValue)
                   Return ValueNo = ProctorTestValue2.ValueNo
               End Function

    End Function

End Class
