' Builds the planning form from a supplied FormData, copying its database and connection objects
' onto the form, and starts with the loading flag set and no unsaved changes.
Option Strict On
Imports Telerik.WinControls
Imports Telerik.WinControls.UI
Imports MetaDataUtilities2
Imports MetaDataUtilities2.MetaData
Imports SystemUtilities2.ApplicationSettings
Imports MBuilderUtilities
Imports Telerik.WinControls.Themes
Imports SystemUtilities2.CRSystemUtils


Partial Public Class FormAnalysisPlanning
    Inherits Telerik.WinControls.UI.RadForm

    Public IntakeNo As Integer = -999
    Dim bLoading As Boolean = True
    Dim IsDirty As Boolean = False

    Public Sub New(FormData As FormData)
        Dim ProcName As String = ""
        Dim TabName As String = ""

        Try

            InitializeComponent()
            Language()

            ' Assigned before the next two lines because they read DB and ConnectData from it.
            Me.FormData = FormData

            DB = Me.FormData.DB
            ConnectData = Me.FormData.ConnectData

        Catch ex As Exception

        End Try
    End Sub

End Class
