' Loads one CPT interpretation and its layer polygons from the database, then classifies data rows
' into layers. LoadData fills a DataSet with three tables joined by two named relations. Load
' reads the header row, builds a CPTInterpretationLayer for each child row (each layer builds its
' own vertices), and records the minimum and maximum of all vertex values. GetLayerId scales and
' optionally log-transforms two columns of a row and returns the LayerId of the first layer
' polygon that contains the point. UpdateRow copies the properties back into the row, and Save
' writes the three tables in parent-to-child order.
Option Compare Text

Imports System.Data
Imports LogUtilities
Imports Utilities
Imports DBUtilities
Imports System.Math

Public Class CPTInterpretation

    ''' <summary>
    ''' Connection string passed to each dbTable in LoadData. The Guid constructor sets it; the
    ''' DataRow constructor does not.
    ''' </summary>
    Public ConnectData As String

    Public _CPTInterpretationId As Guid  '  uniqueidentifier NOT NULL,
    Public Property CPTInterpretationId As Guid
        Get
            Return _CPTInterpretationId
        End Get
        Set(value As Guid)
            _CPTInterpretationId = value
        End Set
    End Property

    Public _CPTInterpretationNo As Integer  '  int NULL default ((0)),
    Public Property CPTInterpretationNo As Integer
        Get
            Return _CPTInterpretationNo
        End Get
        Set(value As Integer)
            _CPTInterpretationNo = value
        End Set
    End Property

    Public _CPTInterpretation As String  '  varchar (255) NULL,
    Public Property CPTInterpretation As String
        Get
            Return _CPTInterpretation
        End Get
        Set(value As String)
            _CPTInterpretation = value
        End Set
    End Property

    Public _Description As String  '  varchar (255) NULL,
    Public Property Description As String
        Get
            Return _Description
        End Get
        Set(value As String)
            _Description = value
        End Set
    End Property

    Public _SeriesId As Guid  '  uniqueidentifier NULL,
    Public Property SeriesId As Guid
        Get
            Return _SeriesId
        End Get
        Set(value As Guid)
            _SeriesId = value
        End Set
    End Property

    Public _ColumnExpr1 As String  '  varchar (255) NULL,
    Public Property ColumnExpr1 As String
        Get
            Return _ColumnExpr1
        End Get
        Set(value As String)
            _ColumnExpr1 = value
        End Set
    End Property

    Public _Factor1 As Double  '  float NULL default ((1)),
    Public Property Factor1 As Double
        Get
            Return _Factor1
        End Get
        Set(value As Double)
            _Factor1 = value
        End Set
    End Property

    Public _Log1 As Boolean  '  bit NULL default ((1)),
    Public Property Log1 As Boolean
        Get
            Return _Log1
        End Get
        Set(value As Boolean)
            _Log1 = value
        End Set
    End Property

    Public _ColumnExpr2 As String  '  varchar (255) NULL,
    Public Property ColumnExpr2 As String
        Get
            Return _ColumnExpr2
        End Get
        Set(value As String)
            _ColumnExpr2 = value
        End Set
    End Property

    Public _Factor2 As Double  '  float NULL default ((1)),
    Public Property Factor2 As Double
        Get
            Return _Factor2
        End Get
        Set(value As Double)
            _Factor2 = value
        End Set
    End Property

    Public _Log2 As Boolean  '  bit NULL default ((1)),
    Public Property Log2 As Boolean
        Get
            Return _Log2
        End Get
        Set(value As Boolean)
            _Log2 = value
        End Set
    End Property

    ''' <summary>
    ''' Filled by Load in child-row order, which LoadData sorts by ZoneNo. GetLayerId returns the
    ''' first layer containing the point, so this order settles overlaps.
    ''' </summary>
    Public CPTInterpretationLayers As New List(Of CPTInterpretationLayer)

    ''' <summary>
    ''' Holds the three tables and the two relations whose names Load and the layer constructor pass
    ''' to GetChildRows.
    ''' </summary>
    Public DSet As DataSet

    ''' <summary>
    ''' Kept because Save writes through these objects. Each stays Nothing until LoadData runs, and
    ''' Save skips any that is Nothing.
    ''' </summary>
    Public CPTInterpretationsTable As dbTable
    Public CPTInterpretationsTab As DataTable
    Public CPTInterpretationLayersTable As dbTable
    Public CPTInterpretationLayersTab As DataTable
    Public CPTInterpretationValuesTable As dbTable
    Public CPTInterpretationValuesTab As DataTable

    Public DataRow As DataRow

    ''' <summary>
    ''' Running bounds of the raw Value1 and Value2 over every vertex of every layer, widened in
    ''' Load. With no vertices they keep these sentinel values.
    ''' </summary>
    Public VMin1 As Double = 100000
    Public VMax1 As Double = -100000
    Public VMin2 As Double = 100000
    Public VMax2 As Double = -100000

    ''' <summary>
    ''' Expects a row from a DataSet that already has the two named relations.
    ''' </summary>
    Public Sub New(ByVal DataRow As DataRow)

        Try
            Load(DataRow)

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub

    ''' <summary>
    ''' Errors are shown in a message box and not rethrown, so the caller may get a partly filled
    ''' object.
    ''' </summary>
    Public Sub New(ByVal ConnectData As String, ByVal CPTInterpretationId As Guid)

        Try
            Me.ConnectData = ConnectData

            ' Must run before Load, because it creates CPTInterpretationsTab and the relations
            ' that Load walks.
            LoadData(CPTInterpretationId)
            For Each CRow As DataRow In CPTInterpretationsTab.Rows
                Load(CRow)
            Next

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub

    ''' <summary>
    ''' Layers are appended and the bounds are never reset, so each call adds to what earlier calls
    ''' loaded.
    ''' </summary>
    Public Sub Load(ByVal DataRow As DataRow)

        Try
            Me.DataRow = DataRow

            CPTInterpretationId = nz(DataRow("CPTInterpretationId"), Guid.Empty)
            CPTInterpretationNo = nz(DataRow("CPTInterpretationNo"), -999)
            CPTInterpretation = nz(DataRow("CPTInterpretation"), "")
            Description = nz(DataRow("Description"), "")
            SeriesId = nz(DataRow("SeriesId"), Guid.Empty)
            ColumnExpr1 = nz(DataRow("ColumnExpr1"), "")
            Factor1 = nz(DataRow("Factor1"), 1)
            Log1 = nz(DataRow("Log1"), True)
            ColumnExpr2 = nz(DataRow("ColumnExpr2"), "")
            Factor2 = nz(DataRow("Factor2"), 1)
            Log2 = nz(DataRow("Log2"), True)

            ' Log1 and Log2 are assigned above before any layer is built, because each layer
            ' constructor reads them from this object to transform its vertices.
            Dim CPTInterpretationLayerRows() As DataRow = DataRow.GetChildRows("CPTInterpretationLayers")
            For I As Integer = 0 To CPTInterpretationLayerRows.Length - 1
                Dim CPTInterpretationLayerRow As DataRow = CPTInterpretationLayerRows(I)

                CPTInterpretationLayers.Add(New CPTInterpretationLayer(Me, CPTInterpretationLayerRow))
            Next

            ' Uses untransformed values; for example, vertices with Value1 of 0.1, 5 and 50 give
            ' VMin1 = 0.1 and VMax1 = 50.
            For Each CPTInterpretationLayer As CPTInterpretationLayer In CPTInterpretationLayers
                For Each CPTInterpretationValue As CPTInterpretationValue In CPTInterpretationLayer.CPTInterpretationValues
                    If CPTInterpretationValue.Value1 < VMin1 Then VMin1 = CPTInterpretationValue.Value1
                    If CPTInterpretationValue.Value1 > VMax1 Then VMax1 = CPTInterpretationValue.Value1
                    If CPTInterpretationValue.Value2 < VMin2 Then VMin2 = CPTInterpretationValue.Value2
                    If CPTInterpretationValue.Value2 > VMax2 Then VMax2 = CPTInterpretationValue.Value2
                Next
            Next

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub

    ''' <summary>
    ''' Only writes into the in-memory row that Load kept; nothing reaches the database until Save.
    ''' </summary>
    Public Sub UpdateRow()

        Try
            DataRow("CPTInterpretationId") = nulv(CPTInterpretationId, Guid.Empty)
            DataRow("CPTInterpretationNo") = nulv(CPTInterpretationNo, -999)
            DataRow("CPTInterpretation") = nulv(CPTInterpretation, "")
            DataRow("Description") = nulv(Description, "")
            DataRow("SeriesId") = nulv(SeriesId, Guid.Empty)
            DataRow("ColumnExpr1") = nulv(ColumnExpr1, "")
            DataRow("Factor1") = nulv(Factor1, -999)
            DataRow("Log1") = Log1
            DataRow("ColumnExpr2") = nulv(ColumnExpr2, "")
            DataRow("Factor2") = nulv(Factor2, -999)
            DataRow("Log2") = Log2

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub

    ''' <summary>
    ''' Builds three queries keyed on the Guid in braces: the header, its layers by ZoneNo, and
    ''' their values joined through the layers by ZoneNo then Sequence. The shared ErrorString is
    ''' not checked here.
    ''' </summary>
    Public Sub LoadData(ByVal CPTInterpretationId As Guid)

        Dim ErrorString As String = ""

        Try
            DSet = New DataSet

            CPTInterpretationsTable = New dbTable(ConnectData, "SELECT CPTInterpretations.* FROM CPTInterpretations WHERE CPTInterpretations.CPTInterpretationId = {" & CPTInterpretationId.ToString & "}", "CPTInterpretations", True, False, ErrorString, Nothing)
            CPTInterpretationsTab = CPTInterpretationsTable.DataTable
            DSet.Tables.Add(CPTInterpretationsTab)

            CPTInterpretationLayersTable = New dbTable(ConnectData, "SELECT CPTInterpretationLayers.* FROM CPTInterpretationLayers WHERE CPTInterpretationLayers.CPTInterpretationId = {" & CPTInterpretationId.ToString & "} ORDER BY CPTInterpretationLayers.[ZoneNo]", "CPTInterpretationLayers", True, False, ErrorString, Nothing)
            CPTInterpretationLayersTab = CPTInterpretationLayersTable.DataTable
            DSet.Tables.Add(CPTInterpretationLayersTab)

            CPTInterpretationValuesTable = New dbTable(ConnectData, "SELECT CPTInterpretationValues.* FROM CPTInterpretationLayers INNER JOIN CPTInterpretationValues ON CPTInterpretationLayers.CPTInterpretationLayerId = CPTInterpretationValues.CPTInterpretationLayerId WHERE CPTInterpretationLayers.CPTInterpretationId = {" & CPTInterpretationId.ToString & "} ORDER BY CPTInterpretationLayers.[ZoneNo], CPTInterpretationValues.Sequence", "CPTInterpretationValues", True, False, ErrorString, Nothing)
            CPTInterpretationValuesTab = CPTInterpretationValuesTable.DataTable
            DSet.Tables.Add(CPTInterpretationValuesTab)

            ' These names are the strings passed to GetChildRows, so renaming one means renaming
            ' it there as well.
            DSet.Relations.Add("CPTInterpretationLayers", CPTInterpretationsTab.Columns("CPTInterpretationId"), CPTInterpretationLayersTab.Columns("CPTInterpretationId"))
            DSet.Relations.Add("CPTInterpretationValues", CPTInterpretationLayersTab.Columns("CPTInterpretationLayerId"), CPTInterpretationValuesTab.Columns("CPTInterpretationLayerId"))

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub

    ''' <summary>
    ''' ParentForm is late-bound and only needs a Message method. A failed table shows its error,
    ''' and the following tables are still saved.
    ''' </summary>
    Public Sub Save(Optional ByVal ParentForm As Object = Nothing)

        Dim ErrorString As String = ""

        Try
            If Not IsNothing(ParentForm) Then ParentForm.Message("Saving CPT Interpretation ...")
            ' Cleared before each table so the box shows only that table's error.
            ErrorString = ""
            If Not IsNothing(CPTInterpretationsTable) Then
                CPTInterpretationsTable.Save(ErrorString)
                If ErrorString <> "" Then MsgBox(ErrorString)
            End If

            If Not IsNothing(ParentForm) Then ParentForm.Message("Saving CPT Interpretation Layers ...")
            ErrorString = ""
            If Not IsNothing(CPTInterpretationLayersTable) Then
                CPTInterpretationLayersTable.Save(ErrorString)
                If ErrorString <> "" Then MsgBox(ErrorString)
            End If

            If Not IsNothing(ParentForm) Then ParentForm.Message("Saving CPT Interpretation Values ...")
            ErrorString = ""
            If Not IsNothing(CPTInterpretationValuesTable) Then
                CPTInterpretationValuesTable.Save(ErrorString)
                If ErrorString <> "" Then MsgBox(ErrorString)
            End If

        Catch ex As Exception
            MsgBox(ex.ToString)
        Finally
            ' Runs even after an exception, so the form always ends on this message.
            If Not IsNothing(ParentForm) Then ParentForm.Message("Finished ...")
        End Try

    End Sub

    ''' <summary>
    ''' Reads the columns named by ColumnExpr1 and ColumnExpr2 and applies the same scaling and log
    ''' choices as the vertices. Returns Guid.Empty when no layer matches or an error occurs, since
    ''' a Guid starts empty.
    ''' </summary>
    Public Function GetLayerId(ByVal CRow As DataRow) As Guid

        Dim LayerId As Guid

        Try
            ' A missing value becomes -999, which is not above -999, so it skips the log guard
            ' below; after scaling it is moved by the VMin clamp.
            Dim Value1 As Single = nz(CRow(ColumnExpr1), -999)
            Dim Value2 As Single = nz(CRow(ColumnExpr2), -999)

            ' To avoid log(0)

            If Value1 < 0.000001 AndAlso Value1 > -999 Then Value1 = 0.000001
            If Value2 < 0.000001 AndAlso Value2 > -999 Then Value2 = 0.000001

            Value1 *= Factor1
            Value2 *= Factor2

            ' Moves a value at or beyond the vertex range just inside it; with VMax1 = 50, an
            ' input of 80 becomes 49.995, and with VMin1 = 0.1, an input of 0.02 becomes 0.10001.
            If Value1 <= VMin1 Then Value1 = 1.0001 * VMin1
            If Value1 >= VMax1 Then Value1 = 0.9999 * VMax1
            If Value2 <= VMin2 Then Value2 = 1.0001 * VMin2
            If Value2 >= VMax2 Then Value2 = 0.9999 * VMax2

            Dim V1 As Single
            Dim V2 As Single

            ' Must match the transform the layer constructor applied to its vertices; for example,
            ' 0.10001 gives V1 ≈ -0.99996.
            If Log1 Then
                V1 = Log10(Value1)
            Else
                V1 = Value1
            End If

            If Log2 Then
                V2 = Log10(Value2)
            Else
                V2 = Value2
            End If

            For Each CPTInterpretationLayer As CPTInterpretationLayer In CPTInterpretationLayers
                If CPTInterpretationLayer.InSide(V1, V2) Then
                    LayerId = CPTInterpretationLayer.LayerId
                    Return LayerId
                End If
            Next
            LayerId = Guid.Empty

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

        Return LayerId

    End Function

End Class
