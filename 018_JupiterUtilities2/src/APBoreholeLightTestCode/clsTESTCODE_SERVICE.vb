Imports System.ServiceModel
Namespace APBoreholeLightTestCode
	Partial Public Class clsTESTCODE_SERVICE
		Implements IDisposable

		''' <summary>
		''' A field initializer runs before either constructor body, so both constructors get a
		''' factory.
		''' </summary>
		Private factory As New ChannelFactory(Of IsampleRejectWSDL20)


		Private myParent As clsTestCodeController
		Private myDebug As clsDebug
		Private myTest As clsTest

		Private prevBoreholeID As Integer

#Region " Internal Framework "
		Friend Sub New(ByVal p_parent As clsTestCodeController,
					   ByVal p_debug As clsDebug,
					   ByVal p_test As clsTest)

			myParent = p_parent
			myDebug = p_debug
			myTest = p_test

		End Sub


		''' <summary>
		''' This leaves myParent, myDebug and myTest as Nothing. Only the Friend constructor fills
		''' them.
		''' </summary>
		Public Sub New()
			'<---- adding parameterless Sub. See clsTestCodeController.vb
		End Sub

#Region " IDisposable Support "
		Private disposedValue As Boolean ' To detect redundant calls

		' IDisposable
		Protected Overridable Sub Dispose(disposing As Boolean)
			If Not Me.disposedValue Then
				If disposing Then
				End If

			End If
			' This is set outside the check, so repeated Dispose calls skip the block above.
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

		Private internalClient As IsampleRejectWSDL20

	End Class

End Namespace
