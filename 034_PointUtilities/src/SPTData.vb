' Wraps one row of the point dataset's SPT table as typed properties that belong to a Point. The
' constructors either adopt an existing DataRow or create, key and append a new one. Load copies
' the row's columns into the properties, and UpdateRow copies them back, so a property change
' reaches the row only after UpdateRow, UpdateRowKeys or SetDataSource writes that column.
' Calculate derives the lengths, N, NReport and TestCode from the N1–N6 and P1–P6 values, and
' UpdateRow must follow it for the results to persist. Option Compare Text makes string
' comparisons in this file, such as the Setup check, case-insensitive.
Option Compare Text

Imports Utilities
Imports DMPUtilities
Imports DBUtilities
Imports ProjectionUtilities.CoordinateSystemUtilities
Imports JupiterUtilities3
Imports System.Math

''' <summary>
''' Numeric properties use -999 as the value written for an empty column, in both Load and
''' UpdateRow, and Calculate treats negative lengths as not yet known.
''' </summary>
Public Class SPTData
    Inherits PointObject

#Region " Properties "

    ' PointId(PK) UniqueIdentifier
    Public _PointId As System.Guid
    Public Property PointId() As System.Guid
        Get
            Return _PointId
        End Get
        Set(ByVal Value As System.Guid)
            _PointId = Value
        End Set
    End Property

    ' TestId(PK) UniqueIdentifier
    Public _TestId As System.Guid
    Public Property TestId() As System.Guid
        Get
            Return _TestId
        End Get
        Set(ByVal Value As System.Guid)
            _TestId = Value
        End Set
    End Property

    ' Depth Single
    Public _Depth As Single
    Public Property Depth() As Single
        Get
            Return _Depth
        End Get
        Set(ByVal Value As Single)
            _Depth = Value
        End Set
    End Property

    ' SampleId UniqueIdentifier
    Public _SampleId As System.Guid
    Public Property SampleId() As System.Guid
        Get
            Return _SampleId
        End Get
        Set(ByVal Value As System.Guid)
            _SampleId = Value
        End Set
    End Property

    ' HammerNo String
    Public _HammerNo As String
    Public Property HammerNo() As String
        Get
            Return _HammerNo
        End Get
        Set(ByVal Value As String)
            _HammerNo = Value
        End Set
    End Property

    ' TestType String
    Public _TestType As String
    Public Property TestType() As String
        Get
            Return _TestType
        End Get
        Set(ByVal Value As String)
            _TestType = Value
        End Set
    End Property

    ' SeatingDrive Single
    Public _SeatingDrive As Single
    Public Property SeatingDrive() As Single
        Get
            Return _SeatingDrive
        End Get
        Set(ByVal Value As Single)
            _SeatingDrive = Value
        End Set
    End Property

    ' TestLength Single
    Public _TestLength As Single
    Public Property TestLength() As Single
        Get
            Return _TestLength
        End Get
        Set(ByVal Value As Single)
            _TestLength = Value
        End Set
    End Property

    ' TotalLength Single
    Public _TotalLength As Single
    Public Property TotalLength() As Single
        Get
            Return _TotalLength
        End Get
        Set(ByVal Value As Single)
            _TotalLength = Value
        End Set
    End Property

    ' Test Code
    Public _TestCode As String
    Public Property TestCode() As String
        Get
            Return _TestCode
        End Get
        Set(ByVal Value As String)
            _TestCode = Value
        End Set
    End Property

    ' N Integer
    Public _N As Integer
    Public Property N() As Integer
        Get
            Return _N
        End Get
        Set(ByVal Value As Integer)
            _N = Value
        End Set
    End Property

    ' NReport String
    Public _NReport As String
    Public Property NReport() As String
        Get
            Return _NReport
        End Get
        Set(ByVal Value As String)
            _NReport = Value
        End Set
    End Property

    ' N1 Integer
    Public _N1 As Integer
    Public Property N1() As Integer
        Get
            Return _N1
        End Get
        Set(ByVal Value As Integer)
            _N1 = Value
        End Set
    End Property

    ' N2 Integer
    Public _N2 As Integer
    Public Property N2() As Integer
        Get
            Return _N2
        End Get
        Set(ByVal Value As Integer)
            _N2 = Value
        End Set
    End Property

    ' N3 Integer
    Public _N3 As Integer
    Public Property N3() As Integer
        Get
            Return _N3
        End Get
        Set(ByVal Value As Integer)
            _N3 = Value
        End Set
    End Property

    ' N4 Integer
    Public _N4 As Integer
    Public Property N4() As Integer
        Get
            Return _N4
        End Get
        Set(ByVal Value As Integer)
            _N4 = Value
        End Set
    End Property

    ' N5 Integer
    Public _N5 As Integer
    Public Property N5() As Integer
        Get
            Return _N5
        End Get
        Set(ByVal Value As Integer)
            _N5 = Value
        End Set
    End Property

    ' N6 Integer
    Public _N6 As Integer
    Public Property N6() As Integer
        Get
            Return _N6
        End Get
        Set(ByVal Value As Integer)
            _N6 = Value
        End Set
    End Property

    ' P1 Single
    Public _P1 As Single
    Public Property P1() As Single
        Get
            Return _P1
        End Get
        Set(ByVal Value As Single)
            _P1 = Value
        End Set
    End Property

    ' P2 Single
    Public _P2 As Single
    Public Property P2() As Single
        Get
            Return _P2
        End Get
        Set(ByVal Value As Single)
            _P2 = Value
        End Set
    End Property

    ' P3 Single
    Public _P3 As Single
    Public Property P3() As Single
        Get
            Return _P3
        End Get
        Set(ByVal Value As Single)
            _P3 = Value
        End Set
    End Property

    ' P4 Single
    Public _P4 As Single
    Public Property P4() As Single
        Get
            Return _P4
        End Get
        Set(ByVal Value As Single)
            _P4 = Value
        End Set
    End Property


    ' P5 Single
    Public _P5 As Single
    Public Property P5() As Single
        Get
            Return _P5
        End Get
        Set(ByVal Value As Single)
            _P5 = Value
        End Set
    End Property

    ' P6 Single
    Public _P6 As Single
    Public Property P6() As Single
        Get
            Return _P6
        End Get
        Set(ByVal Value As Single)
            _P6 = Value
        End Set
    End Property


    ' Description String
    Public _Description As String
    Public Property Description() As String
        Get
            Return _Description
        End Get
        Set(ByVal Value As String)
            _Description = Value
        End Set
    End Property

    ' LayerId UniqueIdentifier
    Public _LayerId As System.Guid
    Public Property LayerId() As System.Guid
        Get
            Return _LayerId
        End Get
        Set(ByVal Value As System.Guid)
            _LayerId = Value
        End Set
    End Property

    ' LayerId2 UniqueIdentifier
    Public _LayerId2 As System.Guid
    Public Property LayerId2() As System.Guid
        Get
            Return _LayerId2
        End Get
        Set(ByVal Value As System.Guid)
            _LayerId2 = Value
        End Set
    End Property

    ' DataSourceId UniqueIdentifier
    Public _DataSourceId As System.Guid
    Public Property DataSourceId() As System.Guid
        Get
            Return _DataSourceId
        End Get
        Set(ByVal Value As System.Guid)
            _DataSourceId = Value
        End Set
    End Property

