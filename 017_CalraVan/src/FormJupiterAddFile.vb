' Shows and maintains the document files attached to one borehole, drinking-water plant or
' locality, and uploads new files for it. The constructor sets label language, then LoadData works
' out the object type, key and name from the row and parent row handed over in FormData, fills the
' document-type and version lists, and calls LoadDocuments to fill the grid. Selecting a grid row
' copies its values into the edit fields. Upload and delete act on the object in KeyValue and then
' reload the grid. Option Compare Text makes every string comparison here case-insensitive, so
' table names such as "LOCALITYBORHOLE" and "LocalityBorhole" match.
Option Compare Text

Imports System.ComponentModel
Imports DBUtilities
Imports Utilities
Imports LogUtilities
Imports Telerik.WinControls.UI

Public Class FormJupiterAddFile
    ''' <summary>
    ''' Supplies the database handle, connection string, table name and the current and parent rows
    ''' that LoadData reads.
    ''' </summary>
    Public FormData As FormData
    Dim DB As MetaDataUtilities2.DB
    Dim ConnectData As String
    Dim ParentTableName As String = ""
    Dim TableName As String = ""
    ''' <summary>
    ''' Holds the table most recently loaded by LoadDocuments, which is bound to the grid.
    ''' </summary>
    Dim DTab As DataTable
    Dim DRow As DataRow
    Dim TTab As DataTable
    Dim TRow As DataRow

    Sub New(FormData As FormData)

        Try
            ' This call is required by the designer.
            Me.InitializeComponent()
            ' Runs before FormData is assigned, because it reads only global settings and control
            ' names.
            Call Language()

            ' Add any initialization after the InitializeComponent() call.
            Me.FormData = FormData
            DB = Me.FormData.DB
            ConnectData = Me.FormData.ConnectData

            ' Any exception from LoadData that escapes its own handler is swallowed here, and the
            ' Finally block still restores the cursor.
            Cursor = Cursors.WaitCursor

            Call LoadData()

        Catch ex As Exception

        Finally
            Cursor = Cursors.Default

        End Try

    End Sub
    Sub Language()
        ' Only the "DK" setup replaces the designer captions; any other setup changes the window
        ' title only.
        If GlobalSettings.sys.Setup = "DK" Then
            Text = "Jupiter - Upload Fil"
            Me.LblObjectType.Text = "Type"
            Me.LblObjectKey.Text = "Nøgle:"
            Me.LblObjectName.Text = "Navn:"
            Me.LblDocuments.Text = "Tilhørende Dokumenter:"
            Me.LblComments.Text = "Kommentarer:"
            Me.LblFilename.Text = "Filnavn:"
            Me.LblFileId.Text = "Fil Id."
            Me.lblDOCTYPE.Text = "Dokumenttype:"
            Me.bNew.Text = "Ny"
            Me.bUpload.Text = "Upload"
            Me.bUpdate.Text = "Opdater"
            Me.bDelete.Text = "Slet"
            Me.bExit.Text = "Exit"

        Else
            Text = "Jupiter - Upload File"
        End If

    End Sub
    Sub LoadData()
        Dim SQLError As String = ""
        Try
            ' These three texts are the only object types that LoadDocuments and bDelete_Click act
            ' on.
            Me.ObjectType.Items.Add(New RadListDataItem("Borehole"))
            Me.ObjectType.Items.Add(New RadListDataItem("DRWPlant"))
            Me.ObjectType.Items.Add(New RadListDataItem("Locality"))

            If Not IsNothing(Me.FormData.ParentRow) Then
                ParentTableName = Me.FormData.ParentRow.Table.TableName
            End If
            TableName = Me.FormData.DBTableName

            ' Document and intake rows carry the borehole key themselves; without it, the parent
            ' row supplies the key. Its column is "Guid" on a Borehole parent and "Guid_Borehole"
            ' on a locality-borehole parent. If nothing matches, the key and name stay blank.
            If TableName = "BoreDoc" OrElse TableName = "DRWPlantIntake" Then
                If Not IsNothing(Me.FormData.DataRow) AndAlso Not IsDBNull(Me.FormData.DataRow("Guid_Borehole")) Then
                    Me.ObjectType.Text = "Borehole"
                    Me.KeyValue.Text = Me.FormData.DataRow("Guid_Borehole").ToString
                    Me.ObjectName.Text = nz(Me.FormData.DataRow("BoreholeNo"), "")

                ElseIf ParentTableName = "Borehole" AndAlso Not IsNothing(Me.FormData.ParentRow) AndAlso Not IsDBNull(Me.FormData.ParentRow("Guid")) Then
                    Me.ObjectType.Text = "Borehole"
                    Me.KeyValue.Text = Me.FormData.ParentRow("Guid").ToString
                    Me.ObjectName.Text = nz(Me.FormData.ParentRow("BoreholeNo"), "")

                ElseIf ParentTableName = "LocalityBorhole" AndAlso Not IsNothing(Me.FormData.ParentRow) AndAlso Not IsDBNull(Me.FormData.ParentRow("Guid_Borehole")) Then
                    Me.ObjectType.Text = "Borehole"
                    Me.KeyValue.Text = Me.FormData.ParentRow("Guid_Borehole").ToString
                    Me.ObjectName.Text = nz(Me.FormData.ParentRow("BoreholeNo"), "")

                End If
            ElseIf TableName = "Borehole" Then
                If Not IsNothing(Me.FormData.DataRow) AndAlso Not IsDBNull(Me.FormData.DataRow("Guid")) Then
                    Me.ObjectType.Text = "Borehole"
                    Me.KeyValue.Text = Me.FormData.DataRow("Guid").ToString
                    Me.ObjectName.Text = nz(Me.FormData.DataRow("BoreholeNo"), "")

                End If
            End If

            ' The TableName tests test different names, so at most one of these blocks sets the
            ' object fields.
            If TableName = "PlantDoc" Then
                If Not IsNothing(Me.FormData.DataRow) AndAlso Not IsDBNull(Me.FormData.DataRow("GUID_DRWPLANT")) Then
                    Me.ObjectType.Text = "DRWPlant"
                    Me.KeyValue.Text = Me.FormData.DataRow("Guid_DRWPlant").ToString
                    Me.ObjectName.Text = nz(Me.FormData.DataRow("PlantName"), "")

                ElseIf ParentTableName = "DRWPlant" AndAlso Not IsNothing(Me.FormData.ParentRow) AndAlso Not IsDBNull(Me.FormData.ParentRow("Guid")) Then
                    Me.ObjectType.Text = "DRWPlant"
                    Me.KeyValue.Text = Me.FormData.ParentRow("Guid").ToString
                    Me.ObjectName.Text = nz(Me.FormData.ParentRow("PlantName"), "")

                End If
            End If

            If TableName = "DRWPlant" Then
                If Not IsNothing(Me.FormData.DataRow) AndAlso Not IsDBNull(Me.FormData.DataRow("GUID")) Then
                    Me.ObjectType.Text = "DRWPlant"
                    Me.KeyValue.Text = Me.FormData.DataRow("Guid").ToString
                    Me.ObjectName.Text = nz(Me.FormData.DataRow("PlantName"), "")

                End If
            End If

            If TableName = "LocalityGeotechDoc" Then
                If Not IsNothing(Me.FormData.DataRow) AndAlso Not IsDBNull(Me.FormData.DataRow("GUID_LOCALITY")) Then
                    Me.ObjectType.Text = "Locality"
                    Me.KeyValue.Text = Me.FormData.DataRow("GUID_LOCALITY").ToString
                    Me.ObjectName.Text = nz(Me.FormData.DataRow("LOCALITYIDENT"), "")

                ElseIf ParentTableName = "Locality" AndAlso Not IsNothing(Me.FormData.ParentRow) AndAlso Not IsDBNull(Me.FormData.ParentRow("Guid")) Then
                    Me.ObjectType.Text = "Locality"
                    Me.KeyValue.Text = Me.FormData.ParentRow("Guid").ToString
                    Me.ObjectName.Text = nz(Me.FormData.ParentRow("LOCALITYIDENT"), "")

                End If
            End If

            If TableName = "Locality" Then
                If Not IsNothing(Me.FormData.DataRow) AndAlso Not IsDBNull(Me.FormData.DataRow("GUID")) Then
                    Me.ObjectType.Text = "Locality"
                    Me.KeyValue.Text = Me.FormData.DataRow("Guid").ToString
                    Me.ObjectName.Text = nz(Me.FormData.DataRow("LOCALITYIDENT"), "")

                End If
            End If

            If TableName = "LOCALITYBORHOLE" Then
                If Not IsNothing(Me.FormData.DataRow) AndAlso Not IsDBNull(Me.FormData.DataRow("GUID")) Then
                    Me.ObjectType.Text = "Borehole"
                    Me.KeyValue.Text = Me.FormData.DataRow("GUID_BOREHOLE").ToString
                    Me.ObjectName.Text = nz(Me.FormData.DataRow("BoreholeNo"), "")

                End If
            End If

            Dim DocType As New DataTable

            ' Localities get a fixed three-entry type list. Every other object reads code type 717
            ' from the Code table, with display text built as code, " - ", long text.
            If TableName = "Locality" Then
                DocType.Columns.Add("Code")
                DocType.Columns.Add("CodeText")

                Call AddDataRow(DocType, "AGS", "Ags")
                Call AddDataRow(DocType, "GEOXML", "GeoXML")
                Call AddDataRow(DocType, "PDF", "Pdf")

            Else
                ' A connection string containing this marker gets the || concatenation operator;
                ' any other gets +, because the two database dialects join strings differently.
                If InStr(ConnectData, "dk.geus.jupiter") > 0 Then
                    DocType = New dbTable(ConnectData, "select [code], [code] || ' - ' || [LongText] as CodeText from [Code] where [CodeType] = 717 order by [Code]", "Code", False, False, SQLError).DataTable
                Else
                    DocType = New dbTable(ConnectData, "select [code], [code] + ' - ' + [LongText] as CodeText from [Code] where [CodeType] = 717 order by [Code]", "Code", False, False, SQLError).DataTable
                End If

            End If
            ' The blank row lets both the grid column and the drop-down show an empty document
            ' type for rows without one.
            Call AddDataRow(DocType, "", "")

            Dim DocTypeListColumn As GridViewComboBoxColumn = Me.DocumentList.Columns.Item("DOCTYPE")
            DocTypeListColumn.DataSource = DocType
            DocTypeListColumn.ValueMember = "Code"
            DocTypeListColumn.DisplayMember = "CodeText"

            ' Copy gives the drop-down its own table, separate from the one bound to the grid
            ' column.
            Me.DOCTYPEList.DataSource = DocType.Copy
            Me.DOCTYPEList.ValueMember = "Code"
            Me.DOCTYPEList.DisplayMember = "CodeText"

            '-- max 30 versioner
            For I As Integer = 0 To 30
                Me.VersionNoList.Items.Add(New RadListDataItem(CStr(I), I))
            Next


            Call LoadDocuments()

        Catch ex As Exception
            MessageBox.Show(ex.ToString)

        End Try

    End Sub

    Private Sub bExit_Click(sender As Object, e As EventArgs) Handles bExit.Click
        ' When the form is docked, its parent is the hosting window, and closing that window
        ' removes the form from the dock.
        If IsNothing(Me.Parent) Then
            Me.Close()
        Else
            CType(Me.Parent, Docking.HostWindow).Close()
        End If
    End Sub
    Private Sub DocumentList_CurrentRowChanged(sender As Object, e As CurrentRowChangedEventArgs) Handles DocumentList.CurrentRowChanged
        Dim SQLError As String = ""

        Try
            ' Fields are cleared first, so a missing or unbound row leaves the editor blank rather
            ' than showing the previous row. The file name is never filled from the row.
            Me.Filename.Text = ""
            Me.FileId.Text = ""
            Me.DOCTYPEList.SelectedValue = ""
            Me.VersionNoList.SelectedValue = ""
            Me.Comments.Text = ""

            If IsNothing(e.CurrentRow) Then Return
            If IsNothing(e.CurrentRow.DataBoundItem) Then Return

            Dim DRow As DataRow = CType(e.CurrentRow.DataBoundItem, DataRowView).Row

            Me.FileId.Text = DRow.Item("FileId")

            ' A document type that is DBNull or not in the list would throw; the empty Catch
            ' leaves the blank selection set above.
            Try
                Me.DOCTYPEList.SelectedValue = DRow.Item("DOCTYPE")

            Catch ex As Exception

            End Try
            Try
                ' Finds the version item whose integer value equals the row's VersionNo. A DBNull
                ' VersionNo throws here and leaves no version selected.
                For Each Item As RadListDataItem In Me.VersionNoList.Items
                    If Item.Value = DRow.Item("VersionNo") Then
                        Item.Selected = True
                        Exit For
                    End If
                Next

            Catch ex As Exception

            End Try

            Me.Comments.Text = nz(DRow.Item("Comments"), "")

        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        End Try

    End Sub
    Private Sub bSourceFile_Click(sender As Object, e As EventArgs) Handles bSourceFile.Click
        Dim Filename As String = ""

        Try
            OpenFileDialog.CheckFileExists = True
            OpenFileDialog.Multiselect = True
            OpenFileDialog.Filter = "PDF (*.pdf)|*.pdf|*.*|*.*"
            ' Opening with the current text preselects the last chosen file name.
            OpenFileDialog.FileName = Me.Filename.Text

            If OpenFileDialog.ShowDialog = Windows.Forms.DialogResult.OK Then

                For Each sFileName As String In OpenFileDialog.FileNames
                    ' Several chosen files are joined with ";", for example "a.pdf;b.pdf", and the
                    ' whole string is passed to UploadFil.
                    If Filename <> "" Then Filename &= ";"
                    Filename &= sFileName
                Next

                Me.Filename.Text = Filename

            End If

        Catch ex As Exception
            MsgBox(ex.ToString)

        End Try
    End Sub
    Private Sub bNew_Click(sender As Object, e As EventArgs) Handles bNew.Click
        Try
            Me.Filename.Text = ""
            Me.FileId.Text = ""
            ' New entries default to version 1, the second item in VersionNoList.
            Me.VersionNoList.SelectedValue = 1
            Me.Comments.Text = ""

        Catch ex As Exception
            MsgBox(ex.ToString)

        End Try

    End Sub
    Private Sub bUpload_Click(sender As Object, e As EventArgs) Handles bUpload.Click
        Dim SQLError As String = ""

        Try
            Cursor = Cursors.WaitCursor

            Dim dbJupiter As New dbJupiter3(DB.Connect, DB.DBUsername, DB.DBPassword)
            ' Guid.Parse throws on a blank or malformed key, which happens when LoadData found no
            ' object; the Catch shows the exception.
            Dim ObjectGuid As Guid = Guid.Parse(Me.KeyValue.Text)

            ' UploadFil receives the object type text, key, version, document type, the ";"-joined
            ' file list and comments, and reports failure through SQLError. Exit Sub still runs
            ' the Finally that restores the cursor.
            If dbJupiter.UploadFil(Me.ObjectType.Text, ObjectGuid, CInt(Me.VersionNoList.SelectedValue), CStr(Me.DOCTYPEList.SelectedValue), Me.Filename.Text, Me.Comments.Text, SQLError) = False Then
                MsgBox(SQLError)
                Exit Sub
            End If

            Call LoadDocuments()

        Catch ex As Exception
            MsgBox(ex.ToString)

        Finally
            Cursor = Cursors.Default

        End Try

    End Sub
    Private Sub bDelete_Click(sender As Object, e As EventArgs) Handles bDelete.Click

        Dim SQLError As String = ""
        Dim BoreDoc As String = ""

        Dim DB1 As dbTable
        Dim DT1 As DataTable

        Try
            Cursor = Cursors.WaitCursor

            ' Only a numeric FileId, which comes from the selected grid row, allows a delete;
            ' otherwise nothing happens.
            If Trim(Me.FileId.Text) = "" OrElse IsNumeric(Me.FileId.Text) = False Then
                Exit Sub
            End If

            If Me.ObjectType.Text = "Borehole" Then
                ' The FileId goes in braces inside quotes, the same key form LoadDocuments uses.
                ' BoreDoc collects error text from both loading and saving.
                DB1 = New dbTable(ConnectData, "SELECT Boredoc.* FROM Boredoc WHERE Boredoc.FileId = '{" & Me.FileId.Text & "}'", "Boredoc", True, False, BoreDoc)
                DT1 = DB1.DataTable
                ' Without an "As" clause, the loop variable is the class field DRow, so the field
                ' holds the last deleted row afterwards.
                For Each DRow In DT1.Rows
                    DRow.Delete()
                Next
                ' Save sends the rows marked deleted above to the database.
                DB1.Save(BoreDoc)

            ElseIf Me.ObjectType.Text = "DRWPlant" Then
                DB1 = New dbTable(ConnectData, "SELECT Plantdoc.* FROM Plantdoc WHERE Plantdoc.FileId = '{" & Me.FileId.Text & "}'", "Plantdoc", True, False, BoreDoc)
                DT1 = DB1.DataTable
                For Each DRow In DT1.Rows
                    DRow.Delete()
                Next
                DB1.Save(BoreDoc)

            ElseIf Me.ObjectType.Text = "Locality" Then
                ' Locality documents are keyed by DOCID rather than FileId.
                DB1 = New dbTable(ConnectData, "SELECT LOCALITYGEOTECHDOC.* FROM LOCALITYGEOTECHDOC WHERE LOCALITYGEOTECHDOC.DOCID = '{" & Me.FileId.Text & "}'", "LOCALITYGEOTECHDOC", True, False, BoreDoc)
                DT1 = DB1.DataTable
                For Each DRow In DT1.Rows
                    DRow.Delete()
                Next
                DB1.Save(BoreDoc)

            End If

            ' On any load or save error, the grid is not reloaded and still shows the deleted
            ' rows.
            If BoreDoc <> "" Then
                MsgBox(BoreDoc)
                Exit Sub
            End If

            Call LoadDocuments()

        Catch ex As Exception
            MsgBox(ex.ToString)

        Finally
            Cursor = Cursors.Default
        End Try

    End Sub
    Private Sub LoadDocuments()
        Dim sSQL As String = ""
        Dim SQLError As String = ""

        Try
            Cursor = Cursors.WaitCursor

            ' Quotes are doubled so the key cannot end the SQL string literal early.
            Dim Key As String = Me.KeyValue.Text.Replace("'", "''")

            If Me.ObjectType.Text = "Borehole" Then
                ' Each branch joins the link table to Storedoc, or for localities aliases its own
                ' columns, so the grid always receives FileId, FileType, Url and Comments. Rows
                ' are sorted by FileId from highest to lowest.
                sSQL = "SELECT Boredoc.*, Storedoc.FileType, Storedoc.Url, Storedoc.Comments FROM (Storedoc INNER JOIN Boredoc ON (STOREDOC.FILEID = BOREDOC.FILEID)) WHERE (Boredoc.Guid_borehole = '{" & Key & "}') ORDER BY Boredoc.FileId DESC"

            ElseIf Me.ObjectType.Text = "DRWPlant" Then
                sSQL = "SELECT Plantdoc.*, Storedoc.FileType, Storedoc.Url, Storedoc.Comments FROM (Plantdoc INNER JOIN Storedoc ON ([Storedoc].[FileId] = [Plantdoc].[FileId])) WHERE (Plantdoc.Guid_drwplant = '{" & Key & "}') ORDER BY Plantdoc.FileId DESC"

            ElseIf Me.ObjectType.Text = "Locality" Then
                sSQL = "SELECT DOCID as FileId, DOCUMENT_TYPE as FileType, Document as Url, Comments FROM LOCALITYGEOTECHDOC WHERE LOCALITYGEOTECHDOC.GUID_LOCALITY = '{" & Key & "}' ORDER BY LOCALITYGEOTECHDOC.DOCID DESC"
            End If

            ' SQLError is filled on failure but not shown, so a failed query leaves the grid bound
            ' to whatever table the call returns.
            DTab = New dbTable(ConnectData, sSQL, "", True, False, SQLError).DataTable

            Me.DocumentList.DataSource = DTab

        Catch ex As Exception
            MsgBox(ex.ToString)

        Finally
            Cursor = Cursors.Default

        End Try

    End Sub

End Class
