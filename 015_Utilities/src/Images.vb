Imports System.Drawing
Imports System.Drawing.Imaging
Imports System.IO

''' <summary>
''' Image helpers: images kept as Base64 text in the databases (logos, materials, drawing images)
''' and scaled copies for buttons.
''' </summary>
Public Class Images

    Public Shared Function ImageToBase64String(ByVal Image As Image, ByVal Format As ImageFormat) As String
        Using ms As New MemoryStream()
            Image.Save(ms, Format)
            Return Convert.ToBase64String(ms.ToArray())
        End Using
    End Function

    ''' <summary>Text that is not valid Base64 raises a FormatException, which reaches the caller.</summary>
    Public Shared Function ImageFromBase64String(ByVal Base64 As String) As Image
        Using ms As New MemoryStream(Convert.FromBase64String(Base64))
            ' A copy, so the image outlives the stream.
            Return New Bitmap(Image.FromStream(ms))
        End Using
    End Function

    ''' <summary>The image scaled to fit within Width x Height, keeping its proportions.</summary>
    Public Shared Function ImageResize(ByVal Image As Image, ByVal Width As Integer, ByVal Height As Integer) As Image
        Dim f As Double = Math.Min(Width / Image.Width, Height / Image.Height)
        Return New Bitmap(Image, Math.Max(1, CInt(Image.Width * f)), Math.Max(1, CInt(Image.Height * f)))
    End Function

End Class