#End Region

    ''' <summary>
    ''' The owning project, copied from Point.Project by the constructors and LoadNew. Calculate
    ''' reads the setup through Point.Project rather than through this field.
    ''' </summary>
    Public Project As Project

    ''' <summary>
    ''' The Point whose PointDataSet holds the row. It must be set before Calculate runs, because
    ''' Calculate reads Point.Project.Setup.
    ''' </summary>
    Public Point As Point

    ''' <summary>
    ''' Leaves Point, Project and DataRow unset. LoadNew must be called before UpdateRow or
    ''' Calculate can be used.
    ''' </summary>
    Sub New()

    End Sub

    ''' <summary>
    ''' Adopts a row that is already in a table: the properties are filled from it and nothing is
    ''' added. If Point is Nothing, the exception is shown in a message box before DataRow is
    ''' assigned.
    ''' </summary>
    Sub New(Point As Point, ByVal DataRow As DataRow)

        Try
            Me.Point = Point
            Me.Project = Point.Project

            Me.DataRow = DataRow
            Load(DataRow)

        Catch ex As System.Exception

            MsgBox(ex.ToString)

        End Try


    End Sub

    ''' <summary>
    ''' Creates a new SPT row for Point, and the order of steps matters. Load first reads the new
    ''' row's defaults into the properties. The keys are then set, with TestId a fresh Guid.
    ''' UpdateRow writes every property, including the keys, back to the row. Only then is the row
    ''' added to the table, so it enters already keyed.
    ''' </summary>
    Sub New(ByVal Point As Point)

        Try

            Me.Point = Point
            Me.Project = Point.Project

            ' Add a new DataRow to the SPT table of the point dataset
            DataRow = Point.PointDataSet.SPTDataTab.NewRow

            ' Load Defaults
            Load(DataRow)

            ' Add Key
            PointId = Point.PointId

            TestId = System.Guid.NewGuid

            UpdateRow()

            ' Add this dataRow to the point dataset
            Point.PointDataSet.SPTDataTab.Rows.Add(DataRow)

        Catch ex As System.Exception

            MsgBox(ex.ToString)

        End Try


    End Sub

    ''' <summary>
    ''' Runs the same steps as New(Point) for an instance made with the parameterless constructor.
    ''' Calling it on an object already bound to a row rebinds the object to a fresh row and leaves
    ''' the old row in the table unchanged.
    ''' </summary>
    Public Sub LoadNew(Point As Point)

        Try

            Me.Point = Point
            Me.Project = Point.Project

            ' Add a new DataRow to the SPT table of the point dataset
            DataRow = Point.PointDataSet.SPTDataTab.NewRow

            ' Load Defaults
            Load(DataRow)

            ' Add Key
            PointId = Point.PointId

            TestId = System.Guid.NewGuid

            UpdateRow()

            ' Add this dataRow to the point dataset
            Point.PointDataSet.SPTDataTab.Rows.Add(DataRow)

        Catch ex As System.Exception

            MsgBox(ex.ToString)

        End Try


    End Sub

    ''' <summary>
    ''' Copies each column into its property through nz, passing Guid.Empty, an empty string or -999
    ''' as the second argument according to the column type. It does not set Me.DataRow. If reading
    ''' or converting a column throws, a message box is shown and the properties after that column
    ''' keep their previous values.
    ''' </summary>
    Sub Load(ByVal DataRow As DataRow)

        Try

            PointId = nz(DataRow.Item("PointId"), System.Guid.Empty)
            TestId = nz(DataRow.Item("TestId"), System.Guid.Empty)
            ' Calculate relies on this -999 marker being negative.
            Depth = nz(DataRow.Item("Depth"), -999)
            SampleId = nz(DataRow.Item("SampleId"), System.Guid.Empty)
            HammerNo = nz(DataRow.Item("HammerNo"), "")
            TestType = nz(DataRow.Item("TestType"), "")
            SeatingDrive = nz(DataRow.Item("SeatingDrive"), -999)
            TestLength = nz(DataRow.Item("TestLength"), -999)
            TotalLength = nz(DataRow.Item("TotalLength"), -999)
            TestCode = nz(DataRow.Item("TestCode"), "")
            N = nz(DataRow.Item("N"), -999)
            NReport = nz(DataRow.Item("NReport"), "")
            N1 = nz(DataRow.Item("N1"), -999)
            N2 = nz(DataRow.Item("N2"), -999)
            N3 = nz(DataRow.Item("N3"), -999)
            N4 = nz(DataRow.Item("N4"), -999)
            N5 = nz(DataRow.Item("N5"), -999)
            N6 = nz(DataRow.Item("N6"), -999)
            P1 = nz(DataRow.Item("P1"), -999)
            P2 = nz(DataRow.Item("P2"), -999)
            P3 = nz(DataRow.Item("P3"), -999)
            P4 = nz(DataRow.Item("P4"), -999)
            P5 = nz(DataRow.Item("P5"), -999)
            P6 = nz(DataRow.Item("P6"), -999)
            Description = nz(DataRow.Item("Description"), "")
            LayerId = nz(DataRow.Item("LayerId"), System.Guid.Empty)
            LayerId2 = nz(DataRow.Item("LayerId2"), System.Guid.Empty)
            DataSourceId = nz(DataRow.Item("DataSourceId"), System.Guid.Empty)

        Catch ex As System.Exception

            MsgBox(ex.ToString)

        End Try

    End Sub

    ''' <summary>
    ''' Copies the source object's row into this object's row through dbMisc.CopyDataRow, passing
    ''' OverwriteIfNull through, then reloads the properties from the row. The current keys are
    ''' saved first because Load replaces them with the source's keys. With KeepKey they are
    ''' restored and only the key columns are rewritten; otherwise this row takes the source's
    ''' PointId and TestId.
    ''' </summary>
    Sub Copy(SPTData As SPTData, Optional ByVal OverwriteIfNull As Boolean = False, Optional KeepKey As Boolean = False)

        Try


            ' These locals shadow the properties of the same name, which is why the lines below
            ' use Me. qualifiers.
            Dim PointId As System.Guid = Me.PointId
            Dim TestId As System.Guid = Me.TestId

            dbMisc.CopyDataRow(SPTData.DataRow, DataRow, OverwriteIfNull)

            Load(DataRow)

            If KeepKey Then
                Me.PointId = PointId
                Me.TestId = TestId
                UpdateRowKeys()
            End If


        Catch ex As System.Exception

            MsgBox(ex.ToString)

        End Try


    End Sub

    ''' <summary>
    ''' Sets the data source on both the property and the row, so a full UpdateRow is not needed for
    ''' this one column.
    ''' </summary>
    Public Sub SetDataSource(DataSourceId As System.Guid)

        Try
            Me.DataSourceId = DataSourceId
            DataRow.Item("DataSourceId") = DataSourceId
        Catch ex As System.Exception
            MsgBox(ex.ToString)
        End Try

    End Sub

    ''' <summary>
    ''' Marks the row deleted in its table; per DataRow.Delete, a row that was added and never
    ''' accepted is removed outright. When the Compact symbol is defined, the body is compiled out
    ''' and the call does nothing.
    ''' </summary>
    Sub Delete()
