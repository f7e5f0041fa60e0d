' A dialog lets the user pick one or more files, choose a block and feature from the builder's
' data, and attach each file to that feature as a category. The constructor binds the block list
' to the builder's blocks, then fills the feature list for the preselected block. The Loading flag
' keeps both selection handlers from acting while that setup runs. On Add, each path in the
' semicolon-joined text creates or updates a category, the data set is saved once, and the parent
' builder reloads its design for the chosen feature.
Option Compare Text
Imports SystemUtilities2
Imports MBuilderUtilities
Imports Utilities.Strings

Public Class FormMBuilderLoad
    Private Sys As sysDefinition
    Private FormMBuilder As FormMBuilder
    Private MBuilder As mBuilder
    Private MBlock As mBlock
    Private MFeature As mFeature
    ''' <summary>
    ''' True only during construction, so the selection handlers return early while data sources and
    ''' selected values are assigned.
    ''' </summary>
    Private Loading As Boolean
    Public Sub New(FormMBuilder As FormMBuilder, MFeature As mFeature)

        Try
            ' This call is required by the designer.
            InitializeComponent()

            ' Add any initialization after the InitializeComponent() call.
            Loading = True
            Sys = FormMBuilder.Sys
            Me.FormMBuilder = FormMBuilder
            MBuilder = FormMBuilder.MBuilder
            Language()
            Me.MFeature = MFeature
            MBlock = MFeature.MBlock

            MBlockList.DataSource = MBuilder.MBlocks
            MBlockList.ValueMember = "BlockId"
            MBlockList.DisplayMember = "BlockName"
            MBlockList.SelectedValue = MBlock.BlockId
            ' Loading is cleared before the handler is called directly, so it binds the feature
            ' list for the preselected block; its arguments go unused. Selecting the feature
            ' afterwards then runs MFeatureList_SelectedIndexChanged, which sets MFeature from the
            ' bound item.
            Loading = False
            MBlockList_SelectedIndexChanged(Nothing, Nothing)
            MFeatureList.SelectedValue = MFeature.FeatureId

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub

    Private Sub Language()
        ' Option Compare Text makes this comparison case-insensitive, so "dk" also matches.
        If Sys.Setup = "DK" Then
            lblImportFile.Text = "Import Fil(er):"
            lblFileType.Text = "Filtype:"
            lblMBlockList.Text = "Blok:"
            lblMFeatureList.Text = "Feature:"
            lblAddToCategories.Text = "Tilføj til kategorier:"
        Else
            ' Do nothing already default
        End If
    End Sub
    Private Sub FormMBuilderLoad_Load(sender As Object, e As EventArgs) Handles MyBase.Load
    End Sub

    Private Sub bGetFiles_Click(sender As Object, e As EventArgs) Handles bGetFiles.Click
        Dim Filter As String = ""
        Try
            Dim openFileDialog1 As New OpenFileDialog()
            If Filter = "" Then
                openFileDialog1.Filter = "All files (*.*)|*.*"
            Else
                openFileDialog1.DefaultExt = Filter
                openFileDialog1.Filter = "*." & Filter & "|*." & Filter & "|All files (*.*)|*.*"
            End If
            openFileDialog1.FilterIndex = 1
            openFileDialog1.Multiselect = True
            openFileDialog1.RestoreDirectory = True
            openFileDialog1.CheckFileExists = True
            ' Show the dialog and get result.
            Dim result As DialogResult = openFileDialog1.ShowDialog()
            If result = Windows.Forms.DialogResult.OK Then
                Dim Str As String = ""
                ' Joins the chosen paths with semicolons, e.g. a.txt and b.txt become
                ' "a.txt;b.txt", which bAdd_Click splits apart again.
                For Each filepath As String In openFileDialog1.FileNames
                    If Not Str = "" Then
                        Str &= ";"
                    End If
                    Str &= filepath
                Next
                ImportFile.Text = Str
            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    Private Sub MBlockList_SelectedIndexChanged(sender As Object, e As Telerik.WinControls.UI.Data.PositionChangedEventArgs) Handles MBlockList.SelectedIndexChanged
        Try
            If Loading Then Return
            ' Takes the block from the selected bound item and rebinds the features ordered by
            ' Sequence. Any exception, such as no selected item, is swallowed without a message.
            MBlock = MBlockList.SelectedItem.DataBoundItem
            MFeatureList.DataSource = MBlock.MFeatures.OrderBy(Function(MFeature) MFeature.Sequence)
            MFeatureList.ValueMember = "FeatureId"
            MFeatureList.DisplayMember = "Feature"

        Catch ex As Exception

        End Try
    End Sub

    Private Sub bAdd_Click(sender As Object, e As EventArgs) Handles bAdd.Click
        Try
            Dim t() As String = ImportFile.Text.Split(";")
            Dim s As String
            Dim i As Integer
            For i = 0 To t.Length - 1
                s = t(i)
                Dim Category As String = FindName(s)
                Dim Extension As String = FindExtension(s)
                ' Categories are matched by the name derived from the path. A match keeps its
                ' entry and only gets the new filename. Otherwise a new category is created with
                ' sequence i + 1, so the third file gets 3.
                Dim CategoryItem As mCategory = MFeature.MCategories.Find(mCategory.FindByCategory(Category))
                If IsNothing(CategoryItem) Then
                    CategoryItem = New mCategory(MFeature, Category, i + 1, s)
                Else
                    CategoryItem.Filename = s
                    CategoryItem.UpdateRow()
                End If

            Next
            ' Saved once after the loop, so all new and updated categories are written together
            ' before the parent form refreshes.
            MBuilder.MBuilderDataSet.Save(Nothing)

            FormMBuilder.ReLoadDesign(MFeature.FeatureId)

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    Private Sub bExit_Click(sender As Object, e As EventArgs) Handles bExit.Click
        ' Standalone, the form closes itself. When hosted, the parent is cast to a DockWindow and
        ' that window is closed.
        If IsNothing(Me.Parent) Then
            Me.Close()
        Else
            CType(Me.Parent, Telerik.WinControls.UI.Docking.DockWindow).Close()
        End If
    End Sub

    Private Sub MFeatureList_SelectedIndexChanged(sender As Object, e As Telerik.WinControls.UI.Data.PositionChangedEventArgs) Handles MFeatureList.SelectedIndexChanged
        If Loading Then Return
        ' Keeps MFeature, the target of bAdd_Click, in step with the user's feature choice once
        ' loading is over.
        MFeature = MFeatureList.SelectedItem.DataBoundItem
    End Sub
End Class
