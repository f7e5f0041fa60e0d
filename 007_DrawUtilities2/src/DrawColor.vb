''' <summary>
''' Describes a colour assigned to a depth interval of a numbered sample, with an interpolation
''' setting. Valid returns True only when Interpolate is below 2 and the two depths differ by more
''' than 0.02 in either order. For example, depths 1.00 and 1.05 pass, while 1.00 and 1.01 do not.
''' </summary>
Public Class DrawColor
    Public SampleNo As Integer
    Public Depth1 As Single
    Public Depth2 As Single
    Public Interpolate As Integer
    Public Color As System.Drawing.Color

    Public Sub New(ByVal SampleNo As Integer,
                   ByVal Depth1 As Single,
                   ByVal Depth2 As Single,
                   ByVal Interpolate As Integer,
                   ByVal Color As System.Drawing.Color)
        Try
            Me.SampleNo = SampleNo
            Me.Depth1 = Depth1
            Me.Depth2 = Depth2
            Me.Interpolate = Interpolate
            Me.Color = Color
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    Public Function Valid() As Boolean
        Try
            Valid = Interpolate < 2 And (Math.Abs(Depth2 - Depth1) > 0.02)
        Catch ex As Exception
            MsgBox(ex.ToString)
            Valid = False
        End Try
    End Function
End Class
