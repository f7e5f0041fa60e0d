' Wraps one row of the point dataset's DSSTestsDataTab as a typed object and keeps its public
' fields and that row in step. Constructors that take a Sample link the test to its Sample, Point
' and Project, then either wrap an existing row or create, key and add a new one. Load copies row
' columns into the fields and builds a DSSTestValue for each child row. UpdateRow and
' UpdateRowKeys write the fields back. Each method catches its own exceptions and shows them in a
' message box, so callers never see them.
Imports System.Guid
Imports Utilities
Imports DBUtilities

Public Class DSSTest
    Inherits PointObject
    'local variable(s) to hold property value(s)
    Public _SampleId As Guid
    Public _TestId As Guid
    Public _Distance As Single 'D 
    Public _Area As Single 'D 
    Public _Height As Single 'D 
    Public _Factor As Single 'D 
    Public _MThickness As Single 'D
    Public _DLoadAxial As Single 'D 
    Public _DLoadShear As Single 'D 
    Public _DispAxial As Single 'D 
    Public _DispShear As Single 'D 
    Public _Eac As Single 'D 
    Public _GAMhc As Single 'D
    Public _Sac As Single 'D 
    Public _TAUhc As Single 'D 
    Public _Description As String 'D 
    Public _TestLayerId As Guid 'D 
    Public _FRef As String 'D 
    Public _DataSourceId As Guid 'D 

    ''' <summary>
    ''' Set only by the constructors that take a Sample; Load reads Point to find the dataset, so an
    ''' object built with the parameterless constructor has these left as Nothing.
    ''' </summary>
    Public Project As Project
    Public Point As Point
    Public Sample As Sample
    ''' <summary>
    ''' Filled by Load with one DSSTestValue per child row reached through the DSSTestDSSTestValues
    ''' relation.
    ''' </summary>
    Public DSSTestValues As List(Of DSSTestValue)
#Region "Getters/Setters"
    Public Property SampleId() As Guid
        Get
            Return _SampleId
        End Get
        Set(ByVal value As Guid)
            _SampleId = value      'D
        End Set
    End Property

    Public Property TestId() As Guid
        Get
            Return _TestId
        End Get
        Set(ByVal value As Guid)
            _TestId = value      'D
        End Set
    End Property

    Public Property Distance() As Single
        Get
            Return _Distance
        End Get
        Set(ByVal value As Single)
            _Distance = value      'D
        End Set
    End Property

    Public Property Area() As Single
        Get
            Return _Area
        End Get
        Set(ByVal value As Single)
            _Area = value      'D
        End Set
    End Property

    Public Property Height() As Single
        Get
            Return _Height
        End Get
        Set(ByVal value As Single)
            _Height = value      'D
        End Set
    End Property

    Public Property Factor() As Single
        Get
            Return _Factor
        End Get
        Set(ByVal value As Single)
            _Factor = value      'D
        End Set
    End Property
    Public Property MThickness() As Single
        Get
            Return _MThickness
        End Get
        Set(ByVal value As Single)
            _MThickness = value      'D
        End Set
    End Property
    Public Property DLoadAxial() As Single
        Get
            Return _DLoadAxial
        End Get
        Set(ByVal value As Single)
            _DLoadAxial = value      'D
        End Set
    End Property
    Public Property DLoadShear() As Single
        Get
            Return _DLoadShear
        End Get
        Set(ByVal value As Single)
            _DLoadShear = value      'D
        End Set
    End Property

    Public Property DispAxial() As Single
        Get
            Return _DispAxial
        End Get
        Set(ByVal value As Single)
            _DispAxial = value      'D
        End Set
    End Property
    Public Property DispShear() As Single
        Get
            Return _DispShear
        End Get
        Set(ByVal value As Single)
            _DispShear = value      'D
        End Set
    End Property
    Public Property Eac() As Single
        Get
            Return _Eac
        End Get
        Set(ByVal value As Single)
            _Eac = value      'D
        End Set
    End Property

    Public Property GAMhc() As Single
        Get
            Return _GAMhc
        End Get
        Set(ByVal value As Single)
            _GAMhc = value      'D
        End Set
    End Property

    Public Property Sac() As Single
        Get
            Return _Sac
        End Get
        Set(ByVal value As Single)
            _Sac = value      'D
        End Set
    End Property

    Public Property TAUhc() As Single
        Get
            Return _TAUhc
        End Get
        Set(ByVal value As Single)
            _TAUhc = value      'D
        End Set
    End Property
    Public Property Description() As String
        Get
            Return _Description
        End Get
        Set(ByVal value As String)
            _Description = value      'D
        End Set
    End Property
    Public Property TestLayerId() As Guid
        Get
            Return _TestLayerId
        End Get
        Set(ByVal value As Guid)
            _TestLayerId = value      'D
        End Set
    End Property
    Public Property FRef() As String
        Get
            Return _FRef
        End Get
        Set(ByVal value As String)
            _FRef = value      'D
        End Set
    End Property

    Public Property DataSourceId() As Guid
        Get
            Return _DataSourceId
        End Get
        Set(ByVal value As Guid)
            _DataSourceId = value      'D
        End Set
    End Property
