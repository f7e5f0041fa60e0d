' Holds one lab vane test for a sample and mirrors the columns of a data row from the point data
' set's lab vane tests table. Load copies the row into fields and resolves the vane and the two
' vane codes from the project's lists. UpdateRow writes the fields back, so property changes reach
' the row only after UpdateRow or SetDataSource. Calculate derives CFV and CRV from the forces,
' and its results also need UpdateRow to reach the row. Most methods catch errors and show them in
' a message box rather than rethrowing, and text comparison mode makes the generic vane code tests
' in Calculate case-insensitive.
Option Compare Text
Imports DBUtilities

''' <summary> Lab vane test record belonging to a sample. </summary>
Public Class LabVaneTest
    Inherits PointUtilities.PointObject
    ''' <summary>
    ''' Backing fields are public as well as wrapped by properties; writing either one changes only
    ''' the object, never DataRow, until UpdateRow runs.
    ''' </summary>
    Public _SampleId As Guid
    Public _TestId As Guid
    Public _Distance As Single
    Public _Vane As String
    Public _CFVCode As String
    Public _CFVForce As Single
    Public _CFV As Single
    Public _CRVCode As String
    Public _CRVForce As Single
    Public _CRV As Single
    Public _Description As String
    Public _TestLayerId As Guid
    Public _DataSourceId As Guid
    Public Project As Project
    Public Point As Point
    Public Sample As Sample
    ''' <summary>
    ''' VaneO, CFVVaneCode and CRVCodeCode are lookups rebuilt from Vane, CFVCode and CRVCode by
    ''' Load and again by Calculate; Calculate treats Nothing as having no vane or no code.
    ''' </summary>
    Public VaneO As Vane
    Public CFVVaneCode As VaneCode
    Public CRVCodeCode As VaneCode

    Public Property SampleId As Guid
        Get
            Return _SampleId
        End Get
        Set(ByVal value As Guid)
            _SampleId = value
        End Set
    End Property
    Public Property TestId As Guid
        Get
            Return _TestId
        End Get
        Set(ByVal value As Guid)
            _TestId = value
        End Set
    End Property
    Public Property Distance As Single
        Get
            Return _Distance
        End Get
        Set(ByVal value As Single)
            _Distance = value
        End Set
    End Property
    Public Property Vane As String
        Get
            Return _Vane
        End Get
        Set(ByVal value As String)
            _Vane = value
        End Set
    End Property
    Public Property CFVCode As String
        Get
            Return _CFVCode
        End Get
        Set(ByVal value As String)
            _CFVCode = value
        End Set
    End Property
    Public Property CFVForce As Single
        Get
            Return _CFVForce
        End Get
        Set(ByVal value As Single)
            _CFVForce = value
        End Set
    End Property
    Public Property CFV As Single
        Get
            Return _CFV
        End Get
        Set(ByVal value As Single)
            _CFV = value
        End Set
    End Property
    Public Property CRVCode As String
        Get
            Return _CRVCode
        End Get
        Set(ByVal value As String)
            _CRVCode = value
        End Set
    End Property
    Public Property CRVForce As Single
        Get
            Return _CRVForce
        End Get
        Set(ByVal value As Single)
            _CRVForce = value
        End Set
    End Property
    Public Property CRV As Single
        Get
            Return _CRV
        End Get
        Set(ByVal value As Single)
            _CRV = value
        End Set
    End Property
    Public Property Description As String
        Get
            Return _Description
        End Get
        Set(ByVal value As String)
            _Description = value
        End Set
    End Property
    Public Property TestLayerId As Guid
        Get
            Return _TestLayerId
        End Get
        Set(ByVal value As Guid)
            _TestLayerId = value
        End Set
    End Property
    Public Property DataSourceId As Guid
        Get
            Return _DataSourceId
        End Get
        Set(ByVal value As Guid)
            _DataSourceId = value
        End Set
    End Property

    ''' <summary>
    ''' Leaves Sample, Project and DataRow unset, so Load, UpdateRow, UpdateRowKeys and Calculate
    ''' can only work after the caller assigns them.
    ''' </summary>
    Public Sub New()
    End Sub
    ''' <summary> Construct a lab vane test object with a pointer to a data row. </summary>
    Public Sub New(ByVal Sample As Sample, ByVal DataRow As DataRow)
        Try
            Me.Sample = Sample
            ' Point and Project come from the sample chain and must be set before Load, which
            ' needs Project to resolve the vane lookups.
            Me.Point = Sample.Point
            Me.Project = Me.Point.Project
            Me.DataRow = DataRow
            Load(Me.DataRow)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary> Constructor for a new extension object. </summary>
    ''' <param name="Sample">        Containing sample object. </param>
    Public Sub New(ByVal Sample As Sample)
        Try
            Me.Sample = Sample
            Me.Point = Sample.Point
            Me.Project = Me.Point.Project
            ' Load reads the blank row first so every field starts at its fallback value; keys are
            ' then assigned, UpdateRow writes them, and only then is the filled row added to the
            ' table.
            Me.DataRow = Me.Point.PointDataSet.LabVaneTestsDataTab.NewRow
            Load(Me.DataRow)
            Me.SampleId = Me.Sample.SampleId
            ' A fresh GUID gives each new test its own key within the sample.
            Me.TestId = Guid.NewGuid()
            UpdateRow()
            Me.Point.PointDataSet.LabVaneTestsDataTab.Rows.Add(Me.DataRow)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary> Load fields into data row. </summary>
    ''' <param name="DataRow"> Data row containing the values to be loaded. </param>
    Private Sub Load(ByVal DataRow As DataRow)
        Dim MethodName As String = ""
        Try
            ' Each column is read through nz with a fallback: -999 for numbers, an empty string
            ' for text and Guid.Empty for identifiers.
            Me.SampleId = Utilities.Strings.nz(DataRow("SampleId"), Guid.Empty)
            Me.TestId = Utilities.Strings.nz(DataRow("TestId"), Guid.Empty)
            Me.Distance = Utilities.Strings.nz(DataRow("Distance"), -999)
            Me.Vane = Utilities.Strings.nz(DataRow("Vane"), "")
            Me.CFVCode = Utilities.Strings.nz(DataRow("CFVCode"), "")
            Me.CFVForce = Utilities.Strings.nz(DataRow("CFVForce"), -999)
            Me.CFV = Utilities.Strings.nz(DataRow("CFV"), -999)
            Me.CRVCode = Utilities.Strings.nz(DataRow("CRVCode"), "")
            Me.CRVForce = Utilities.Strings.nz(DataRow("CRVForce"), -999)
            Me.CRV = Utilities.Strings.nz(DataRow("CRV"), -999)
            Me.Description = Utilities.Strings.nz(DataRow("Description"), "")
            Me.TestLayerId = Utilities.Strings.nz(DataRow("TestLayerId"), Guid.Empty)
            Me.DataSourceId = Utilities.Strings.nz(DataRow("DataSourceId"), Guid.Empty)
            ' Lookups are resolved after Vane, CFVCode and CRVCode are loaded, because the
            ' predicates are built from those values.
            Me.VaneO = Me.Project.Vanes.Find(PointUtilities.Vane.FindByVane(Me.Vane))
            Me.CFVVaneCode = Me.Project.VaneCodes.Find(VaneCode.FindByVaneCode(Me.CFVCode))
            Me.CRVCodeCode = Me.Project.VaneCodes.Find(VaneCode.FindByVaneCode(Me.CRVCode))
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary> Update the data row values from the object values. </summary>
    Public Sub UpdateRow()
        Dim MethodName As String = ""
        Try
            ' Fallbacks passed to nulv match those used in Load, so a load followed by UpdateRow
            ' keeps the same sentinel values.
            Me.DataRow("SampleId") = Utilities.Strings.nulv(Me.SampleId, Guid.Empty)
            Me.DataRow("TestId") = Utilities.Strings.nulv(Me.TestId, Guid.Empty)
            Me.DataRow("Distance") = Utilities.Strings.nulv(Me.Distance, -999)
            Me.DataRow("Vane") = Utilities.Strings.nulv(Me.Vane, "")
            Me.DataRow("CFVCode") = Utilities.Strings.nulv(Me.CFVCode, "")
            Me.DataRow("CFVForce") = Utilities.Strings.nulv(Me.CFVForce, -999)
            Me.DataRow("CFV") = Utilities.Strings.nulv(Me.CFV, -999)
            Me.DataRow("CRVCode") = Utilities.Strings.nulv(Me.CRVCode, "")
            Me.DataRow("CRVForce") = Utilities.Strings.nulv(Me.CRVForce, -999)
            Me.DataRow("CRV") = Utilities.Strings.nulv(Me.CRV, -999)
            Me.DataRow("Description") = Utilities.Strings.nulv(Me.Description, "")
            Me.DataRow("TestLayerId") = Utilities.Strings.nulv(Me.TestLayerId, Guid.Empty)
            Me.DataRow("DataSourceId") = Utilities.Strings.nulv(Me.DataSourceId, Guid.Empty)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary> Update the row key values from the object values. </summary>
    Public Sub UpdateRowKeys()
        Try
            ' Writes only the key columns; Copy uses this to put the saved keys back after a
            ' full-row copy.
            Me.DataRow("SampleId") = Utilities.Strings.nulv(Me.SampleId, Guid.Empty)
            Me.DataRow("TestId") = Utilities.Strings.nulv(Me.TestId, Guid.Empty)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary> Copy fields other than keys. </summary>
    ''' <param name="LabVaneTest">         Data object to copy from. </param>
    ''' <param name="OverwriteIfNull">      If true, overwrite if null. </param>
    Public Sub Copy( _
          ByVal LabVaneTest As LabVaneTest, _
          Optional ByVal OverwriteIfNull As Boolean = False, _
          Optional ByVal KeepKey As Boolean = False)
        Try
            ' Keys are saved first because the row copy and the following Load may replace
            ' SampleId and TestId with the source's; they are restored to the fields and the row
            ' only when KeepKey is true.
            Dim LabSampleIdSave As Guid = Me.SampleId
            Dim TestIdSave As Guid = Me.TestId
            dbMisc.CopyDataRow(LabVaneTest.DataRow, Me.DataRow, OverwriteIfNull)
            ' Reloading refreshes every field and the vane lookups from the copied row.
            Load(DataRow)
            If KeepKey Then
                Me.TestId = TestIdSave
                Me.SampleId = LabSampleIdSave
                UpdateRowKeys()
            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary> Delete this record. </summary>
    Public Sub Delete()
        Try
            ' Uses the ADO.NET row delete: a row never saved is removed from its table, and any
            ' other row is marked deleted until changes are accepted; the object's fields are left
            ' as they were.
            Me.DataRow.Delete()
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary> Sets a data source for a record. </summary>
    ''' <param name="DataSourceId"> Identifier for the data source. </param>
    Public Sub SetDataSource(ByVal DataSourceId As Guid)
        Try
            Me.DataSourceId = DataSourceId
            ' Writes the field and the row together, so no UpdateRow call is needed for this
            ' column.
            Me.DataRow("DataSourceId") = DataSourceId
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Derives each vane value from a force F as F times VFactor1 plus F squared times VFactor2.
    ''' For example, F = 10, VFactor1 = 2 and VFactor2 = 0.01 give 20 + 1 = 21. Results stay in the
    ''' fields until UpdateRow is called.
    ''' </summary>
    Public Sub Calculate()
        Try
            Me.VaneO = Me.Project.Vanes.Find(PointUtilities.Vane.FindByVane(Me.Vane))
            Me.CFVVaneCode = Me.Project.VaneCodes.Find(VaneCode.FindByVaneCode(Me.CFVCode))
            Me.CRVCodeCode = Me.Project.VaneCodes.Find(VaneCode.FindByVaneCode(Me.CRVCode))
            ' compute CFV
            If IsNothing(Me.VaneO) Then
                ' With no matching vane, or with a negative VFactor1, CFV and CRV keep their
                ' current values.
                Exit Sub
            End If
            If Me.VaneO.VFactor1 < 0 Then
                Exit Sub
            End If
            ' no vane code means use weight on handle force
            ' compute CFV
            If IsNothing(Me.CFVVaneCode) Then
                ' A force of zero or below, such as the -999 fallback, leaves CFV unchanged.
                If Me.CFVForce > 0 Then
                    Me.CFV = Me.CFVForce * Me.VaneO.VFactor1 + Me.CFVForce * Me.CFVForce * Me.VaneO.VFactor2
                End If
                ' M and MS mean compute with max force
            ElseIf Me.CFVVaneCode.GenericVaneCode = "M" Or Me.CFVVaneCode.GenericVaneCode = "MS" Then
                ' M and MS replace the recorded force with the vane's MaxForce. For example,
                ' MaxForce 30 with factors 2 and 0.01 gives 60 + 9 = 69.
                Me.CFVForce = Me.VaneO.MaxForce
                If Me.VaneO.MaxForce > 0 Then
                    Me.CFV = Me.VaneO.MaxForce * Me.VaneO.VFactor1 + Me.VaneO.MaxForce * Me.VaneO.MaxForce * Me.VaneO.VFactor2
                End If
                ' test codes that let formula return null
            ElseIf Me.CFVVaneCode.GenericVaneCode = "N" _
            Or Me.CFVVaneCode.GenericVaneCode = "NS" _
            Or Me.CFVVaneCode.GenericVaneCode = "SVD" _
            Or Me.CFVVaneCode.GenericVaneCode = "SVR" _
            Or Me.CFVVaneCode.GenericVaneCode = "VR" _
            Or Me.CFVVaneCode.GenericVaneCode = "VD" Then
                ' These codes on the CFV side reset all four force and value fields to -999 and
                ' exit, so the CRV code is never examined.
                Me.CFVForce = -999
                Me.CFV = -999
                Me.CRVForce = -999
                Me.CRV = -999
                Exit Sub
            Else
                ' Any other code uses the recorded CFV force with the same formula.
                If Me.CFVForce > 0 Then
                    Me.CFV = Me.CFVForce * Me.VaneO.VFactor1 + Me.CFVForce * Me.CFVForce * Me.VaneO.VFactor2
                End If
            End If
            ' compute CRV
            If IsNothing(Me.CRVCodeCode) Then
                If Me.CRVForce > 0 Then
                    Me.CRV = Me.CRVForce * Me.VaneO.VFactor1 + Me.CRVForce * Me.CRVForce * Me.VaneO.VFactor2
                End If
            ElseIf Me.CRVCodeCode.GenericVaneCode = "M" Or Me.CRVCodeCode.GenericVaneCode = "MS" Then
                Me.CRVForce = Me.VaneO.MaxForce
                If Me.VaneO.MaxForce > 0 Then
                    Me.CRV = Me.VaneO.MaxForce * Me.VaneO.VFactor1 + Me.VaneO.MaxForce * Me.VaneO.MaxForce * Me.VaneO.VFactor2
                End If
            ElseIf Me.CRVCodeCode.GenericVaneCode = "N" _
            Or Me.CRVCodeCode.GenericVaneCode = "NS" _
            Or Me.CRVCodeCode.GenericVaneCode = "SVD" _
            Or Me.CRVCodeCode.GenericVaneCode = "SVR" _
            Or Me.CRVCodeCode.GenericVaneCode = "VR" _
            Or Me.CRVCodeCode.GenericVaneCode = "VD" Then
                ' Only the CRV pair is reset here; the CFV result computed above is kept.
                Me.CRVForce = -999
                Me.CRV = -999
                Exit Sub
            Else
                If Me.CRVForce > 0 Then
                    Me.CRV = Me.CRVForce * Me.VaneO.VFactor1 + Me.CRVForce * Me.CRVForce * Me.VaneO.VFactor2
                End If
            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary> Find by distance. </summary>
    ''' <param name="Distance"> Find this distance. </param>
    ''' <returns> Predicate a predicate to match. </returns>
    Public Shared Function FindByDistance(ByVal Distance As Single) As Predicate(Of LabVaneTest)
        ' Matches distances within 0.0001 rather than testing exact equality, so 1.5 matches a
        ' stored 1.50005 but not 1.5002.
        Return Function(LabVaneTest2 As LabVaneTest) Math.Abs(LabVaneTest2.Distance - Distance) < 0.0001
    End Function
End Class
