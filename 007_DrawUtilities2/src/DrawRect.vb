' An axis-aligned rectangle given by two corners, treated as p1 bottom-left and p2 top-right, so Y
' grows upward. It resolves named anchors (corners, edge midpoints and centre) to points and
' offsets points from them. Translate, HTranslate and VTranslate give results in absolute
' coordinates, while Translate1 gives them relative to p1. Width, Height and Contains assume p1
' lies below and left of p2, but nothing enforces that order. When a rectangle is built with a
' Draw, it loads its DrawStyle from that drawing's style table.
Imports System.Drawing
Public Class DrawRect
    Public p1, p2 As PointF
    Public StyleId As Integer
    Public DrawStyle As DrawStyle

    Private Draw As Draw

    ''' <summary>
    ''' Leaves Draw and DrawStyle as Nothing and both corners at the origin; Copy on such a
    ''' rectangle then shows an error and returns Nothing.
    ''' </summary>
    Sub New()
    End Sub

    Sub New(Draw As Draw, x1 As Single, y1 As Single, x2 As Single, y2 As Single, Optional ByVal StyleId As Integer = 0)
        Me.Draw = Draw
        Me.p1.X = x1
        Me.p1.Y = y1
        Me.p2.X = x2
        Me.p2.Y = y2
        Me.StyleId = StyleId
        Me.DrawStyle = New DrawStyle(Draw.StylesTab, StyleId)
    End Sub
    ''' <summary>
    ''' Returns the anchor's point on an edge or at the centre. For example, p1 (10,20) and p2
    ''' (110,70) give MiddleCenter (60,45) and TopLeft (10,70). None behaves like BottomLeft, and an
    ''' anchor value not listed returns the zero point.
    ''' </summary>
    Public Function AnchorPoint(Anchor As Draw.Anchor) As PointF
        Dim p As PointF
        Select Case Anchor
            Case Draw.Anchor.None
                Return Me.p1
            Case Draw.Anchor.BottomLeft
                Return Me.p1
            Case Draw.Anchor.MiddleLeft
                p.X = Me.p1.X
                p.Y = (Me.p1.Y + Me.p2.Y) / 2.0F
            Case Draw.Anchor.TopLeft
                p.X = Me.p1.X
                p.Y = Me.p2.Y
            Case Draw.Anchor.BottomCenter
                p.X = (Me.p1.X + Me.p2.X) / 2.0F
                p.Y = Me.p1.Y
            Case Draw.Anchor.MiddleCenter
                p.X = (Me.p1.X + Me.p2.X) / 2.0F
                p.Y = (Me.p1.Y + Me.p2.Y) / 2.0F
            Case Draw.Anchor.TopCenter
                p.X = (Me.p1.X + Me.p2.X) / 2.0F
                p.Y = Me.p2.Y
            Case Draw.Anchor.BottomRight
                p.X = Me.p2.X
                p.Y = Me.p1.Y
            Case Draw.Anchor.MiddleRight
                p.X = Me.p2.X
                p.Y = (Me.p1.Y + Me.p2.Y) / 2.0F
            Case Draw.Anchor.TopRight
                p.X = Me.p2.X
                p.Y = Me.p2.Y
        End Select
        Return p
    End Function
    ''' <summary>
    ''' Offsets p from p1, giving the same result as the BottomLeft anchor.
    ''' </summary>
    Public Function Translate(p As PointF) As PointF
        Dim x, y As Single
        x = Me.p1.X + p.X
        y = Me.p1.Y + p.Y
        Return New PointF(x, y)
    End Function
    ''' <summary>
    ''' Adds the offset p to the anchor point, and None returns p unchanged. With p1 (10,20), p2
    ''' (110,70), TopRight and p (-5,-5), the result is (105,65). An anchor not listed yields (0,0).
    ''' </summary>
    Public Function Translate(Anchor As Draw.Anchor, p As PointF) As PointF
        Dim x, y As Single
        Select Case Anchor
            Case Draw.Anchor.None
                x = p.X
                y = p.Y
            Case Draw.Anchor.BottomLeft
                x = Me.p1.X + p.X
                y = Me.p1.Y + p.Y
            Case Draw.Anchor.MiddleLeft
                x = Me.p1.X + p.X
                y = (Me.p1.Y + Me.p2.Y) / 2.0F + p.Y
            Case Draw.Anchor.TopLeft
                x = Me.p1.X + p.X
                y = Me.p2.Y + p.Y
            Case Draw.Anchor.BottomCenter
                x = (Me.p1.X + Me.p2.X) / 2.0F + p.X
                y = Me.p1.Y + p.Y
            Case Draw.Anchor.MiddleCenter
                x = (Me.p1.X + Me.p2.X) / 2.0F + p.X
                y = (Me.p1.Y + Me.p2.Y) / 2.0F + p.Y
            Case Draw.Anchor.TopCenter
                x = (Me.p1.X + Me.p2.X) / 2.0F + p.X
                y = Me.p2.Y + p.Y
            Case Draw.Anchor.BottomRight
                x = Me.p2.X + p.X
                y = Me.p1.Y + p.Y
            Case Draw.Anchor.MiddleRight
                x = Me.p2.X + p.X
                y = (Me.p1.Y + Me.p2.Y) / 2.0F + p.Y
            Case Draw.Anchor.TopRight
                x = Me.p2.X + p.X
                y = Me.p2.Y + p.Y
        End Select
        Return New PointF(x, y)
    End Function
    ''' <summary>
    ''' Works like Translate, but each case subtracts p1 from the anchor point before adding p, so
    ''' the result is local to the rectangle. With p1 (10,20), p2 (110,70), MiddleCenter and p
    ''' (0,0), the result is (50,25). None and BottomLeft both return p as given.
    ''' </summary>
    Public Function Translate1(Anchor As Draw.Anchor, p As PointF) As PointF
        Dim x, y As Single
        Select Case Anchor
            Case Draw.Anchor.None
                x = p.X
                y = p.Y
            Case Draw.Anchor.BottomLeft
                x = p.X
                y = p.Y
            Case Draw.Anchor.MiddleLeft
                x = p.X
                y = (Me.p1.Y + Me.p2.Y) / 2.0F + p.Y - Me.p1.Y
            Case Draw.Anchor.TopLeft
                x = p.X
                y = Me.p2.Y + p.Y - Me.p1.Y
            Case Draw.Anchor.BottomCenter
                x = (Me.p1.X + Me.p2.X) / 2.0F + p.X - Me.p1.X
                y = p.Y
            Case Draw.Anchor.MiddleCenter
                x = (Me.p1.X + Me.p2.X) / 2.0F + p.X - Me.p1.X
                y = (Me.p1.Y + Me.p2.Y) / 2.0F + p.Y - Me.p1.Y
            Case Draw.Anchor.TopCenter
                x = (Me.p1.X + Me.p2.X) / 2.0F + p.X - Me.p1.X
                y = Me.p2.Y + p.Y - Me.p1.Y
            Case Draw.Anchor.BottomRight
                x = Me.p2.X + p.X - Me.p1.X
                y = p.Y
            Case Draw.Anchor.MiddleRight
                x = Me.p2.X + p.X - Me.p1.X
                y = (Me.p1.Y + Me.p2.Y) / 2.0F + p.Y - Me.p1.Y
            Case Draw.Anchor.TopRight
                x = Me.p2.X + p.X - Me.p1.X
                y = Me.p2.Y + p.Y - Me.p1.Y
        End Select
        Return New PointF(x, y)
    End Function
    ''' <summary>
    ''' Applies only the horizontal part of the anchor: x moves to the left edge, centre or right
    ''' edge, while y is returned as given. With p1.X 10, p2.X 110 and any Center anchor, p (5,7)
    ''' becomes (65,7).
    ''' </summary>
    Public Function HTranslate(Anchor As Draw.Anchor, p As PointF) As PointF
        Dim x, y As Single
        Select Case Anchor
            Case Draw.Anchor.None
                x = p.X
                y = p.Y
            Case Draw.Anchor.BottomLeft
                x = Me.p1.X + p.X
                y = p.Y
            Case Draw.Anchor.MiddleLeft
                x = Me.p1.X + p.X
                y = p.Y
            Case Draw.Anchor.TopLeft
                x = Me.p1.X + p.X
                y = p.Y
            Case Draw.Anchor.BottomCenter
                x = (Me.p1.X + Me.p2.X) / 2.0F + p.X
                y = p.Y
            Case Draw.Anchor.MiddleCenter
                x = (Me.p1.X + Me.p2.X) / 2.0F + p.X
                y = p.Y
            Case Draw.Anchor.TopCenter
                x = (Me.p1.X + Me.p2.X) / 2.0F + p.X
                y = p.Y
            Case Draw.Anchor.BottomRight
                x = Me.p2.X + p.X
                y = p.Y
            Case Draw.Anchor.MiddleRight
                x = Me.p2.X + p.X
                y = p.Y
            Case Draw.Anchor.TopRight
                x = Me.p2.X + p.X
                y = p.Y
        End Select
        Return New PointF(x, y)
    End Function
    ''' <summary>
    ''' The vertical counterpart of HTranslate: Bottom anchors add p1.Y, Middle anchors add the mid
    ''' height, Top anchors add p2.Y, and x is returned as given.
    ''' </summary>
    Public Function VTranslate(Anchor As Draw.Anchor, p As PointF) As PointF
        Dim x, y As Single
        Select Case Anchor
            Case Draw.Anchor.None
                x = p.X
                y = p.Y
            Case Draw.Anchor.BottomLeft
                x = p.X
                y = p.Y + Me.p1.Y
            Case Draw.Anchor.MiddleLeft
                x = p.X
                y = (Me.p1.Y + Me.p2.Y) / 2.0F + p.Y
            Case Draw.Anchor.TopLeft
                x = p.X
                y = p.Y + Me.p2.Y
            Case Draw.Anchor.BottomCenter
                x = p.X
                y = p.Y + Me.p1.Y
            Case Draw.Anchor.MiddleCenter
                x = p.X
                y = (Me.p1.Y + Me.p2.Y) / 2.0F + p.Y
            Case Draw.Anchor.TopCenter
                x = p.X
                y = p.Y + Me.p2.Y
            Case Draw.Anchor.BottomRight
                x = p.X
                y = p.Y + Me.p1.Y
            Case Draw.Anchor.MiddleRight
                x = p.X
                y = (Me.p1.Y + Me.p2.Y) / 2.0F + p.Y
            Case Draw.Anchor.TopRight
                x = p.X
                y = p.Y + Me.p2.Y
        End Select
        Return New PointF(x, y)
    End Function

    ''' <summary>
    ''' Width and Height come out negative if p2 lies left of or below p1.
    ''' </summary>
    Public Function Width() As Single
        Return Me.p2.X - Me.p1.X
    End Function
    Public Function Height() As Single
        Return Me.p2.Y - Me.p1.Y
    End Function
    ''' <summary>
    ''' The left, bottom and top edges count as inside, but the right edge does not, so a point
    ''' whose X equals p2.X is outside.
    ''' </summary>
    Public Function Contains(p As PointF) As Boolean
        If p.X >= Me.p1.X And p.X < Me.p2.X And
                    p.Y >= Me.p1.Y And p.Y <= Me.p2.Y Then
            Return True
        Else
            Return False
        End If
    End Function
    ''' <summary>
    ''' Builds the copy through the full constructor, so its DrawStyle is created anew from the
    ''' style table by StyleId rather than shared with this rectangle.
    ''' </summary>
    Public Function Copy() As DrawRect
        Try
            Dim DrawRect As New DrawRect(Draw, Me.p1.X, Me.p1.Y, Me.p2.X, Me.p2.Y, Me.StyleId)
            Return DrawRect
        Catch ex As Exception
            MsgBox(ex.ToString)
            Return Nothing
        End Try
    End Function
End Class
