' Reverses recorded data changes by reading History and HistoryValues records and applying the
' inverse of each change to the table it names. The scope is either every change in one history
' transaction or a single history entry. HistUndo loads those records into a DataSet whose
' relations link each change to its stored old column values, then works through the changes
' newest first. Each change is applied to a freshly queried target row and saved at once. Its
' Undone flag records success, so later passes and later calls skip it, and the flags are written
' back only after up to five passes end.
Option Compare Text

#Region "Imports"

Imports DBUtilities
Imports LogUtilities
Imports Telerik.WinControls.UI
Imports Utilities


#End Region ' Imports

Partial Public Class FormHistory
    Inherits RadForm

#Region "Class Variables"



#End Region


#Region "Public Function"


    ''' <summary>
    ''' Guid is a value type, so the Nothing default for HistoryId is Guid.Empty. Leaving it out
    ''' undoes the whole transaction, while a non-empty id undoes only that history entry and
    ''' TransactionId is not used.
    ''' </summary>
    Public Function HistUndo(ByVal TransactionId As Long, Optional HistoryId As Guid = Nothing) As Boolean


        ' The DataSet is needed for the relations: GetChildRows("HistoryValues") below works only
        ' while History and HistoryValues sit in one set with a relation of that name, which both
        ' branches add.
        Dim dsHist As New DataSet("History")
        Dim ErrorString As String = ""

        Try

            Dim dbHistoryTransactions As DBUtilities.dbTable
            Dim dtHistoryTransactions As DataTable
            Dim dbHistory As DBUtilities.dbTable
            Dim dtHistory As DataTable
            Dim dbHistoryValues As DBUtilities.dbTable
            Dim dtHistoryValues As DataTable


            If IsNothing(HistoryId) OrElse HistoryId = Guid.Empty Then
                dbHistoryTransactions = New DBUtilities.dbTable(ConnectData, "SELECT * FROM HistoryTransactions WHERE TransactionId = " & TransactionId, "HistoryTransactions", True, False, ErrorString, Nothing)
                dtHistoryTransactions = dbHistoryTransactions.DataTable
                dsHist.Tables.Add(dtHistoryTransactions)

                ' Ordering by Sequence descending makes the passes undo the latest change first.
                ' For a row that was inserted and then updated, the update is reversed before the
                ' insert's undo deletes the row.
                dbHistory = New DBUtilities.dbTable(ConnectData, "SELECT * FROM History WHERE TransactionId = " & TransactionId & " ORDER BY History.Sequence DESC", "History", True, False, ErrorString, Nothing)
                dtHistory = dbHistory.DataTable
                dsHist.Tables.Add(dtHistory)

                dbHistoryValues = New DBUtilities.dbTable(ConnectData, "SELECT HistoryValues.* FROM History INNER JOIN HistoryValues ON History.HistoryId = HistoryValues.HistoryId WHERE History.TransactionId = " & TransactionId, "HistoryValues", True, False, ErrorString, Nothing)
                dtHistoryValues = dbHistoryValues.DataTable
                dsHist.Tables.Add(dtHistoryValues)

                ' Relations are created with createConstraints False, so the loaded tables get no
                ' unique or foreign key constraints, and a history row without values simply has
                ' no children.
                dsHist.Relations.Add(New DataRelation("History", dtHistoryTransactions.Columns("TransactionId"), dtHistory.Columns("TransactionId"), False))
                dsHist.Relations.Add(New DataRelation("HistoryValues", dtHistory.Columns("HistoryId"), dtHistoryValues.Columns("HistoryId"), False))
            Else
                ' Single-entry branch: no HistoryTransactions table is loaded, and the id is
                ' wrapped in braces and quotes, as in the KeyValue query below.
                dbHistory = New DBUtilities.dbTable(ConnectData, "SELECT * FROM History WHERE HistoryId = '{" & HistoryId.ToString & "}' ORDER BY History.Sequence DESC", "History", True, False, ErrorString, Nothing)
                dtHistory = dbHistory.DataTable
                dsHist.Tables.Add(dtHistory)

                dbHistoryValues = New DBUtilities.dbTable(ConnectData, "SELECT HistoryValues.* FROM History INNER JOIN HistoryValues ON History.HistoryId = HistoryValues.HistoryId WHERE History.HistoryId = '{" & HistoryId.ToString & "}'", "HistoryValues", True, False, ErrorString, Nothing)
                dtHistoryValues = dbHistoryValues.DataTable
                dsHist.Tables.Add(dtHistoryValues)

                dsHist.Relations.Add(New DataRelation("HistoryValues", dtHistory.Columns("HistoryId"), dtHistoryValues.Columns("HistoryId"), False))

            End If

            ' With no matching history rows, nothing is changed, no history transaction is started
            ' and no progress bar is shown.
            If dbHistory.RowCount > 0 Then

                ' Called once, before any target row is modified by the passes below.
                Call MetaDataUtilities2.metaMisc.HistoryNewTransaction(ConnectData, True, "History")

                ' The maximum allows one increment per history row in each of five passes. With 4
                ' history rows it is 20, which is reached only if every row is attempted in all
                ' five passes.
                cFormMain.ProgressBegin("Undoing updates", 0, dtHistory.Rows.Count * 5)

                Dim undoError As Integer
                Dim times As Integer = 1
                ' Each pass reattempts only the entries not yet marked Undone, and undoError
                ' counts the saves that failed in this pass.
                Do

                    undoError = 0

                    For Each HistoryRow As DataRow In dtHistory.Rows

                        ' Entries already undone are skipped, whether by an earlier pass or by an
                        ' earlier call whose flags were saved, so repeating the undo does not
                        ' reapply a change.
                        If Not nz(HistoryRow("Undone"), False) Then

                            ' The target row is refetched by its key column from the table named
                            ' in DBTable. dt2 has no rows if that row no longer exists.
                            Dim sql2 As String = "SELECT * FROM " + HistoryRow("DBTable") + " WHERE " + HistoryRow("Key") + " = '{" + HistoryRow("KeyValue").ToString() + "}'"

                            Dim db2 As DBUtilities.dbTable = New DBUtilities.dbTable(ConnectData, sql2, HistoryRow("DBTable"), True, False, ErrorString, Nothing)
                            Dim dt2 As DataTable = db2.DataTable

                            ' Action 0 means the row was inserted, so undo deletes it. 1 means it
                            ' was updated, so the old values are written back. 2 means it was
                            ' deleted, so the row is rebuilt from its old values. Any other code
                            ' changes nothing, but dt2 is still saved.
                            Select Case HistoryRow("Action")

                                Case Is = 0 'Insert

                                    Call cFormMain.ProgressIncrement("Undoing: " + HistoryRow("DBTable") + " - Inserted Row - Key Value: " + HistoryRow("KeyValue").ToString(), 1)
                                    Call LogFile.AddMessage("Undoing: " + HistoryRow("DBTable") + " - Inserted Row - Key Value: " + HistoryRow("KeyValue").ToString(), "", "", "", "", "", "", "", "", "", "", "", "", "", "", "")

                                    ' A missing row is only logged as an error, and the entry
                                    ' still goes through the save below.
                                    If dt2.Rows.Count > 0 Then
                                        dt2.Rows(0).Delete()
                                    Else
                                        Call LogFile.AddErrorMessage("Error > Row not found")
                                    End If

                                Case Is = 1 'Update

                                    Call cFormMain.ProgressIncrement("Undoing: " + HistoryRow("DBTable") + " - Updated Row - Key Value: " + HistoryRow("KeyValue").ToString(), 1)
                                    Call LogFile.AddMessage("Undoing: " + HistoryRow("DBTable") + " - Updated Row - Key Value: " + HistoryRow("KeyValue").ToString(), "", "", "", "", "", "", "", "", "", "", "", "", "", "", "")

                                    If dt2.Rows.Count > 0 Then

                                        Dim row2 As DataRow = dt2.Rows(0)
                                        ' Only columns with a HistoryValues child row are
                                        ' restored; every other column keeps its current value.
                                        Dim rows3 As DataRow() = HistoryRow.GetChildRows("HistoryValues")

                                        For Each row3 In rows3
                                            ' A DBNull old value clears the column. Otherwise
                                            ' ValueOld is converted by the target column's
                                            ' DataType: strings are copied, and DateTime goes
                                            ' through Date.Parse. The numeric test uses Val, so
                                            ' "12.5" becomes 12.5, and the Boolean test uses bz.
                                            ' Any other type receives ValueOld unchanged.
                                            If IsDBNull(row3("ValueOld")) Then
                                                row2(row3("Column")) = DBNull.Value
                                            Else
                                                If dt2.Columns(row3("Column")).dataType Is Type.GetType("System.String") OrElse dt2.Columns(row3("Column")).dataType Is Type.GetType("System.Text") Then
                                                    row2(row3("Column")) = row3("ValueOld")
                                                Else
                                                    If dt2.Columns(row3("Column")).dataType Is Type.GetType("System.DateTime") Then
                                                        row2(row3("Column")) = Date.Parse(row3("ValueOld"))
                                                    Else
                                                        If dt2.Columns(row3("Column")).dataType Is Type.GetType("System.Integer") OrElse dt2.Columns(row3("Column")).dataType Is Type.GetType("System.Long") OrElse dt2.Columns(row3("Column")).dataType Is Type.GetType("System.Single") OrElse dt2.Columns(row3("Column")).dataType Is Type.GetType("System.Double") Then
                                                            row2(row3("Column")) = Val(row3("ValueOld"))
                                                        Else
                                                            If dt2.Columns(row3("Column")).dataType Is Type.GetType("System.Boolean") Then
                                                                row2(row3("Column")) = bz(row3("ValueOld"), False)
                                                            Else
                                                                row2(row3("Column")) = row3("ValueOld")
                                                            End If
                                                        End If
                                                    End If
                                                End If
                                            End If
                                        Next
                                    Else
                                        Call LogFile.AddErrorMessage("Error > Row not found")
                                    End If

                                Case Is = 2 'Delete

                                    Call cFormMain.ProgressIncrement("Undoing: " + HistoryRow("DBTable") + " - Deleted Row - Key Value: " + HistoryRow("KeyValue").ToString(), 1)
                                    Call LogFile.AddMessage("Undoing: " + HistoryRow("DBTable") + " - Deleted Row - Key Value: " + HistoryRow("KeyValue").ToString(), "", "", "", "", "", "", "", "", "", "", "", "", "", "", "")

                                    ' The rebuilt row gets its key and other columns only from the
                                    ' stored old values. Columns with no HistoryValues entry keep
                                    ' the DataTable defaults.
                                    Dim NewRow = dt2.NewRow

                                    Dim rows4 As DataRow() = HistoryRow.GetChildRows("HistoryValues")

                                    For Each row5 In rows4
                                        If IsDBNull(row5("ValueOld")) Then
                                            NewRow(row5("Column")) = DBNull.Value
                                        Else
                                            If dt2.Columns(row5("Column")).dataType Is Type.GetType("System.String") OrElse dt2.Columns(row5("Column")).dataType Is Type.GetType("System.Text") Then
                                                NewRow(row5("Column")) = row5("ValueOld")
                                            Else
                                                If dt2.Columns(row5("Column")).dataType Is Type.GetType("System.DateTime") Then
                                                    NewRow(row5("Column")) = Date.Parse(row5("ValueOld"))
                                                Else
                                                    If dt2.Columns(row5("Column")).dataType Is Type.GetType("System.Integer") OrElse dt2.Columns(row5("Column")).dataType Is Type.GetType("System.Long") OrElse dt2.Columns(row5("Column")).dataType Is Type.GetType("System.Single") OrElse dt2.Columns(row5("Column")).dataType Is Type.GetType("System.Double") Then
                                                        NewRow(row5("Column")) = Val(row5("ValueOld"))
                                                    Else
                                                        If dt2.Columns(row5("Column")).dataType Is Type.GetType("System.Boolean") Then
                                                            NewRow(row5("Column")) = bz(row5("ValueOld"), False)
                                                        Else
                                                            NewRow(row5("Column")) = row5("ValueOld")
                                                        End If
                                                    End If
                                                End If
                                            End If
                                        End If
                                    Next
                                    ' Adding the row gives it the Added state, so the save below
                                    ' inserts it.
                                    dt2.Rows.Add(NewRow)

                            End Select

                            ' Each target row is saved on its own. A failed save leaves Undone
                            ' False, so that entry gets another attempt in the next pass.
                            db2.Save(ErrorString)
                            If db2.HasError Then
                                HistoryRow("Undone") = False
                                undoError += 1
                            Else
                                HistoryRow("Undone") = True
                            End If

                        End If

                    Next

                    ' The loop ends after the first pass with no failures, or after the fifth
                    ' pass, whichever comes first. Entries still failing then stay not Undone.
                    If undoError = 0 Then
                        Exit Do
                    Else
                        times += 1
                    End If

                Loop Until times > 5

                ' The Undone flags exist only in dtHistory until this save writes them back after
                ' all passes.
                dbHistory.Save(ErrorString)

                Call cFormMain.ProgressEnd()

            End If

        Catch ex As Exception

            ' Any exception ends the undo and shows the full exception text. If it happens before
            ' the save above, the flags set in memory are not stored and the progress bar is not
            ' ended.
            MsgBox(ex.ToString)

        End Try

    End Function


#End Region ' Public Function


End Class
