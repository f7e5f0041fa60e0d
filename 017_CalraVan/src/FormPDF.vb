' Shows PDF files that match a file mask. LoadFiles lists them under a folder node in the tree,
' then selects and opens the first one, and clicking any file node opens that path through
' LoadDocument. LoadDocument is the single place that sets Filename, the window title and the main
' form's status text. The tree panel is collapsed when exactly one file matched.
Option Compare Text

Imports System
Imports System.ComponentModel
Imports System.Windows.Forms

Imports Telerik.WinControls
Imports Telerik.WinControls.Data
Imports Telerik.WinControls.Themes
Imports Telerik.WinControls.UI

Imports MetaDataUtilities2.MetaData

Public Class FormPDF
    Public Filename As String
    Public Sub New(FileMask As String)
        Try
            'This call is required by the designer.
            InitializeComponent()

            ' Add any initialization after the InitializeComponent() call.
            Me.RadPdfViewerNavigator.CommandBarElement.Rows(0).Strips(0).Items.Add(Me.MailButton)
            LoadFiles(FileMask)
        Catch ex As Exception
        End Try
    End Sub

    Private Sub MailButton_click(sender As Object, e As EventArgs) Handles MailButton.Click

    End Sub

    Private Sub LoadFiles(FileMask As String)
        Dim ParentDir As String
        Dim File As String
        Dim counter As Integer = 0
        Try
            ParentDir = Utilities.Strings.FindPath(FileMask)
            ' Dir with the mask starts the enumeration, and each later Dir() call returns the next
            ' match until it returns an empty string.
            File = Dir(FileMask)
            Dim ParentNode As New Telerik.WinControls.UI.RadTreeNode
            ParentNode.Text = ParentDir
            ' The folder node carries an empty value, so the click handler ignores clicks on it.
            ParentNode.Value = ""
            Me.DocumentTreeView.Nodes.Add(ParentNode)
            Do While File <> ""
                Dim ChildNode As New Telerik.WinControls.UI.RadTreeNode
                ChildNode.Text = File
                ChildNode.Value = ParentDir + "\" + File
                ParentNode.Nodes.Add(ChildNode)
                File = Dir()
                counter += 1
            Loop
            ParentNode.Expand()
            If counter = 1 Then
                SplitPanel1.Collapsed = True
            Else
                SplitPanel1.Collapsed = False
            End If
            If ParentNode.Nodes.Count > 0 Then
                ParentNode.Nodes(0).Selected = True
                LoadDocument(ParentNode.Nodes(0).Value)
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub LoadDocument(Filename As Object)
        Me.Filename = Filename
        Me.Text = "Pdf: " + Utilities.Strings.FindName(Filename)
        ' When the form is hosted inside another control, that container's text is set to the
        ' document name.
        If Not IsNothing(Me.Parent) Then
            Me.Parent.Text = Me.Text
        End If
        GlobalSettings.cFormMain.Msg.Text = "Loading " + Me.Text + " ..."
        ' DoEvents lets the loading message paint before the viewer blocks while it reads the
        ' file.
        Application.DoEvents()
        Me.RadPdfViewer.LoadDocument(Filename)
        Me.RadPdfViewer.PrintScalePageToPaperSize = False
        GlobalSettings.cFormMain.Msg.Text = "Finished ..."
    End Sub

    Public Sub ClosePdf()
        ' The viewer is also disposed in the FormClosed handler.
        Me.RadPdfViewer.Dispose()
    End Sub

    Private Sub FormPDF_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        Me.RadPdfViewer.Dispose()
    End Sub

    Private Sub DocumentTreeView_NodeMouseClick(sender As Object, e As RadTreeViewEventArgs) Handles DocumentTreeView.NodeMouseClick
        Dim FilePath As String
        Try
            If IsNothing(e.Node) Then Return
            FilePath = e.Node.Value
            If FilePath = "" Then Return
            LoadDocument(FilePath)
        Catch ex As Exception
        End Try
    End Sub

End Class
