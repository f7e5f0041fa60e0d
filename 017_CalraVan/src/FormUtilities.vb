' Builds user-facing message text and DPI-scaled layout values for forms. GetMessage looks up a
' message by id for the current setup in the system database and fills up to three placeholders.
' The two FormResize overloads scale a size or a rectangle by the form's horizontal DPI against a
' 96 DPI base.
Imports DBUtilities.dbExecuteScalar
Imports LogUtilities.LogFile
Imports SystemUtilities2
Imports Utilities.Strings

Module FormUtilities

    Public Function GetMessage(ByVal MessageId As String, Optional ByVal Par1 As String = "", Optional ByVal Par2 As String = "", Optional ByVal Par3 As String = "") As String
        Dim constr As String, sql As String, message As String, Mess As String

        Try
            'Get connectionstring to system
            constr = sys.ConnectSystem
            'Selector
            sql = "Select top 1 Message from sysMessages where Setup = '" & If(sys.Setup, "").Replace("'", "''") & "' and MesId = '" & If(MessageId, "").Replace("'", "''") & "'"
            'Standard error message
            message = ""
            ' When no row matches, nz supplies "Message #" followed by the id, so the caller still
            ' gets readable text.
            Mess = CStr(Utilities.Strings.nz(ExecuteScalar(constr, sql, message, Nothing), "Message #" & MessageId))
            'Handle Par1
            Change(Mess, "&Par1", Par1)
            'Handle Par2
            Change(Mess, "&Par2", Par2)
            'Handle Par3
            Change(Mess, "&Par3", Par3)
            Return Mess

        Catch ex As Exception
            ' On any failure the error is shown and an empty string is returned rather than the
            ' fallback text.
            MsgBox(ex.Message)
            Return ""
        End Try


    End Function

    Public Function FormResize(ByRef Form As Object, ByVal BaseSize As Size) As Size
        Dim g As Graphics
        Dim factor As Single

        'This program will calculate the resize factor

        Try
            g = Form.CreateGraphics
            ' For example, at 144 DPI the factor is 1.5, so a base 400 x 300 becomes 600 x 450,
            ' and at 96 DPI sizes are unchanged.
            factor = g.DpiX / 96

            Return New Size(CInt(BaseSize.Width * factor), CInt(BaseSize.Height * factor))

        Catch ex As Exception
            ' Form is typed Object, so CreateGraphics is late-bound; if it fails the error is
            ' shown and the default, empty Size is returned.
            MsgBox(ex.Message)
        End Try

    End Function

    Public Function FormResize(ByRef Form As Object, ByVal BaseRectangle As Rectangle) As Rectangle
        Dim g As Graphics
        Dim factor As Single

        'This program will calculate the resize factor

        Try
            g = Form.CreateGraphics
            factor = g.DpiX / 96

            ' Position is scaled as well as size, so at 144 DPI a rectangle at 10,20 sized 100 x
            ' 30 becomes one at 15,30 sized 150 x 45.
            Return New Rectangle(CInt(BaseRectangle.X * factor), CInt(BaseRectangle.Y * factor), CInt(BaseRectangle.Width * factor), CInt(BaseRectangle.Height * factor))

        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

    End Function

End Module