#End Region

#Region "Constructors"
    ''' <summary>
    ''' Creates only the empty value list; Sample, Point, Project and DataRow stay unset, so Load
    ''' must not run until they are assigned.
    ''' </summary>
    Public Sub New()

        Me.DSSTestValues = New List(Of DSSTestValue)
    End Sub

    Public Sub New(ByVal Sample As Sample, ByVal DataRow As DataRow)
        MyBase.New()
        ' The list is created before the Try block, so it exists even if a later step throws and
        ' is caught.
        Me.DSSTestValues = New List(Of DSSTestValue)
        Try
            ' The order matters: Point is read from Sample and Project from Point, and Load, plus
            ' each DSSTestValue it builds, reads these references.
            Me.Sample = Sample
            Me.Point = Sample.Point
            Me.Project = Me.Point.Project
            Me.DataRow = DataRow 'D 
            Load(Me.DataRow)

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Builds a new, keyed row for the Sample and adds it to DSSTestsDataTab.
    ''' </summary>
    Public Sub New(ByVal Sample As Sample)
        MyBase.New()
        Me.DSSTestValues = New List(Of DSSTestValue)
        Try
            Me.Sample = Sample
            Me.Point = Sample.Point
            Me.Project = Me.Point.Project
            Me.DataRow = Me.Point.PointDataSet.DSSTestsDataTab.NewRow   'D
            ' Loading the fresh row first fills every field from the row's initial column values,
            ' so the UpdateRow call below writes a full set of columns.
            Load(Me.DataRow)
            Me.SampleId = Me.Sample.SampleId        'D
            ' Each new test gets a fresh TestId, which its DSSTestValue children take as their
            ' TestId.
            Me.TestId = Guid.NewGuid        'D
            UpdateRow()    'D
            ' The row is added only after UpdateRow, so it enters the table already holding its
            ' SampleId and TestId.
            Me.Point.PointDataSet.DSSTestsDataTab.Rows.Add(Me.DataRow)           'D    
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub

    ''' <summary>
    ''' Copies the columns of another test's row into this row, with OverwriteIfNull passed on to
    ''' dbMisc.CopyDataRow, then reloads the fields from the result; with KeepKey True this object
    ''' keeps its own SampleId and TestId instead of the ones read back after the copy.
    ''' </summary>
    Sub Copy(ByVal DSSTest As DSSTest, Optional ByVal OverwriteIfNull As Boolean = False, Optional ByVal KeepKey As Boolean = False)
        Try
            ' The keys are captured before the copy, because Load afterwards overwrites the fields
            ' with whatever the row then holds.
            Dim SampleId = Me.SampleId
            Dim TestId = Me.TestId    'T
            dbMisc.CopyDataRow(DSSTest.DataRow, Me.DataRow, OverwriteIfNull)    'O
            Load(Me.DataRow)            'D
            If KeepKey Then
                Me.SampleId = SampleId    'K
                Me.TestId = TestId        'K
                ' Only the two key columns are written back, so the other copied values in the row
                ' stay as they are.
                UpdateRowKeys() 'K
            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

#End Region
    ''' <summary>
    ''' Sets the field and the DataSourceId column directly, leaving every other column of the row
    ''' as it is.
    ''' </summary>
    Public Sub SetDataSource(ByVal DataSourceId As Guid)
        Try
            Me.DataSourceId = DataSourceId       'D
            Me.DataRow("DataSourceId") = DataSourceId       'D
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

