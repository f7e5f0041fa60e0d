' Models one Proctor compaction test of a sample. The test is mirrored in a row of the point data
' set's ProctorTestsDataTab, and its moisture–density points are ProctorTestValue children reached
' through the ProctorTestProctorTestValues relation. Constructors attach the test to its Sample,
' Point and Project, then either load an existing row or create, fill and add a new one. Load
' copies columns into the fields and UpdateRow writes them back, so property edits reach the row
' only after UpdateRow. Calculate fits a spline through the measured points plus three saturation
' points, stores generated curve points (numbered from 100) and the peak (numbered 1000), and
' derives OMC/MDD and the corrected OMCC/MDDC. Constructors and the row and calculation methods
' catch their own exceptions and show them in a message box instead of rethrowing, so callers
' carry on with whatever state was reached.
Imports DBUtilities
Imports Utilities.Strings

Partial Public Class ProctorTest
    Inherits PointObject

    'SampleID, TestID, [Cylinder], [Diameter], [Height], [CylinderMass], [CylinderVolume], [OMC], [MDD], [OMCC], [MDDC], [P16Estim], [DSEstim], [Description], [TestLayerId], [DataSourceId]

    Public _SampleId As Guid
    ''' <summary>
    ''' Backing fields are public as well as wrapped by properties, so code can bypass the
    ''' properties; neither route touches DataRow until UpdateRow or UpdateRowKeys runs.
    ''' </summary>
    Public _TestId As Guid
    Public _TestType As String
    Public _Cylinder As String
    Public _Diameter As Single
    Public _Height As Single
    Public _CylinderMass As Single
    Public _CylinderVolume As Single
    Public _OMC As Single
    Public _MDD As Single
    Public _OMCC As Single
    Public _MDDC As Single
    Public _P16Estim As Single
    Public _DSEstim As Single
    Public _Description As String
    Public _TestLayerId As Guid
    Public _DataSourceId As Guid
    ''' <summary>
    ''' Parent links set by the constructors that take a Sample; Load and Calculate dereference
    ''' Point, Sample and Project, so an object built with the empty constructor must have them
    ''' assigned first.
    ''' </summary>
    Public Project As Project
    Public Point As Point
    Public Sample As Sample
    ''' <summary>
    ''' Holds loaded child values plus any curve and peak points added by Calculate; Load appends to
    ''' it without clearing.
    ''' </summary>
    Public ProctorTestValues As New List(Of ProctorTestValue)

    Public Property SampleId() As Guid
        Get
            Return _SampleId
        End Get
        Set(ByVal value As Guid)
            _SampleId = value
        End Set
    End Property

    Public Property TestId() As Guid
        Get
            Return _TestId
        End Get
        Set(ByVal value As Guid)
            _TestId = value
        End Set
    End Property

    Public Property TestType() As String
        Get
            Return _TestType
        End Get
        Set(ByVal value As String)
            _TestType = value
        End Set
    End Property

    Public Property Cylinder() As String
        Get
            Return _Cylinder
        End Get
        Set(ByVal value As String)
            _Cylinder = value
        End Set
    End Property

    Public Property Diameter() As Single
        Get
            Return _Diameter
        End Get
        Set(ByVal value As Single)
            _Diameter = value
        End Set
    End Property

    Public Property Height() As Single
        Get
            Return _Height
        End Get
        Set(ByVal value As Single)
            _Height = value
        End Set
    End Property

    Public Property CylinderMass() As Single
        Get
            Return _CylinderMass
        End Get
        Set(ByVal value As Single)
            _CylinderMass = value
        End Set
    End Property

    Public Property CylinderVolume() As Single
        Get
            Return _CylinderVolume
        End Get
        Set(ByVal value As Single)
            _CylinderVolume = value
        End Set
    End Property

    Public Property OMC() As Single
        Get
            Return _OMC
        End Get
        Set(ByVal value As Single)
            _OMC = value
        End Set
    End Property

    Public Property MDD() As Single
        Get
            Return _MDD
        End Get
        Set(ByVal value As Single)
            _MDD = value
        End Set
    End Property

    Public Property OMCC() As Single
        Get
            Return _OMCC
        End Get
        Set(ByVal value As Single)
            _OMCC = value
        End Set
    End Property

    Public Property MDDC() As Single
        Get
            Return _MDDC
        End Get
        Set(ByVal value As Single)
            _MDDC = value
        End Set
    End Property

    Public Property P16Estim() As Single
        Get
            Return _P16Estim
        End Get
        Set(ByVal value As Single)
            _P16Estim = value
        End Set
    End Property

    Public Property DSEstim() As Single
        Get
            Return _DSEstim
        End Get
        Set(ByVal value As Single)
            _DSEstim = value
        End Set
    End Property

    Public Property Description() As String
        Get
            Return _Description
        End Get
        Set(ByVal value As String)
            _Description = value
        End Set
    End Property

    Public Property TestLayerId() As Guid
        Get
            Return _TestLayerId
        End Get
        Set(ByVal value As Guid)
            _TestLayerId = value
        End Set
    End Property

    Public Property DataSourceId() As Guid
        Get
            Return _DataSourceId
        End Get
        Set(ByVal value As Guid)
            _DataSourceId = value
        End Set
    End Property

    Public Sub New()


    End Sub

    ''' <summary>
    ''' Wraps an existing row: links to the parents first, because Load reads Point.PointDataSet to
    ''' decide whether child values can be loaded.
    ''' </summary>
    Public Sub New(ByVal Sample As Sample, ByVal DataRow As DataRow)

        Try

            Me.Sample = Sample
            Me.Point = Sample.Point
            Me.Project = Point.Project
            Me.DataRow = DataRow
            Me.Load(Me.DataRow)

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub

    ''' <summary>
    ''' Creates a brand-new test row: the row is loaded to pick up column defaults, given the
    ''' sample's key and a fresh TestId, written back with UpdateRow, and only then added to the
    ''' table, so the row enters the table with its keys set.
    ''' </summary>
    Public Sub New(ByVal Sample As Sample)

        Try
            Me.Sample = Sample
            Me.Point = Sample.Point
            Me.Project = Point.Project

            DataRow = Point.PointDataSet.ProctorTestsDataTab.NewRow
            Me.Load(DataRow)
            SampleId = Me.Sample.SampleId
            TestId = Guid.NewGuid
            UpdateRow()

            Point.PointDataSet.ProctorTestsDataTab.Rows.Add(DataRow)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub

    ''' <summary>
    ''' Overwrites this test's row with another test's row through dbMisc.CopyDataRow, passing
    ''' OverwriteIfNull on, then reloads the fields; with KeepKey the original SampleId and TestId
    ''' are restored so the copy does not take the source's identity.
    ''' </summary>
    Public Sub Copy(ByVal ProctorTest As ProctorTest, Optional ByVal OverwriteIfNull As Boolean = False, Optional ByVal KeepKey As Boolean = False)

        Try
            ' Keys are saved before the copy because CopyDataRow and Load replace them.
            Dim SampleId As Guid = Me.SampleId
            Dim TestId As Guid = Me.TestId
            dbMisc.CopyDataRow(ProctorTest.DataRow, DataRow, OverwriteIfNull)
            Load(DataRow)
            If KeepKey = True Then
                Me.SampleId = SampleId
                Me.TestId = TestId
                Me.UpdateRowKeys()
            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub

    ''' <summary>
    ''' Sets the field and the row column together, unlike property setters, which leave the row
    ''' unchanged.
    ''' </summary>
    Public Sub SetDataSource(ByVal DataSourceId As Guid)

        Try
            Me.DataSourceId = DataSourceId
            Me.DataRow.Item("DataSourceId") = DataSourceId
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub

    ''' <summary>
    ''' Missing columns in the row make the reads below throw, which ends the load at that column.
    ''' </summary>
    Public Sub Load(ByVal DataRow As DataRow)

        Try

            SampleId = nz(DataRow.Item("SampleId"), Guid.Empty)
            TestId = nz(DataRow.Item("TestId"), Guid.Empty)
            TestType = nz(DataRow.Item("TestType"), "")
            Cylinder = nz(DataRow.Item("Cylinder"), "")
            ' Numeric columns are read with a default of -999, and Calculate treats negative
            ' values such as this as "not given" (for example CylinderVolume < 0 or P16Estim <=
            ' -1).
            Diameter = nz(DataRow.Item("Diameter"), -999)
            Height = nz(DataRow.Item("Height"), -999)
            CylinderMass = nz(DataRow.Item("CylinderMass"), -999)
            CylinderVolume = nz(DataRow.Item("CylinderVolume"), -999)
            OMC = nz(DataRow.Item("OMC"), -999)
            MDD = nz(DataRow.Item("MDD"), -999)
            OMCC = nz(DataRow.Item("OMCC"), -999)
            MDDC = nz(DataRow.Item("MDDC"), -999)
            P16Estim = nz(DataRow.Item("P16Estim"), -999)
            DSEstim = nz(DataRow.Item("DSEstim"), -999)
            Description = nz(DataRow.Item("Description"), "")
            TestLayerId = nz(DataRow.Item("TestLayerId"), Guid.Empty)
            DataSourceId = nz(DataRow.Item("DataSourceId"), Guid.Empty)

            ' Child values are read only when the point data set has a ProctorTestValuesDataTab,
            ' since GetChildRows needs the relation between the two tables.
            If IsNothing(Point.PointDataSet.ProctorTestValuesDataTab) = False Then
                For Each ChildRow As DataRow In DataRow.GetChildRows("ProctorTestProctorTestValues")
                    ProctorTestValues.Add(New ProctorTestValue(Me, ChildRow))
                Next

            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub

    ''' <summary>
    ''' Writes back only the two key columns, used by Copy after restoring the original keys so the
    ''' other copied values stay intact.
    ''' </summary>
    Public Sub UpdateRowKeys()
        Try
            Me.DataRow.Item("SampleId") = nulv(SampleId, Guid.Empty)
            Me.DataRow.Item("TestId") = nulv(TestId, Guid.Empty)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub

    ''' <summary>
    ''' Pushes every field into DataRow with the same defaults Load uses, so a Load/UpdateRow round
    ''' trip keeps each column.
    ''' </summary>
    Public Sub UpdateRow()

        Try
            Me.DataRow.Item("SampleId") = nulv(SampleId, Guid.Empty)
            Me.DataRow.Item("TestId") = nulv(TestId, Guid.Empty)
            Me.DataRow.Item("TestType") = nulv(TestType, "")
            Me.DataRow.Item("Cylinder") = nulv(Cylinder, "")

            Me.DataRow.Item("Diameter") = nulv(Diameter, -999)
            Me.DataRow.Item("Height") = nulv(Height, -999)
            Me.DataRow.Item("CylinderMass") = nulv(CylinderMass, -999)
            Me.DataRow.Item("CylinderVolume") = nulv(CylinderVolume, -999)

            Me.DataRow.Item("OMC") = nulv(OMC, -999)
            Me.DataRow.Item("MDD") = nulv(MDD, -999)
            Me.DataRow.Item("OMCC") = nulv(OMCC, -999)
            Me.DataRow.Item("MDDC") = nulv(MDDC, -999)
            Me.DataRow.Item("P16Estim") = nulv(P16Estim, -999)
            Me.DataRow.Item("DSEstim") = nulv(DSEstim, -999)
            Me.DataRow.Item("Description") = nulv(Description, "")
            Me.DataRow.Item("TestLayerId") = nulv(TestLayerId, Guid.Empty)
            Me.DataRow.Item("DataSourceId") = nulv(DataSourceId, Guid.Empty)

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub

    ''' <summary>
    ''' Marks the row deleted in its table; the object and its ProctorTestValues stay in memory.
    ''' </summary>
    Public Sub Delete()

        Try
            Me.DataRow.Delete()
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub

    ''' <summary>
    ''' Recomputes the compaction curve from the measured values; earlier generated points are
    ''' removed first so repeated runs do not stack curves.
    ''' </summary>
    Public Sub Calculate()


        Try

            Dim DD As Single
            Dim OMC As Single
            Dim OMCMAX As Single
            Dim OMCC As Single
            Dim DMAX As Single
            ' Particle density used for the saturation line when neither this test nor a
            ' classification test supplies one.
            Dim DS As Double = 2.65

            Dim U(100) As Double
            Dim V(100) As Double
            Dim W(100) As Double
            Dim N As Integer

            ' Removing from a list inside For Each invalidates the enumerator, so after each
            ' removal the scan restarts via Continue Do until a full pass finds no value numbered
            ' 100 or more.
            Do
                For Each ProctorTestValue As ProctorTestValue In ProctorTestValues
                    If ProctorTestValue.ValueNo >= 100 Then
                        ProctorTestValue.Delete()
                        ProctorTestValues.Remove(ProctorTestValue)
                        Continue Do
                    End If
                Next
                Exit Do
            Loop

            ' DS source order: this test's DSEstim, else the first classification test with a
            ' measured DS, else its estimated DS, else 2.65.
            If DSEstim > 0 Then
                DS = DSEstim
            Else
                For Each ClassificationTest As ClassificationTest In Sample.ClassificationTests
                    If ClassificationTest.DS > 0 Then
                        DS = ClassificationTest.DS
                        Exit For
                    ElseIf ClassificationTest.DSEstim > 0 Then
                        DS = ClassificationTest.DSEstim
                        Exit For
                    End If
                Next
            End If

            ' Volume of a cylinder, pi/4 × D² × H, filled in only when no volume was given; for
            ' example D 10 and H 12 give about 942.5.
            If CylinderVolume < 0 And Diameter > 0 Then
                CylinderVolume = 0.7853981625 * Diameter ^ 2 * Height
            End If

            Dim NPT As Integer = 0
            Dim DDMIN As Single = 10000
            ' Values are taken in ascending moisture order so U and V are sorted for the spline;
            ' each is recalculated before its MC and DD are read, and only points with both
            ' positive enter U(1..NPT).
            For Each ProctorTestValue As ProctorTestValue In ProctorTestValues.OrderBy(Function(TestValue) TestValue.MC)
                ProctorTestValue.Calculate()
                If ProctorTestValue.MC > 0 And ProctorTestValue.DD > 0 Then
                    NPT = NPT + 1
                    U(NPT) = ProctorTestValue.MC
                    V(NPT) = ProctorTestValue.DD
                End If
                If DD < DDMIN Then DDMIN = DD
            Next

            ' A curve needs at least two measured points; otherwise no results are changed.
            If NPT > 1 Then

                NPT = NPT + 1
                OMC = CSng(U(NPT - 1) + 5)
                ' Three extra points on the saturation line DS/(1 + w·DS/100) anchor the dry side
                ' of the curve. The first is at the last measured moisture + 5, and its test
                ' density is taken at the last measured moisture.
                DD = CSng(DS / (1 + (U(NPT - 1) / 100 * DS)))

                ' Trace with DS 2.65, last point MC 20 and DD 1.70: DD = 2.65/1.53 ≈ 1.732, which
                ' exceeds 0.70, so the point moves to w 30 with DD ≈ 1.476; the next two then land
                ' at 35 (≈1.375) and 40 (≈1.286).
                If DD > V(NPT - 1) - 1 Then
                    OMC = OMC + 5
                    DD = CSng(DS / (1 + (OMC / 100 * DS)))
                End If

                U(NPT) = OMC
                V(NPT) = DD
                NPT = NPT + 1
                OMC = CSng(OMC + 5)
                DD = CSng(DS / (1 + (OMC / 100 * DS)))

                U(NPT) = OMC
                V(NPT) = DD
                NPT = NPT + 1
                OMC = OMC + 5
                DD = CSng(DS / (1 + (OMC / 100 * DS)))

                U(NPT) = OMC
                V(NPT) = DD

                Dim BOUND1 = 1.0E+33
                Dim BOUND2 = 1.0E+33

                ' CurveUtilities.U is reallocated, and so emptied, before the spline is built.
                ReDim CurveUtilities.U(100)

                ' W receives the spline coefficients that BCURSPLINT and BCURSPLIMAX later read
                ' with the same U, V and NPT.
                Call CurveUtilities.BCURSPLINE(U, V, NPT, BOUND1, BOUND2, W)

                Dim DDMAX As Single
                ' From here U(NPT-3) is the last measured moisture and U(NPT-2) the first
                ' saturation point, because exactly three points were appended.
                OMC = Int(U(1)) + 1
                N = 0
                ' Generated points start at the first whole moisture above the driest sample and
                ' stop below last measured moisture + 4, and also at or below the larger of the
                ' first saturation point and 30; e.g. measured 12–20 gives 13, 13.5 … 20, 21, 22,
                ' 23.
                Do While OMC <= Math.Max(U(NPT - 2), 30) And OMC < U(NPT - 3) + 4
                    Call CurveUtilities.BCURSPLINT(U, V, W, NPT, OMC, DD, BOUND1)
                    OMC = CSng(Math.Round(OMC, 2))
                    ' Past the first saturation point the density comes straight from the
                    ' saturation line instead of the spline.
                    If OMC > U(NPT - 2) Then
                        DD = CSng(DS / (1 + OMC / 100 * DS))
                    Else
                        DD = CSng(Math.Round(DD, 3))
                    End If

                    ' Generated points are numbered 100 + N and passed True, which marks them for
                    ' removal by the purge at the start of the next run.
                    ProctorTestValues.Add(New ProctorTestValue(Me, 100 + N, OMC, DD, True))

                    ' Half-unit steps inside the measured range, whole units beyond it.
                    If OMC < U(NPT - 3) Then
                        OMC = CSng(OMC + 0.5)
                    Else
                        OMC = OMC + 1
                    End If

                    N = N + 1
                Loop

                ' BCURSPLIMAX returning 1 gives the curve peak OMCMAX/DMAX over [U(1), U(NPT)]; on
                ' any other result OMC, MDD, OMCC and MDDC keep their previous values.
                If CurveUtilities.BCURSPLIMAX(U, V, W, NPT, U(1), U(NPT), 0.0001, OMCMAX, DMAX) = 1 Then
                    'CALCULATION OF OMCC & MDDC  (corrected at OS)

                    Dim PK As Single = 0
                    ' The oversize percentage comes from P16Estim when set; otherwise the loop
                    ' keeps the last grain-size test's P16, and it stays 0 when there is none,
                    ' making the corrected values equal the peak.
                    If P16Estim > -1 Then
                        PK = P16Estim
                    Else
                        For Each GrainSize As GrainSize In Sample.GrainSizes
                            PK = GrainSize.P16
                        Next
                    End If

                    Dim WD = Project.GetConstant("g", 9.81)
                    ' Mixes the fine-fraction peak density with oversize at density DS, reducing
                    ' the oversize density above 25 %. With PK 20, DS 2.65 and DMAX 1.80:
                    ' 100/(7.547 + 44.444) ≈ 1.923.
                    If PK > 25 Then
                        DDMAX = CSng(100 / (PK / ((1 - 0.00363 * PK) * DS) + (100 - PK) / DMAX))
                    Else
                        DDMAX = CSng(100 / (PK / DS + (100 - PK) / DMAX))
                    End If

                    ' Weighted moisture with the oversize fraction taken at 2 %; OMCMAX 15 and PK
                    ' 20 give 15·0.8 + 0.4 = 12.4.
                    OMCC = CSng(OMCMAX * (100 - PK) / 100 + 2 * PK / 100)

                    ' Me. is needed because the local OMC, OMCC and DD shadow the fields of the
                    ' same names.
                    Me.OMC = CSng(Math.Round(OMCMAX, 3))
                    Me.MDD = CSng(Math.Round(DMAX, 3))
                    ' The peak is stored as value 1000, which the purge also removes on the next
                    ' run.
                    Me.ProctorTestValues.Add(New ProctorTestValue(Me, 1000, OMCMAX, DMAX, True))

                    ' Corrected values are kept only for a non-negative PK below 125; otherwise
                    ' they are set to the -999 "not given" marker.
                    If PK < 125 And PK >= 0 Then
                        Me.OMCC = CSng(Math.Round(OMCC, 3))
                        Me.MDDC = CSng(Math.Round(DDMAX, 3))
                    Else
                        Me.OMCC = -999
                        Me.MDDC = -999
                    End If
                End If

            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub

    ''' <summary>
    ''' All three depth functions return the sample's depth unchanged.
    ''' </summary>
    Public Function Depth() As Single

        Return Sample.Depth()
    End Function

    Public Function Depth1() As Single

        Return Sample.Depth()
    End Function

    Public Function Depth2() As Single

        Return Sample.Depth()
    End Function

    ''' <summary>
    ''' Builds a predicate for List.Find and similar calls that matches a test by TestId.
    ''' </summary>
    Public Shared Function FindByTestId(TestId As Guid) As Predicate(Of ProctorTest)
        Return Function(ProctorTest2 As ProctorTest)
                   Return TestId = ProctorTest2.TestId
               End Function
    End Function

End Class
