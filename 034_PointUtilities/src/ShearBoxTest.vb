' Wraps one row of the point data set's shear box test table as a typed object, with the row's
' child rows held as ShearBoxTestValue objects. The row constructors tie the test to a Sample and
' reach the Point and Project through it, then Load fills the properties from the row. Changes to
' the properties stay in memory until UpdateRow or UpdateRowKeys writes them back to the same
' DataRow, and Copy reloads after copying a source row. Every instance method catches its own
' exceptions and shows them in a message box instead of passing them to the caller.
Imports DBUtilities
Imports Utilities

''' <summary>
''' Each property only wraps the public field of the same name with a leading underscore, so either
''' can be set. Neither route changes DataRow until UpdateRow, UpdateRowKeys or SetDataSource runs.
''' </summary>
Public Class ShearBoxTest
    Inherits PointObject

    Public _SampleId As Guid
    Public Property SampleId As Guid
        Get
            Return _SampleId
        End Get
        Set(value As Guid)
            _SampleId = value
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
    Public _Distance As Single
    Public Property Distance As Single
        Get
            Return _Distance
        End Get
        Set(value As Single)
            _Distance = value
        End Set
    End Property
    Public _Type As String
    Public Property Type As String
        Get
            Return _Type
        End Get
        Set(value As String)
            _Type = value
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
    Public _PeakCoh As Single
    Public Property PeakCoh As Single
        Get
            Return _PeakCoh
        End Get
        Set(value As Single)
            _PeakCoh = value
        End Set
    End Property
    Public _PeakPhi As Single
    Public Property PeakPhi As Single
        Get
            Return _PeakPhi
        End Get
        Set(value As Single)
            _PeakPhi = value
        End Set
    End Property
    Public _ResCoh As Single
    Public Property ResCoh As Single
        Get
            Return _ResCoh
        End Get
        Set(value As Single)
            _ResCoh = value
        End Set
    End Property
    Public _ResPhi As Single
    Public Property ResPhi As Single
        Get
            Return _ResPhi
        End Get
        Set(value As Single)
            _ResPhi = value
        End Set
    End Property
    Public _TestLayerId As Guid
    Public Property TestLayerId As Guid
        Get
            Return _TestLayerId
        End Get
        Set(value As Guid)
            _TestLayerId = value
        End Set
    End Property
    Public _FRef As String
    Public Property FRef As String
        Get
            Return _FRef
        End Get
        Set(value As String)
            _FRef = value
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
    ''' Set by the row constructors from the Sample passed in. The parameterless constructor leaves
    ''' these and DataRow as Nothing, so Load, UpdateRow and Delete would fail on such an object.
    ''' </summary>
    Public Project As Project
    Public Point As Point
    Public Sample As Sample
    ''' <summary>
    ''' Filled by Load from the row's child rows. Load adds to this list without clearing it.
    ''' </summary>
    Public ShearBoxTestValues As New List(Of ShearBoxTestValue)
    Public Sub New()
        Try

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub
    ''' <summary>
    ''' Wraps an existing row. Sample.Point and Point.Project must already be set, or the chain
    ''' throws and the error goes to a message box.
    ''' </summary>
    Public Sub New(ByVal Sample As Sample, ByVal DataRow As DataRow)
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
    ''' Creates a new detached row and loads it to get default values. It then assigns this sample's
    ''' id and a fresh TestId and writes everything back. Only then does it add the row to the
    ''' table, so the row goes in with its keys filled.
    ''' </summary>
    Public Sub New(ByVal Sample As Sample)
        Try
            Me.Sample = Sample
            Me.Point = Sample.Point
            Me.Project = Point.Project
            Me.DataRow = Me.Point.PointDataSet.ShearBoxTestsDataTab.NewRow
            Load(Me.DataRow)
            SampleId = Me.Sample.SampleId
            TestId = System.Guid.NewGuid
            UpdateRow()
            Me.Point.PointDataSet.ShearBoxTestsDataTab.Rows.Add(DataRow)
            Exit Sub
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    Public Sub Copy(ByVal ShearBoxTest As ShearBoxTest, Optional OverwriteIfNull As Boolean = False, Optional ByVal KeepKey As Boolean = False)

        Try
            ' Saved before the copy, because CopyDataRow and the reload replace both keys with the
            ' source's.
            Dim SavedSampleId As Guid = Me.SampleId
            Dim SavedTestId As Guid = Me.TestId

            dbMisc.CopyDataRow(ShearBoxTest.DataRow, Me.DataRow, OverwriteIfNull)
            Load(DataRow)

            ' Without KeepKey, this object takes the source test's SampleId and TestId. With it,
            ' the old keys go back into the properties and into the row.
            If KeepKey = True Then
                'Maintain Primary Key
                SampleId = SavedSampleId
                TestId = SavedTestId
                UpdateRowKeys()
            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub

    ''' <summary>
    ''' Writes the property and the row column together, so no UpdateRow call is needed for this
    ''' field.
    ''' </summary>
    Public Sub SetDataSource(ByVal DataSourceId As Guid)
        Try
            Me.DataSourceId = DataSourceId
            DataRow("DataSourceId") = DataSourceId
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    Public Sub Load(ByVal DataRow As DataRow)
        Try
            ' Each column passes through nz with a fallback: -999 for numbers, an empty Guid for
            ' ids, and an empty string for text.
            SampleId = nz(DataRow("SampleId"), System.Guid.Empty)
            TestId = nz(DataRow("TestId"), System.Guid.Empty)
            Distance = nz(DataRow("Distance"), -999)
            Type = nz(DataRow("Type"), "")
            Description = nz(DataRow("Description"), "")
            PeakCoh = nz(DataRow("PeakCoh"), -999)
            PeakPhi = nz(DataRow("PeakPhi"), -999)
            ResCoh = nz(DataRow("ResCoh"), -999)
            ResPhi = nz(DataRow("ResPhi"), -999)
            TestLayerId = nz(DataRow("TestLayerId"), System.Guid.Empty)
            FRef = nz(DataRow("FRef"), "")
            DataSourceId = nz(DataRow("DataSourceId"), System.Guid.Empty)
            ' Child rows are read through the "ShearBoxTestShearBoxTestValues" relation only when
            ' the values table exists in the data set. Each child row is wrapped with this test as
            ' its parent.
            If Not IsNothing(Me.Point.PointDataSet.ShearBoxTestValuesDataTab) Then
                For Each ChildRow In DataRow.GetChildRows("ShearBoxTestShearBoxTestValues")
                    ShearBoxTestValues.Add(New ShearBoxTestValue(Me, ChildRow))
                Next
            End If

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    Public Sub UpdateRowKeys()
        Try
            DataRow("SampleId") = nulv(SampleId, System.Guid.Empty)
            DataRow("TestId") = nulv(TestId, System.Guid.Empty)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Writes all 12 columns that Load reads. The same fallbacks go through nulv.
    ''' </summary>
    Public Sub UpdateRow()

        Try
            DataRow("SampleId") = nulv(SampleId, System.Guid.Empty)
            DataRow("TestId") = nulv(TestId, System.Guid.Empty)
            DataRow("Distance") = nulv(Distance, -999)
            DataRow("Type") = nulv(Type, "")
            DataRow("Description") = nulv(Description, "")
            DataRow("PeakCoh") = nulv(PeakCoh, -999)
            DataRow("PeakPhi") = nulv(PeakPhi, -999)
            DataRow("ResCoh") = nulv(ResCoh, -999)
            DataRow("ResPhi") = nulv(ResPhi, -999)
            DataRow("TestLayerId") = nulv(TestLayerId, System.Guid.Empty)
            DataRow("FRef") = nulv(FRef, "")
            DataRow("DataSourceId") = nulv(DataSourceId, System.Guid.Empty)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    Public Sub Delete()
        Try
            ' Under ADO.NET rules, a row still in the Added state is removed from the table. Any
            ' other row is marked Deleted until changes are accepted.
            DataRow.Delete()
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Returns a predicate for List.Find or FindAll that matches distances closer than 0.0001. For
    ''' example, a search for 1.50005 matches a test stored at 1.5, because the gap is 0.00005. A
    ''' search for 1.5002 does not match.
    ''' </summary>
    Shared Function FindByDistance(ByVal Distance As Single) As Predicate(Of ShearBoxTest)

        FindByDistance = Function(ShearBoxTest As ShearBoxTest) Math.Abs(ShearBoxTest.Distance - Distance) < 0.0001

    End Function
End Class
