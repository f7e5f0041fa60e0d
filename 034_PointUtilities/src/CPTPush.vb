' Wraps rows of a point's data set as objects with typed properties: CPTInterpretationValue for
' one value of an interpretation layer, and CPTPush for one push test together with its CPTData
' and DPTData child objects. Each object keeps a reference to its DataRow; column values are read
' into the properties when the object is built or loaded, and are written back only when UpdateRow
' (or UpdateRowKeys or SetDataSource) is called. Setting a property therefore changes nothing in
' the data set until one of those methods runs. Every method catches its own exceptions and shows
' them in a message box, so callers get no exception and the object may be left partly filled.
Imports Utilities.Strings
''' <summary>
''' Holds one value row belonging to a CPTInterpretationLayer, together with references to that
''' layer, the layer's interpretation and the underlying DataRow.
''' </summary>
Public Class CPTInterpretationValue
    Public _CPTInterpretationLayerId As Guid
    Public Property CPTInterpretationLayerId As Guid
        Get
            Return _CPTInterpretationLayerId
        End Get
        Set(value As Guid)
            _CPTInterpretationLayerId = value
        End Set
    End Property
    Public _ValueId As Guid
    Public Property ValueId As Guid
        Get
            Return _ValueId
        End Get
        Set(value As Guid)
            _ValueId = value
        End Set
    End Property
    Public _Sequence As Integer
    Public Property Sequence As Integer
        Get
            Return _Sequence
        End Get
        Set(value As Integer)
            _Sequence = value
        End Set
    End Property
    Public _Value1 As Single
    Public Property Value1 As Single
        Get
            Return _Value1
        End Get
        Set(value As Single)
            _Value1 = value
        End Set
    End Property
    Public _Value2 As Single
    Public Property Value2 As Single
        Get
            Return _Value2
        End Get
        Set(value As Single)
            _Value2 = value
        End Set
    End Property
    Public CPTInterpretation As PointUtilities.CPTInterpretation
    Public CPTInterpretationLayer As PointUtilities.CPTInterpretationLayer
    Public DataRow As DataRow
    ''' <summary>
    ''' The layer must not be Nothing, because its CPTInterpretation is read right away. Columns are
    ''' read through Nz with Guid.Empty for keys and -999 for Sequence, Value1 and Value2 as the
    ''' second argument, and there is no separate Load method.
    ''' </summary>
    Public Sub New(CPTInterpretationLayer As CPTInterpretationLayer, DataRow As DataRow)
        Try
            Me.CPTInterpretationLayer = CPTInterpretationLayer
            Me.CPTInterpretation = Me.CPTInterpretationLayer.CPTInterpretation
            Me.DataRow = DataRow

            Me.CPTInterpretationLayerId = Nz(DataRow("CPTInterpretationLayerId"), Guid.Empty)
            Me.ValueId = Nz(DataRow("ValueId"), Guid.Empty)
            Me.Sequence = Nz(DataRow("Sequence"), -999)
            Me.Value1 = Nz(DataRow("Value1"), -999)
            Me.Value2 = Nz(DataRow("Value2"), -999)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Writes the five properties back to the same DataRow the constructor read, using the same
    ''' Guid.Empty and -999 arguments to Nulv, so a value read in and written back unchanged keeps
    ''' its column value.
    ''' </summary>
    Public Sub UpdateRow()
        Try
            DataRow("CPTInterpretationLayerId") = Nulv(Me.CPTInterpretationLayerId, Guid.Empty)
            DataRow("ValueId") = Nulv(Me.ValueId, Guid.Empty)
            DataRow("Sequence") = Nulv(Me.Sequence, -999)
            DataRow("Value1") = Nulv(Me.Value1, -999)
            DataRow("Value2") = Nulv(Me.Value2, -999)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
