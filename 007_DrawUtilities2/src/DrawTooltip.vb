''' <summary>
''' Its constructor accepts a tooltip mask string and stores nothing.
''' </summary>
Public Class DrawTooltip
	Public Sub New(ByVal Tooltipmask As String)

	End Sub
End Class