#If Not Compact Then

        Try
            DataRow.Delete()
        Catch ex As System.Exception
            MsgBox(ex.ToString)
        End Try
#End If
    End Sub

    ''' <summary>
    ''' Writes only PointId and TestId to the row and leaves the other columns as they are. Copy
    ''' calls it after restoring the keys.
    ''' </summary>
    Sub UpdateRowKeys()

        Try

            DataRow.Item("PointId") = nulv(PointId, System.Guid.Empty)
            DataRow.Item("TestId") = nulv(TestId, System.Guid.Empty)

        Catch ex As System.Exception

            MsgBox(ex.ToString)

        End Try


    End Sub

    ''' <summary>
    ''' Writes every property to its column through nulv, mirroring Load column for column with the
    ''' same per-type second arguments. It must run after any property change, including Calculate,
    ''' for the change to reach the dataset.
    ''' </summary>
    Public Sub UpdateRow()

        Try

            DataRow.Item("PointId") = nulv(PointId, System.Guid.Empty)
            DataRow.Item("TestId") = nulv(TestId, System.Guid.Empty)
            DataRow.Item("Depth") = nulv(Depth, -999)
            DataRow.Item("SampleId") = nulv(SampleId, System.Guid.Empty)
            DataRow.Item("HammerNo") = nulv(HammerNo, "")
            DataRow.Item("TestType") = nulv(TestType, "")
            DataRow.Item("SeatingDrive") = nulv(SeatingDrive, -999)
            DataRow.Item("TestLength") = nulv(TestLength, -999)
            DataRow.Item("TotalLength") = nulv(TotalLength, -999)
            DataRow.Item("TestCode") = nulv(TestCode, "")
            DataRow.Item("N") = nulv(N, -999)
            DataRow.Item("NReport") = nulv(NReport, "")
            DataRow.Item("N1") = nulv(N1, -999)
            DataRow.Item("N2") = nulv(N2, -999)
            DataRow.Item("N3") = nulv(N3, -999)
            DataRow.Item("N4") = nulv(N4, -999)
            DataRow.Item("N5") = nulv(N5, -999)
            DataRow.Item("N6") = nulv(N6, -999)
            DataRow.Item("P1") = nulv(P1, -999)
            DataRow.Item("P2") = nulv(P2, -999)
            DataRow.Item("P3") = nulv(P3, -999)
            DataRow.Item("P4") = nulv(P4, -999)
            DataRow.Item("P5") = nulv(P5, -999)
            DataRow.Item("P6") = nulv(P6, -999)
            DataRow.Item("Description") = nulv(Description, "")
            DataRow.Item("LayerId") = nulv(LayerId, System.Guid.Empty)
            DataRow.Item("LayerId2") = nulv(LayerId2, System.Guid.Empty)
            DataRow.Item("DataSourceId") = nulv(DataSourceId, System.Guid.Empty)

        Catch ex As System.Exception

            MsgBox(ex.ToString)

        End Try


    End Sub

    ''' <summary>
    ''' Fills in missing values by changing properties only, so UpdateRow must be called afterwards.
    ''' The steps run in order because each uses the results of the one before. First, seating drive
    ''' and test length come from P1–P6 when unknown. Next, whichever of the three lengths is
    ''' missing is derived from the other two. Last, N, NReport and TestCode follow from the test
    ''' length.
    ''' </summary>
    Sub Calculate()

        Try

            ' Runs only when P1 is positive and SeatingDrive is still negative, for example -999,
            ' so an entered seating drive is not overwritten.
            If P1 > 0 And SeatingDrive < 0 Then
                SeatingDrive = nz(P1, 0, -999) + nz(P2, 0, -999)
            End If
            If P3 > 0 And TestLength < 0 Then
                TestLength = nz(P3, 0, -999) + nz(P4, 0, -999) + nz(P5, 0, -999) + nz(P6, 0, -999)
            End If

            ' At most one branch runs, checked in this order. A value of exactly 0 counts as
            ' missing here and is recomputed. Example: TotalLength 0.45, TestLength 0.30 and
            ' SeatingDrive -999 give SeatingDrive 0.45 - 0.30 = 0.15.
            If TotalLength >= 0 And TestLength >= 0 And SeatingDrive <= 0 Then
                SeatingDrive = TotalLength - TestLength
            ElseIf SeatingDrive >= 0 And TestLength >= 0 And TotalLength <= 0 Then
                TotalLength = SeatingDrive + TestLength
            ElseIf SeatingDrive >= 0 And TotalLength >= 0 And TestLength <= 0 Then
                TestLength = TotalLength - SeatingDrive
            End If

            ' The branch is chosen by TestLength. At 0 or below, only the seating drive is
            ' reported, with code S and N set to -999. Below 0.3, the report takes the form
            ' N>count/cm. At 0.3 or more, it takes the form N=count. Example: N3–N6 summing to 12
            ' with TestLength 0.2 gives N>12/20cm.
            If TestLength <= 0 Then
                Dim N1_2 As Integer = nz(N1, 0, -999) + nz(N2, 0, -999)
                ' The report is written only when N1 plus N2 is positive and a seating drive is
                ' known; otherwise the previous NReport is kept. The 0.# format shows the length
                ' in centimetres with at most one decimal, so 0.15 becomes 15.
                If N1_2 > 0 And SeatingDrive >= 0 Then
                    ' Because of Option Compare Text this comparison ignores case. The DK setup
                    ' gets the Danish wording, and every other setup gets the English one.
                    If Me.Point.Project.Setup = "DK" Then
                        NReport = "N>" & N1_2 & "/" & Format(SeatingDrive * 100, "0.#") & "cm Kun indramning udført"
                    Else
                        NReport = "N>" & N1_2 & "/" & Format(SeatingDrive * 100, "0.#") & "cm Seating drive only"
                    End If
                End If
                N = -999
                TestCode = "S"
            ElseIf TestLength > 0 And TestLength < 0.3 Then
                Dim N3_4 As Integer = nz(N3, 0, -999) + nz(N4, 0, -999) + nz(N5, 0, -999) + nz(N6, 0, -999)
                ' N keeps its loaded value when the summed counts are not positive, so a directly
                ' entered N survives.
                If N3_4 > 0 Then
                    N = N3_4
                End If
                NReport = "N>" & N & "/" & Format(TestLength * 100, "0.#") & "cm"
                TestCode = "T"
            ElseIf TestLength >= 0.3 Then
                Dim N3_4 As Integer = nz(N3, 0, -999) + nz(N4, 0, -999) + nz(N5, 0, -999) + nz(N6, 0, -999)
                If N3_4 > 0 Then
                    N = N3_4
                End If
                NReport = "N=" & N
                TestCode = "T"
            Else
                N = 999
            End If

        Catch ex As System.Exception

            MsgBox(ex.ToString)

        End Try

    End Sub

    ''' <summary>
    ''' Returns a predicate for List(Of SPTData).Find and similar searches that matches any depth
    ''' within 0.007 of the given one. Example: searching for 2.5 matches 2.495 and 2.506 but not
    ''' 2.51.
    ''' </summary>
    Public Shared Function FindByDepth(Depth As Single) As Predicate(Of SPTData)
        Return Function(SPTData2 As SPTData) Abs(SPTData2.Depth - Depth) < 0.007
    End Function

End Class
