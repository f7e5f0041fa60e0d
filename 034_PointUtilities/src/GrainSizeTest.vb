' Holds one sieve or hydrometer grain-size test row of a sample as typed fields, keeps those
' fields in step with the underlying DataRow, and computes passing percentages for its child
' GrainSizeValue rows. Constructors walk GrainSize, Sample, Point and Project to reach the dataset
' and connection, then Load reads the row and its child rows. UpdateRow writes the fields back, so
' field changes reach the dataset only after it is called. Initiate seeds child values, either
' sieve diameters queried from the database or fixed hydrometer placeholders, and Calculate fills
' in moisture, dry weight, check sum, diameters and percentages. Missing numbers are carried as
' -999 and empty keys as Guid.Empty, and Option Compare Text makes string comparisons such as the
' Peptisator check case-insensitive.
Option Compare Text
Imports System.Data.SqlClient
Imports DBUtilities
Imports System.Math
Imports LogUtilities
Imports MetaDataUtilities2

Imports Utilities
Partial Public Class GrainSizeTest
    Inherits PointObject
    ''' <summary>
    ''' Connection string copied from the owning Project by every constructor and handed to dbTable
    ''' when sieve diameters are queried.
    ''' </summary>
    Public ConnectData As String

    'GrainSizeTestsDataTab
    Public _GrainSizeId As Guid
    Public _TestId As Guid
    Public _TestNo As Integer
    Public _HydrometerId As Guid
    Public _Peptisator As String
    Public _SieveId As Guid
    ''' <summary>
    ''' Measurement fields. Load sets any field whose column is null to -999, and the calculations
    ''' treat negative values as missing.
    ''' </summary>
    Public _DW, _MW, _MC, _WMSAM, _WDSAM, _WTARE, _WW, _WM, _WP, _DSEstim, _CheckSum As Single

    ''' <summary>
    ''' The properties only wrap the public fields. Setting one does not touch DataRow until
    ''' UpdateRow, or UpdateRowKeys for the two keys, is called.
    ''' </summary>
    Public Property GrainSizeId As Guid
        Get
            Return _GrainSizeId
        End Get
        Set(value As Guid)
            _GrainSizeId = value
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

    Public Property TestNo As Integer
        Get
            Return _TestNo
        End Get
        Set(value As Integer)
            _TestNo = value
        End Set
    End Property

    Public Property HydrometerId As Guid
        Get
            Return _HydrometerId
        End Get
        Set(value As Guid)
            _HydrometerId = value
        End Set
    End Property


    Public Property Peptisator As String
        Get
            Return _Peptisator
        End Get
        Set(value As String)
            _Peptisator = value
        End Set
    End Property


    Public Property SieveId As Guid
        Get
            Return _SieveId
        End Get
        Set(value As Guid)
            _SieveId = value
        End Set
    End Property


    Public Property DW As Single
        Get
            Return _DW
        End Get
        Set(value As Single)
            _DW = value
        End Set
    End Property


    Public Property MW As Single
        Get
            Return _MW
        End Get
        Set(value As Single)
            _MW = value
        End Set
    End Property


    Public Property MC As Single
        Get
            Return _MC
        End Get
        Set(value As Single)
            _MC = value
        End Set
    End Property


    Public Property WMSAM As Single
        Get
            Return _WMSAM
        End Get
        Set(value As Single)
            _WMSAM = value
        End Set
    End Property


    Public Property WDSAM As Single
        Get
            Return _WDSAM
        End Get
        Set(value As Single)
            _WDSAM = value
        End Set
    End Property


    Public Property WTARE As Single
        Get
            Return _WTARE
        End Get
        Set(value As Single)
            _WTARE = value
        End Set
    End Property


    Public Property WW As Single
        Get
            Return _WW
        End Get
        Set(value As Single)
            _WW = value
        End Set
    End Property


    Public Property WM As Single
        Get
            Return _WM
        End Get
        Set(value As Single)
            _WM = value
        End Set
    End Property


    Public Property WP As Single
        Get
            Return _WP
        End Get
        Set(value As Single)
            _WP = value
        End Set
    End Property


    Public Property DSEstim As Single
        Get
            Return _DSEstim
        End Get
        Set(value As Single)
            _DSEstim = value
        End Set
    End Property


    Public Property CheckSum As Single
        Get
            Return _CheckSum
        End Get
        Set(value As Single)
            _CheckSum = value
        End Set
    End Property

    ''' <summary>
    ''' Owner chain filled by the constructors before Load runs. Load and the calculations reach the
    ''' dataset, the hydrometers and the classification tests through it.
    ''' </summary>
    Public Project As Project
    Public Point As Point
    Public Sample As Sample
    Public GrainSize As GrainSize
    ''' <summary>
    ''' Child values for this test, appended by Load from related rows and by the Initiate methods.
    ''' Their order matters to CalculateSieveTest.
    ''' </summary>
    Public GrainSizeValues As New List(Of GrainSizeValue)
    ''' <summary>
    ''' Hydrometer matching HydrometerId, looked up in Project.Hydrometers by Load.
    ''' </summary>
    Public Hyd As Hydrometer
    ''' <summary>
    ''' Wraps an existing row. The owner chain must be set before Load, because Load uses Me.Project
    ''' and Me.Point.
    ''' </summary>
    Public Sub New(GrainSize As GrainSize, DataRow As DataRow)
        Try
            Me.GrainSize = GrainSize
            Me.Sample = Me.GrainSize.Sample
            Me.Point = Me.Sample.Point
            Me.Project = Me.Point.Project
            Me.ConnectData = Me.Project.ConnectData
            Me.DataRow = DataRow : Load(DataRow)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Creates a new row. NewRow gives an unattached row and Load reads its defaults. Fresh keys
    ''' are then assigned and UpdateRow writes all fields, and only after that is the row added to
    ''' GrainSizeTestsDataTab.
    ''' </summary>
    Public Sub New(GrainSize As GrainSize)
        Try
            Me.GrainSize = GrainSize
            Me.Sample = Me.GrainSize.Sample
            Me.Point = Me.Sample.Point
            Me.Project = Me.Point.Project
            Me.ConnectData = Me.Project.ConnectData
            Me.DataRow = Me.Point.PointDataSet.GrainSizeTestsDataTab.NewRow : Load(Me.DataRow)
            Me.GrainSizeId = GrainSize.GrainSizeId
            Me.TestId = Guid.NewGuid

            UpdateRow()
            Me.Point.PointDataSet.GrainSizeTestsDataTab.Rows.Add(Me.DataRow)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Same as the single-argument constructor, but also sets TestNo before the row is written.
    ''' </summary>
    Public Sub New(GrainSize As GrainSize, TestNo As Integer)
        Try
            Me.GrainSize = GrainSize
            Me.Sample = Me.GrainSize.Sample
            Me.Point = Me.Sample.Point
            Me.Project = Me.Point.Project
            Me.ConnectData = Me.Project.ConnectData
            Me.DataRow = Me.Point.PointDataSet.GrainSizeTestsDataTab.NewRow : Load(Me.DataRow)
            Me.GrainSizeId = GrainSize.GrainSizeId
            Me.TestId = Guid.NewGuid
            Me.TestNo = TestNo
            UpdateRow()
            Me.Point.PointDataSet.GrainSizeTestsDataTab.Rows.Add(Me.DataRow)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Used by InitiateSieveTest to add a test for another sieve test number, carrying the sieve id
    ''' into the new row.
    ''' </summary>
    Public Sub New(GrainSize As GrainSize, TestNo As Integer, SieveId As Guid)
        Try
            Me.GrainSize = GrainSize
            Me.Sample = Me.GrainSize.Sample
            Me.Point = Me.Sample.Point
            Me.Project = Me.Point.Project
            Me.ConnectData = Me.Project.ConnectData
            Me.DataRow = Me.Point.PointDataSet.GrainSizeTestsDataTab.NewRow : Load(Me.DataRow)
            Me.GrainSizeId = GrainSize.GrainSizeId
            Me.TestId = Guid.NewGuid
            Me.TestNo = TestNo
            Me.SieveId = SieveId
            UpdateRow()
            Me.Point.PointDataSet.GrainSizeTestsDataTab.Rows.Add(Me.DataRow)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Copies another test's row into this one and reloads the fields. With KeepKey, the original
    ''' GrainSizeId and TestId are captured first, restored after the reload and written back with
    ''' UpdateRowKeys, so only the other columns change. Without KeepKey, this row takes on the
    ''' source's keys.
    ''' </summary>
    Public Sub Copy(GrainSizeTest As GrainSizeTest, Optional ByVal OverwriteIfNull As Boolean = False, Optional ByVal KeepKey As Boolean = False)
        Try

            Dim lngGrainSizeId As Guid = Me.GrainSizeId
            Dim lngTestId As Guid = Me.TestId
            dbMisc.CopyDataRow(GrainSizeTest.DataRow, Me.DataRow, OverwriteIfNull)
            Load(Me.DataRow)
            If KeepKey = True Then
                Me.GrainSizeId = lngGrainSizeId
                Me.TestId = lngTestId
                UpdateRowKeys()
            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Reads each column with nz fallbacks (Guid.Empty, an empty string or -999) and resolves Hyd.
    ''' When the values table exists, it builds a GrainSizeValue for each child row reached through
    ''' the GrainSizeTestGrainSizeValues relation and appends it to GrainSizeValues.
    ''' </summary>
    Public Sub Load(ByVal DataRow As DataRow)
        'load from datarow

        Try
            Me.GrainSizeId = nz(DataRow("GrainSizeId"), Guid.Empty)
            Me.TestId = nz(DataRow("TestId"), Guid.Empty)
            Me.TestNo = nz(DataRow("TestNo"), -999)
            Me.HydrometerId = nz(DataRow("HydrometerId"), Guid.Empty)
            Me.Peptisator = nz(DataRow("Peptisator"), "")
            Me.SieveId = nz(DataRow("SieveId"), Guid.Empty)
            Me.DW = nz(DataRow("DW"), -999)
            Me.MW = nz(DataRow("MW"), -999)
            Me.MC = nz(DataRow("MC"), -999)
            Me.WMSAM = nz(DataRow("WMSAM"), -999)
            Me.WDSAM = nz(DataRow("WDSAM"), -999)
            Me.WTARE = nz(DataRow("WTARE"), -999)
            Me.WW = nz(DataRow("WW"), -999)
            Me.WM = nz(DataRow("WM"), -999)
            Me.WP = nz(DataRow("WP"), -999)
            Me.DSEstim = nz(DataRow("DSEstim"), -999)
            Me.CheckSum = nz(DataRow("CheckSum"), -999)
            Me.Hyd = Me.Project.Hydrometers.Find(Hydrometer.FindByHydrometerId(Me.HydrometerId))
            If Not IsNothing(Me.Point.PointDataSet.GrainSizeValuesDataTab) Then
                Dim ParentRows() As DataRow = DataRow.GetChildRows("GrainSizeTestGrainSizeValues")
                For Each Row As DataRow In ParentRows
                    Me.GrainSizeValues.Add(New GrainSizeValue(Me, Row))
                Next
            End If

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Writes only the two key columns and leaves every other column as it is. Copy relies on this
    ''' after restoring the keys.
    ''' </summary>
    Public Sub UpdateRowKeys()
        Try
            DataRow("GrainSizeId") = nulv(Me.GrainSizeId, Guid.Empty)
            DataRow("TestId") = nulv(Me.TestId, Guid.Empty)

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Pushes every field into DataRow with nulv, the write-side counterpart of Load. The
    ''' calculation methods call it after changing fields.
    ''' </summary>
    Public Sub UpdateRow()
        Try
            DataRow("GrainSizeId") = nulv(Me.GrainSizeId, Guid.Empty)
            DataRow("TestId") = nulv(Me.TestId, Guid.Empty)

            DataRow("TestNo") = nulv(Me.TestNo, -999)
            DataRow("HydrometerId") = nulv(Me.HydrometerId, Guid.Empty)
            DataRow("Peptisator") = nulv(Me.Peptisator, "")
            DataRow("SieveId") = nulv(Me.SieveId, Guid.Empty)
            DataRow("DW") = nulv(Me.DW, -999)
            DataRow("MW") = nulv(Me.MW, -999)
            DataRow("MC") = nulv(Me.MC, -999)
            DataRow("WMSAM") = nulv(Me.WMSAM, -999)
            DataRow("WDSAM") = nulv(Me.WDSAM, -999)
            DataRow("WTARE") = nulv(Me.WTARE, -999)
            DataRow("WW") = nulv(Me.WW, -999)
            DataRow("WM") = nulv(Me.WM, -999)
            DataRow("WP") = nulv(Me.WP, -999)
            DataRow("DSEstim") = nulv(Me.DSEstim, -999)
            DataRow("CheckSum") = nulv(Me.CheckSum, -999)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Builds child values from the sieve's diameter list. The query joins this test's sieve to
    ''' SieveDiameters and sorts by TestNo, then Diameter, so rows for one test number arrive
    ''' together.
    ''' </summary>
    Public Sub InitiateSieveTest()
        Dim SQL As String = ""
        Dim ErrString As String = ""
        Try

            SQL = "SELECT" & vbCrLf
            SQL += "  Sieves.SieveId," & vbCrLf
            SQL += "  Sieves.Sieve," & vbCrLf
            SQL += "  SieveDiameters.TestNo," & vbCrLf
            SQL += "  SieveDiameters.Diameter," & vbCrLf
            SQL += "  SieveDiameters.Tare" & vbCrLf
            SQL += "FROM" & vbCrLf
            SQL += "  (GrainSizeTests" & vbCrLf
            SQL += "  INNER JOIN (Sieves" & vbCrLf
            SQL += "  INNER JOIN SieveDiameters ON (SieveDiameters.SieveId = Sieves.SieveId)) ON (GrainSizeTests.SieveId = Sieves.SieveId))" & vbCrLf

            SQL += "WHERE (" & vbCrLf
            SQL += "   GrainSizeTests.Testid = {" & Me.TestId.ToString & "})"

            SQL += "ORDER BY" & vbCrLf
            SQL += "   SieveDiameters.TestNo, SieveDiameters.Diameter"

            Dim dbt As New dbTable(Me.ConnectData, SQL, "SieveDiameters", True, False, ErrString, Nothing)
            Dim dtb As DataTable = dbt.DataTable

            ' Current target test. It persists across rows, so it changes only when the TestNo
            ' group changes.
            Dim GrainSizeTest As GrainSizeTest = Me
            For Each Row As Object In dtb.Rows

                ' Rows with no TestNo belong to this test. Otherwise, a differing TestNo switches
                ' to the GrainSize's test with that number, creating and registering one with this
                ' row's sieve when none exists. Example: for rows with TestNo 1, 1, 2 where
                ' Me.TestNo is 1, the first two rows stay on Me and the third finds or creates
                ' test 2.
                If IsDBNull(Row("TestNo")) Then
                    GrainSizeTest = Me
                ElseIf Row("TestNo") <> GrainSizeTest.TestNo Then
                    Dim TestNo As Integer = Row("TestNo")
                    GrainSizeTest = Me.GrainSize.GrainSizeTests.Find(FindByTestNo(TestNo))
                    If IsNothing(GrainSizeTest) Then
                        GrainSizeTest = New GrainSizeTest(Me.GrainSize, TestNo, Row("SieveId"))
                        Me.GrainSize.GrainSizeTests.Add(GrainSizeTest)

                    End If
                End If
                ' A diameter already present in the target test is skipped, so running Initiate
                ' again adds only new diameters. A null diameter or tare is read as 0, and the new
                ' value gets -999 as its last argument.
                If IsNothing(GrainSizeTest.GrainSizeValues.Find(GrainSizeValue.FindByDiameter(nz(Row("Diameter"), 0)))) Then
                    GrainSizeTest.GrainSizeValues.Add(New GrainSizeValue(GrainSizeTest, nz(Row("Diameter"), 0), nz(Row("Tare"), 0), -999.0F))
                End If

            Next
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Computes the sieve results. WS is the net retained mass summed over all values after
    ''' negative weights and tares are clamped to 0, and it is checked before anything is written.
    ''' </summary>
    Public Sub CalculateSieveTest()
        Dim GrainSizeValue As GrainSizeValue
        Dim WS As Single
        Dim dw1 As Single
        Dim gi As Integer
        Dim cht As Integer

        Dim wt, wv As Single
        Try
            WS = 0
            Dim GSV As GrainSizeValue
            For Each GSV In Me.GrainSizeValues

                If GSV.Weight < 0 Then GSV.Weight = 0
                If GSV.WTare < 0 Then GSV.WTare = 0
                WS += GSV.Weight - GSV.WTare
            Next
            If WS < 0 Then
                MsgBox("Sieve test: Data Error - Weights are missing", MsgBoxStyle.Critical)
                Return
            End If
            ' Moisture content in percent, from the wet and dry sample masses less the tare.
            ' Example: WMSAM 60, WDSAM 50 and WTARE 10 give (60-50)/(50-10)*100 = 25.
            If Me.WMSAM > 0 And Me.WDSAM > 0 Then
                Me.MC = Round((Me.WMSAM - Me.WDSAM) / (Me.WDSAM - nz(Me.WTARE, 0, -999)) * 100.0, 2)
            End If
            ' Dry weight from a wet weight and the moisture content. Example: MW 125 with MC 25
            ' gives 125/1.25 = 100.
            If Me.MC > 0 And Me.MW > 0 Then
                Me.DW = Me.MW / (1 + Me.MC / 100)
            End If

            ' Without a dry weight, the summed sieve mass stands in for it and CheckSum is set to
            ' -999. Otherwise CheckSum is what remains of DW after the sieve masses and WM,
            ' rounded to 3 decimals.
            If Me.DW < 0 Then
                Me.DW = WS
                Me.CheckSum = -999
            Else
                Me.CheckSum = Round(Me.DW - WS - nz(Me.WM, 0, -999), 3)
            End If

            ' Fields are written back before the percentages, so the test row is updated even when
            ' DW is not positive and the loop below is skipped.
            Me.UpdateRow()

            If Me.DW > 0 Then
                ' For each value, the percentage is the net mass of all earlier values plus the
                ' mass not caught on any sieve (DW - WS), divided by DW and scaled by WP. Example
                ' with DW 100, net masses 20, 30 and 40 (WS 90) and WP 100: the results are 10%,
                ' 30% and 60%. The result therefore depends on the order of the list.
                For gi = 0 To Me.GrainSizeValues.Count - 1

                    GrainSizeValue = Me.GrainSizeValues(gi)
                    wt = GrainSizeValue.Weight - GrainSizeValue.WTare
                    wv = 0

                    For cht = 0 To gi - 1
                        wv += Me.GrainSizeValues(cht).Weight - Me.GrainSizeValues(cht).WTare
                    Next

                    wv += Me.DW - WS
                    dw1 = wv / Me.DW * 100 * (nz(Me.WP, 100, -999) / 100)
                    GrainSizeValue.WPercent = Round(dw1, 2)
                    GrainSizeValue.UpdateRow()
                Next
            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Runs the sieve calculation when a sieve is set and the hydrometer calculation when a
    ''' hydrometer is set. When both ids are set, both run, sieve first.
    ''' </summary>
    Public Sub Calculate()
        If Me.SieveId <> Guid.Empty Then CalculateSieveTest()
        If Me.HydrometerId <> Guid.Empty Then CalculateHydrometerTest()
    End Sub
    ''' <summary>
    ''' Adds 19 placeholder values with distinct diameters from 10000 down to 9982, last arguments
    ''' from 1 to 1440, and -999 as the third argument. Their diameters above 9000 are what
    ''' CalculateHydrometerTest uses to find unused placeholders.
    ''' </summary>
    Public Sub InitiateHydrometerTest()
        Try
            Me.GrainSizeValues.Add(New GrainSizeValue(Me, 10000.0, -999, 1.0))
            Me.GrainSizeValues.Add(New GrainSizeValue(Me, 9999.0, -999, 2.0))
            Me.GrainSizeValues.Add(New GrainSizeValue(Me, 9998.0, -999, 3.0))
            Me.GrainSizeValues.Add(New GrainSizeValue(Me, 9997.0, -999, 4.0))
            Me.GrainSizeValues.Add(New GrainSizeValue(Me, 9996.0, -999, 5.0))
            Me.GrainSizeValues.Add(New GrainSizeValue(Me, 9995.0, -999, 7.0))
            Me.GrainSizeValues.Add(New GrainSizeValue(Me, 9994.0, -999, 10.0))
            Me.GrainSizeValues.Add(New GrainSizeValue(Me, 9993.0, -999, 15.0))
            Me.GrainSizeValues.Add(New GrainSizeValue(Me, 9992.0, -999, 30.0))
            Me.GrainSizeValues.Add(New GrainSizeValue(Me, 9991.0, -999, 60.0))
            Me.GrainSizeValues.Add(New GrainSizeValue(Me, 9990.0, -999, 90.0))
            Me.GrainSizeValues.Add(New GrainSizeValue(Me, 9989.0, -999, 120.0))
            Me.GrainSizeValues.Add(New GrainSizeValue(Me, 9988.0, -999, 180.0))
            Me.GrainSizeValues.Add(New GrainSizeValue(Me, 9987.0, -999, 240.0))
            Me.GrainSizeValues.Add(New GrainSizeValue(Me, 9986.0, -999, 300.0))
            Me.GrainSizeValues.Add(New GrainSizeValue(Me, 9985.0, -999, 360.0))
            Me.GrainSizeValues.Add(New GrainSizeValue(Me, 9984.0, -999, 420.0))
            Me.GrainSizeValues.Add(New GrainSizeValue(Me, 9983.0, -999, 480.0))
            Me.GrainSizeValues.Add(New GrainSizeValue(Me, 9982.0, -999, 1440.0))
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub
    ''' <summary>
    ''' Seeds child values for whichever kinds of test this row carries, in the same order as
    ''' Calculate.
    ''' </summary>
    Public Sub Initiate()
        If Me.SieveId <> Guid.Empty Then InitiateSieveTest()
        If Me.HydrometerId <> Guid.Empty Then InitiateHydrometerTest()
    End Sub
    ''' <summary>
    ''' Computes hydrometer diameters and passing percentages. dss starts at 2.65 and is replaced by
    ''' this test's DSEstim or, failing that, by the first classification test of the sample with a
    ''' positive DS or DSEstim.
    ''' </summary>
    Public Sub CalculateHydrometerTest()
        Dim dss As Double = 2.65
        Dim lv As Double
        Dim Temp As Double = 0
        Dim Viscosity As Double
        Dim Time As Double = 0
        Dim Diameter As Double = 0
        Dim Hydro As Double = 0
        Dim CHydro As Double = 0
        Dim ReadME As Double
        Dim AA As Double
        Dim BB As Double = 0
        Dim CC As Double = 0
        Dim TFA As Double = 0
        Dim TFB As Double = 0
        Dim TA As Double
        Dim TB As Double
        Dim PA As Double = 0
        Dim FA As Double
        Dim FB As Double
        Dim WP1 As Double = 0

        Try

            ' Deletes placeholders (diameter above 9000) that have neither a weight nor a
            ' hydrometer reading. Removing from a list inside For Each would break the
            ' enumeration, so after each removal GoTo restarts the scan. Exit Do is reached only
            ' after a full pass that removes nothing.
            Do While True
                For Each hyda In Me.GrainSizeValues
                    If hyda.Diameter > 9000 And hyda.Weight < 0 And hyda.HydReading < 0 Then
                        hyda.Delete()
                        Me.GrainSizeValues.Remove(hyda)
                        GoTo LinkJmp1
                    End If
                Next
                Exit Do
LinkJmp1:
            Loop

            ' An empty peptisator becomes WATER and a missing WP becomes 100. Both are saved by
            ' the UpdateRow at the end.
            If Me.Peptisator = "" Then Me.Peptisator = "WATER"
            If Me.WP < 0 Then Me.WP = 100

            ' When both tests are set, Calculate runs the sieve part first, which can supply DW
            ' before this check.
            If Me.DW < 0 Then
                MsgBox("Hydrometer Test: Data Error - Dry weight missing", MsgBoxStyle.Critical)
                Return
            End If

            If Me.DSEstim > 0 Then
                dss = Me.DSEstim
            Else
                For Each Classify As ClassificationTest In Me.Sample.ClassificationTests

                    If Classify.DS > 0 Then
                        dss = Classify.DS
                        Exit For
                    ElseIf Classify.DSEstim > 0 Then
                        dss = Classify.DSEstim
                        Exit For
                    End If


                Next
            End If

            ' The hydrometer holds each coefficient pair in two forms, related by TA = -A and TB =
            ' A*B, and by C = SB and D = SA. Whichever form is missing is derived from the other.
            ' Only the TA/TB and C/D derivations are saved with Hyd.UpdateRow.
            If Hyd.A = -999 OrElse Hyd.B = -999 Then
                Hyd.A = -1 * Hyd.TA
                Hyd.B = Hyd.TB / Hyd.A
            End If

            If Hyd.TA = -999 OrElse Hyd.TB = -999 Then
                Hyd.TA = (-1 * Hyd.A)
                Hyd.TB = Hyd.A * Hyd.B
                Hyd.UpdateRow()
            End If
            TA = Hyd.TA
            TB = Hyd.TB

            If Hyd.C = -999 OrElse Hyd.D = -999 Then
                Hyd.C = Hyd.SB
                Hyd.D = Hyd.SA
                Hyd.UpdateRow()
            End If

            If Hyd.SA = -999 OrElse Hyd.SB = -999 Then
                Hyd.SA = Hyd.C
                Hyd.SB = Hyd.D
            End If
            FA = Hyd.SA
            FB = Hyd.SB

            ' CC is the hydrometer's MeC correction when positive, and 0 otherwise.
            If Hyd.MeC > 0 Then
                CC = Hyd.MeC
            Else
                CC = 0
            End If

            ' Only values with a positive reading and a positive time are used, in ascending time
            ' order. A negative temperature is read as 20.
            For Each gridata As GrainSizeValue In (From GrainSizeValue In Me.GrainSizeValues
                           Where GrainSizeValue.HydReading > 0 AndAlso GrainSizeValue.TestTime > 0
                           Order By GrainSizeValue.TestTime)
                Time = gridata.TestTime
                If gridata.Temperature < 0 Then
                    Temp = 20
                Else
                    Temp = gridata.Temperature
                End If

                ReadME = gridata.HydReading + CC
                lv = 1000 ' unitmass for density of water
                ' Viscosity follows a temperature-dependent power-of-ten expression, and TFB is a
                ' linear function of the corrected reading through SA and SB. Both enter the
                ' diameter, which falls with the square root of the time.
                Viscosity = 0.02414 * 10 ^ (247.8 / (Temp + 133))
                PA = TA * Temp + TB
                TFA = PA + CC
                TFB = FA * ReadME + FB
                Diameter = Round(0.005531 * (Sqrt(((Viscosity * TFB) / (dss - 1)) / Time)), 6)
                gridata.Diameter = Diameter

                ' BB is the corrected reading minus the temperature line TA*Temp + TB. Since CC is
                ' added to both ReadME and TFA, it cancels, leaving HydReading - (TA*Temp + TB).
                BB = ReadME - TFA

                ' Example with dss 2.65, DW 50, BB 20 and WP 100: 100*2.65/1.65/50*20 ≈ 64.24. The
                ' value is scaled by WP/100 and stored rounded to 2 decimals.
                WP1 = 100 * dss / (dss - 1) / Me.DW * BB
                gridata.WPercent = Round(WP1 * Me.WP / 100.0, 2)
                gridata.UpdateRow()
            Next
            Me.UpdateRow()
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Predicate factories for List.Find over GrainSizeTests, matching on TestNo here or on TestId
    ''' below.
    ''' </summary>
    Public Shared Function FindByTestNo(ByVal TestNo As Integer) As Predicate(Of GrainSizeTest)
        Return Function(Test As GrainSizeTest) TestNo = Test.TestNo
    End Function

    Public Shared Function FindByTestId(ByVal TestId As Guid) As Predicate(Of GrainSizeTest)
        Return Function(Test As GrainSizeTest) TestId = Test.TestId
    End Function
End Class
