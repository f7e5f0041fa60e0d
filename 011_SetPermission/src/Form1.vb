' Grants the built-in Users group Modify rights on the folder one level above the running
' executable's folder, and passes that right down to its subfolders and files. The form does this
' once while loading and then closes itself, so it works as a one-shot tool with no interaction.
' Failures inside the work show a message box, and anything escaping that is swallowed before the
' form closes.
Imports System.Windows.Forms

Public Class Form1

    Private Sub Form1_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Try

            SetPermission()

        Catch ex As Exception

        Finally
            ' Finally closes the form whether or not setting the permissions succeeded.
            Me.Close()
        End Try

    End Sub

    Private Sub SetPermission()

        Dim CompleteFlag As Boolean = False

        Try

            Dim GeoApplicationPath As String = Reflection.Assembly.GetExecutingAssembly.Location
            ' Location is the full path of the assembly file, so this strips the file name; for
            ' example, C:\App\bin\tool.exe gives C:\App\bin.
            GeoApplicationPath = IO.Path.GetDirectoryName(GeoApplicationPath)
            If Not IO.Directory.Exists(GeoApplicationPath) Then
                MsgBox("Der kunne ikke sættes skriverettigheder til CalraVan mapper (bin-mappen kunne ikke lokaliseres).")
                Exit Sub
            End If

            Dim GeoApplicationBin As New IO.FileInfo(GeoApplicationPath)
            ' The folder that gets the permissions is the parent of that directory, C:\App in the
            ' example.
            Dim GeoApplivationHoved As New IO.DirectoryInfo(IO.Directory.GetParent(GeoApplicationPath).FullName)

            GeoApplicationPath = GeoApplivationHoved.FullName

            If Not IO.Directory.Exists(GeoApplicationPath) Then
                MsgBox("Der kunne ikke sættes skriverettigheder til CalraVan mapper (hovedmappen kunne ikke lokaliseres).")
                Exit Sub
            End If

            Dim GeoApplivationAccessControl As System.Security.AccessControl.DirectorySecurity

            Dim SecurityIdentifier As New Security.Principal.SecurityIdentifier(Security.Principal.WellKnownSidType.BuiltinUsersSid, Nothing)
            Dim AccessRights As New Security.AccessControl.FileSystemRights
            AccessRights = Security.AccessControl.FileSystemRights.Modify

            ' InheritanceFlags.None makes this rule cover the folder itself only.
            Dim GeoDirectoryAccessRule As New Security.AccessControl.FileSystemAccessRule(SecurityIdentifier, AccessRights, Security.AccessControl.InheritanceFlags.None, Security.AccessControl.PropagationFlags.NoPropagateInherit, Security.AccessControl.AccessControlType.Allow)

            GeoApplivationAccessControl = GeoApplivationHoved.GetAccessControl(Security.AccessControl.AccessControlSections.Access)
            ' Set replaces the existing Allow rules for Users on this folder with this one, and
            ' CompleteFlag reports whether the in-memory change was made.
            GeoApplivationAccessControl.ModifyAccessRule(Security.AccessControl.AccessControlModification.Set, GeoDirectoryAccessRule, CompleteFlag)

            If Not CompleteFlag Then Exit Sub

            Dim InheritanceFlags As Integer = Security.AccessControl.InheritanceFlags.ContainerInherit Or Security.AccessControl.InheritanceFlags.ObjectInherit
            ' InheritOnly with both inheritance flags gives the same rights to child folders and
            ' files but not to the folder itself, so together with the first rule the whole tree
            ' is covered.
            Dim FileAccessRule As New Security.AccessControl.FileSystemAccessRule(SecurityIdentifier, AccessRights, InheritanceFlags, Security.AccessControl.PropagationFlags.InheritOnly, Security.AccessControl.AccessControlType.Allow)
            CompleteFlag = False
            GeoApplivationAccessControl.ModifyAccessRule(Security.AccessControl.AccessControlModification.Add, FileAccessRule, CompleteFlag)
            If Not CompleteFlag Then Exit Sub

            ' Nothing is written to disk until this call, so an early exit above leaves the
            ' folder's access list unchanged.
            GeoApplivationHoved.SetAccessControl(GeoApplivationAccessControl)

        Catch ex As Exception
            MsgBox("Der kunne ikke sættes skriverettigheder til CalraVan mapper.")
        End Try

    End Sub
End Class
