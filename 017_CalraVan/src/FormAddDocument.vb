' Builds a small data-entry form in code and writes one new document row for whichever row the
' open database form currently shows. The constructor lays out five labelled text boxes in a
' column, with the browse, Add and Exit buttons and a status label below them, and wires the three
' click handlers. Browsing fills the file box. Adding reads the shared data form from
' GlobalSettings and picks the target table and key from the columns of that form's current row.
' It reports a save error in the status label, while an exception goes to a message box.
Imports DBUtilities

''' <summary>
''' Adds a document (type, title, description, client and file) to the row that the open database
''' form shows: to Documents for a point (PointId), else to ProjectDocuments for a project
''' (ProjectId). Opened from FormMain's Forms ribbon and FormData's menu.
''' </summary>
Public Class FormAddDocument
    Inherits System.Windows.Forms.Form

    Public Sys As SystemUtilities2.sysDefinition

    Friend DocumentType As New TextBox
    Friend DocumentTitle As New TextBox
    Friend Description As New TextBox
    Friend Client As New TextBox
    Friend DocumentFile As New TextBox
    Friend bGetFile As New Button
    Friend bAdd As New Button
    Friend bExit As New Button
    Friend Msg As New Label

    Public Sub New(Sys As SystemUtilities2.sysDefinition)
        Me.Sys = Sys
        Text = "Add Document"
        ' Y is the top of the current row and grows by 28 per row, so the boxes sit at 12, 40, 68,
        ' 96 and 124, and Y is 152 after the loop; the buttons go at 160 and the status label at
        ' 192.
        Dim Y As Integer = 12
        ' Each pair is read by position (Item(0) is the caption, Item(1) the box), so the order
        ' inside each pair must stay caption first.
        For Each Item In {New Object() {"Type", DocumentType}, New Object() {"Document", DocumentTitle},
                          New Object() {"Description", Description}, New Object() {"Client", Client},
                          New Object() {"File", DocumentFile}}
            ' The label sits 3 pixels below its box's top so its text lines up with the text in
            ' the box.
            Controls.Add(New Label With {.Text = Item(0), .Location = New Point(12, Y + 3), .AutoSize = True})
            Dim Box As TextBox = Item(1)
            Box.Location = New Point(100, Y)
            Box.Width = 280
            ' Anchored left and right, the boxes widen with the form.
            Box.Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right
            Controls.Add(Box)
            Y += 28
        Next
        Description.Multiline = True
        bGetFile.Text = "..."
        ' The button is one pixel above the file box and just right of its right edge (100 + 280 =
        ' 380, button at 385); its right anchor keeps it beside the box when the form widens.
        bGetFile.Location = New Point(385, DocumentFile.Top - 1)
        bGetFile.Width = 30
        bGetFile.Anchor = AnchorStyles.Top Or AnchorStyles.Right
        bAdd.Text = "Add"
        bAdd.Location = New Point(100, Y + 8)
        bExit.Text = "Exit"
        bExit.Location = New Point(190, Y + 8)
        Msg.Location = New Point(12, Y + 40)
        Msg.AutoSize = True
        Controls.AddRange({bGetFile, bAdd, bExit, Msg})
        AddHandler bGetFile.Click, AddressOf bGetFile_Click
        AddHandler bAdd.Click, AddressOf bAdd_Click
        AddHandler bExit.Click, AddressOf bExit_Click
    End Sub

    Private Sub bGetFile_Click(sender As Object, e As EventArgs)
        Using Dialog As New OpenFileDialog
            If Dialog.ShowDialog() = DialogResult.OK Then
                DocumentFile.Text = Dialog.FileName
                ' The title comes from the file name only when the title box is still empty, so a
                ' typed title is never overwritten; e.g. choosing Survey 12.pdf gives the title
                ' Survey 12.
                If DocumentTitle.Text = "" Then DocumentTitle.Text = IO.Path.GetFileNameWithoutExtension(Dialog.FileName)
            End If
        End Using
    End Sub

    ''' <summary>
    ''' Writes the document row for the current row of the open database form.
    ''' </summary>
    Private Sub bAdd_Click(sender As Object, e As EventArgs)
        Dim ErrorMessage As String = ""
        Try
            ' Each of these three cases stops the method before any row is read: no data form, a
            ' closed one, or one with no current row.
            If IsNothing(GlobalSettings.cFormData) OrElse GlobalSettings.cFormData.IsDisposed OrElse IsNothing(GlobalSettings.cFormData.DataRow) Then
                MsgBox("This function requires an open database form", MsgBoxStyle.Critical)
                Exit Sub
            End If
            Dim Row As DataRow = GlobalSettings.cFormData.DataRow
            Dim TableName, KeyName As String
            ' PointId is tested first, so a row that has both PointId and ProjectId columns is
            ' treated as a point.
            If Row.Table.Columns.Contains("PointId") Then
                TableName = "Documents" : KeyName = "PointId"
            ElseIf Row.Table.Columns.Contains("ProjectId") Then
                TableName = "ProjectDocuments" : KeyName = "ProjectId"
            Else
                MsgBox("The current row is neither a point nor a project", MsgBoxStyle.Critical)
                Exit Sub
            End If
            ' WHERE 1 = 0 returns no rows, so only the table's columns are loaded and the row
            ' added below is the only row in the table.
            Dim Table As New dbTable(GlobalSettings.cFormData.ConnectData, "SELECT * FROM " & TableName & " WHERE 1 = 0", TableName, True, False, ErrorMessage, Nothing)
            Dim NewRow As DataRow = Table.DataTable.NewRow
            ' The document is tied to the shown point or project by copying that row's key value.
            NewRow(KeyName) = Row(KeyName)
            ' A new Guid on every click, so pressing Add twice writes two separate documents with
            ' the same fields.
            NewRow("DocumentId") = Guid.NewGuid
            NewRow("DocumentType") = DocumentType.Text
            NewRow("Document") = DocumentTitle.Text
            NewRow("Description") = Description.Text
            NewRow("Client") = Client.Text
            NewRow("DocumentFile") = DocumentFile.Text
            NewRow("DocumentActive") = True
            Table.DataTable.Rows.Add(NewRow)
            ' The form stays open after saving, and the result shows in the status label, so
            ' several documents can be added in turn.
            If Table.Save(ErrorMessage) Then
                Msg.Text = "Added: " & DocumentTitle.Text
            Else
                Msg.Text = ErrorMessage
            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    Private Sub bExit_Click(sender As Object, e As EventArgs)
        ' A docked form sits inside a Telerik HostWindow, and closing that window closes the
        ' docked form with it.
        If TypeOf Parent Is Telerik.WinControls.UI.Docking.HostWindow Then
            CType(Parent, Telerik.WinControls.UI.Docking.HostWindow).Close()
        Else
            Close()
        End If
    End Sub

End Class
