' Lets the user pick a logo image file and stores its path and a Base64 copy of the image in the
' Logo table of the system database, showing whatever is stored there. The constructor sets
' captions for the configured language and then loads the current values. Picking a file in the
' dialog runs the same save path as the Load button. Saving writes every Logo row, updates the
' main form's drawing-logo button, then closes this form or the dock window hosting it.
Option Compare Text
Imports Telerik.WinControls.UI
Imports DBUtilities
Imports Utilities
Imports CalraVan.GlobalSettings
Public Class FormLogo
    Inherits RadForm
    Public Sub New()
        Try
            InitializeComponent()
            Language()
            FormLoad()
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    Private Sub Language()
        ' A Setup of "DK" gives Danish captions; any other value gives English.
        If sys.Setup = "DK" Then
            lblLogoFile.Text = "Logo Fil:"
            bLoad.Text = "Indlæs Fil"
            bExit.Text = "Exit"
        Else
            lblLogoFile.Text = "Logo File:"
            bLoad.Text = "Load File"
            bExit.Text = "Exit"
        End If
    End Sub


    Private Sub FormLoad()
        Dim sSQL As String = ""
        Try
            Dim dt As DataTable
            dt = New dbTable(sys.ConnectSystem, "Select * from Logo", "Logo", True, False, sSQL).DataTable

            ' Each row overwrites the controls, so the last row read is the one shown.
            For Each r In dt.Rows
                LogoFile.Text = Utilities.Strings.nz(r("LogoFile"), "")
                LogoImage.Image = Images.ImageFromBase64String(CType(r("LogoImage"), String))
            Next
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    Private Sub bGetLogoFile_Click(sender As Object, e As EventArgs) Handles bGetLogoFile.Click
        Try
            Dim jpgFiles As New OpenFileDialog
            jpgFiles.DefaultExt = "png"
            jpgFiles.Filter = "*.png|*.png|All files (*.*)|*.*"
            jpgFiles.FilterIndex = 1
            jpgFiles.Multiselect = False
            jpgFiles.RestoreDirectory = True
            jpgFiles.CheckFileExists = True

            If jpgFiles.ShowDialog = DialogResult.OK Then

                LogoFile.Text = jpgFiles.FileName
                ' Calls the Load handler directly, so choosing a file saves it at once.
                bLoad_Click(sender, e)

            End If


        Catch ex As Exception

            MsgBox(ex.ToString)
        End Try
    End Sub


    Private Sub bExit_Click(sender As Object, e As EventArgs) Handles bExit.Click
        ' With no parent the form stands alone; otherwise it is taken to be hosted in a
        ' DockWindow, which is closed instead.
        If IsNothing(Me.Parent) Then
            Me.Close()
        Else
            CType(Me.Parent, Telerik.WinControls.UI.Docking.DockWindow).Close()
        End If
    End Sub

    Private Sub bLoad_Click(sender As Object, e As EventArgs) Handles bLoad.Click
        Dim sSQL As String = ""

        Try
            ' The file is read before the database is opened, so a bad path throws here and
            ' nothing is saved.
            Dim img As Image = Image.FromFile(LogoFile.Text)

            Dim db As New dbTable(sys.ConnectSystem, "Select * from Logo", "Logo", True, False, sSQL)

            ' On an empty table a new row is added, so the first save inserts a row rather than
            ' updating nothing.
            If db.DataTable.Rows.Count = 0 Then db.DataTable.Rows.Add(db.DataTable.NewRow)
            For Each r In db.DataTable.Rows
                r("LogoFile") = Utilities.Strings.nulv(LogoFile.Text, "")
                r("LogoImage") = Images.ImageToBase64String(img, img.RawFormat)
                ' The button image is decoded from the stored string, so it matches the saved
                ' data, and is resized to 100 by 50.
                Dim tImg As Image = Images.ImageFromBase64String(CStr(r("LogoImage")))
                cFormMain.DrawingLogoButton.Image = Images.ImageResize(tImg, 100, 50)
            Next

            db.Save(sSQL)
            FormLoad()

            If IsNothing(Me.Parent) Then
                Me.Close()
            Else
                CType(Me.Parent, Telerik.WinControls.UI.Docking.DockWindow).Close()
            End If

        Catch ex As Exception

            MsgBox(ex.ToString)
        End Try
    End Sub
End Class
