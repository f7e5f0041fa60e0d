' Sets up the backup dialog: the constructor builds the designer controls, then FormLoad sets the
' captions by language and styles the FileList grid's heights, padding and borders. Option Compare
' Text makes the Setup check in Language case-insensitive, so "dk" also selects Danish.
Option Compare Text

Public Class FormBackup
    Public Sub New(ZipFileName As String, Files As String)
        Dim SqlLine As String = ""
        Try
            InitializeComponent()
            ' FormLoad has to run after InitializeComponent because it uses the controls created
            ' there; any exception is shown in a message box and not rethrown.
            FormLoad()

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    Private Sub FormLoad()
        Try
            Language()
            FileList.AutoSizeRows = True
            FileList.TableElement.GroupHeaderHeight = 25
            FileList.TableElement.TableHeaderHeight = 25
            FileList.TableElement.RowHeight = 20
            FileList.TableElement.Margin = New System.Windows.Forms.Padding(0, 1, 0, 0)
            FileList.TableElement.Padding = New System.Windows.Forms.Padding(0, 1, 0, 0)
            FileList.GridViewElement.BorderColor = System.Drawing.Color.LightGray
            FileList.GridViewElement.BorderWidth = 1
            FileList.GridViewElement.DrawBorder = True
            FileList.GridViewElement.TableElement.DrawBorder = False
            FileList.GridViewElement.GroupPanelElement.DrawBorder = False
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    Private Sub Language()
        ' Any other value, including an empty one, gives the English captions.
        If GlobalSettings.sys.Setup = "DK" Then
            Me.Text = "Backup"
            lblZipFile.Text = "Zip fil:"
            LblFileList.Text = "Fil liste:"
            bRestore.Text = "Gendan"
            bAdd.Text = "Tilføj"
            bCancel.Text = "Fortryd"
        Else
            Me.Text = "Backup"
            lblZipFile.Text = "Zip file:"
            LblFileList.Text = "File liste:"
            bRestore.Text = "Restore"
            bAdd.Text = "Add"
            bCancel.Text = "Cancel"
        End If
    End Sub
End Class
