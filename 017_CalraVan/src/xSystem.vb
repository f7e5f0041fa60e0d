' Option Compare Text makes string comparisons in this file case-insensitive, including the
' registry path check below. xSystem holds installation-wide settings and builds the folder layout
' from the executable path. The constructor adjusts the path, writes it to the CalraVan registry
' key for the current user and tries the same for the local machine. It then sets eight subfolder
' paths and creates any that are missing. Each folder creation is wrapped in its own empty Try, so
' one failure does not stop the others. Failures outside those blocks are shown in a message box.
Option Compare Text

Imports System.IO
Imports MetaDataUtilities2
Imports SystemUtilities2
Imports Utilities
Imports Microsoft.Win32

Public Class xSystem
    Public LicenseUrl As String
    Public ServerURL As String
    Public ConnectSystem As String = ""
    Public UserName As String
    Public UserMail As String
    Public Caption As String
    Public InstallNo As Integer
    Public Version As String
    Public Setup As String = "UK"
    ''' <summary>
    ''' Set from the constructor argument, possibly replaced by a fixed path and passed to change.
    ''' Every folder field is built from its final value.
    ''' </summary>
    Public Path As String
    Public AccPath As String
    Public BinPath As String
    Public CachePath As String
    Public DBPath As String
    Public DefPath As String
    Public ImgPath As String
    Public LibPath As String
    Public MapPath As String
    Public WrkPath As String
    Public Editor As String
    Public GISType As String
    Public ConfirmUpdates As Boolean
    Public MetaDBList As List(Of metaDB)
    Public DBList As List(Of DB)
    Public DSet As DataSet

    Public Sub New(ByVal Path As String)
        Try
            Me.Path = Path
            ' One exact executable path is swapped for a fixed install path before the folder
            ' layout is derived.
            If Me.Path = "C:\PelvoVo\Solution\GeoGIS2015\bin\Debug\GeoGIS2015.exe" Then
                Me.Path = "C:\CalraVan\Bin\CalraVan.exe"
            End If
            change(Me.Path, "\Bin\CalraVan.exe", "")

            ' Every folder is built from Me.Path. For example, a root of C:\CalraVan gives
            ' BinPath C:\CalraVan\Bin.
            BinPath = Me.Path & "\Bin"
            ' Registry.GetValue returns the supplied default "" when the value is missing, and
            ' Nothing when the key is missing. Nothing = "" is True in Visual Basic, so the path
            ' is written in both cases.
            If Registry.GetValue("HKEY_CURRENT_USER\SOFTWARE\CalraVan", "Path", "") = "" Then
                Registry.SetValue("HKEY_CURRENT_USER\SOFTWARE\CalraVan", "Path", Me.Path)
            Else
                ' Under Option Compare Text, a stored path that differs only in letter case counts
                ' as equal and is not rewritten.
                If Registry.GetValue("HKEY_CURRENT_USER\SOFTWARE\CalraVan", "Path", "") <> Me.Path Then Registry.SetValue("HKEY_CURRENT_USER\SOFTWARE\CalraVan", "Path", Me.Path)
            End If
            Try
                ' Writing under HKEY_LOCAL_MACHINE normally needs elevated rights; the empty Catch
                ' lets a normal-user run carry on without it.
                Registry.SetValue("HKEY_LOCAL_MACHINE\SOFTWARE\CalraVan", "Path", Me.Path)
            Catch ex As Exception
            End Try

            AccPath = Me.Path & "\Access"
            CachePath = Me.Path & "\Cache"
            DBPath = Me.Path & "\Db"
            DefPath = Me.Path & "\Def"
            ImgPath = Me.Path & "\Images"
            LibPath = Me.Path & "\Lib"
            MapPath = Me.Path & "\Map"
            WrkPath = Me.Path & "\Work"

            ' Each check-and-create step is wrapped separately, so a folder that cannot be created
            ' is skipped silently and the remaining folders are still attempted.
            Try
                If Not My.Computer.FileSystem.DirectoryExists(AccPath) Then
                    MkDir(AccPath)
                End If
            Catch ex As Exception
            End Try

            Try
                If Not My.Computer.FileSystem.DirectoryExists(CachePath) Then
                    MkDir(CachePath)
                End If
            Catch ex As Exception
            End Try

            Try
                If Not My.Computer.FileSystem.DirectoryExists(DBPath) Then
                    MkDir(DBPath)
                End If
            Catch ex As Exception
            End Try

            Try
                If Not My.Computer.FileSystem.DirectoryExists(DefPath) Then
                    MkDir(DefPath)
                End If
            Catch ex As Exception
            End Try

            Try
                If Not My.Computer.FileSystem.DirectoryExists(ImgPath) Then
                    MkDir(ImgPath)
                End If
            Catch ex As Exception
            End Try

            Try
                If Not My.Computer.FileSystem.DirectoryExists(LibPath) Then
                    MkDir(LibPath)
                End If
            Catch ex As Exception
            End Try

            Try
                If Not My.Computer.FileSystem.DirectoryExists(MapPath) Then
                    MkDir(MapPath)
                End If
            Catch ex As Exception
            End Try

            Try
                If Not My.Computer.FileSystem.DirectoryExists(WrkPath) Then
                    MkDir(WrkPath)
                End If
            Catch ex As Exception
            End Try
        Catch ex As Exception
            ' Only failures outside the per-folder and local-machine blocks reach this message;
            ' those blocks handle their own errors.
            MsgBox(ex.ToString)
        End Try
    End Sub

    Public Sub Save()
        Try

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

End Class
