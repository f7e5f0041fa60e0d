' Holds one consolidation test row for a sample as typed fields and keeps those fields in step
' with a DataRow of the point's ConsolidationTestsDataTab. Load copies every column into the
' fields and builds the child curve-value objects. UpdateRow copies the fields back, so edits made
' through the properties reach the row only after UpdateRow runs. The constructors take the
' Sample, Point and Project links from the sample before Load runs, because Load reads Point's
' dataset. Copy, SetDataSource and Delete act on that same row, and FindByDistance builds a
' predicate for searching lists of tests by distance.
Imports System.Data.SqlClient

Partial Public Class ConsolidationTest
    Inherits PointObject

    ''' <summary>
    ''' Backing fields are public, so code can change them without going through the properties.
    ''' Either way, the DataRow changes only when UpdateRow or UpdateRowKeys runs.
    ''' </summary>
    Public _SampleId As Guid
    Public _TestId As Guid
    Public _Distance As Single
    Public _Laboratory As String
    Public _Description As String
    Public _Oedometer As String
    ''' <summary>
    ''' Load and UpdateRow pass -999 as the fallback for every one of these Single values, so -999
    ''' is the marker these fields and their columns share.
    ''' </summary>
    Public _di As Single
    Public _hi As Single
    Public _wi As Single
    Public _uwi As Single
    Public _uwdi As Single
    Public _ei As Single
    Public _ni As Single
    Public _sri As Single
    Public _dsi As Single
    Public _Cp As Single
    Public _Cs As Single
    Public _C As Single
    Public _pg As Single
    Public _smv As Single
    Public _pgsmv As Single
    Public _Cmp As Single
    Public _Cms As Single
    Public _Cm As Single
    Public _Cc As Single
    Public _Apr As Single
    Public _Ase As Single
    Public _A As Single
    Public _Cpr As Single
    Public _Csr As Single
    Public _Cre As Single
    Public _Csw As Single
    Public _Cr As Single
    Public _cv As Single
    Public _mv As Single
    Public _Eoed As Single
    ''' <summary>
    ''' TestLayerId and DataSourceId are written back like the other columns, and DataSourceId can
    ''' also be set alone through SetDataSource.
    ''' </summary>
    Public _TestLayerId As Guid
    Public _DataSourceId As Guid

    Public Property SampleId As Guid
        Get
            Return _SampleId
        End Get
        Set(value As Guid)
            _SampleId = value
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

    Public Property Distance As Single
        Get
            Return _Distance
        End Get
        Set(value As Single)
            _Distance = value
        End Set
    End Property

    Public Property Laboratory As String
        Get
            Return _Laboratory
        End Get
        Set(value As String)
            _Laboratory = value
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

    Public Property Oedometer As String
        Get
            Return _Oedometer
        End Get
        Set(value As String)
            _Oedometer = value
        End Set
    End Property

    Public Property di As Single
        Get
            Return _di
        End Get
        Set(value As Single)
            _di = value
        End Set
    End Property

    Public Property hi As Single
        Get
            Return _hi
        End Get
        Set(value As Single)
            _hi = value
        End Set
    End Property

    Public Property wi As Single
        Get
            Return _wi
        End Get
        Set(value As Single)
            _wi = value
        End Set
    End Property

    Public Property uwi As Single
        Get
            Return _uwi
        End Get
        Set(value As Single)
            _uwi = value
        End Set
    End Property

    Public Property uwdi As Single
        Get
            Return _uwdi
        End Get
        Set(value As Single)
            _uwdi = value
        End Set
    End Property

    Public Property ei As Single
        Get
            Return _ei
        End Get
        Set(value As Single)
            _ei = value
        End Set
    End Property

    Public Property ni As Single
        Get
            Return _ni
        End Get
        Set(value As Single)
            _ni = value
        End Set
    End Property

    Public Property sri As Single
        Get
            Return _sri
        End Get
        Set(value As Single)
            _sri = value
        End Set
    End Property

    Public Property dsi As Single
        Get
            Return _dsi
        End Get
        Set(value As Single)
            _dsi = value
        End Set
    End Property

    Public Property Cp As Single
        Get
            Return _Cp
        End Get
        Set(value As Single)
            _Cp = value
        End Set
    End Property

    Public Property Cs As Single
        Get
            Return _Cs
        End Get
        Set(value As Single)
            _Cs = value
        End Set
    End Property

    Public Property C As Single
        Get
            Return _C
        End Get
        Set(value As Single)
            _C = value
        End Set
    End Property

    Public Property pg As Single
        Get
            Return _pg
        End Get
        Set(value As Single)
            _pg = value
        End Set
    End Property

    Public Property smv As Single
        Get
            Return _smv
        End Get
        Set(value As Single)
            _smv = value
        End Set
    End Property

    Public Property pgsmv As Single
        Get
            Return _pgsmv
        End Get
        Set(value As Single)
            _pgsmv = value
        End Set
    End Property

    Public Property Cmp As Single
        Get
            Return _Cmp
        End Get
        Set(value As Single)
            _Cmp = value
        End Set
    End Property

    Public Property Cms As Single
        Get
            Return _Cms
        End Get
        Set(value As Single)
            _Cms = value
        End Set
    End Property

    Public Property Cm As Single
        Get
            Return _Cm
        End Get
        Set(value As Single)
            _Cm = value
        End Set
    End Property

    Public Property Cc As Single
        Get
            Return _Cc
        End Get
        Set(value As Single)
            _Cc = value
        End Set
    End Property

    Public Property Apr As Single
        Get
            Return _Apr
        End Get
        Set(value As Single)
            _Apr = value
        End Set
    End Property

    Public Property Ase As Single
        Get
            Return _Ase
        End Get
        Set(value As Single)
            _Ase = value
        End Set
    End Property

    Public Property A As Single
        Get
            Return _A
        End Get
        Set(value As Single)
            _A = value
        End Set
    End Property

    Public Property Cpr As Single
        Get
            Return _Cpr
        End Get
        Set(value As Single)
            _Cpr = value
        End Set
    End Property

    Public Property Csr As Single
        Get
            Return _Csr
        End Get
        Set(value As Single)
            _Csr = value
        End Set
    End Property

    Public Property Cre As Single
        Get
            Return _Cre
        End Get
        Set(value As Single)
            _Cre = value
        End Set
    End Property

    Public Property Csw As Single
        Get
            Return _Csw
        End Get
        Set(value As Single)
            _Csw = value
        End Set
    End Property

    Public Property Cr As Single
        Get
            Return _Cr
        End Get
        Set(value As Single)
            _Cr = value
        End Set
    End Property

    Public Property cv As Single
        Get
            Return _cv
        End Get
        Set(value As Single)
            _cv = value
        End Set
    End Property

    Public Property mv As Single
        Get
            Return _mv
        End Get
        Set(value As Single)
            _mv = value
        End Set
    End Property

    Public Property Eoed As Single
        Get
            Return _Eoed
        End Get
        Set(value As Single)
            _Eoed = value
        End Set
    End Property

    Public Property TestLayerId As Guid
        Get
            Return _TestLayerId
        End Get
        Set(value As Guid)
            _TestLayerId = value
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
    ''' Both constructors that take arguments set these links from the sample. The parameterless
    ''' constructor leaves them Nothing, so Load cannot then reach Point's dataset.
    ''' </summary>
    Public Project As Project
    Public Point As Point
    Public Sample As Sample

    ''' <summary>
    ''' Load fills this list from the child rows of this test's row. It is created with the object,
    ''' so it is never Nothing.
    ''' </summary>
    Public ConsolidationTestCurveValues As New List(Of ConsolidationTestCurveValue)
    ''' <summary>
    ''' Creates an object with no row and no links, so DataRow and Point must be assigned before
    ''' Load, UpdateRow or Delete is used.
    ''' </summary>
    Public Sub New()

    End Sub

    ''' <summary>
    ''' Wraps an existing row. The links are taken from the sample first because Load reads
    ''' Point.PointDataSet, and only then is the row stored and read into the fields and curve
    ''' values.
    ''' </summary>
    Public Sub New(Sample As Sample, DataRow As DataRow)
        Try

            Me.Sample = Sample
            Point = Me.Sample.Point
            Project = Point.Project
            Me.DataRow = DataRow
            Load(DataRow)

        Catch ex As Exception
            ' Errors are shown in a message box and not rethrown, so the caller still receives the
            ' object even when loading stopped part way.
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Creates a new test for the sample and adds its row to ConsolidationTestsDataTab.
    ''' </summary>
    Public Sub New(Sample As Sample)
        Try

            Me.Sample = Sample
            Point = Me.Sample.Point
            Project = Point.Project
            ' NewRow gives a row that follows the table's schema but is not yet in its Rows
            ' collection.
            DataRow = Point.PointDataSet.ConsolidationTestsDataTab.NewRow
            ' Load runs on the blank row first so every field starts from the same fallbacks as a
            ' row read from data. The keys are set after it because Load would replace them with
            ' the row's values.
            Load(DataRow)
            SampleId = Me.Sample.SampleId
            ' Each new test gets a fresh Guid as its TestId.
            TestId = Guid.NewGuid()
            ' The fields, including the new keys, are written into the row before it is added, so
            ' the table receives a complete row when Rows.Add runs.
            UpdateRow()
            Point.PointDataSet.ConsolidationTestsDataTab.Rows.Add(DataRow)

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Overwrites this test's row with the values of another test's row, then reloads the fields
    ''' from it. Without KeepKey, this test also takes the other test's SampleId and TestId.
    ''' </summary>
    Public Sub Copy(ConsolidationTest As ConsolidationTest, _
                    Optional OverwriteIfNull As Boolean = False, _
                    Optional KeepKey As Boolean = False)
        Try
            ' The keys are saved before the copy because CopyDataRow and Load both replace them.
            Dim SaveSampleId As Guid = SampleId
            Dim SaveSampleTestId As Guid = TestId
            ' OverwriteIfNull is passed straight to CopyDataRow, which decides how null source
            ' values are treated.
            DBUtilities.dbMisc.CopyDataRow(ConsolidationTest.DataRow, DataRow, OverwriteIfNull)
            Load(DataRow)
            If KeepKey = True Then
                SampleId = SaveSampleId
                TestId = SaveSampleTestId
                ' Only the two key columns are rewritten, since the other columns already hold the
                ' copied values and a full UpdateRow is not needed.
                UpdateRowKeys()
            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Changes only the data source, setting both the field and its column, so no UpdateRow call is
    ''' needed for this one value.
    ''' </summary>
    Public Sub SetDataSource(DataSourceId As Guid)
        Try

            Me.DataSourceId = DataSourceId
            DataRow.Item("DataSourceId") = DataSourceId

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    Public Sub Delete()
        Try

            ' DataRow.Delete removes a row that is still in the Added state from its table;
            ' otherwise it marks the row Deleted until changes are accepted. This object and its
            ' curve values are left as they are.
            DataRow.Delete()

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub


    ''' <summary>
    ''' Reads every column of the given row into the properties through nz. It uses -999 as the
    ''' fallback for numeric columns, an empty string for text and Guid.Empty for the ids, then
    ''' builds curve values from the row's child rows. Point must already be set, because the curve
    ''' step reads Point.PointDataSet.
    ''' </summary>
    Public Sub Load(DataRow As DataRow)
        Try

            SampleId = Utilities.Strings.nz(DataRow.Item("SampleId"), Guid.Empty)
            TestId = Utilities.Strings.nz(DataRow.Item("TestId"), Guid.Empty)
            Distance = Utilities.Strings.nz(DataRow.Item("Distance"), -999)
            Laboratory = Utilities.Strings.nz(DataRow.Item("Laboratory"), "")
            Description = Utilities.Strings.nz(DataRow.Item("Description"), "")
            Oedometer = Utilities.Strings.nz(DataRow.Item("Oedometer"), "")
            di = Utilities.Strings.nz(DataRow.Item("di"), -999)
            hi = Utilities.Strings.nz(DataRow.Item("hi"), -999)
            wi = Utilities.Strings.nz(DataRow.Item("wi"), -999)
            uwi = Utilities.Strings.nz(DataRow.Item("uwi"), -999)
            uwdi = Utilities.Strings.nz(DataRow.Item("uwdi"), -999)
            ei = Utilities.Strings.nz(DataRow.Item("ei"), -999)
            ni = Utilities.Strings.nz(DataRow.Item("ni"), -999)
            sri = Utilities.Strings.nz(DataRow.Item("sri"), -999)
            dsi = Utilities.Strings.nz(DataRow.Item("dsi"), -999)
            Cp = Utilities.Strings.nz(DataRow.Item("Cp"), -999)
            Cs = Utilities.Strings.nz(DataRow.Item("Cs"), -999)
            C = Utilities.Strings.nz(DataRow.Item("C"), -999)
            pg = Utilities.Strings.nz(DataRow.Item("pg"), -999)
            smv = Utilities.Strings.nz(DataRow.Item("smv"), -999)
            pgsmv = Utilities.Strings.nz(DataRow.Item("pgsmv"), -999)
            Cmp = Utilities.Strings.nz(DataRow.Item("Cmp"), -999)
            Cms = Utilities.Strings.nz(DataRow.Item("Cms"), -999)
            Cm = Utilities.Strings.nz(DataRow.Item("Cm"), -999)
            Cc = Utilities.Strings.nz(DataRow.Item("Cc"), -999)
            ' Property Apr maps to column Ap, and Ase maps to column As. UpdateRow uses the same
            ' pairing, so renaming either side means changing both methods.
            Apr = Utilities.Strings.nz(DataRow.Item("Ap"), -999)
            Ase = Utilities.Strings.nz(DataRow.Item("As"), -999)
            A = Utilities.Strings.nz(DataRow.Item("A"), -999)
            Cpr = Utilities.Strings.nz(DataRow.Item("Cpr"), -999)
            Csr = Utilities.Strings.nz(DataRow.Item("Csr"), -999)
            Cre = Utilities.Strings.nz(DataRow.Item("Cre"), -999)
            Csw = Utilities.Strings.nz(DataRow.Item("Csw"), -999)
            Cr = Utilities.Strings.nz(DataRow.Item("Cr"), -999)
            cv = Utilities.Strings.nz(DataRow.Item("cv"), -999)
            mv = Utilities.Strings.nz(DataRow.Item("mv"), -999)
            Eoed = Utilities.Strings.nz(DataRow.Item("Eoed"), -999)
            TestLayerId = Utilities.Strings.nz(DataRow.Item("TestLayerId"), Guid.Empty)
            DataSourceId = Utilities.Strings.nz(DataRow.Item("DataSourceId"), Guid.Empty)

            ' Child rows are walked only when the point's dataset has a curves table. Each child
            ' row found through the ConsolidationTestConsolidationTestCurves relation becomes one
            ' ConsolidationTestCurveValue linked back to this test. If that relation is missing
            ' from the row's table, GetChildRows throws and the error goes to the message box.
            If Not IsNothing(Point.PointDataSet.ConsolidationTestCurvesDataTab) Then
                For Each ChildRow As DataRow In DataRow.GetChildRows("ConsolidationTestConsolidationTestCurves")
                    ConsolidationTestCurveValues.Add(New ConsolidationTestCurveValue(Me, ChildRow))
                Next
            End If

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Writes only SampleId and TestId to the row and leaves every other column untouched. Copy
    ''' relies on this to restore the keys after copying.
    ''' </summary>
    Public Sub UpdateRowKeys()
        Try

            DataRow.Item("SampleId") = Utilities.Strings.nulv(SampleId, Guid.Empty)
            DataRow.Item("TestId") = Utilities.Strings.nulv(TestId, Guid.Empty)

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Copies every property back to its column, the reverse of Load, passing the same fallbacks to
    ''' nulv. Call it after changing properties, since the setters change only the fields.
    ''' </summary>
    Public Sub UpdateRow()
        Try

            DataRow.Item("SampleId") = Utilities.Strings.nulv(SampleId, Guid.Empty)
            DataRow.Item("TestId") = Utilities.Strings.nulv(TestId, Guid.Empty)
            DataRow.Item("Distance") = Utilities.Strings.nulv(Distance, -999)
            DataRow.Item("Laboratory") = Utilities.Strings.nulv(Laboratory, "")
            DataRow.Item("Description") = Utilities.Strings.nulv(Description, "")
            DataRow.Item("Oedometer") = Utilities.Strings.nulv(Oedometer, "")
            DataRow.Item("di") = Utilities.Strings.nulv(di, -999)
            DataRow.Item("hi") = Utilities.Strings.nulv(hi, -999)
            DataRow.Item("wi") = Utilities.Strings.nulv(wi, -999)
            DataRow.Item("uwi") = Utilities.Strings.nulv(uwi, -999)
            DataRow.Item("uwdi") = Utilities.Strings.nulv(uwdi, -999)
            DataRow.Item("ei") = Utilities.Strings.nulv(ei, -999)
            DataRow.Item("ni") = Utilities.Strings.nulv(ni, -999)
            DataRow.Item("sri") = Utilities.Strings.nulv(sri, -999)
            DataRow.Item("dsi") = Utilities.Strings.nulv(dsi, -999)
            DataRow.Item("Cp") = Utilities.Strings.nulv(Cp, -999)
            DataRow.Item("Cs") = Utilities.Strings.nulv(Cs, -999)
            DataRow.Item("C") = Utilities.Strings.nulv(C, -999)
            DataRow.Item("pg") = Utilities.Strings.nulv(pg, -999)
            DataRow.Item("smv") = Utilities.Strings.nulv(smv, -999)
            DataRow.Item("pgsmv") = Utilities.Strings.nulv(pgsmv, -999)
            DataRow.Item("Cmp") = Utilities.Strings.nulv(Cmp, -999)
            DataRow.Item("Cms") = Utilities.Strings.nulv(Cms, -999)
            DataRow.Item("Cm") = Utilities.Strings.nulv(Cm, -999)
            DataRow.Item("Cc") = Utilities.Strings.nulv(Cc, -999)
            ' As in Load, Apr goes to column Ap and Ase goes to column As.
            DataRow.Item("Ap") = Utilities.Strings.nulv(Apr, -999)
            DataRow.Item("As") = Utilities.Strings.nulv(Ase, -999)
            DataRow.Item("A") = Utilities.Strings.nulv(A, -999)
            DataRow.Item("Cpr") = Utilities.Strings.nulv(Cpr, -999)
            DataRow.Item("Csr") = Utilities.Strings.nulv(Csr, -999)
            DataRow.Item("Cre") = Utilities.Strings.nulv(Cre, -999)
            DataRow.Item("Csw") = Utilities.Strings.nulv(Csw, -999)
            DataRow.Item("Cr") = Utilities.Strings.nulv(Cr, -999)
            DataRow.Item("cv") = Utilities.Strings.nulv(cv, -999)
            DataRow.Item("mv") = Utilities.Strings.nulv(mv, -999)
            DataRow.Item("Eoed") = Utilities.Strings.nulv(Eoed, -999)
            DataRow.Item("TestLayerId") = Utilities.Strings.nulv(TestLayerId, Guid.Empty)
            DataRow.Item("DataSourceId") = Utilities.Strings.nulv(DataSourceId, Guid.Empty)

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Builds a predicate for List(Of ConsolidationTest) searches such as Find. It matches tests
    ''' whose distance lies within 0.0001 of the given one, which avoids exact Single equality. For
    ''' Distance 2.5, a test at 2.50005 matches (difference 0.00005), but a test at 2.5002 does not.
    ''' </summary>
    Public Shared Function FindByDistance(ByVal Distance As Single) As Predicate(Of ConsolidationTest)
        Return Function(ConsolidationTest2 As ConsolidationTest) Math.Abs(ConsolidationTest2.Distance - Distance) < 0.0001
    End Function

End Class
