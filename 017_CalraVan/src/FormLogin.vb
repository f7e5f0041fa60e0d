''' <summary>
''' Inherits RadForm; all controls and layout are defined in the designer partial.
''' </summary>
Public Class FormLogin
    Public Sub New()
        MyBase.New()
        ' This call is required by the designer.
        Me.InitializeComponent()
    End Sub

End Class
