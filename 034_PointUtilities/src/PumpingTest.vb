' Wraps one row of the point data set's pumping-test table as a typed object, so callers read and
' edit plain properties instead of row columns. Load copies every column into the fields,
' substituting fixed fallbacks through nz, and UpdateRow writes the fields back through nulv with
' the same fallbacks. The Intake-based constructors link the test to its intake, point and
' project. They either wrap an existing row or create, fill and add a new one. Every method
' catches its own exceptions and shows them in a message box instead of rethrowing, so callers
' never see a failure.
Imports System.Data.SqlClient
Imports DBUtilities
Imports Utilities.Strings

Public Class PumpingTest
    Inherits PointObject
    ''' <summary>
    ''' Backing fields are public alongside their properties, and the setters only assign, so
    ''' changing either one alters the in-memory value and leaves DataRow untouched until UpdateRow
    ''' runs.
    ''' </summary>
    Public _IntakeId As Guid
    Public Property IntakeId As Guid
        Get
            Return _IntakeId
        End Get
        Set(value As Guid)
            _IntakeId = value
        End Set
    End Property
    Public _TestId As Guid
    Public Property TestId As Guid
        Get
            Return _TestId
        End Get
        Set(value As Guid)
            _TestId = value
        End Set
    End Property
    Public _Startdate As Date
    Public Property Startdate As Date
        Get
            Return _Startdate
        End Get
        Set(value As Date)
            _Startdate = value
        End Set
    End Property
    Public _Duration As Single
    Public Property Duration As Single
        Get
            Return _Duration
        End Get
        Set(value As Single)
            _Duration = value
        End Set
    End Property
    Public _NaturalDepth As Single
    Public Property NaturalDepth As Single
        Get
            Return _NaturalDepth
        End Get
        Set(value As Single)
            _NaturalDepth = value
        End Set
    End Property
    Public _DrawDown As Single
    Public Property DrawDown As Single
        Get
            Return _DrawDown
        End Get
        Set(value As Single)
            _DrawDown = value
        End Set
    End Property
    Public _SValue As Double
    Public Property SValue As Double
        Get
            Return _SValue
        End Get
        Set(value As Double)
            _SValue = value
        End Set
    End Property
    Public _TValue As Double
    Public Property TValue As Double
        Get
            Return _TValue
        End Get
        Set(value As Double)
            _TValue = value
        End Set
    End Property
    Public _LFactor As Double
    Public Property LFactor As Double
        Get
            Return _LFactor
        End Get
        Set(value As Double)
            _LFactor = value
        End Set
    End Property
    Public _Efficiency As Single
    Public Property Efficiency As Single
        Get
            Return _Efficiency
        End Get
        Set(value As Single)
            _Efficiency = value
        End Set
    End Property
    Public _SpCapacity As Double
    Public Property SpCapacity As Double
        Get
            Return _SpCapacity
        End Get
        Set(value As Double)
            _SpCapacity = value
        End Set
    End Property
    Public _SFlow As Double
    Public Property SFlow As Double
        Get
            Return _SFlow
        End Get
        Set(value As Double)
            _SFlow = value
        End Set
    End Property
    Public _RFlow As Double
    Public Property RFlow As Double
        Get
            Return _RFlow
        End Get
        Set(value As Double)
            _RFlow = value
        End Set
    End Property
    Public _PumpType As String
    Public Property PumpType As String
        Get
            Return _PumpType
        End Get
        Set(value As String)
            _PumpType = value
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
    Public _DataSourceId As Guid
    Public Property DataSourceId As Guid
        Get
            Return _DataSourceId
        End Get
        Set(value As Guid)
            _DataSourceId = value
        End Set
    End Property
    ''' <summary>
    ''' Point is taken from Intake.Point and Project from Point.Project by both Intake-based
    ''' constructors; the parameterless constructor leaves all three Nothing.
    ''' </summary>
    Public Project As Project
    Public Point As Point
    Public Intake As Intake

    ''' <summary>
    ''' Leaves DataRow and the navigation fields unset; Load, UpdateRow, Copy and Delete then fail
    ''' inside their Try blocks and only show a message box until a caller assigns DataRow.
    ''' </summary>
    Public Sub New()
    End Sub

    ''' <summary>
    ''' Wraps a row already in the table; nothing is added to the table and no keys are generated.
    ''' </summary>
    Public Sub New(Intake As Intake, DataRow As DataRow)
        Try
            Me.Intake = Intake
            Me.Point = Intake.Point
            Me.Project = Me.Point.Project
            Me.DataRow = DataRow
            Load(Me.DataRow)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Creates a brand-new test under the intake, and the steps must stay in this order: new row,
    ''' Load, set keys, UpdateRow, then add to the table.
    ''' </summary>
    Public Sub New(Intake As Intake)
        Try
            Me.Intake = Intake
            Me.Point = Intake.Point
            Me.Project = Me.Point.Project
            DataRow = Me.Point.PointDataSet.PumpingTestsDataTab.NewRow
            ' Loading the fresh row gives every property a value through the same fallbacks used
            ' for stored rows, before the keys are overwritten.
            Load(DataRow)
            IntakeId = Me.Intake.IntakeId
            TestId = Guid.NewGuid
            ' UpdateRow runs before Rows.Add, so the row enters the table already carrying the
            ' intake link, the new TestId and all other columns.
            UpdateRow()
            Me.Point.PointDataSet.PumpingTestsDataTab.Rows.Add(DataRow)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Copies the other test's row column data into this row through dbMisc.CopyDataRow, passing
    ''' OverwriteIfNull through unchanged. It then reloads the properties from the result. Without
    ''' KeepKey, whatever key values the copy brought over stay in place.
    ''' </summary>
    Public Sub Copy(PumpingTest As PumpingTest, Optional OverwriteIfNull As Boolean = False, Optional KeepKey As Boolean = False)
        Try
            Dim svIntakeId = IntakeId
            Dim svTestId = TestId
            dbMisc.CopyDataRow(PumpingTest.DataRow, DataRow, OverwriteIfNull)
            Load(DataRow)
            ' The keys were saved before the copy, so KeepKey restores this test's own IntakeId
            ' and TestId and rewrites only those two columns.
            If KeepKey Then
                IntakeId = svIntakeId
                TestId = svTestId
                UpdateRowKeys()
            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Unlike the property setter, this updates the row column immediately as well as the field.
    ''' </summary>
    Public Sub SetDataSource(DataSourceId As Guid)
        Try
            Me.DataSourceId = DataSourceId
            DataRow("DataSourceId") = DataSourceId
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' The fallbacks here (-999 for numbers, 1/1/1900 for the start date, Guid.Empty for ids, ""
    ''' for text) must match those in UpdateRow, so a round trip of Load then UpdateRow writes back
    ''' the same values.
    ''' </summary>
    Public Sub Load(DataRow As DataRow)
        Try
            IntakeId = nz(DataRow("IntakeId"), Guid.Empty)
            TestId = nz(DataRow("TestId"), Guid.Empty)
            Startdate = nz(DataRow("Startdate"), #1/1/1900#)
            Duration = nz(DataRow("Duration"), -999)
            NaturalDepth = nz(DataRow("NaturalDepth"), -999)
            DrawDown = nz(DataRow("DrawDown"), -999)
            SValue = nz(DataRow("SValue"), -999)
            TValue = nz(DataRow("TValue"), -999)
            LFactor = nz(DataRow("LFactor"), -999)
            Efficiency = nz(DataRow("Efficiency"), -999)
            SpCapacity = nz(DataRow("SpCapacity"), -999)
            SFlow = nz(DataRow("SFlow"), -999)
            RFlow = nz(DataRow("RFlow"), -999)
            PumpType = nz(DataRow("PumpType"), "")
            Description = nz(DataRow("Description"), "")
            DataSourceId = nz(DataRow("DataSourceId"), Guid.Empty)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Writes only the two key columns; Copy uses it so that KeepKey does not overwrite the freshly
    ''' copied data columns.
    ''' </summary>
    Public Sub UpdateRowKeys()
        Try
            DataRow("IntakeId") = nulv(IntakeId, Guid.Empty)
            DataRow("TestId") = nulv(TestId, Guid.Empty)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Pushes every property into its column, so any edits made through the setters reach the data
    ''' set only after this call.
    ''' </summary>
    Public Sub UpdateRow()
        Try
            DataRow("IntakeId") = nulv(IntakeId, Guid.Empty)
            DataRow("TestId") = nulv(TestId, Guid.Empty)
            DataRow("Startdate") = nulv(Startdate, #1/1/1900#)
            DataRow("Duration") = nulv(Duration, -999)
            DataRow("NaturalDepth") = nulv(NaturalDepth, -999)
            DataRow("DrawDown") = nulv(DrawDown, -999)
            DataRow("SValue") = nulv(SValue, -999)
            DataRow("TValue") = nulv(TValue, -999)
            DataRow("LFactor") = nulv(LFactor, -999)
            DataRow("Efficiency") = nulv(Efficiency, -999)
            DataRow("SpCapacity") = nulv(SpCapacity, -999)
            DataRow("SFlow") = nulv(SFlow, -999)
            DataRow("RFlow") = nulv(RFlow, -999)
            DataRow("PumpType") = nulv(PumpType, "")
            DataRow("Description") = nulv(Description, "")
            DataRow("DataSourceId") = nulv(DataSourceId, Guid.Empty)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Standard DataRow.Delete: a row never accepted into the table is removed at once, otherwise
    ''' it is marked Deleted until changes are accepted.
    ''' </summary>
    Public Sub Delete()
        Try
            DataRow.Delete()
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Returns a predicate for List.Find or FindAll; Date equality is exact, so a start date that
    ''' differs only in its time part does not match.
    ''' </summary>
    Public Shared Function FindByStartdate(Startdate As Date) As Predicate(Of PumpingTest)
        Return Function(PumpingTest2) PumpingTest2.Startdate = Startdate
    End Function

End Class