#Region "Load/Update/Delete"
    ''' <summary>
    ''' Reads every column into its field, passing a per-type second argument to nz: Guid.Empty for
    ''' ids, -999 for numbers and "" for text. These are the same values UpdateRow passes to nulv,
    ''' so the two methods mirror each other.
    ''' </summary>
    Sub Load(ByVal DataRow As DataRow)
        Try
            Me.SampleId = nz(DataRow("SampleId"), Guid.Empty)
            Me.TestId = nz(DataRow("TestId"), Guid.Empty)
            Me.Distance = nz(DataRow("Distance"), -999)
            Me.Area = nz(DataRow("Area"), -999)
            Me.Height = nz(DataRow("Height"), -999)
            Me.Factor = nz(DataRow("Factor"), -999)
            Me.MThickness = nz(DataRow("MThickness"), -999)
            Me.DLoadAxial = nz(DataRow("DLoadAxial"), -999)
            Me.DLoadShear = nz(DataRow("DLoadShear"), -999)
            Me.DispAxial = nz(DataRow("DispAxial"), -999)
            Me.DispShear = nz(DataRow("DispShear"), -999)
            Me.Eac = nz(DataRow("Eac"), -999)
            Me.GAMhc = nz(DataRow("GAMhc"), -999)
            Me.Sac = nz(DataRow("Sac"), -999)
            Me.TAUhc = nz(DataRow("TAUhc"), -999)
            Me.Description = nz(DataRow("Description"), "")
            Me.TestLayerId = nz(DataRow("TestLayerId"), Guid.Empty)
            Me.FRef = nz(DataRow("FRef"), "")
            Me.DataSourceId = nz(DataRow("DataSourceId"), Guid.Empty)      'D


            ' Child rows are read only when the dataset has a DSSTestValuesDataTab; each
            ' DSSTestValue constructor receives Me, so Sample must already be set.
            If Not IsNothing(Me.Point.PointDataSet.DSSTestValuesDataTab) Then   'T
                For Each ChildRow In DataRow.GetChildRows("DSSTestDSSTestValues")   'T
                    Me.DSSTestValues.Add(New DSSTestValue(Me, ChildRow))    'T
                Next        'T
            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Writes only SampleId and TestId, for use after the keys change without touching the other
    ''' columns.
    ''' </summary>
    Sub UpdateRowKeys()
        Try
            Me.DataRow("SampleId") = nulv(Me.SampleId, Guid.Empty)
            Me.DataRow("TestId") = nulv(Me.TestId, Guid.Empty)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Writes every field to its column in the same order as Load, passing nulv the same fallback
    ''' values Load gives nz.
    ''' </summary>
    Sub UpdateRow()
        Try
            Me.DataRow("SampleId") = nulv(Me.SampleId, Guid.Empty)
            Me.DataRow("TestId") = nulv(Me.TestId, Guid.Empty)
            Me.DataRow("Distance") = nulv(Me.Distance, -999)
            Me.DataRow("Area") = nulv(Me.Area, -999)
            Me.DataRow("Height") = nulv(Me.Height, -999)
            Me.DataRow("Factor") = nulv(Me.Factor, -999)
            Me.DataRow("MThickness") = nulv(Me.MThickness, -999)
            Me.DataRow("DLoadAxial") = nulv(Me.DLoadAxial, -999)
            Me.DataRow("DLoadShear") = nulv(Me.DLoadShear, -999)
            Me.DataRow("DispAxial") = nulv(Me.DispAxial, -999)
            Me.DataRow("DispShear") = nulv(Me.DispShear, -999)
            Me.DataRow("Eac") = nulv(Me.Eac, -999)
            Me.DataRow("GAMhc") = nulv(Me.GAMhc, -999)
            Me.DataRow("Sac") = nulv(Me.Sac, -999)
            Me.DataRow("TAUhc") = nulv(Me.TAUhc, -999)
            Me.DataRow("Description") = nulv(Me.Description, "")
            Me.DataRow("TestLayerId") = nulv(Me.TestLayerId, Guid.Empty)
            Me.DataRow("FRef") = nulv(Me.FRef, "")
            Me.DataRow("DataSourceId") = nulv(Me.DataSourceId, Guid.Empty)    'D
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Marks only this test's row with DataRow.Delete; the object and its DSSTestValues list are
    ''' left unchanged.
    ''' </summary>
    Public Sub Delete()
        Try
            Me.DataRow.Delete()
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

#End Region
    ''' <summary>
    ''' Gives a predicate for List.Find or FindAll that matches within 0.0001 rather than exactly,
    ''' since Single values may not compare equal. Searching for 1.5 matches a stored 1.50005,
    ''' because the difference is 0.00005, but not a stored 1.5002.
    ''' </summary>
    Public Shared Function FindByDistance(ByVal Distance As Single) As Predicate(Of DSSTest)
        Return Function(DSSTest As DSSTest) Math.Abs(DSSTest.Distance - Distance) < 0.0001
    End Function

End Class
