Option Compare Text
Imports Telerik.WinControls.UI
Imports MBuilderUtilities
''' <summary>
''' Extract and merge for the model builder: picks a block of the model and some files, and adds
''' each file to the block as an active file row (mFile), merged into its layer when "Merge into
''' layer" is ticked. The rows are saved through the model's own save, and an open model builder
''' window shows them in its design tree.
''' </summary>
Public Class FormMBuilderFileImport
    Inherits RadForm

    Private MBuilder As mBuilder

    Private WithEvents BlockList As New RadDropDownList With {.Dock = DockStyle.Top}
    Private FileList As New ListBox With {.Dock = DockStyle.Fill}
    Private MergeIntoLayer As New RadCheckBox With {.Text = "Merge into layer", .Dock = DockStyle.Bottom, .Checked = True}
    Private WithEvents bFiles As New RadButton With {.Text = "Files ...", .Dock = DockStyle.Left, .Width = 110}
    Private WithEvents bImport As New RadButton With {.Text = "Import", .Dock = DockStyle.Left, .Width = 110}
    Private WithEvents bExit As New RadButton With {.Text = "Close", .Dock = DockStyle.Right, .Width = 110}
    Private ButtonPanel As New Panel With {.Dock = DockStyle.Bottom, .Height = 30}

    Sub New(ByVal MBuilder As mBuilder)
        Try
            Me.MBuilder = MBuilder
            ButtonPanel.Controls.AddRange(New Control() {bImport, bFiles, bExit})
            Controls.AddRange(New Control() {FileList, BlockList, MergeIntoLayer, ButtonPanel})
            Language()
            BlockList.DataSource = MBuilder.MBlocks.OrderBy(Function(Block) Block.Sequence).ToList
            BlockList.DisplayMember = "BlockName"
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    Private Sub Language()
        If GlobalSettings.sys.Setup = "DK" Then
            Me.Text = "Udtræk og flet"
            MergeIntoLayer.Text = "Flet ind i lag"
            bFiles.Text = "Filer ..."
            bImport.Text = "Importér"
            bExit.Text = "Luk"
        Else
            Me.Text = "Extract and merge"
        End If
    End Sub

    Private Sub bFiles_Click(sender As Object, e As EventArgs) Handles bFiles.Click
        Try
            Dim Dialog As New OpenFileDialog With {.Multiselect = True, .Filter = "All|*.*"}
            If Dialog.ShowDialog() <> DialogResult.OK Then Exit Sub
            FileList.Items.AddRange(Dialog.FileNames)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Adds the listed files to the chosen block after its existing files, each named after its
    ''' file and drawn on a layer of that name, and saves the model.
    ''' </summary>
    Private Sub bImport_Click(sender As Object, e As EventArgs) Handles bImport.Click
        Try
            If IsNothing(BlockList.SelectedItem) OrElse FileList.Items.Count = 0 Then Exit Sub
            Dim Block As mBlock = BlockList.SelectedItem.DataBoundItem
            For Each Filename As String In FileList.Items
                Dim MFile As New mFile(Block, FindName(Filename), Block.MFiles.Count + 1, Filename)
                MFile.LayerName = MFile.File
                MFile.MergeIntoLayer = MergeIntoLayer.Checked
                MFile.Visible = True
                MFile.Active = True
                MFile.UpdateRow()
                Block.MFiles.Add(MFile)
            Next
            MBuilder.Save()
            FileList.Items.Clear()
            If Not IsNothing(GlobalSettings.cFormMBuilder) AndAlso Not GlobalSettings.cFormMBuilder.IsDisposed Then GlobalSettings.cFormMBuilder.LoadDesignTree()
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    Private Sub bExit_Click(sender As Object, e As EventArgs) Handles bExit.Click
        ' Hosted in a dock window, the host is closed; on its own, the form.
        If TypeOf Parent Is Telerik.WinControls.UI.Docking.HostWindow Then CType(Parent, Telerik.WinControls.UI.Docking.HostWindow).Close() Else Close()
    End Sub

End Class
