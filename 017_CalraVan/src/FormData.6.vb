' Saves edits made in the form's data grid back to the database, rolls them back, marks edited
' cells and maps keyboard shortcuts to form commands. SaveRadGrid walks the rows of the bound
' table: deleted rows are checked against lock and approval rules and confirmed once, while added
' or modified rows are normalized, audit-stamped and, for the intake and point tables, get derived
' columns recomputed or point events queued. Only after that loop is a history transaction opened
' and the data set saved, followed by the queued event table, restyling and a detail window
' refresh. SaveRadGrid falls back to RejectChanges when a delete is refused. Option Compare Text
' makes the string equality tests below, such as table and column names, case-insensitive.
Option Compare Text

Imports System.Data.SqlClient
Imports Utilities.Strings
Imports Telerik.WinControls
Imports Telerik.WinControls.Data
Imports Telerik.WinControls.UI
Imports Telerik.WinControls.UI.Docking

Partial Public Class FormData
    Inherits Telerik.WinControls.UI.RadForm

#Region "Save and Reject ToolbarChanges"

    ''' <summary>
    ''' Save changes in the data set to the underlying SQL server table
    ''' and update the tables and views in the user interface.
    ''' </summary>
    Private Sub SaveRadGrid()

        ' The early exits below still run the Finally block, so the grid is re-enabled and the
        ' cursor reset even when nothing is saved.
        Try
            If metaForm.FormReadOnly Then
                Exit Sub
            End If

            ' Verify that changes exists
            If Not HasChanges() Then
                Exit Sub
            End If

            Me.Cursor = Cursors.AppStarting
            GlobalSettings.cFormMain.Msg.Text = "Saving ..."

            Dim RowsDeleted As Integer = 0
            Dim WriteRows As Boolean

            WriteRows = True
            Dim dbt As DBUtilities.dbTable = Nothing
            Dim FirstTime As Boolean = True

            Dim Message As String = ""
            Dim elm As Boolean

            ' The grid stays disabled while rows are inspected and saved, so the user cannot edit
            ' rows while the loop is reading them; Finally turns it back on.
            RadGrid.Enabled = False

            ' Check rows to be deleted
            ' ************************
            If WriteRows Then
                Dim table As DataTable = DSet.DataSet.Tables(DSet.TableName)
                For Each dr As DataRow In table.Rows
                    ' A deleted row no longer has a Current version, so every check in this branch
                    ' reads values with DataRowVersion.Original.
                    If dr.RowState = DataRowState.Deleted Then
                        RowsDeleted += 1

                        ' String.Contains is an ordinal, case-sensitive search, so Option Compare
                        ' Text does not apply here. The lock check runs only when the form class
                        ' lists Locked between commas and the table really has a Locked column.
                        If metaForm.FormClass.Contains(",Locked,") Then
                            If dr.Table.Columns.Contains("Locked") Then
                                If CBool(nz(dr("Locked", DataRowVersion.Original), False)) Then
                                    ' Clearing elm and leaving the loop makes the test after the
                                    ' loop reject all pending changes, including edits to rows the
                                    ' loop never reached.
                                    elm = False
                                    If Sys.Setup = "DK" = True Then
                                        MessageBox.Show("Rækker er låst og kan ikke slettes", "",
                                            MessageBoxButtons.OK)
                                    Else
                                        MessageBox.Show("Rows are locked and cannot be deleted", "",
                                            MessageBoxButtons.OK)
                                    End If
                                    Exit For
                                End If
                            End If
                        End If

                        'Check om analyseserie er låst.

                        If Me.metaDBTable.Table = "CalraVan$AnalysisSamples" OrElse Me.metaDBTable.Table = "CalraVan$AnalysisValues" _
                                OrElse Me.metaDBTable.Table = "CalraVan$AnalysisRemarks" Then
                            ' Here an original Action of 0 marks an approved sample and blocks the
                            ' delete with the same reject-everything path as a locked row.
                            If dr.Table.Columns.Contains("Action") Then
                                If nz(dr("Action", DataRowVersion.Original), 10) = 0 Then
                                    elm = False
                                    If Sys.Setup = "DK" = True Then
                                        MessageBox.Show("Analyseprøver er godkendte og kan ikke slettes", "",
                                                             MessageBoxButtons.OK)
                                    Else
                                        MessageBox.Show("Samples are approved and cannot be deleted", "",
                                                             MessageBoxButtons.OK)
                                    End If
                                    Exit For
                                End If
                            End If
                        End If

                        ' The Yes/No question is asked once, at the first deleted row that passes
                        ' the checks; its answer in elm covers every later deleted row unless a
                        ' later row is locked or approved.
                        If FirstTime Then
                            If Sys.Setup = "DK" = True Then
                                elm = (MessageBox.Show("Slet Rækker?", "",
                                                      MessageBoxButtons.YesNo) =
                                                      System.Windows.Forms.DialogResult.Yes)
                            Else
                                elm = (MessageBox.Show("Delete Rows?", "",
                                                      MessageBoxButtons.YesNo) =
                                                      System.Windows.Forms.DialogResult.Yes)
                            End If

                            FirstTime = False
                        End If
                    ElseIf dr.RowState = DataRowState.Added Or dr.RowState = DataRowState.Modified Then

                        ' String columns turn empty text into DBNull, so blanks are stored as
                        ' NULL. Boolean columns turn DBNull into False. For columns of any other
                        ' type, audit columns are matched by name: Insert fields are stamped only
                        ' on added rows, Update fields only on modified rows.
                        For i As Integer = 0 To table.Columns.Count - 1
                            If table.Columns(i).DataType.Name = "String" Then
                                If IsDBNull(dr(i)) Then
                                ElseIf dr(i) = "" Then
                                    dr(i) = DBNull.Value
                                End If
                            ElseIf table.Columns(i).DataType.Name = "Boolean" Then
                                If IsDBNull(dr(i)) Then dr(i) = False
                            Else
                                ' InStr returns 0 when the marker text is absent from the
                                ' connection string. Audit stamping is skipped for connections
                                ' that contain it.
                                If InStr(ConnectData, "dk.geus.jupiter") = 0 Then
                                    If table.Columns(i).ColumnName = "InsertUserId" AndAlso
                                       dr.RowState = DataRowState.Added Then
                                        dr(i) = Sys.UserId
                                    ElseIf table.Columns(i).ColumnName = "InsertUser" AndAlso
                                       dr.RowState = DataRowState.Added Then
                                        dr(i) = Sys.UserName
                                    ElseIf table.Columns(i).ColumnName = "InsertDate" AndAlso
                                           dr.RowState = DataRowState.Added Then
                                        dr(i) = Now
                                    ElseIf table.Columns(i).ColumnName = "UpdateUserId" AndAlso
                                           dr.RowState = DataRowState.Modified Then
                                        dr(i) = Sys.UserId
                                    ElseIf table.Columns(i).ColumnName = "UpdateUser" AndAlso
                                           dr.RowState = DataRowState.Modified Then
                                        dr(i) = Sys.UserName
                                    ElseIf table.Columns(i).ColumnName = "UpdateDate" AndAlso
                                           dr.RowState = DataRowState.Modified Then
                                        dr(i) = Now
                                    End If
                                End If
                            End If
                        Next

                        If Me.metaDBTable.Table = "CalraVan$Intakes" Then

                            ' When Bottom is empty but both depths are known, Bottom and
                            ' IntakeLength are derived from them. Example: Depth1 10, Depth2 14,
                            ' IntakeDistance 0.5 gives Bottom 13.5 and IntakeLength 4. Otherwise,
                            ' with a length given, the depths are worked back from Bottom: Bottom
                            ' 13.5, IntakeDistance 0.5, IntakeLength 4 gives Depth1 9 and Depth2
                            ' 13.
                            If IsDBNull(dr("Bottom")) AndAlso Not IsDBNull(dr("Depth1")) AndAlso Not IsDBNull(dr("Depth2")) Then
                                If IsDBNull(dr("IntakeDistance")) Then
                                    dr("Bottom") = dr("Depth2")
                                Else
                                    dr("Bottom") = dr("Depth2") - dr("IntakeDistance")
                                End If
                                dr("IntakeLength") = dr("Depth2") - dr("Depth1")
                            ElseIf Not IsDBNull(dr("IntakeLength")) Then
                                dr("Depth1") = nz(dr("Bottom"), 0) - nz(dr("IntakeDistance"), 0) - nz(dr("IntakeLength"), 0)
                                dr("Depth2") = nz(dr("Bottom"), 0) - nz(dr("IntakeDistance"), 0)
                            End If

                            ' Only rows that already existed have an Original Top to compare with.
                            ' A change of more than 0.005 triggers a Danish prompt offering a new
                            ' reference level. With Z1 set, the level is Z1 plus the new Top,
                            ' rounded to 3 decimals: Z1 25.2 and Top 0.35 offer 25.55.
                            If dr.HasVersion(DataRowVersion.Original) AndAlso Not IsDBNull(dr("Z1")) Then
                                'Check om toprøret er flyttet
                                Dim oldTop As Single = nz(dr("Top", DataRowVersion.Original), 0)
                                Dim newTop As Single = nz(dr("Top", DataRowVersion.Current), 0)
                                If Math.Abs(oldTop - newTop) > 0.005 Then
                                    Dim newRefLev As Single = Math.Round(dr("Z1") + newTop, 3)
                                    If MsgBox("Indtag: " + nz(dr("Intake"), "") + " - Opdater referencekote til " + CStr(newRefLev) + "?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                                        dr("Referencelevel") = Math.Round(dr("Z1") + newTop, 3)
                                    End If
                                End If
                            ElseIf dr.HasVersion(DataRowVersion.Original) AndAlso IsDBNull(dr("Z1")) AndAlso Not IsDBNull(dr("ReferenceLevel")) Then
                                'Check om toprøret er flyttet
                                Dim oldTop As Single = nz(dr("Top", DataRowVersion.Original), 0)
                                Dim newTop As Single = nz(dr("Top", DataRowVersion.Current), 0)
                                If Math.Abs(oldTop - newTop) > 0.005 Then
                                    ' Without Z1, the old Top is taken out of the stored level and
                                    ' the new Top added: level 25.5, old Top 0.3, new Top 0.5
                                    ' offers 25.7.
                                    Dim newRefLev As Single = Math.Round((dr("Referencelevel") - oldTop) + newTop, 3)
                                    If MsgBox("Indtag: " + nz(dr("Intake"), "") + " - Opdater referencekote til " + CStr(newRefLev) + "?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                                        dr("Referencelevel") = newRefLev
                                    End If
                                End If
                            ElseIf Not dr.HasVersion(DataRowVersion.Original) AndAlso Not IsDBNull(dr("ReferenceLevel")) Then
                                'Set reference-level top of screen.
                                Dim newRefLev As Single = Math.Round(dr("Referencelevel") + nz(dr("Top"), 0), 3)
                                If Math.Abs(nz(dr("Top"), 0)) > 0 Then
                                    If MsgBox("Indtag: " + nz(dr("Intake"), "") + " - Set referencekote til top af rør: " + CStr(newRefLev) + "?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                                        dr("Referencelevel") = newRefLev
                                    End If
                                End If
                            End If

                        ElseIf Me.metaDBTable.Table = "CalraVan$Points" Then
                            If Not IsDBNull(dr("PublicNo")) Then
                                ' PublicNo is rewritten through GetDGUNr only when IsDGUNr accepts
                                ' the current value.
                                If Utilities.Strings.IsDGUNr(dr("PublicNo")) Then
                                    dr("PublicNo") = Utilities.Strings.GetDGUNr(CStr(dr("PublicNo")))
                                End If
                            End If

                            If table.Columns.Contains("Status") Then
                                If Not IsDBNull(dr("Status")) Then
                                    ' OrElse matters here: an added row has no Original version,
                                    ' so the comparison to the right is evaluated only for
                                    ' modified rows.
                                    If dr.RowState = DataRowState.Added OrElse
                                    dr("Status", DataRowVersion.Current) <> nz(dr("Status", DataRowVersion.Original), -999) Then
                                        ' The query fetches at most one existing event and is used
                                        ' to get a PointEvents table with the right schema; the
                                        ' new event row is added to it and written later by
                                        ' dbt.Save.
                                        dbt = New DBUtilities.dbTable(ConnectData, "SELECT TOP 1 * FROM PointEvents WHERE PointId = '{" & CStr(nz(dr("PointId"), System.Guid.Empty).ToString) & "}'", "PointEvents", False, False, Message, Nothing)
                                        Dim dt As DataTable = dbt.DataTable
                                        Dim dtr As DataRow = dt.NewRow
                                        dtr("PointId") = dr("PointId")
                                        dtr("EventId") = System.Guid.NewGuid()
                                        dtr("EventDate") = Now
                                        dtr("Status") = dr("Status")
                                        dtr("InsertUserId") = Sys.UserId
                                        dtr("InsertDate") = Now
                                        dt.Rows.Add(dtr)
                                    End If
                                End If
                            End If

                            If table.Columns.Contains("Quality") Then
                                If Not IsDBNull(dr("Quality")) Then
                                    ' A changed or newly entered Quality value is logged as a
                                    ' point event in the same way as a Status change.
                                    If dr.RowState = DataRowState.Added OrElse
                                    dr("Quality", DataRowVersion.Current) <> nz(dr("Quality", DataRowVersion.Original), -999) Then
                                        dbt = New DBUtilities.dbTable(ConnectData, "SELECT TOP 1 * FROM PointEvents WHERE PointId = '{" & CStr(nz(dr("PointId"), System.Guid.Empty).ToString) & "}'", "PointEvents", False, False, Message, Nothing)
                                        Dim dt As DataTable = dbt.DataTable
                                        Dim dtr As DataRow = dt.NewRow
                                        dtr("PointId") = dr("PointId")
                                        dtr("EventId") = System.Guid.NewGuid()
                                        dtr("EventDate") = Now
                                        dtr("Status") = dr("Quality")
                                        dtr("InsertUserId") = Sys.UserId
                                        dtr("InsertDate") = Now
                                        dt.Rows.Add(dtr)
                                    End If
                                End If
                            End If

                        End If
                    End If
                Next

                ' RowsDeleted > 0 with elm False covers three cases: the user answered No, a
                ' locked row was found, or an approved sample was found. In each case all pending
                ' edits are rolled back and nothing is written.
                If RowsDeleted > 0 And elm = False Then
                    RejectChanges()
                    Exit Sub
                End If

                ' The history transaction is opened before DSet.Save, so the saved changes can be
                ' grouped under this form's name.
                MetaDataUtilities2.metaMisc.HistoryNewTransaction(ConnectData, True, Me.metaForm.FormName)

                DSet.ParentForm = Me
                DSet.Save(Message)

                ' The event table is saved after the main data set, so events are written only
                ' once the point rows have been sent.
                If Not IsNothing(dbt) Then
                    dbt.Save(Message)
                End If

                AddColumnStyles()

                ' After saving, the detail window is re-filled from the grid's current row, or
                ' disabled when no bound row is selected.
                If Not IsNothing(RadGrid.CurrentRow) AndAlso Not IsNothing(RadGrid.CurrentRow.DataBoundItem) Then
                    DetailWindow.Enabled = True

                    Dim drv As DataRowView = CType(RadGrid.CurrentRow.DataBoundItem, DataRowView)
                    DataRow = drv.Row
                    SetPropertyGridValues(DataRow)

                Else
                    DetailWindow.Enabled = False
                End If

                ' -------------------------
                ' Output message if errors.  Otherwise present 
                ' a 'label' when complete.
                ' ----------------------------------
                If Message = "" Then
                    GlobalSettings.cFormMain.Msg.Text = "Data Saved"
                Else
                    MsgBox(Message, vbCritical)
                    GlobalSettings.cFormMain.Msg.Text = ""
                End If
            End If

            ' If the grid lost its current row, for example after deleted rows were removed, the
            ' first row is selected so the grid still has a position.
            If IsNothing(RadGrid.CurrentRow) Then
                If RadGrid.Rows.Count > 0 Then
                    RadGrid.CurrentRow = RadGrid.Rows(0)
                End If
            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
        Finally
            RadGrid.Enabled = True

            Me.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Reject changes in a form that contains a data grid view.  This
    ''' method updates both the grid view and the table view.
    ''' </summary>
    Public Sub RejectChanges()

        Try
            ' DTab is rolled back only when a data set is loaded; the column styles are rebuilt
            ' either way, which clears the dirty-cell colouring.
            If Not DSet.DataSet Is Nothing Then
                DTab.RejectChanges()
            End If

            AddColumnStyles()

        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Mark changed cells.
    ''' </summary>
    ''' <param name="Cell">Cell that is bound to a database column</param>
    Public Sub DirtyStateChanged(Cell As Object)
        ' Cell is late-bound, so any object with a Style.BackColor can be marked; objects without
        ' one raise an error that is caught and ignored.
        Try
            Cell.Style.BackColor = Color.LightSkyBlue
        Catch ex As Exception

        End Try
    End Sub

#End Region

    Private Sub FormData_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        ' Key presses on the form go to KeyHandler, which is public so other controls can pass
        ' their keys to it as well.
        KeyHandler(e)
    End Sub

    Public Sub KeyHandler(e As KeyEventArgs)
        Try

            ' In VB, = binds tighter than And, so each test reads as Control And (KeyCode = key).
            ' Shortcuts are matched in order and the first match wins.
            If e.Control And e.KeyCode = Keys.C Then
                Me.Copy()
            ElseIf e.Control And e.KeyCode = Keys.S Then
                Me.Save("")
            ElseIf e.Control And e.KeyCode = Keys.A Then
                CopyAndPasteAppend()
            ElseIf e.Control And e.KeyCode = Keys.D Then
                Me.Delete()
            ElseIf e.Control And e.KeyCode = Keys.F Then
                Me.Fill()
            ElseIf e.Control And (e.KeyCode = Keys.N Or e.KeyCode = Keys.Enter) Then
                Me.NewRow()
            ElseIf e.Control And e.KeyCode = Keys.P Then
                Me.Print()
            ElseIf e.Control And e.KeyCode = Keys.L Then
                ExecuteDrawing()
            ElseIf e.Control And e.KeyCode = Keys.R Then
                Me.RefreshData("", False)
            ElseIf e.Control And e.KeyCode = Keys.W Then
                If Not IsNothing(Me.FormPage) Then Me.FormPage.CloseActiveWindow()
            ElseIf e.Control And e.KeyCode = Keys.Z Then
                Me.Cancel()
            ElseIf e.KeyCode = Keys.Escape Then
                Me.Cancel()
            ElseIf e.Control And e.KeyCode = Keys.Home Then
                ' Ctrl+Home moves to the first visible column; hidden columns are skipped.
                For iColumn = 0 To Me.RadGrid.Columns.Count - 1
                    If Me.RadGrid.Columns(iColumn).IsVisible Then
                        Me.RadGrid.CurrentColumn = Me.RadGrid.Columns(iColumn)

                        Exit For
                    End If
                Next
            ElseIf e.Control And e.KeyCode = Keys.Y Then
                If Not IsNothing(Me.FormPage) Then Me.FormPage.PreviousWindow()
            ElseIf e.Control And e.KeyCode = Keys.U Then
                If Not IsNothing(Me.FormPage) Then Me.FormPage.NextWindow()
            ElseIf e.KeyCode = Keys.F1 Then
                Me.ToolExecute(1)
            ElseIf e.KeyCode = Keys.F2 Then
                Me.ToolExecute(2)
            ElseIf e.KeyCode = Keys.F3 Then
                Me.ToolExecute(3)
            ElseIf e.KeyCode = Keys.F4 Then
                Me.ToolExecute(4)
            ElseIf e.KeyCode = Keys.F5 Then
                Me.ToolExecute(5)
            ElseIf e.KeyCode = Keys.F6 Then
                Me.ToolExecute(6)
            ElseIf e.KeyCode = Keys.F7 Then
                Me.ToolExecute(7)
            ElseIf e.KeyCode = Keys.F8 Then
                Me.ToolExecute(8)
            ElseIf e.KeyCode = Keys.F9 Then
                Me.ToolExecute(9)
            ElseIf e.KeyCode = Keys.F10 Then
                Me.ToolExecute(10)
            ElseIf e.KeyCode = Keys.F11 Then
                Me.ToolExecute(11)
            ElseIf e.KeyCode = Keys.F12 Then
                Me.ToolExecute(12)
            End If

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

End Class
