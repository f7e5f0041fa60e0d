Option Explicit On
Option Strict On

Namespace KMSInterface

    ''' <summary>
    ''' A point handed to CoordinateTransformation.Transform, which writes the result back into x, y
    ''' and z.
    ''' </summary>
    Public Class Point
        Public x As Double
        Public y As Double
        Public z As Double

        Public Sub New(x As Double, y As Double, z As Double)
            Me.x = x
            Me.y = y
            Me.z = z
        End Sub
    End Class

    ''' <summary>
    ''' One open transformation between two minilabels (TR_Open). is_init tells whether the library
    ''' accepted both labels; Close releases the handle.
    ''' </summary>
    Public Class CoordinateTransformation
        Private TR As IntPtr = IntPtr.Zero

        Public Sub New(mlb_in As String, mlb_out As String)
            TR = TrLib.TR_Open(mlb_in, mlb_out, "")
        End Sub

        Public ReadOnly Property is_init As Boolean
            Get
                Return TR <> IntPtr.Zero
            End Get
        End Property

        Public Function Transform(Point As Point) As TrLib.TR_Error
            If Not is_init Then Return TrLib.TR_Error.TR_TRANSFORMATION_ERROR
            Return TrLib.TR_TransformPoint(TR, Point.x, Point.y, Point.z, Point.x, Point.y, Point.z)
        End Function

        Public Sub Close()
            If is_init Then TrLib.TR_Close(TR)
            TR = IntPtr.Zero
        End Sub
    End Class

End Namespace
