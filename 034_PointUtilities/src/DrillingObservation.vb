' Wraps one row of the point data set's drilling observations table as typed properties describing
' a drilling measurement at one depth of a Point. Load moves column values into the properties,
' and UpdateRow and UpdateRowKeys move them back, so property edits reach the row only through
' those calls. One constructor wraps an existing row and the other creates and adds a new one
' keyed by the point and a fresh TestId. Copy, SetDataSource and Delete act on the same shared
' DataRow. The constructors and instance methods show any exception in a message box instead of
' throwing it.
Imports Utilities
Imports DBUtilities

Public Class DrillingObservation
    Inherits PointObject
    ''' <summary>
    ''' The fields are public alongside their properties, so setting either one leaves the DataRow
    ''' unchanged until UpdateRow or SetDataSource writes it.
    ''' </summary>
    Public _PointId As Guid
    Public _TestId As Guid
    Public _Depth As Single
    Public _AlterationIndex As Double
    Public _PenetrationRate As Double
    Public _PenetrationResistance As Double
    Public _FlowDifference As Double
    Public _BitForce As Double
    Public _Torque As Double
    Public _RotateSpeed As Double
    Public _FlowIn As Double
    Public _FlowOut As Double
    Public _WaterPressure As Double
    Public _Description As String
    Public _LayerId As Guid
    Public _DataSourceId As Guid
    ''' <summary>
    ''' Set only by the constructors. Project is taken from the Point passed in.
    ''' </summary>
    Public Project As Project
    Public Point As Point

    Public Property PointId As Guid
        Get
            Return _PointId
        End Get
        Set(value As Guid)
            _PointId = value
        End Set
    End Property
    Public Property TestId As Guid
        Get
            Return _TestId
        End Get
        Set(value As Guid)
            _TestId = value
        End Set
    End Property
    Public Property Depth As Single
        Get
            Return _Depth
        End Get
        Set(value As Single)
            _Depth = value
        End Set
    End Property
    Public Property AlterationIndex As Double
        Get
            Return _AlterationIndex
        End Get
        Set(value As Double)
            _AlterationIndex = value
        End Set
    End Property
    Public Property PenetrationRate As Double
        Get
            Return _PenetrationRate
        End Get
        Set(value As Double)
            _PenetrationRate = value
        End Set
    End Property
    Public Property PenetrationResistance As Double
        Get
            Return _PenetrationResistance
        End Get
        Set(value As Double)
            _PenetrationResistance = value
        End Set
    End Property
    Public Property FlowDifference As Double
        Get
            Return _FlowDifference
        End Get
        Set(value As Double)
            _FlowDifference = value
        End Set
    End Property
    Public Property BitForce As Double
        Get
            Return _BitForce
        End Get
        Set(value As Double)
            _BitForce = value
        End Set
    End Property
    Public Property Torque As Double
        Get
            Return _Torque
        End Get
        Set(value As Double)
            _Torque = value
        End Set
    End Property
    Public Property RotateSpeed As Double
        Get
            Return _RotateSpeed
        End Get
        Set(value As Double)
            _RotateSpeed = value
        End Set
    End Property
    Public Property FlowIn As Double
        Get
            Return _FlowIn
        End Get
        Set(value As Double)
            _FlowIn = value
        End Set
    End Property
    Public Property FlowOut As Double
        Get
            Return _FlowOut
        End Get
        Set(value As Double)
            _FlowOut = value
        End Set
    End Property
    Public Property WaterPressure As Double
        Get
            Return _WaterPressure
        End Get
        Set(value As Double)
            _WaterPressure = value
        End Set
    End Property
    Public Property Description As String
        Get
            Return _Description
        End Get
        Set(value As String)
            _Description = value
        End Set
    End Property
    Public Property LayerId As Guid
        Get
            Return _LayerId
        End Get
        Set(value As Guid)
            _LayerId = value
        End Set
    End Property
    Public Property DataSourceId As Guid
        Get
            Return _DataSourceId
        End Get
        Set(value As Guid)
            _DataSourceId = value
        End Set
    End Property

    ''' <summary>
    ''' Wraps a row that is already in the table and loads its columns into the properties straight
    ''' away.
    ''' </summary>
    Public Sub New(ByVal Point As Point, DataRow As DataRow)
        Try

            Me.Point = Point
            Me.Project = Me.Point.Project

            Me.DataRow = DataRow
            Call Load(Me.DataRow)

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Creates a row for the given point. It loads the row, sets its keys, writes it back, and only
    ''' then adds it to the table.
    ''' </summary>
    Public Sub New(Point As Point)
        Try

            Me.Point = Point
            Me.Project = Me.Point.Project

            ' Loading the blank row gives every property its fallback or the column's current
            ' value before the keys are assigned.
            DataRow = Me.Point.PointDataSet.DrillingObservationsDataTab.NewRow
            Call Load(DataRow)
            ' PointId links the observation to its point, and TestId is a new Guid, so each
            ' observation created here gets a distinct key.
            PointId = Point.PointId
            TestId = System.Guid.NewGuid
            Call UpdateRow()
            Me.Point.PointDataSet.DrillingObservationsDataTab.Rows.Add(DataRow)

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Copies the source's DataRow into this one's through dbMisc.CopyDataRow, passing
    ''' OverwriteIfNull unchanged, then reloads the properties from the result.
    ''' </summary>
    Public Sub Copy(DrillingObservation As DrillingObservation, Optional OverwriteIfNull As Boolean = False, Optional KeepKey As Boolean = False)
        Try
            ' The keys are saved before the copy because CopyDataRow overwrites the key columns
            ' together with the data columns.
            Dim SavePointId As Guid = PointId
            Dim SaveTestId As Guid = TestId

            dbMisc.CopyDataRow(DrillingObservation.DataRow, DataRow, OverwriteIfNull)
            Call Load(DataRow)

            ' Puts the saved keys back into the properties and then the row. Without this step,
            ' the target would carry the source's PointId and TestId.
            If KeepKey Then
                PointId = SavePointId
                TestId = SaveTestId
                Call UpdateRowKeys()
            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Updates only the DataSourceId column, so other property edits that have not been written
    ''' back stay out of the row.
    ''' </summary>
    Public Sub SetDataSource(DataSourceId As Guid)
        Try
            Me.DataSourceId = DataSourceId
            DataRow.Item("DataSourceId") = DataSourceId
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Only the DataRow is deleted. The properties keep their values, so the object should not be
    ''' written back afterwards.
    ''' </summary>
    Public Sub Delete()
        Try
            DataRow.Delete()
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Every numeric column, Depth included, falls back to -999, whereas DPTData falls Depth back
    ''' to 0. The Guid columns fall back to Guid.Empty and Description to "".
    ''' </summary>
    Public Sub Load(DataRow As DataRow)
        Try

            PointId = nz(DataRow.Item("PointId"), System.Guid.Empty)
            TestId = nz(DataRow.Item("TestId"), System.Guid.Empty)
            Depth = nz(DataRow.Item("Depth"), -999)
            AlterationIndex = nz(DataRow.Item("AlterationIndex"), -999)
            PenetrationRate = nz(DataRow.Item("PenetrationRate"), -999)
            PenetrationResistance = nz(DataRow.Item("PenetrationResistance"), -999)
            FlowDifference = nz(DataRow.Item("FlowDifference"), -999)
            BitForce = nz(DataRow.Item("BitForce"), -999)
            Torque = nz(DataRow.Item("Torque"), -999)
            RotateSpeed = nz(DataRow.Item("RotateSpeed"), -999)
            FlowIn = nz(DataRow.Item("FlowIn"), -999)
            FlowOut = nz(DataRow.Item("FlowOut"), -999)
            WaterPressure = nz(DataRow.Item("WaterPressure"), -999)
            Description = nz(DataRow.Item("Description"), "")
            LayerId = nz(DataRow.Item("LayerId"), System.Guid.Empty)
            DataSourceId = nz(DataRow.Item("DataSourceId"), System.Guid.Empty)

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Writes only the two key columns, which lets Copy restore keys without touching the data
    ''' columns it just copied.
    ''' </summary>
    Public Sub UpdateRowKeys()
        Try
            DataRow.Item("PointId") = nulv(PointId, System.Guid.Empty)
            DataRow.Item("TestId") = nulv(TestId, System.Guid.Empty)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Writes every column through nulv with the same fallback Load uses for it, so a value read as
    ''' -999 or Guid.Empty is written back with that same fallback.
    ''' </summary>
    Public Sub UpdateRow()
        Try
            DataRow.Item("PointId") = nulv(PointId, System.Guid.Empty)
            DataRow.Item("TestId") = nulv(TestId, System.Guid.Empty)
            DataRow.Item("Depth") = nulv(Depth, -999)
            DataRow.Item("AlterationIndex") = nulv(AlterationIndex, -999)
            DataRow.Item("PenetrationRate") = nulv(PenetrationRate, -999)
            DataRow.Item("PenetrationResistance") = nulv(PenetrationResistance, -999)
            DataRow.Item("FlowDifference") = nulv(FlowDifference, -999)
            DataRow.Item("BitForce") = nulv(BitForce, -999)
            DataRow.Item("Torque") = nulv(Torque, -999)
            DataRow.Item("RotateSpeed") = nulv(RotateSpeed, -999)
            DataRow.Item("FlowIn") = nulv(FlowIn, -999)
            DataRow.Item("FlowOut") = nulv(FlowOut, -999)
            DataRow.Item("WaterPressure") = nulv(WaterPressure, -999)
            DataRow.Item("Description") = nulv(Description, "")
            DataRow.Item("LayerId") = nulv(LayerId, System.Guid.Empty)
            DataRow.Item("DataSourceId") = nulv(DataSourceId, System.Guid.Empty)

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Returns a predicate for List.Find or FindAll that matches observations whose depth is within
    ''' 0.0001 of the given depth. For example, 12.0 matches 12.00005 (a difference of 0.00005) but
    ''' not 12.0002 (a difference of 0.0002).
    ''' </summary>
    Public Shared Function FindByDepth(Depth As Single) As Predicate(Of DrillingObservation)
        Return Function(DrillingObservation2 As PointUtilities.DrillingObservation)
                   Return Math.Abs(DrillingObservation2.Depth - Depth) < 0.0001
               End Function
    End Function

End Class
