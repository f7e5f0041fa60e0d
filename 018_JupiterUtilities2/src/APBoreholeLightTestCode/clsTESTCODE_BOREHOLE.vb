Imports JupiterUtilities2.BBoringTest20

Namespace APBoreholeLightTestCode
	Partial Public Class clsTESTCODE_BOREHOLE
		Implements IDisposable

		Private myParent As clsTestCodeController
		Private myDebug As clsDebug
		Private myTest As clsTest

		Private prevBoreholeID As Integer

#Region " Internal Framework "
		''' <summary>
		''' Stores the controller, debug and test references exactly as passed. None are checked, so
		''' Nothing is accepted here.
		''' </summary>
		Friend Sub New(ByVal p_parent As clsTestCodeController,
					   ByVal p_debug As clsDebug,
					   ByVal p_test As clsTest)

			myParent = p_parent
			myDebug = p_debug
			myTest = p_test

		End Sub


		''' <summary>
		''' This leaves myParent, myDebug and myTest as Nothing, so anything that uses them needs
		''' the other constructor.
		''' </summary>
		Public Sub New()
			'<---- adding parameterless Sub -----
		End Sub

#Region " IDisposable Support "
		Private disposedValue As Boolean ' To detect redundant calls

		' IDisposable
		Protected Overridable Sub Dispose(disposing As Boolean)
			If Not Me.disposedValue Then
				If disposing Then
				End If

			End If
			' This is set outside the check, so a second Dispose call skips the block above.
			Me.disposedValue = True
		End Sub

		' This code added by Visual Basic to correctly implement the disposable pattern.
		Public Sub Dispose() Implements IDisposable.Dispose
			' Do not change this code.  Put cleanup code in Dispose(disposing As Boolean) above.
			Dispose(True)
			GC.SuppressFinalize(Me)
		End Sub
#End Region

#End Region

	End Class

End Namespace
