' Holds one vibration test for a sample, mirroring a row of the point data set's vibration tests
' table in typed fields and writing them back to that row. The constructors attach the test to its
' sample, point and project, then Load reads the row, resolves the form by FormId and builds child
' test values from related rows. Calculate averages the child moisture contents and the four
' distances, then derives sample volume and dry density from the form's dimensions and stores
' everything through UpdateRow. Each method catches its own exceptions and shows them in a message
' box, so callers never see a failure.
Imports DBUtilities
Imports Utilities

Public Class VibrationTest
    Inherits PointObject

    ''' <summary>
    ''' Public backing fields for the properties below; Load fills them from the row and UpdateRow
    ''' copies them back, so a change here only reaches the row after UpdateRow.
    ''' </summary>
    Public _SampleId As Guid
    Public _TestId As Guid
    Public _SpecRef As String
    Public _FormId As Guid
    ''' <summary>
    ''' Numeric fields use -999 as the value Load falls back to; Calculate treats any negative value
    ''' as missing.
    ''' </summary>
    Public _P75Estim As Single
    Public _Distance1 As Single
    Public _Distance2 As Single
    Public _Distance3 As Single
    Public _Distance4 As Single
    Public _DistanceAverage As Single
    Public _VolumeSample As Single
    Public _WeightTotal As Single
    Public _MoistureContent As Single
    Public _DryDensity As Single
    Public _Description As String
    Public _TestLayerId As Guid
    Public _DataSourceId As Guid

    Public Property SampleId() As Guid
        Get
            Return _SampleId
        End Get
        Set(ByVal value As Guid)
            _SampleId = Value
        End Set
    End Property

    Public Property TestId() As Guid
        Get
            Return _TestId
        End Get
        Set(ByVal value As Guid)
            _TestId = Value
        End Set
    End Property

    Public Property SpecRef() As String
        Get
            Return _SpecRef
        End Get
        Set(ByVal value As String)
            _SpecRef = Value
        End Set
    End Property

    Public Property FormId() As Guid
        Get
            Return _FormId
        End Get
        Set(ByVal value As Guid)
            _FormId = Value
        End Set
    End Property

    Public Property P75Estim() As Single
        Get
            Return _P75Estim
        End Get
        Set(ByVal value As Single)
            _P75Estim = Value
        End Set
    End Property

    Public Property Distance1() As Single
        Get
            Return _Distance1
        End Get
        Set(ByVal value As Single)
            _Distance1 = Value
        End Set
    End Property

    Public Property Distance2() As Single
        Get
            Return _Distance2
        End Get
        Set(ByVal value As Single)
            _Distance2 = Value
        End Set
    End Property

    Public Property Distance3() As Single
        Get
            Return _Distance3
        End Get
        Set(ByVal value As Single)
            _Distance3 = Value
        End Set
    End Property

    Public Property Distance4() As Single
        Get
            Return _Distance4
        End Get
        Set(ByVal value As Single)
            _Distance4 = Value
        End Set
    End Property

    Public Property DistanceAverage() As Single
        Get
            Return _DistanceAverage
        End Get
        Set(ByVal value As Single)
            _DistanceAverage = Value
        End Set
    End Property

    Public Property VolumeSample() As Single
        Get
            Return _VolumeSample
        End Get
        Set(ByVal value As Single)
            _VolumeSample = Value
        End Set
    End Property

    Public Property WeightTotal() As Single
        Get
            Return _WeightTotal
        End Get
        Set(ByVal value As Single)
            _WeightTotal = Value
        End Set
    End Property

    Public Property MoistureContent() As Single
        Get
            Return _MoistureContent
        End Get
        Set(ByVal value As Single)
            _MoistureContent = Value
        End Set
    End Property

    Public Property DryDensity() As Single
        Get
            Return _DryDensity
        End Get
        Set(ByVal value As Single)
            _DryDensity = Value
        End Set
    End Property

    Public Property Description() As String
        Get
            Return _Description
        End Get
        Set(ByVal value As String)
            _Description = Value
        End Set
    End Property

    Public Property TestLayerId() As Guid
        Get
            Return _TestLayerId
        End Get
        Set(ByVal value As Guid)
            _TestLayerId = Value
        End Set
    End Property

    Public Property DataSourceId() As Guid
        Get
            Return _DataSourceId
        End Get
        Set(ByVal value As Guid)
            _DataSourceId = Value
        End Set
    End Property

    Public Project As Project
    Public Point As Point
    Public Sample As Sample
    Public VibrationForm As VibrationForm
    ''' <summary>
    ''' Filled by Load from the child rows of this test's row.
    ''' </summary>
    Public VibrationTestValues As New List(Of VibrationTestValue)

    Sub New()
    End Sub

    ''' <summary>
    ''' Wraps an existing row; Sample, Point and Project must be set before Load, because Load reads
    ''' Project and Point.
    ''' </summary>
    Sub New(Sample As Sample, DataRow As DataRow)
        Try
            Me.Sample = Sample
            Me.Point = Sample.Point
            Me.Project = Point.Project
            Me.DataRow = DataRow
            Load(Me.DataRow)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub

    ''' <summary>
    ''' Creates a new test with its own row: Load fills defaults from the fresh row, the sample key
    ''' and a new TestId are set, UpdateRow writes them, and only then is the row added to the
    ''' table.
    ''' </summary>
    Sub New(Sample As Sample)
        Try
            Me.Sample = Sample
            Me.Point = Sample.Point
            Me.Project = Point.Project
            DataRow = Point.PointDataSet.VibrationTestsDataTab.NewRow
            Load(DataRow)
            Me.SampleId = Me.Sample.SampleId
            Me.TestId = Guid.NewGuid
            UpdateRow()
            Point.PointDataSet.VibrationTestsDataTab.Rows.Add(DataRow)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' With KeepKey, this object's SampleId and TestId survive the copy, so it keeps its own
    ''' identity and parent while taking the other test's values.
    ''' </summary>
    Sub Copy(VibrationTest As VibrationTest, Optional OverwriteIfNull As Boolean = False, Optional KeepKey As Boolean = False)
        'Copies values from another VibrationTest
        Try
            Dim SaveSampleId As Guid = Me.SampleId
            Dim SaveTestId As Guid = Me.TestId
            ' OverwriteIfNull is passed straight to dbMisc.CopyDataRow.
            dbMisc.CopyDataRow(VibrationTest.DataRow, Me.DataRow, OverwriteIfNull)
            ' Reloads so the fields match the row the copy just changed.
            Load(Me.DataRow)
            If KeepKey Then
                Me.SampleId = SaveSampleId
                Me.TestId = SaveTestId
                ' Only the key columns are written back, because CopyDataRow put the source test's
                ' keys into the row.
                UpdateRowKeys()
            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Changes the data source in both the field and the row in one step, without a full UpdateRow.
    ''' </summary>
    Sub SetDataSource(ByVal DataSourceId As Guid)
        'Points to new DataSource
        Try
            Me.DataSourceId = DataSourceId
            DataRow("DataSourceId") = DataSourceId
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub

    ''' <summary>
    ''' Fills every field from the row, passing Guid.Empty, an empty string or -999 to nz as the
    ''' fallback, then resolves the form and the child values.
    ''' </summary>
    Private Sub Load(DataRow As DataRow)
        Dim CodeDesc As String = ""
        Try
            Me.SampleId = Strings.nz(DataRow("SampleId"), Guid.Empty)
            Me.TestId = Strings.nz(DataRow("TestId"), Guid.Empty)
            Me.SpecRef = Strings.nz(DataRow("SpecRef"), "")
            Me.FormId = Strings.nz(DataRow("FormId"), Guid.Empty)
            Me.P75Estim = Strings.nz(DataRow("P75Estim"), -999)
            Me.Distance1 = Strings.nz(DataRow("Distance1"), -999)
            Me.Distance2 = Strings.nz(DataRow("Distance2"), -999)
            Me.Distance3 = Strings.nz(DataRow("Distance3"), -999)
            Me.Distance4 = Strings.nz(DataRow("Distance4"), -999)
            Me.DistanceAverage = Strings.nz(DataRow("DistanceAverage"), -999)
            Me.VolumeSample = Strings.nz(DataRow("VolumeSample"), -999)
            Me.WeightTotal = Strings.nz(DataRow("WeightTotal"), -999)
            Me.MoistureContent = Strings.nz(DataRow("MoistureContent"), -999)
            Me.DryDensity = Strings.nz(DataRow("DryDensity"), -999)
            Me.Description = Strings.nz(DataRow("Description"), "")
            Me.TestLayerId = Strings.nz(DataRow("TestLayerId"), Guid.Empty)
            Me.DataSourceId = Strings.nz(DataRow("DataSourceId"), Guid.Empty)

            ' The project list's forms are searched before the project's own forms; if neither
            ' list exists the form is left as Nothing, and Calculate then stops.
            If Not IsNothing(Project.ProjectList) AndAlso Not IsNothing(Project.ProjectList.VibrationForms) Then
                Me.VibrationForm = Project.ProjectList.VibrationForms.Find(VibrationForm.FindByFormId(Me.FormId))
            ElseIf Not IsNothing(Project.VibrationForms) Then
                Me.VibrationForm = Project.VibrationForms.Find(VibrationForm.FindByFormId(Me.FormId))
            Else
                Me.VibrationForm = Nothing
            End If

            ' Child rows are read through the relation named VibrationTestVibrationTestValues, and
            ' each child gets this test as its parent.
            If Not IsNothing(Point.pointDataSet.VibrationTestValuesDataTab) Then
                For Each DataRow2 As DataRow In DataRow.GetChildRows("VibrationTestVibrationTestValues")
                    Me.VibrationTestValues.Add(New VibrationTestValue(Me, DataRow2))
                Next
            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Writes every field back to the row, passing the same fallbacks as Load to nulv.
    ''' </summary>
    Sub UpdateRow()

        Dim CodeDesc As String = ""
        Try
            Me.DataRow("SampleId") = Strings.nulv(Me.SampleId, Guid.Empty)
            Me.DataRow("TestId") = Strings.nulv(Me.TestId, Guid.Empty)
            Me.DataRow("SpecRef") = Strings.nulv(Me.SpecRef, "")
            Me.DataRow("FormId") = Strings.nulv(Me.FormId, Guid.Empty)
            Me.DataRow("P75Estim") = Strings.nulv(Me.P75Estim, -999)
            Me.DataRow("Distance1") = Strings.nulv(Me.Distance1, -999)
            Me.DataRow("Distance2") = Strings.nulv(Me.Distance2, -999)
            Me.DataRow("Distance3") = Strings.nulv(Me.Distance3, -999)
            Me.DataRow("Distance4") = Strings.nulv(Me.Distance4, -999)
            Me.DataRow("DistanceAverage") = Strings.nulv(Me.DistanceAverage, -999)
            Me.DataRow("VolumeSample") = Strings.nulv(Me.VolumeSample, -999)
            Me.DataRow("WeightTotal") = Strings.nulv(Me.WeightTotal, -999)
            Me.DataRow("MoistureContent") = Strings.nulv(Me.MoistureContent, -999)
            Me.DataRow("DryDensity") = Strings.nulv(Me.DryDensity, -999)
            Me.DataRow("Description") = Strings.nulv(Me.Description, "")
            Me.DataRow("TestLayerId") = Strings.nulv(Me.TestLayerId, Guid.Empty)
            Me.DataRow("DataSourceId") = Strings.nulv(Me.DataSourceId, Guid.Empty)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub

    ''' <summary>
    ''' Writes only SampleId and TestId, for Copy when it keeps the keys.
    ''' </summary>
    Sub UpdateRowKeys()

        Try
            Me.DataRow("SampleId") = Strings.nulv(Me.SampleId, Guid.Empty)
            Me.DataRow("TestId") = Strings.nulv(Me.TestId, Guid.Empty)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub

    ''' <summary>
    ''' Recomputes moisture, average distance, sample volume and dry density, then saves them to the
    ''' row.
    ''' </summary>
    Sub Calculate()
        Try
            Dim n As Integer = 0
            Dim sum As Single = 0
            Dim sum2 As Single = 0
            ' Without a form nothing is computed or saved.
            If IsNothing(Me.VibrationForm) Then MsgBox("No form selected") : Exit Sub
            ' The form recalculates itself first when its form volume is not positive or its plate
            ' volume is not zero, so the volumes used below are the form's current ones.
            If Me.VibrationForm.VolumeForm <= 0 OrElse Me.VibrationForm.VolumePlate <> 0 Then Me.VibrationForm.Calculate()
            ' Values run in ValueNo order, and each is calculated before its moisture content is
            ' read.
            For Each VibrationTestValue As VibrationTestValue In Me.VibrationTestValues.OrderBy(Function(vtv) vtv.ValueNo)
                VibrationTestValue.Calculate()
                If VibrationTestValue.MoistureContent >= 0 Then
                    n = n + 1
                    sum = sum + VibrationTestValue.MoistureContent
                End If
            Next
            ' MoistureContent is the mean of the non-negative child moistures, rounded to 2
            ' places; with none it keeps its old value.
            If n > 0 Then MoistureContent = Math.Round(sum / n, 2)

            ' Distances 10, 12, -999 and 14 give n = 3, sum 36 and an average of 12; if all four
            ' are negative the old average stays.
            n = 0
            If Distance1 >= 0 Then
                n = n + 1
                sum2 = sum2 + Distance1
            End If
            If Distance2 >= 0 Then
                n = n + 1
                sum2 = sum2 + Distance2
            End If
            If Distance3 >= 0 Then
                n = n + 1
                sum2 = sum2 + Distance3
            End If
            If Distance4 >= 0 Then
                n = n + 1
                sum2 = sum2 + Distance4
            End If
            If n > 0 Then DistanceAverage = Math.Round(sum2 / n, 2)

            ' The volume of the cylinder with the average distance as its height and the form's
            ' diameter, divided by 1000 and rounded to 2 places, is taken from the form volume
            ' less the plate volume. For a diameter of 150 and an average of 12, pi * 12 * 75^2 /
            ' 1000 rounds to 212.06.
            VolumeSample = Me.VibrationForm.VolumeForm - Me.VibrationForm.VolumePlate - Math.Round(Math.PI * DistanceAverage * ((Me.VibrationForm.DiameterForm / 2) ^ 2) / 1000.0, 2)

            ' Net weight over moisture-corrected volume: total 5000, form and plate 1000, moisture
            ' 5 and volume 2000 give 4000 / (1.05 * 2000) = 1.90.
            DryDensity = Math.Round((WeightTotal - Me.VibrationForm.WeightFormPlate) / ((1 + MoistureContent / 100) * VolumeSample), 2)

            ' Without this the computed values stay in the fields and never reach the row.
            UpdateRow()
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    Public Function Depth() As Single
        'Returns the sample depth
        Return Sample.Depth
    End Function

    ''' <summary>
    ''' Depth1 and Depth2 return the same value as Depth.
    ''' </summary>
    Public Function Depth1() As Single
        'Returns the sample depth
        Return Sample.Depth
    End Function

    Public Function Depth2() As Single
        'Returns the sample depth
        Return Sample.Depth
    End Function

    ''' <summary>
    ''' Builds a predicate for List.Find that matches a test by TestId, in the same way Load finds a
    ''' form with VibrationForm.FindByFormId.
    ''' </summary>
    Shared Function FindByTestId(TestId As Guid) As Predicate(Of VibrationTest)
        Return Function(VibrationTest2 As VibrationTest) TestId = VibrationTest2.TestId
    End Function

End Class
