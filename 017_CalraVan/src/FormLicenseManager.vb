Option Compare Text

Imports Telerik.WinControls.UI
Imports Telerik.WinControls.UI.Docking
Imports SystemUtilities2
Imports LicenseUtilities

''' <summary>
''' The licence manager: every table of the licence database (companies, licences, installations,
''' users, log, pages, versions) in a grid of its own, saved back through LicenseDataSet.
''' </summary>
Public Class FormLicenseManager

    'Variables
    Private Sys As sysDefinition
    Private LicenseData As LicenseDataSet

    Public Sub New(Sys As sysDefinition)
        Try
            ' This call is required by the designer.
            InitializeComponent()
            Me.Sys = Sys

            Language()
            FormLoad()
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    Private Sub Language()
        ' Any value other than "DK" falls back to English.
        If Sys.Setup = "DK" Then
            Text = "Licensmanager"
            bSave.Text = "Gem"
            bExit.Text = "Exit"
        Else
            Text = "License Manager"
            bSave.Text = "Save"
            bExit.Text = "Exit"
        End If
    End Sub

    Private Sub FormLoad()
        LicenseData = New LicenseDataSet(Sys.ConnectLicense)

        ' LoadAll stops at the first table that the licence database does not give, and only a
        ' complete load builds the data set.
        If LicenseData.DSet.Tables.Count = 0 Then
            lStatus.Text = If(Sys.Setup = "DK", "Licensserveren kan ikke nås.", "The license server cannot be reached.")
            bSave.Enabled = False
            Exit Sub
        End If

        For Each Tab As DataTable In LicenseData.DSet.Tables
            Dim Page As New RadPageViewPage
            Page.Text = Tab.TableName
            Dim Grid As New RadGridView
            Grid.Dock = DockStyle.Fill
            Grid.DataSource = Tab
            Page.Controls.Add(Grid)
            PageView.Pages.Add(Page)
        Next
    End Sub

    Private Sub bSave_Click(sender As Object, e As EventArgs) Handles bSave.Click
        Try
            ' Edits still open in a grid are ended first, so that they are in the tables.
            Me.Validate()
            LicenseData.Save()
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    Private Sub bExit_Click(sender As Object, e As EventArgs) Handles bExit.Click
        If IsNothing(Me.Parent) Then
            Me.Close()
        Else
            CType(Me.Parent, DockWindow).Close()
        End If
    End Sub

End Class
