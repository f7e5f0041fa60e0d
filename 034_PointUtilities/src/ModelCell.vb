' Represents one grid cell of a model block, kept in step with a row of the project's ModelCells
' table in PointDataSet. One constructor creates and registers a new row and gives it a fresh
' CellId; the other wraps a row that already exists. Load copies the columns into the fields and
' builds the cell's layers from related child rows. UpdateRow copies the fields back, and Save
' follows it with a save of the whole dataset. The geometry helpers treat X and Y as the cell
' centre and dX and dY as its full width and height.
Imports Utilities

Partial Public Class ModelCell
    Inherits PointObject

    Public _BlockId As Guid
    Property BlockId() As Guid
        Get
            Return _BlockId
        End Get
        Set(ByVal Value As Guid)
            _BlockId = Value
        End Set
    End Property
    Public _CellId As Guid
    Property CellId() As Guid
        Get
            Return _CellId
        End Get
        Set(ByVal Value As Guid)
            _CellId = Value
        End Set
    End Property
    Public _iX As Integer
    Property iX() As Integer
        Get
            Return _iX
        End Get
        Set(ByVal Value As Integer)
            _iX = Value
        End Set
    End Property
    Public _iY As Integer
    Property iY() As Integer
        Get
            Return _iY
        End Get
        Set(ByVal Value As Integer)
            _iY = Value
        End Set
    End Property
    Public _Level As Integer
    Property Level() As Integer
        Get
            Return _Level
        End Get
        Set(ByVal Value As Integer)
            _Level = Value
        End Set
    End Property
    Public _X As Double
    Property X() As Double
        Get
            Return _X
        End Get
        Set(ByVal Value As Double)
            _X = Value
        End Set
    End Property
    Public _Y As Double
    Property Y() As Double
        Get
            Return _Y
        End Get
        Set(ByVal Value As Double)
            _Y = Value
        End Set
    End Property
    Public _X2 As Double
    Property X2() As Double
        Get
            Return _X2
        End Get
        Set(ByVal Value As Double)
            _X2 = Value
        End Set
    End Property
    Public _Y2 As Double
    Property Y2() As Double
        Get
            Return _Y2
        End Get
        Set(ByVal Value As Double)
            _Y2 = Value
        End Set
    End Property
    ''' <summary>
    ''' Z is stored as a Single but exposed as a Double, so each set rounds to Single precision. For
    ''' example, 1234567.891 reads back as 1234567.875. Z1 to Z3, dX, dY and Offset behave the same
    ''' way, but X, Y and Station keep full precision.
    ''' </summary>
    Public _Z As Single
    Property Z() As Double
        Get
            Return _Z
        End Get
        Set(ByVal Value As Double)
            _Z = CSng(Value)
        End Set
    End Property
    Public _Z1 As Single
    Property Z1() As Double
        Get
            Return _Z1
        End Get
        Set(ByVal Value As Double)
            _Z1 = CSng(Value)
        End Set
    End Property
    Public _Z2 As Single
    Property Z2() As Double
        Get
            Return _Z2
        End Get
        Set(ByVal Value As Double)
            _Z2 = CSng(Value)
        End Set
    End Property
    Public _Z3 As Single
    Property Z3() As Double
        Get
            Return _Z3
        End Get
        Set(ByVal Value As Double)
            _Z3 = CSng(Value)
        End Set
    End Property
    Public _dX As Single
    Property dX() As Double
        Get
            Return _dX
        End Get
        Set(ByVal Value As Double)
            _dX = CSng(Value)
        End Set
    End Property
    Public _dY As Single
    Property dY() As Double
        Get
            Return _dY
        End Get
        Set(ByVal Value As Double)
            _dY = CSng(Value)
        End Set
    End Property
    Public _Station As Double
    Property Station() As Double
        Get
            Return _Station
        End Get
        Set(ByVal Value As Double)
            _Station = Value
        End Set
    End Property
    Public _Offset As Single
    Property Offset() As Double
        Get
            Return _Offset
        End Get
        Set(ByVal Value As Double)
            _Offset = CSng(Value)
        End Set
    End Property
    Public _Active As Boolean
    Property Active() As Boolean
        Get
            Return _Active
        End Get
        Set(ByVal Value As Boolean)
            _Active = Value
        End Set
    End Property
    ''' <summary>
    ''' These three references are set by both constructors. Model and Project are taken from the
    ''' block, so the block must already have its Model, and that Model its Project.
    ''' </summary>
    Public Model As Model
    Public Block As ModelBlock
    Public Project As Project
    Public ModelCellLayers As New Generic.List(Of ModelCellLayer)
    Public DefaultThickness As Single
    ''' <summary>
    ''' Builds a cell for a new row. Project must be resolved before NewRow. Load runs on the blank
    ''' row so the fields pick up what Nz yields for it. The identity and the active flag are then
    ''' set, and UpdateRow writes them before Rows.Add, so the row enters the table already filled.
    ''' On any error a message box is shown and construction returns with whatever had been set.
    ''' </summary>
    Sub New(ByVal Block As ModelBlock)
        Try
            Me.Block = Block
            Me.Model = Block.Model
            Me.Project = Model.Project
            Me.DataRow = Me.Project.PointDataSet.ModelCellsDataTab.NewRow
            Me.Load(Me.DataRow)
            Me.BlockId = Me.Block.BlockId
            Me.CellId = Guid.NewGuid
            Me.Active = True
            Me.UpdateRow()
            Me.Project.PointDataSet.ModelCellsDataTab.Rows.Add(Me.DataRow)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub
    ''' <summary>
    ''' Wraps an existing row without adding it to the table and without changing its CellId.
    ''' </summary>
    Sub New(ByVal Block As ModelBlock, ByVal DataRow As DataRow)
        Try
            Me.Block = Block
            Me.Model = Block.Model
            Me.Project = Model.Project
            Me.DataRow = DataRow
            Me.Load(Me.DataRow)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    Sub Load(ByVal DataRow As DataRow)
        Try
            ' Each column goes through Nz with -999, Guid.Empty or False as the second argument,
            ' matching the values UpdateRow passes to Nulv.
            Me.BlockId = Nz(DataRow.Item("BlockId"), System.Guid.Empty)
            Me.CellId = Nz(DataRow.Item("CellId"), System.Guid.Empty)
            Me.iX = Nz(DataRow.Item("iX"), -999)
            Me.iY = Nz(DataRow.Item("iY"), -999)
            Me.Level = Nz(DataRow.Item("Level"), -999)
            Me.X = Nz(DataRow.Item("X"), -999)
            Me.Y = Nz(DataRow.Item("Y"), -999)
            Me.X2 = Nz(DataRow.Item("X2"), -999)
            Me.Y2 = Nz(DataRow.Item("Y2"), -999)
            Me.Z = Nz(DataRow.Item("Z"), -999)
            Me.Z1 = Nz(DataRow.Item("Z1"), -999)
            Me.Z2 = Nz(DataRow.Item("Z2"), -999)
            Me.Z3 = Nz(DataRow.Item("Z3"), -999)
            Me.dX = Nz(DataRow.Item("dX"), -999)
            Me.dY = Nz(DataRow.Item("dY"), -999)
            Me.Station = Nz(DataRow.Item("Station"), -999)
            Me.Offset = Nz(DataRow.Item("Offset"), -999)
            Me.Active = Nz(DataRow.Item("Active"), False)
            ' Child rows are found through the relation named "ModelCellLayers" and become
            ' ModelCellLayer objects with this cell as parent. The list is not cleared first, so
            ' each call appends another set.
            If Not IsNothing(Me.Project.PointDataSet.ModelCellLayersDataTab) Then
                For Each ChildRow As DataRow In DataRow.GetChildRows("ModelCellLayers")
                    Me.ModelCellLayers.Add(New PointUtilities.ModelCellLayer(Me, ChildRow))
                Next
            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    Sub UpdateRow()
        Try
            Me.DataRow("BlockId") = Nulv(Me.BlockId, System.Guid.Empty)
            Me.DataRow("CellId") = Nulv(Me.CellId, System.Guid.Empty)
            Me.DataRow("iX") = Nulv(Me.iX, -999)
            Me.DataRow("iY") = Nulv(Me.iY, -999)
            Me.DataRow("Level") = Nulv(Me.Level, -999)
            Me.DataRow("X") = Nulv(Me.X, -999)
            Me.DataRow("Y") = Nulv(Me.Y, -999)
            Me.DataRow("X2") = Nulv(Me.X2, -999)
            Me.DataRow("Y2") = Nulv(Me.Y2, -999)
            Me.DataRow("Z") = Nulv(Me.Z, -999)
            Me.DataRow("Z1") = Nulv(Me.Z1, -999)
            Me.DataRow("Z2") = Nulv(Me.Z2, -999)
            Me.DataRow("Z3") = Nulv(Me.Z3, -999)
            Me.DataRow("dX") = Nulv(Me.dX, -999)
            Me.DataRow("dY") = Nulv(Me.dY, -999)
            Me.DataRow("Station") = Nulv(Me.Station, -999)
            Me.DataRow("Offset") = Nulv(Me.Offset, -999)
            ' Active is written directly, with no Nulv wrapping, unlike every other column.
            Me.DataRow("Active") = Me.Active
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' UpdateRow runs first so the row holds the current field values before the dataset is saved.
    ''' This method has no Try, so a failure in the dataset save reaches the caller.
    ''' </summary>
    Sub Save()
        Me.UpdateRow()
        Me.Project.PointDataSet.Save(Nothing, Nothing)
    End Sub
    Sub Delete()
        Try
            ' Under ADO.NET rules, a row added since the last AcceptChanges is removed at once;
            ' any other row is only marked deleted until the dataset is saved.
            Me.DataRow.Delete()
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Left edge of the cell. With X = 10 and dX = 4, XE1 is 8 and XE2 is 12; YE1 and YE2 do the
    ''' same for Y.
    ''' </summary>
    Function XE1() As Double
        Return Me.X - (Me.dX / 2)
    End Function
    Function XE2() As Double
        Return Me.X + (Me.dX / 2)
    End Function
    Function YE1() As Double
        Return Me.Y - (Me.dY / 2)
    End Function
    Function YE2() As Double
        Return Me.Y + (Me.dY / 2)
    End Function
    ''' <summary>
    ''' Ignores Level and recomputes the same edges as XE1 to YE2.
    ''' </summary>
    Function Contains(ByVal x As Double, ByVal y As Double) As Boolean
        Dim X1, X2, Y1, Y2 As Double
        X1 = Me.X - Me.dX / 2
        X2 = Me.X + Me.dX / 2
        Y1 = Me.Y - Me.dY / 2
        Y2 = Me.Y + Me.dY / 2
        ' The test is half-open: a point on the left or bottom edge is outside and one on the
        ' right or top edge is inside. With X = 10 and dX = 4, x = 8 fails and x = 12 passes, so a
        ' point on an edge shared by two adjacent cells belongs to only one of them.
        If x > X1 And x <= X2 And y > Y1 And y <= Y2 Then
            Return True
        Else
            Return False
        End If
    End Function
    Function CellNo() As String
        ' Builds a label from the grid indices; iX = 3 and iY = 7 give "3 x 7".
        CellNo = Me.iX.ToString & " x " & Me.iY.ToString
    End Function
    Function CellProj(ByVal X1 As Object, ByVal Y1 As Object, ByVal X2 As Object, ByVal Y2 As Object, ByVal X As Object, ByVal Y As Object, ByVal dx As Object, ByVal dy As Object, ByVal code As Object) As Single
        Return 0
    End Function
End Class