End Class
''' <summary>
''' One push test of a Point. Its DataRow field is inherited from PointObject, and the CPTData and
''' DPTData lists mirror child rows of that row.
''' </summary>
Public Class CPTPush
    Inherits PointObject
    Public _PointId As Guid
    Public Property PointId As Guid
        Get
            Return _PointId
        End Get
        Set(value As Guid)
            _PointId = value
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
    Public _TestNo As Integer
    Public Property TestNo As Integer
        Get
            Return _TestNo
        End Get
        Set(value As Integer)
            _TestNo = value
        End Set
    End Property
    Public _Test As String
    Public Property Test As String
        Get
            Return _Test
        End Get
        Set(value As String)
            _Test = value
        End Set
    End Property
    Public _Depth1 As Single
    Public Property Depth1 As Single
        Get
            Return _Depth1
        End Get
        Set(value As Single)
            _Depth1 = value
        End Set
    End Property
    Public _Depth2 As Single
    Public Property Depth2 As Single
        Get
            Return _Depth2
        End Get
        Set(value As Single)
            _Depth2 = value
        End Set
    End Property
    Public _ADepth1 As Single
    Public Property ADepth1 As Single
        Get
            Return _ADepth1
        End Get
        Set(value As Single)
            _ADepth1 = value
        End Set
    End Property
    Public _ADepth2 As Single
    Public Property ADepth2 As Single
        Get
            Return _ADepth2
        End Get
        Set(value As Single)
            _ADepth2 = value
        End Set
    End Property
    Public _Offset As Single
    Public Property Offset As Single
        Get
            Return _Offset
        End Get
        Set(value As Single)
            _Offset = value
        End Set
    End Property
    Public _DTH As Boolean
    Public Property DTH As Boolean
        Get
            Return _DTH
        End Get
        Set(value As Boolean)
            _DTH = value
        End Set
    End Property
    Public _Cone As String
    Public Property Cone As String
        Get
            Return _Cone
        End Get
        Set(value As String)
            _Cone = value
        End Set
    End Property
    Public _ConeNo As String
    Public Property ConeNo As String
        Get
            Return _ConeNo
        End Get
        Set(value As String)
            _ConeNo = value
        End Set
    End Property
    Public _FrictionReducer As Boolean
    Public Property FrictionReducer As Boolean
        Get
            Return _FrictionReducer
        End Get
        Set(value As Boolean)
            _FrictionReducer = value
        End Set
    End Property
    Public _ConeArea As Double
    Public Property ConeArea As Double
        Get
            Return _ConeArea
        End Get
        Set(value As Double)
            _ConeArea = value
        End Set
    End Property
    Public _ConeAreaRatio As Double
    Public Property ConeAreaRatio As Double
        Get
            Return _ConeAreaRatio
        End Get
        Set(value As Double)
            _ConeAreaRatio = value
        End Set
    End Property
    Public _SleeveAreaRatio As Double
    Public Property SleeveAreaRatio As Double
        Get
            Return _SleeveAreaRatio
        End Get
        Set(value As Double)
            _SleeveAreaRatio = value
        End Set
    End Property
    Public _ConeSleeveOffset As Double
    Public Property ConeSleeveOffset As Double
        Get
            Return _ConeSleeveOffset
        End Get
        Set(value As Double)
            _ConeSleeveOffset = value
        End Set
    End Property
    Public _Velocity As Double
    Public Property Velocity As Double
        Get
            Return _Velocity
        End Get
        Set(value As Double)
            _Velocity = value
        End Set
    End Property
    Public _Start As String
    Public Property Start As String
        Get
            Return _Start
        End Get
        Set(value As String)
            _Start = value
        End Set
    End Property
    Public _Termination As String
    Public Property Termination As String
        Get
            Return _Termination
        End Get
        Set(value As String)
            _Termination = value
        End Set
    End Property
    Public _Remark As String
    Public Property Remark As String
        Get
            Return _Remark
        End Get
        Set(value As String)
            _Remark = value
        End Set
    End Property
    Public _Filename As String
    Public Property Filename As String
        Get
            Return _Filename
        End Get
        Set(value As String)
            _Filename = value
        End Set
    End Property
    Public _Active As Boolean
    Public Property Active As Boolean
        Get
            Return _Active
        End Get
        Set(value As Boolean)
            _Active = value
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
    ''' Taken from Point.Project in both constructors and needed by Load for the cone lookup.
    ''' </summary>
    Public Project As Project
    Public Point As Point
    ''' <summary>
    ''' Load appends to these lists without clearing them first, so loading the same object twice
    ''' would give duplicate entries; Copy depends on this when it deletes and rebuilds them.
    ''' </summary>
    Public CPTData As New List(Of PointUtilities.CPTData)
    Public DPTData As New List(Of PointUtilities.DPTData)
    Public CPTCone As CPTCone
    Public VDepth1 As Single
    Public VDepth2 As Single
    ''' <summary>
    ''' Wraps an existing row; the row is not changed here, only read through Load.
    ''' </summary>
    Public Sub New(Point As Point, DataRow As DataRow)
        Try
            Me.Point = Point
            Me.Project = Me.Point.Project

            Me.DataRow = DataRow

            Me.Load(DataRow)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Creates a new push: a fresh row is made from CPTPushDataTab, given this point's PointId and
    ''' a new TestId, filled by UpdateRow and only then added to the table, so the row enters the
    ''' table with every column already set.
    ''' </summary>
    Public Sub New(Point As Point)
        Try
            Me.Point = Point
            Me.Project = Me.Point.Project

            Me.DataRow = Me.Point.PointDataSet.CPTPushDataTab.NewRow

            ' Load runs on the detached new row so the properties start from whatever the new row
            ' holds before the keys are assigned.
            Me.Load(Me.DataRow)

            Me.PointId = Point.PointId
            Me.TestId = Guid.NewGuid

            Me.UpdateRow()

            Me.Point.PointDataSet.CPTPushDataTab.Rows.Add(Me.DataRow)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Replaces this push's column values and child data with those of another push.
    ''' OverwriteIfNull is passed through to CopyDataRow. With KeepKey, this push keeps its own
    ''' PointId and TestId instead of those brought over with the row.
    ''' </summary>
    Public Sub Copy(CPTPush As CPTPush, Optional ByVal OverwriteIfNull As Boolean = False, Optional KeepKey As Boolean = False)
        Try
            ' The keys are saved before the row copy, because Load below reads the properties back
            ' from the copied row.
            Dim PointIdSave As Guid = Me.PointId
            Dim TestIdSave As Guid = Me.TestId

            DBUtilities.DBMisc.CopyDataRow(CPTPush.DataRow, Me.DataRow, OverwriteIfNull)

            ' Besides refreshing the properties, this Load appends any child rows of this row to
            ' CPTData and DPTData, and the loops that follow delete those entries too.
            Me.Load(Me.DataRow)

            ' Existing children are deleted through their own Delete methods, and the list is
            ' cleared before the source's children are added as new CPTData objects created for
            ' this push.
            For Each CPTData As PointUtilities.CPTData In Me.CPTData
                CPTData.Delete()
            Next
            Me.CPTData.Clear()
            For Each CPTData1 As PointUtilities.CPTData In CPTPush.CPTData
                Dim CPTData2 As PointUtilities.CPTData = New PointUtilities.CPTData(Me)
                ' Each child is copied with OverwriteIfNull and KeepKey both False, so it takes
                ' all of its values from the source child.
                CPTData2.Copy(CPTData1, False, False)
                Me.CPTData.Add(CPTData2)
            Next

            For Each DPTData As PointUtilities.DPTData In Me.DPTData
                DPTData.Delete()
            Next
            Me.DPTData.Clear()
            For Each DPTData1 As PointUtilities.DPTData In CPTPush.DPTData
                Dim DPTData2 As PointUtilities.DPTData = New PointUtilities.DPTData(Me)
                DPTData2.Copy(DPTData1, False, False)
                Me.DPTData.Add(DPTData2)
            Next

            ' Only the two key columns are written back; the other columns keep the values copied
            ' from the source row.
            If KeepKey Then
                Me.PointId = PointIdSave
                Me.TestId = TestIdSave

                Me.UpdateRowKeys()
            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Unlike the other properties, this one is written to the row at once, so no UpdateRow call is
    ''' needed afterwards.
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
    ''' DataRow.Delete removes a row that was only added, and marks any other row as Deleted until
    ''' changes are accepted; the CPTData and DPTData objects are not touched here.
    ''' </summary>
    Public Sub Delete()
        Try
            Me.DataRow.Delete()
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Reads every column into its property. Nz gets Guid.Empty, -999, "" or False as its second
    ''' argument according to the column type, except Offset, which gets 0.
    ''' </summary>
    Public Sub Load(DataRow As DataRow)
        Try
            Me.PointId = Nz(DataRow("PointId"), Guid.Empty)
            Me.TestId = Nz(DataRow("TestId"), Guid.Empty)
            Me.TestNo = Nz(DataRow("TestNo"), -999)
            Me.Test = Nz(DataRow("Test"), "")
            Me.Depth1 = Nz(DataRow("Depth1"), -999)
            Me.Depth2 = Nz(DataRow("Depth2"), -999)
            Me.ADepth1 = Nz(DataRow("ADepth1"), -999)
            Me.ADepth2 = Nz(DataRow("ADepth2"), -999)
            Me.Offset = Nz(DataRow("Offset"), 0)
            Me.DTH = Nz(DataRow("DTH"), False)
            Me.Cone = Nz(DataRow("Cone"), "")
            Me.ConeNo = Nz(DataRow("ConeNo"), "")
            Me.FrictionReducer = Nz(DataRow("FrictionReducer"), False)
            Me.ConeArea = Nz(DataRow("ConeArea"), -999)
            Me.ConeAreaRatio = Nz(DataRow("ConeAreaRatio"), -999)
            Me.SleeveAreaRatio = Nz(DataRow("SleeveAreaRatio"), -999)
            Me.ConeSleeveOffset = Nz(DataRow("ConeSleeveOffset"), -999)
            Me.Velocity = Nz(DataRow("Velocity"), -999)
            Me.Start = Nz(DataRow("Start"), "")
            Me.Termination = Nz(DataRow("Termination"), "")
            Me.Remark = Nz(DataRow("Remark"), "")
            Me.Filename = Nz(DataRow("Filename"), "")
            Me.Active = Nz(DataRow("Active"), False)
            Me.DataSourceId = Nz(DataRow("DataSourceId"), Guid.Empty)

            ' The cone object is looked up in the project's cone list by the Cone text just
            ' loaded, so it has to run after Cone is set.
            Me.CPTCone = Me.Project.CPTCones.Find(PointUtilities.CPTCone.FindByCone(Me.Cone))

            ' Children are collected only when the data set has the matching table. They are found
            ' through the relations named CPTPushCPTData and CPTPushDPTData, and each becomes an
            ' object tied to this push.
            If Not IsNothing(Me.Point.PointDataSet.CPTDataTab) Then
                Dim DataRows() As DataRow = DataRow.GetChildRows("CPTPushCPTData")
                For Each CPTDataDataRow As DataRow In DataRows
                    Me.CPTData.Add(New PointUtilities.CPTData(Me, CPTDataDataRow))
                Next
            End If
            If Not IsNothing(Me.Point.PointDataSet.DPTDataTab) Then
                Dim DataRows() As DataRow = DataRow.GetChildRows("CPTPushDPTData")
                For Each DPTDataDataRow As DataRow In DataRows
                    Me.DPTData.Add(New PointUtilities.DPTData(Me, DPTDataDataRow))
                Next
            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Writes only the two key columns, for use after Copy with KeepKey, when the other columns
    ''' must keep their copied values.
    ''' </summary>
    Public Sub UpdateRowKeys()
        Try
            Me.DataRow("PointId") = Nulv(Me.PointId, Guid.Empty)
            Me.DataRow("TestId") = Nulv(Me.TestId, Guid.Empty)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Writes every property back to the row. Offset is written with -999 as its Nulv argument
    ''' while Load reads it with 0. DTH, FrictionReducer and Active are assigned directly, without
    ''' Nulv.
    ''' </summary>
    Public Sub UpdateRow()
        Try
            Me.DataRow("PointId") = Nulv(Me.PointId, Guid.Empty)
            Me.DataRow("TestId") = Nulv(Me.TestId, Guid.Empty)
            Me.DataRow("TestNo") = Nulv(Me.TestNo, -999)
            Me.DataRow("Test") = Nulv(Me.Test, "")
            Me.DataRow("Depth1") = Nulv(Me.Depth1, -999)
            Me.DataRow("Depth2") = Nulv(Me.Depth2, -999)
            Me.DataRow("ADepth1") = Nulv(Me.ADepth1, -999)
            Me.DataRow("ADepth2") = Nulv(Me.ADepth2, -999)
            Me.DataRow("Offset") = Nulv(Me.Offset, -999)
            Me.DataRow("DTH") = Me.DTH
            Me.DataRow("Cone") = Nulv(Me.Cone, "")
            Me.DataRow("ConeNo") = Nulv(Me.ConeNo, "")
            Me.DataRow("FrictionReducer") = Me.FrictionReducer
            Me.DataRow("ConeArea") = Nulv(Me.ConeArea, -999)
            Me.DataRow("ConeAreaRatio") = Nulv(Me.ConeAreaRatio, -999)
            Me.DataRow("SleeveAreaRatio") = Nulv(Me.SleeveAreaRatio, -999)
            Me.DataRow("ConeSleeveOffset") = Nulv(Me.ConeSleeveOffset, -999)
            Me.DataRow("Velocity") = Nulv(Me.Velocity, -999)
            Me.DataRow("Start") = Nulv(Me.Start, "")
            Me.DataRow("Termination") = Nulv(Me.Termination, "")
            Me.DataRow("Remark") = Nulv(Me.Remark, "")
            Me.DataRow("Filename") = Nulv(Me.Filename, "")
            Me.DataRow("Active") = Me.Active
            Me.DataRow("DataSourceId") = Nulv(Me.DataSourceId, Guid.Empty)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Builds a predicate that captures TestNo and can be used with List.Find or FindAll: for
    ''' example, Find(FindByTestNo(3)) returns the first push whose TestNo equals 3.
    ''' </summary>
    Public Shared Function FindByTestNo(TestNo As Integer) _
                    As Predicate(Of CPTPush)

        Return Function(CPTPush2 As CPTPush) _
            CPTPush2.TestNo = TestNo
    End Function
End Class
