' Shows a dialog for the requested database type and returns the choice as one string. File types
' return a path, or several paths joined with ";". Access returns a single .mdb path, and SQL
' Server returns a connection string from the connection dialog. Cancel, an unhandled type, or an
' exception (shown in a message box) all give an empty string. Option Compare Text makes every
' string comparison here case-insensitive, including the Provider check.
Option Compare Text
Imports System.Data.SqlClient
Imports System.Reflection
Imports System.Windows.Forms
Imports System.IO

Public Module DBModule


    Public Function FindDB(ByVal DBType As DB.DatabaseType, Optional ByVal Extension As String = "", Optional ByVal CheckFileExists As Boolean = True, Optional ByVal Multiselect As Boolean = False) As String

        Dim OpenFileDialog As OpenFileDialog
        Dim DataConnectionDialog As Global.Microsoft.Data.ConnectionUI.DataConnectionDialog
        Dim DataConnectionConfiguration As Microsoft.Data.ConnectionUI.VB.DataConnectionConfiguration
        Dim ConnectionString As String = ""

        Try

            If DBType = DB.DatabaseType.File Then

                OpenFileDialog = New OpenFileDialog

                If Extension = "" Then
                    OpenFileDialog.Filter = "All files (*.*)|*.*"
                Else
                    OpenFileDialog.DefaultExt = Extension
                    ' With Extension "xml" the filter becomes "*.xml|*.xml|All files (*.*)|*.*",
                    ' and FilterIndex 1 selects the extension entry first.
                    OpenFileDialog.Filter = "*." & Extension & "|*." & Extension & "|All files (*.*)|*.*"
                End If
                OpenFileDialog.FilterIndex = 1
                OpenFileDialog.Multiselect = Multiselect
                OpenFileDialog.RestoreDirectory = True
                OpenFileDialog.CheckFileExists = CheckFileExists

                If OpenFileDialog.ShowDialog() = DialogResult.OK Then

                    If Multiselect Then

                        ' Paths are joined with ";" and no separator is placed before the first
                        ' one, so picking a.mdb and b.mdb returns "a.mdb;b.mdb".
                        For Each FileName As String In OpenFileDialog.FileNames
                            If ConnectionString <> "" Then
                                ConnectionString = ConnectionString & ";"
                            End If
                            ConnectionString = ConnectionString & FileName
                        Next

                        Return ConnectionString

                    Else

                        Return OpenFileDialog.FileName

                    End If

                Else

                    Return ""

                End If

            ElseIf DBType = DB.DatabaseType.MSAccess Then

                OpenFileDialog = New OpenFileDialog
                OpenFileDialog.Filter = "Microsoft Access (*.mdb)|*.mdb|All files (*.*)|*.*"
                OpenFileDialog.FilterIndex = 1
                ' Access always allows a single file, whatever Multiselect the caller passed.
                OpenFileDialog.Multiselect = False
                OpenFileDialog.RestoreDirectory = True
                OpenFileDialog.CheckFileExists = CheckFileExists

                If OpenFileDialog.ShowDialog() = DialogResult.OK Then

                    Return OpenFileDialog.FileName

                Else

                    Return ""

                End If

            ElseIf DBType = DB.DatabaseType.SQLServer Then

                DataConnectionDialog = New Global.Microsoft.Data.ConnectionUI.DataConnectionDialog
                DataConnectionConfiguration = New Microsoft.Data.ConnectionUI.VB.DataConnectionConfiguration(Nothing)
                ' The configuration fills the dialog with its data sources and providers before it
                ' is shown.
                DataConnectionConfiguration.LoadConfiguration(DataConnectionDialog)

                If Global.Microsoft.Data.ConnectionUI.DataConnectionDialog.Show(DataConnectionDialog) = DialogResult.OK Then

                    ConnectionString = DataConnectionDialog.ConnectionString

                    ' Mid with start 1 and length 8 reads the first eight characters. Because of
                    ' Option Compare Text, a string starting with "provider" also counts and is
                    ' left unchanged.
                    If Mid(ConnectionString, 1, 8) <> "Provider" Then
                        ' A fixed Provider entry is put in front of strings that lack one, so the
                        ' result always begins with a Provider clause.
                        ConnectionString = "Provider=SQLNCLI10.1;" & ConnectionString
                    End If

                    Return ConnectionString

                Else

                    Return ""

                End If

            ElseIf DBType = DB.DatabaseType.WebService Then


            ElseIf DBType = DB.DatabaseType.JupiterWebService Then


            End If

            ' WebService and JupiterWebService do nothing in their branches and end up here with
            ' an empty string, as does any other type.
            Return ""

        Catch ex As Exception

            MessageBox.Show(ex.ToString)

            Return ""

        End Try

    End Function

End Module
