' Represents one interpretation layer as a polygon built from its child value rows. The
' constructor creates a CPTInterpretationValue for each child row, then fills p with one vertex
' per value in Sequence order, applying log10 to an axis when the parent's Log1 or Log2 is set.
' InSide maps p and the query point into one square and tests containment with a GraphicsPath.
Imports System.Drawing
Imports DBUtilities
Imports Utilities
Imports System.Math

Public Class CPTInterpretationLayer

    ''' <summary>
    ''' Its Log1 and Log2 flags decide the vertex transform, so they must be set before this layer
    ''' is built.
    ''' </summary>
    Public CPTInterpretation As CPTInterpretation

    '  CPTInterpretationLayerId uniqueidentifier NOT NULL,
    '  CPTInterpretationId uniqueidentifier NOT NULL,
    '  ZoneNo int NULL,
    '  Ic1 real NULL,
    '  Ic2 real NULL,
    '  ISBT1 real NULL,
    '  ISBT2 real NULL,
    '  LayerId uniqueidentifier NULL,

    Public _CPTInterpretationId As Guid
    Public Property CPTInterpretationId As Guid
        Get
            Return _CPTInterpretationId
        End Get
        Set(value As Guid)
            _CPTInterpretationId = value
        End Set
    End Property

    Public _CPTInterpretationLayerId As Guid
    Public Property CPTInterpretationLayerId As Guid
        Get
            Return _CPTInterpretationLayerId
        End Get
        Set(value As Guid)
            _CPTInterpretationLayerId = value
        End Set
    End Property

    Public _ZoneNo As Integer
    Public Property ZoneNo As Integer
        Get
            Return _ZoneNo
        End Get
        Set(value As Integer)
            _ZoneNo = value
        End Set
    End Property

    Public _CPTInterpretationLayer As String  '  varchar (255) NULL,
    Public Property CPTInterpretationLayer As String
        Get
            Return _CPTInterpretationLayer
        End Get
        Set(value As String)
            _CPTInterpretationLayer = value
        End Set
    End Property

    Public _Ic1 As Single  '  real NULL,
    Public Property Ic1 As Single
        Get
            Return _Ic1
        End Get
        Set(value As Single)
            _Ic1 = value
        End Set
    End Property

    Public _Ic2 As Single  '  real NULL,
    Public Property Ic2 As Single
        Get
            Return _Ic2
        End Get
        Set(value As Single)
            _Ic2 = value
        End Set
    End Property

    Public _ISBT1 As Single  '  real NULL,
    Public Property ISBT1 As Single
        Get
            Return _ISBT1
        End Get
        Set(value As Single)
            _ISBT1 = value
        End Set
    End Property

    Public _ISBT2 As Single  '  real NULL,
    Public Property ISBT2 As Single
        Get
            Return _ISBT2
        End Get
        Set(value As Single)
            _ISBT2 = value
        End Set
    End Property

    Public _LayerId As Guid
    Public Property LayerId As Guid
        Get
            Return _LayerId
        End Get
        Set(value As Guid)
            _LayerId = value
        End Set
    End Property

    Public CPTInterpretationValues As New List(Of CPTInterpretationValue)
    Public DataRow As DataRow

    ''' <summary>
    ''' Starts as one point at the origin and stays that way for a layer with no values, so InSide
    ''' then returns False.
    ''' </summary>
    Public p(0) As PointF

    Public Sub New(ByVal CPTInterpretation As CPTInterpretation, ByVal DataRow As DataRow)

        Try
            Me.CPTInterpretation = CPTInterpretation
            Me.DataRow = DataRow

            CPTInterpretationId = nz(DataRow("CPTInterpretationId"), Guid.Empty)
            CPTInterpretationLayerId = nz(DataRow("CPTInterpretationLayerId"), Guid.Empty)
            ZoneNo = nz(DataRow("ZoneNo"), -999)
            CPTInterpretationLayer = nz(DataRow("CPTInterpretationLayer"), "")
            Ic1 = nz(DataRow("Ic1"), -999)
            Ic2 = nz(DataRow("Ic2"), -999)
            ISBT1 = nz(DataRow("ISBT1"), -999)
            ISBT2 = nz(DataRow("ISBT2"), -999)
            LayerId = nz(DataRow("LayerId"), Guid.Empty)

            Dim CPTInterpretationValueRows() As DataRow = DataRow.GetChildRows("CPTInterpretationValues")
            For I As Integer = 0 To CPTInterpretationValueRows.Length - 1
                Dim CPTInterpretationValueRow As DataRow = CPTInterpretationValueRows(I)

                CPTInterpretationValues.Add(New CPTInterpretationValue(Me, CPTInterpretationValueRow))
            Next

            If CPTInterpretationValues.Count > 0 Then
                ' ReDim without Preserve discards the initial point and leaves one slot per value.
                ReDim p(CPTInterpretationValues.Count - 1)
            End If

            Dim K As Integer = 0
            ' Vertex order comes from Sequence, not from list order; for example, Value1 = 10 and
            ' Value2 = 100 with both logs on give vertex (1, 2).
            For Each CPTInterpretationValue As CPTInterpretationValue In CPTInterpretationValues.OrderBy(Function(V) V.Sequence)
                If CPTInterpretation.Log1 Then
                    p(K).X = Log10(CPTInterpretationValue.Value1)
                Else
                    p(K).X = CPTInterpretationValue.Value1
                End If
                If CPTInterpretation.Log2 Then
                    p(K).Y = Log10(CPTInterpretationValue.Value2)
                Else
                    p(K).Y = CPTInterpretationValue.Value2
                End If
                K += 1
            Next

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub

    ''' <summary>
    ''' Expects a point transformed like the vertices. Both are mapped linearly onto 0..20000 per
    ''' axis, which leaves containment unchanged; with xMin = 0 and xMax = 2, a Value1 of 0.5 maps
    ''' to 5000.
    ''' </summary>
    Public Function InSide(ByVal Value1 As Single, ByVal Value2 As Single) As Boolean

        Dim GP As New System.Drawing.Drawing2D.GraphicsPath

        Try
            Dim xMin As Single = 9000000000.0
            Dim xMax As Single = -9000000000.0
            Dim yMin As Single = 9000000000.0
            Dim yMax As Single = -9000000000.0

            For I As Integer = 0 To p.Length - 1
                If p(I).X < xMin Then xMin = p(I).X
                If p(I).X > xMax Then xMax = p(I).X
                If p(I).Y < yMin Then yMin = p(I).Y
                If p(I).Y > yMax Then yMax = p(I).Y
            Next

            Dim W As Single = xMax - xMin
            Dim H As Single = yMax - yMin

            ' Guards the divisions below; an empty layer, a single vertex or vertices sharing one
            ' coordinate all end here.
            If W <= 0.0 Or H <= 0.0 Then Return False

            Dim PF(p.Length - 1) As PointF

            For I As Integer = 0 To p.Length - 1
                PF(I).X = (p(I).X - xMin) / W * 20000.0
                PF(I).Y = (p(I).Y - yMin) / H * 20000.0
            Next

            GP.AddPolygon(PF)

            ' AddPolygon closes the outline, so the last vertex need not repeat the first.
            Return GP.IsVisible(CSng((Value1 - xMin) / W * 20000.0), CSng((Value2 - yMin) / H * 20000.0))


        Catch ex As Exception
            MsgBox(ex.Message)
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Leaves the value rows and p untouched; changes are stored only when the parent's Save runs.
    ''' </summary>
    Public Sub UpdateRow()

        Try
            DataRow("CPTInterpretationId") = nulv(CPTInterpretationId, Guid.Empty)
            DataRow("CPTInterpretationLayerId") = nulv(CPTInterpretationLayerId, Guid.Empty)
            DataRow("ZoneNo") = nulv(ZoneNo, -999)
            DataRow("CPTInterpretationLayer") = nulv(CPTInterpretationLayer, "")
            DataRow("Ic1") = nulv(Ic1, -999)
            DataRow("Ic2") = nulv(Ic2, -999)
            DataRow("ISBT1") = nulv(ISBT1, -999)
            DataRow("ISBT2") = nulv(ISBT2, -999)
            DataRow("LayerId") = nulv(LayerId, Guid.Empty)


        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub

End Class
