' Exposes the native library trlib.dll to .NET through cdecl P/Invoke declarations and thin shared
' wrappers. Library setup, teardown and the unsafe-transformation switches are private and reached
' only through the wrappers. Opening, closing, transforming and label import can be called
' directly. TR_Open yields a native handle that TR_Transform and TR_TransformPoint take and that
' TR_Close is given to release. Status codes come back as TR_Error, which GetKMSErrorMessage turns
' into text.
Option Explicit On
Option Strict On

Imports System.Runtime.InteropServices

Namespace KMSInterface

    Public NotInheritable Class TrLib

        ''' <summary>
        ''' File name the DllImport loader resolves when the first native entry point is called;
        ''' every declaration in the class uses it.
        ''' </summary>
        Public Const TRLIB As String = "trlib.dll"

        <DllImport(TRLIB, CallingConvention:=CallingConvention.Cdecl, EntryPoint:="TR_InitLibrary")>
        Private Shared Function TR_InitLibrary(folder As String) As TR_Error
        End Function

        <DllImport(TRLIB, CallingConvention:=CallingConvention.Cdecl, EntryPoint:="TR_GetLastError")>
        Private Shared Function TR_GetLastError() As Integer
        End Function

        <DllImport(TRLIB, CallingConvention:=CallingConvention.Cdecl, EntryPoint:="TR_TerminateLibrary")>
        Private Shared Sub TR_TerminateLibrary()
        End Sub

        <DllImport(TRLIB, CallingConvention:=CallingConvention.Cdecl, EntryPoint:="TR_TerminateThread")>
        Private Shared Sub TR_TerminateThread()
        End Sub

        <DllImport(TRLIB, CallingConvention:=CallingConvention.Cdecl, EntryPoint:="TR_AllowUnsafeTransformations")>
        Private Shared Sub TR_AllowUnsafeTransformations()
        End Sub

        <DllImport(TRLIB, CallingConvention:=CallingConvention.Cdecl, EntryPoint:="TR_ForbidUnsafeTransformations")>
        Private Shared Sub TR_ForbidUnsafeTransformations()
        End Sub

        ''' <summary>
        ''' Returns an IntPtr handle built from the two label strings and the geoid name; that
        ''' handle is what the transform calls and TR_Close take.
        ''' </summary>
        <DllImport(TRLIB, CallingConvention:=CallingConvention.Cdecl, EntryPoint:="TR_Open")>
        Public Shared Function TR_Open(mlb1 As String, mlb2 As String, geoid_name As String) As IntPtr
        End Function

        <DllImport(TRLIB, CallingConvention:=CallingConvention.Cdecl, EntryPoint:="TR_Close")>
        Public Shared Sub TR_Close(tr As IntPtr)
        End Sub

        ''' <summary>
        ''' X, Y and Z are passed by reference, so the native side overwrites the caller's variables
        ''' in place; the outcome comes back as a TR_Error status.
        ''' </summary>
        <DllImport(TRLIB, CallingConvention:=CallingConvention.Cdecl, EntryPoint:="TR_Transform")>
        Public Shared Function TR_Transform(TR As IntPtr, ByRef X As Double, ByRef Y As Double, ByRef Z As Double, npoints As Integer) As TR_Error
        End Function

        ''' <summary>
        ''' Inputs go by value and results come back through the three ByRef outputs, so the
        ''' caller's input variables stay unchanged.
        ''' </summary>
        <DllImport(TRLIB, CallingConvention:=CallingConvention.Cdecl, EntryPoint:="TR_TransformPoint")>
        Public Shared Function TR_TransformPoint(TR As IntPtr, x As Double, y As Double, z As Double, ByRef x_o As Double, ByRef y_o As Double, ByRef z_o As Double) As TR_Error
        End Function

        ''' <summary>
        ''' The StringBuilder is marshalled as a writable character buffer that the native side
        ''' fills, limited to buf_length characters.
        ''' </summary>
        <DllImport(TRLIB, CallingConvention:=CallingConvention.Cdecl, EntryPoint:="TR_GetVersion")>
        Public Shared Sub TR_GetVersion(buf As Text.StringBuilder, buf_length As Integer)
        End Sub

        <DllImport(TRLIB, CallingConvention:=CallingConvention.Cdecl, EntryPoint:="TR_ImportLabel")>
        Public Shared Sub TR_ImportLabel(input As String, mlb As Text.StringBuilder, buf_length As Integer)
        End Sub

        ''' <summary>
        ''' All members are shared, and this private constructor keeps the class from being
        ''' instantiated.
        ''' </summary>
        Private Sub New()
        End Sub

        Public Shared Function InitLibrary(folder As String) As TR_Error
            Dim e As TR_Error = TR_InitLibrary(folder)

            Return e
        End Function

        Public Shared Function GetLastError() As Integer
            Return TR_GetLastError()
        End Function

        Public Shared Sub AllowUnsafeTransformations()
            TR_AllowUnsafeTransformations()
        End Sub

        Public Shared Sub ForbidUnsafeTransformations()
            TR_ForbidUnsafeTransformations()
        End Sub

        ''' <summary>
        ''' True forbids unsafe transformations and False allows them, so the flag maps directly
        ''' onto the two native switches.
        ''' </summary>
        Public Shared Sub SetThreadMode([on] As Boolean)
            If [on] Then
                ForbidUnsafeTransformations()
            Else
                AllowUnsafeTransformations()
            End If
        End Sub

        Public Shared Sub TerminateLibrary()
            TR_TerminateLibrary()
        End Sub

        Public Shared Sub TerminateThread()
            TR_TerminateThread()
        End Sub

        Public Shared Function GetVersion() As String
            Dim sb As New Text.StringBuilder(256)
            ' The buffer's capacity of 256 is passed as the limit. Leftover NUL characters and
            ' outer whitespace are removed before the text is returned.
            TR_GetVersion(sb, sb.Capacity)
            Return sb.ToString.Trim.Replace(Chr(0), "")
        End Function

        Public Shared Function ImportLabel(input As String) As String
            Dim sb As New Text.StringBuilder(128)
            ' Same buffer pattern as GetVersion, but with room for 128 characters for the
            ' converted label written into mlb.
            TR_ImportLabel(input, sb, sb.Capacity)

            Return sb.ToString.Trim.Replace(Chr(0), "")
        End Function

        ''' <summary>
        ''' Maps the four defined codes to fixed messages. Any other value, for example CType(5,
        ''' TR_Error), throws ArgumentException instead of returning text.
        ''' </summary>
        Public Shared Function GetKMSErrorMessage(e As TR_Error) As String

            Select Case e
                Case TR_Error.TR_OK : Return "No Error"
                Case TR_Error.TR_LABEL_ERROR : Return "Invalid input or output label"
                Case TR_Error.TR_TRANSFORMATION_ERROR : Return "Transformation failed"
                Case TR_Error.TR_ALLOCATION_ERROR : Return "Allocation failed"
                Case Else : Throw New ArgumentException
            End Select

        End Function

        ''' <summary>
        ''' Integer codes that the native status-returning functions are declared to return; 0 means
        ''' success.
        ''' </summary>
        Public Enum TR_Error
            TR_OK = 0
            TR_LABEL_ERROR = 1
            TR_TRANSFORMATION_ERROR = 2
            TR_ALLOCATION_ERROR = 3
        End Enum

    End Class

End Namespace
