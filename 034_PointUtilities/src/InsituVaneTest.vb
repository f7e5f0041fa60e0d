' Keeps one row of the point's InsituVaneTestsDataTab in step with typed properties, and turns
' measured forces into CFV and CRV values using the project's vane factors. A constructor or
' LoadNew binds the object to a row. Load copies the columns into the properties and looks up the
' matching Vane and VaneCode objects. Callers then edit the properties or run Calculate, and
' UpdateRow writes the values back to the row. Option Compare Text makes every string "=" here
' case-insensitive, including the code checks in Calculate and the vane match in FindByDepth.
' Every method catches its own exceptions and only shows them in a message box, so callers never
' see a failure.
Option Compare Text
Imports DBUtilities.dbMisc
Imports Utilities.Strings
Imports MetaDataUtilities2
Public Class InsituVaneTest
    Inherits PointUtilities.PointObject
    ''' <summary>
    ''' These public backing fields sit beside their properties, and either can be set. Load and
    ''' UpdateRow map each one to the column of the same name, with -999 for numbers and Guid.Empty
    ''' for keys as the fallback values.
    ''' </summary>
    Public _PointId As Guid
    Public _TestId As Guid
    Public _Depth As Single
    Public _Vane As String
    Public _CFVCode As String
    Public _CFVForce As Single
    Public _CFV As Single
    Public _CRVCode As String
    Public _CRVForce As Single
    Public _CRV As Single
    Public _Description As String
    Public _LayerId As Guid
    Public _LayerId2 As Guid
    Public _DataSourceId As Guid
    Public Point As Point
    Public Project As Project
    ''' <summary>
    ''' Lookups taken from the project lists by Vane, CFVCode and CRVCode. Load and Calculate
    ''' refresh them, and they stay Nothing when no match is found.
    ''' </summary>
    Public VaneO As Vane
    Public CFVVaneCode As VaneCode
    Public CRVCodeCode As VaneCode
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
    Public Property Vane As String
        Get
            Return _Vane
        End Get
        Set(value As String)
            _Vane = value
        End Set
    End Property
    Public Property CFVCode As String
        Get
            Return _CFVCode
        End Get
        Set(value As String)
            _CFVCode = value
        End Set
    End Property
    Public Property CFVForce As Single
        Get
            Return _CFVForce
        End Get
        Set(value As Single)
            _CFVForce = value
        End Set
    End Property
    Public Property CFV As Single
        Get
            Return _CFV
        End Get
        Set(value As Single)
            _CFV = value
        End Set
    End Property
    Public Property CRVCode As String
        Get
            Return _CRVCode
        End Get
        Set(value As String)
            _CRVCode = value
        End Set
    End Property
    Public Property CRVForce As Single
        Get
            Return _CRVForce
        End Get
        Set(value As Single)
            _CRVForce = value
        End Set
    End Property
    Public Property CRV As Single
        Get
            Return _CRV
        End Get
        Set(value As Single)
            _CRV = value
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
    Public Property LayerId2 As Guid
        Get
            Return _LayerId2
        End Get
        Set(value As Guid)
            _LayerId2 = value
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
    Public Sub New()
    End Sub
    ''' <summary>
    ''' Wraps an existing row. Project must be set before Load, because Load searches Project.Vanes
    ''' and Project.VaneCodes.
    ''' </summary>
    Public Sub New(Point As Point, DataRow As DataRow)
        Try
            Me.Point = Point
            Project = Point.Project
            Me.DataRow = DataRow
            Load(Me.DataRow)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Builds a new row for the point. Load runs on the blank row first, so its defaults are taken
    ''' before the keys are set; otherwise Load would overwrite the keys. UpdateRow fills the row
    ''' before Rows.Add puts it in the table.
    ''' </summary>
    Public Sub New(Point As Point)
        Try
            Me.Point = Point
            Project = Point.Project
            DataRow = Me.Point.PointDataSet.InsituVaneTestsDataTab.NewRow
            Load(DataRow)
            Me.PointId = Point.PointId
            Me.TestId = Guid.NewGuid
            Me.UpdateRow()
            Me.Point.PointDataSet.InsituVaneTestsDataTab.Rows.Add(DataRow)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Does the same as New(Point), so an instance made with the empty constructor can be attached
    ''' to a fresh row.
    ''' </summary>
    Public Sub LoadNew(Point As Point)
        Try
            Me.Point = Point
            Project = Point.Project
            DataRow = Me.Point.PointDataSet.InsituVaneTestsDataTab.NewRow
            Load(DataRow)
            Me.PointId = Point.PointId
            Me.TestId = Guid.NewGuid
            Me.UpdateRow()
            Me.Point.PointDataSet.InsituVaneTestsDataTab.Rows.Add(DataRow)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' CopyDataRow followed by Load brings in the source's PointId and TestId too. The current keys
    ''' are saved first, so KeepKey can restore them and write back only the two key columns.
    ''' </summary>
    Public Sub Copy(InsituVaneTest As InsituVaneTest, Optional OverwriteIfNull As Boolean = False, Optional KeepKey As Boolean = False)
        Try
            Dim aPointId As Guid = PointId
            Dim aTestId As Guid = TestId
            CopyDataRow(InsituVaneTest.DataRow, DataRow, OverwriteIfNull)
            Load(DataRow)
            If KeepKey = True Then
                PointId = aPointId
                TestId = aTestId
                UpdateRowKeys()
            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' The other setters change only the field, but this one also writes the column straight away,
    ''' so no UpdateRow call is needed for this value.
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
            ' A row that was added and never saved is removed from the table, while a saved row is
            ' only marked Deleted. This object still holds the row either way.
            DataRow.Delete()
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    Public Sub Load(DataRow As DataRow)
        Try
            PointId = nz(DataRow.Item("PointId"), Guid.Empty)
            TestId = nz(DataRow.Item("TestId"), Guid.Empty)
            Depth = nz(DataRow.Item("Depth"), -999)
            Vane = nz(DataRow.Item("Vane"), "")
            CFVCode = nz(DataRow.Item("CFVCode"), "")
            CFVForce = nz(DataRow.Item("CFVForce"), -999)
            CFV = nz(DataRow.Item("CFV"), -999)
            CRVCode = nz(DataRow.Item("CRVCode"), "")
            CRVForce = nz(DataRow.Item("CRVForce"), -999)
            CRV = nz(DataRow.Item("CRV"), -999)
            Description = nz(DataRow.Item("Description"), "")
            LayerId = nz(DataRow.Item("LayerId"), Guid.Empty)
            LayerId2 = nz(DataRow.Item("LayerId2"), Guid.Empty)
            DataSourceId = nz(DataRow.Item("DataSourceId"), Guid.Empty)
            ' These lookups depend on the string fields just loaded, so they must run last.
            VaneO = Project.Vanes.Find(PointUtilities.Vane.FindByVane(Vane))
            CFVVaneCode = Project.VaneCodes.Find(VaneCode.FindByVaneCode(CFVCode))
            CRVCodeCode = Project.VaneCodes.Find(VaneCode.FindByVaneCode(CRVCode))
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Writes only the key columns and leaves the other columns as CopyDataRow set them.
    ''' </summary>
    Public Sub UpdateRowKeys()
        Try
            DataRow.Item("PointId") = nulv(PointId, Guid.Empty)
            DataRow.Item("TestId") = nulv(TestId, Guid.Empty)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    Public Sub UpdateRow()
        Try
            DataRow.Item("PointId") = nulv(PointId, Guid.Empty)
            DataRow.Item("TestId") = nulv(TestId, Guid.Empty)
            DataRow.Item("Depth") = nulv(Depth, -999)
            DataRow.Item("Vane") = nulv(Vane, "")
            DataRow.Item("CFVCode") = nulv(CFVCode, "")
            DataRow.Item("CFVForce") = nulv(CFVForce, -999)
            DataRow.Item("CFV") = nulv(CFV, -999)
            DataRow.Item("CRVCode") = nulv(CRVCode, "")
            DataRow.Item("CRVForce") = nulv(CRVForce, -999)
            DataRow.Item("CRV") = nulv(CRV, -999)
            DataRow.Item("Description") = nulv(Description, "")
            DataRow.Item("LayerId") = nulv(LayerId, Guid.Empty)
            DataRow.Item("LayerId2") = nulv(LayerId2, Guid.Empty)
            DataRow.Item("DataSourceId") = nulv(DataSourceId, Guid.Empty)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Changes only the properties. Call UpdateRow afterwards to store the results in the row. For
    ''' each reading the value is force*VFactor1 + force²*VFactor2; for example, a force of 10 with
    ''' factors 2 and 0.5 gives 20 + 50 = 70. A force of 0 or less, including -999, leaves the old
    ''' value unchanged.
    ''' </summary>
    Public Sub Calculate()
        Try
            VaneO = Project.Vanes.Find(PointUtilities.Vane.FindByVane(Vane))
            CFVVaneCode = Project.VaneCodes.Find(VaneCode.FindByVaneCode(CFVCode))
            CRVCodeCode = Project.VaneCodes.Find(VaneCode.FindByVaneCode(CRVCode))
            ' The empty branch skips the CFV calculation when no vane matches or VFactor1 is
            ' negative, and the old CFV value stays.
            If IsNothing(VaneO) OrElse VaneO.VFactor1 < 0 Then
            ElseIf IsNothing(CFVVaneCode) Then
                If CFVForce > 0 Then CFV = CFVForce * VaneO.VFactor1 + CFVForce * CFVForce * VaneO.VFactor2
            ElseIf CFVVaneCode.GenericVaneCode = "M" Or CFVVaneCode.GenericVaneCode = "MS" Then
                CFVForce = VaneO.MaxForce
                If VaneO.MaxForce > 0 Then CFV = VaneO.MaxForce * VaneO.VFactor1 + VaneO.MaxForce * VaneO.MaxForce * VaneO.VFactor2
            ElseIf CFVVaneCode.GenericVaneCode = "N" Or CFVVaneCode.GenericVaneCode = "NS" Or CFVVaneCode.GenericVaneCode = "SVD" Or CFVVaneCode.GenericVaneCode = "SVR" Or CFVVaneCode.GenericVaneCode = "VR" Or CFVVaneCode.GenericVaneCode = "VD" Then
                ' These codes clear the CRV values as well, and Exit Sub skips the CRV block, so
                ' CRVCode is ignored in this case.
                CFVForce = -999
                CFV = -999
                CRVForce = -999
                CRV = -999
                Exit Sub
            Else
                If CFVForce > 0 Then CFV = CFVForce * VaneO.VFactor1 + CFVForce * CFVForce * VaneO.VFactor2
            End If
            ' The CRV block follows the same rules as the CFV block, but the N-type codes here
            ' clear only the CRV values.
            If IsNothing(VaneO) OrElse VaneO.VFactor1 < 0 Then
            ElseIf IsNothing(CRVCodeCode) Then
                If CRVForce > 0 Then CRV = CRVForce * VaneO.VFactor1 + CRVForce * CRVForce * VaneO.VFactor2
            ElseIf CRVCodeCode.GenericVaneCode = "M" Or CRVCodeCode.GenericVaneCode = "MS" Then
                CRVForce = VaneO.MaxForce
                If VaneO.MaxForce > 0 Then CRV = VaneO.MaxForce * VaneO.VFactor1 + VaneO.MaxForce * VaneO.MaxForce * VaneO.VFactor2
            ElseIf CRVCodeCode.GenericVaneCode = "N" Or CRVCodeCode.GenericVaneCode = "NS" Or CRVCodeCode.GenericVaneCode = "SVD" Or CRVCodeCode.GenericVaneCode = "SVR" Or CRVCodeCode.GenericVaneCode = "VR" Or CRVCodeCode.GenericVaneCode = "VD" Then
                CRVForce = -999
                CRV = -999
            Else
                If CRVForce > 0 Then CRV = CRVForce * VaneO.VFactor1 + CRVForce * CRVForce * VaneO.VFactor2
            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Returns a predicate for List.Find and similar methods. The vane name is matched without
    ''' regard to case, and the depth must lie within 0.0001, so 2.5 matches a stored 2.50005 but
    ''' not 2.5002.
    ''' </summary>
    Public Shared Function FindByDepth(Vane As String, Depth As Single) As Predicate(Of InsituVaneTest)
        Return Function(InsituVaneTest2 As InsituVaneTest) Vane = InsituVaneTest2.Vane And Math.Abs(InsituVaneTest2.Depth - Depth) < 0.0001
    End Function

End Class
