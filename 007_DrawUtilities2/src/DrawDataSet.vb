' Loads one drawing and all of its parts from a database into fifteen in-memory tables, links them
' in one DataSet, and can copy, delete or save that drawing. LoadByDrawingId runs one query per
' table, each filtered to a single DrawingId, then calls BuildDataSet to join the child tables to
' the drawing table through named relations. Copy walks those relations with GetChildRows, so
' BuildDataSet must have run first. Copy, Delete and Save all work on the loaded tables and then
' push them back table by table. Every dbTable call shares the ErrMessage field, and the optional
' ParentForm shows progress text.
Imports DBUtilities

''' <summary>
''' Each part of a drawing is held twice: a dbTable from DBUtilities that runs the query and the
''' save, and the DataTable it exposes, which is what the DataSet and the row edits use.
''' </summary>
Public Class DrawDataSet
    ''' <summary>
    ''' Connection string given to every dbTable created in LoadByDrawingId.
    ''' </summary>
    Public ConnectDrawing As String
    ''' <summary>
    ''' The drawing's own row; because the query filters on one DrawingId, Copy and Delete treat
    ''' Rows(0) as the drawing.
    ''' </summary>
    Public DrawingTable As dbTable
    Public DrawingTab As DataTable
    Public DrawingDescriptionsTable As dbTable
    Public DrawingDescriptionsTab As DataTable
    Public DrawingBlocksTable As dbTable
    Public DrawingBlocksTab As DataTable
    Public FrameTable As dbTable
    Public FrameTab As DataTable
    Public FooterTable As dbTable
    Public FooterTab As DataTable
    Public HeaderTable As dbTable
    Public HeaderTab As DataTable
    Public DrawingAreasTable As dbTable
    Public DrawingAreasTab As DataTable
    Public DrawingCurvesTable As dbTable
    Public DrawingCurvesTab As DataTable
    Public DrawingCirclesTable As dbTable
    Public DrawingCirclesTab As DataTable
    Public DrawingGLogsTable As dbTable
    Public DrawingGLogsTab As DataTable
    Public DrawingSymbolsTable As dbTable
    Public DrawingSymbolsTab As DataTable
    Public DrawingTextsTable As dbTable
    Public DrawingTextsTab As DataTable
    Public DrawingSectionsTable As dbTable
    Public DrawingSectionsTab As DataTable
    Public DrawingMapsTable As dbTable
    Public DrawingMapsTab As DataTable
    Public DrawingShapesTable As dbTable
    Public DrawingShapesTab As DataTable
    ''' <summary>
    ''' Passed to every dbTable constructor and Save call, so all tables share this one message
    ''' field.
    ''' </summary>
    Public ErrMessage As String = ""
    ''' <summary>
    ''' Built by BuildDataSet; holds the fifteen DataTables and the relations that Copy's
    ''' GetChildRows calls depend on.
    ''' </summary>
    Public PSet As DataSet
    ''' <summary>
    ''' Typed as Object, so msg.Text and Message are bound late; whatever is passed must have both
    ''' members, or the calls throw and end in the Catch blocks.
    ''' </summary>
    Public ParentForm As Object
    ''' <summary>
    ''' Leaves every table Nothing; Save skips Nothing tables, but Copy and Delete read DrawingTab
    ''' directly, so they throw into their Catch until LoadByDrawingId has run.
    ''' </summary>
    Public Sub New()

    End Sub

    ''' <summary>
    ''' ParentForm is set before the load because LoadByDrawingId uses it for the progress text. A
    ''' failure during the load shows a message box instead of reaching the caller.
    ''' </summary>
    Public Sub New(ConnectDrawing As String, DrawingId As Guid, Optional ParentForm As Object = Nothing)
        Try
            Me.ConnectDrawing = ConnectDrawing
            Me.ParentForm = ParentForm
            LoadByDrawingId(DrawingId)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Replaces every table field with a fresh dbTable for the given drawing, then builds PSet from
    ''' their DataTables. If any step throws, the later tables keep their earlier values and
    ''' BuildDataSet is skipped.
    ''' </summary>
    Public Sub LoadByDrawingId(DrawingId As Guid)
        Try
            ' Application.DoEvents lets the form repaint the status text before the queries block
            ' the UI thread.
            If Not IsNothing(ParentForm) Then
                ParentForm.msg.Text = "Loading Drawing Definition ..."
                Application.DoEvents()
            End If

            ' The Guid's default ToString form is wrapped in braces inside the SQL literal. The
            ' third argument is the table name that BuildDataSet later looks up in PSet.Tables.
            DrawingTable = New dbTable(ConnectDrawing, "SELECT drDrawing.* FROM drDrawing WHERE DrawingId = {" &
                                        DrawingId.ToString & "}", "drDrawing", True, False, ErrMessage)
            DrawingTab = DrawingTable.DataTable
            ' Only this query is sorted, by Setup, so Copy adds duplicated description rows in
            ' that order.
            DrawingDescriptionsTable = New dbTable(ConnectDrawing, "SELECT * FROM drDrawingDescriptions WHERE DrawingId = {" &
                                        DrawingId.ToString & "} ORDER BY drDrawingDescriptions.Setup",
                                         "drDrawingDescriptions", True, False, ErrMessage)
            DrawingDescriptionsTab = DrawingDescriptionsTable.DataTable
            DrawingBlocksTable = New dbTable(ConnectDrawing, "SELECT drDrawingBlocks.* FROM drDrawingBlocks WHERE DrawingId = {" &
                                        DrawingId.ToString & "}", "drDrawingBlocks", True, False, ErrMessage)
            DrawingBlocksTab = DrawingBlocksTable.DataTable
            FrameTable = New dbTable(ConnectDrawing, "SELECT drFrame.* FROM drFrame WHERE DrawingId = {" &
                                        DrawingId.ToString & "}", "drFrame", True, False, ErrMessage)
            FrameTab = FrameTable.DataTable
            FooterTable = New dbTable(ConnectDrawing, "SELECT drFooter.* FROM drFooter WHERE DrawingId = {" &
                                        DrawingId.ToString & "}", "drFooter", True, False, ErrMessage)
            FooterTab = FooterTable.DataTable
            HeaderTable = New dbTable(ConnectDrawing, "SELECT drHeader.* FROM drHeader WHERE DrawingId = {" &
                                        DrawingId.ToString & "}", "drHeader", True, False, ErrMessage)
            HeaderTab = HeaderTable.DataTable
            DrawingAreasTable = New dbTable(ConnectDrawing, "SELECT drDrawingAreas.* FROM drDrawingAreas WHERE DrawingId = {" &
                                        DrawingId.ToString & "}", "drDrawingAreas", True, False, ErrMessage)
            DrawingAreasTab = DrawingAreasTable.DataTable
            DrawingCurvesTable = New dbTable(ConnectDrawing, "SELECT drDrawingCurves.* FROM drDrawingCurves WHERE DrawingId = {" &
                                        DrawingId.ToString & "}", "drDrawingCurves", True, False, ErrMessage)
            DrawingCurvesTab = DrawingCurvesTable.DataTable
            DrawingCirclesTable = New dbTable(ConnectDrawing, "SELECT drDrawingCircles.* FROM drDrawingCircles WHERE DrawingId = {" &
                                        DrawingId.ToString & "}", "drDrawingCircles", True, False, ErrMessage)
            DrawingCirclesTab = DrawingCirclesTable.DataTable
            DrawingGLogsTable = New dbTable(ConnectDrawing, "SELECT drDrawingGLogs.* FROM drDrawingGLogs WHERE DrawingId = {" &
                                        DrawingId.ToString & "}", "drDrawingGLogs", True, False, ErrMessage)
            DrawingGLogsTab = DrawingGLogsTable.DataTable
            DrawingSymbolsTable = New dbTable(ConnectDrawing, "SELECT drDrawingSymbols.* FROM drDrawingSymbols WHERE DrawingId = {" &
                                        DrawingId.ToString & "}", "drDrawingSymbols", True, False, ErrMessage)
            DrawingSymbolsTab = DrawingSymbolsTable.DataTable
            DrawingTextsTable = New dbTable(ConnectDrawing, "SELECT drDrawingTexts.* FROM drDrawingTexts WHERE DrawingId = {" &
                                        DrawingId.ToString & "}", "drDrawingTexts", True, False, ErrMessage)
            DrawingTextsTab = DrawingTextsTable.DataTable
            DrawingSectionsTable = New dbTable(ConnectDrawing, "SELECT drDrawingSections.* FROM drDrawingSections WHERE DrawingId = {" &
                                        DrawingId.ToString & "}", "drDrawingSections", True, False, ErrMessage)
            DrawingSectionsTab = DrawingSectionsTable.DataTable
            DrawingMapsTable = New dbTable(ConnectDrawing, "SELECT drDrawingMaps.* FROM drDrawingMaps WHERE DrawingId = {" &
                                        DrawingId.ToString & "}", "drDrawingMaps", True, False, ErrMessage)
            DrawingMapsTab = DrawingMapsTable.DataTable
            DrawingShapesTable = New dbTable(ConnectDrawing, "SELECT drDrawingShapes.* FROM drDrawingShapes WHERE DrawingId = {" &
                                        DrawingId.ToString & "}", "drDrawingShapes", True, False, ErrMessage)
            DrawingShapesTab = DrawingShapesTable.DataTable
            ' Runs only after all fifteen tables are assigned, since it adds each DataTable to the
            ' new DataSet.
            BuildDataSet()
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Every table is added before any relation, because each relation finds its tables by name in
    ''' PSet.Tables. If a name is missing, that lookup returns Nothing and the Columns access
    ''' throws.
    ''' </summary>
    Private Sub BuildDataSet()
        Try
            PSet = New DataSet
            PSet.Tables.Add(DrawingTab)
            PSet.Tables.Add(DrawingDescriptionsTab)
            PSet.Tables.Add(DrawingBlocksTab)
            PSet.Tables.Add(FrameTab)
            PSet.Tables.Add(FooterTab)
            PSet.Tables.Add(HeaderTab)
            PSet.Tables.Add(DrawingAreasTab)
            PSet.Tables.Add(DrawingCurvesTab)
            PSet.Tables.Add(DrawingCirclesTab)
            PSet.Tables.Add(DrawingGLogsTab)
            PSet.Tables.Add(DrawingSymbolsTab)
            PSet.Tables.Add(DrawingTextsTab)
            PSet.Tables.Add(DrawingSectionsTab)
            PSet.Tables.Add(DrawingMapsTab)
            PSet.Tables.Add(DrawingShapesTab)
            ' The last argument False creates no unique or foreign-key constraints, so the
            ' relations only serve navigation. Child rows whose DrawingId has no parent row, such
            ' as rows added by Copy, are allowed. Deleting the parent row does not cascade to
            ' them.
            PSet.Relations.Add("DrawingDescriptions", PSet.Tables("drDrawing").Columns("DrawingId"),
            PSet.Tables("drDrawingDescriptions").Columns("DrawingId"), False)
            PSet.Relations.Add("DrawingBlocks", PSet.Tables("drDrawing").Columns("DrawingId"),
            PSet.Tables("drDrawingBlocks").Columns("DrawingId"), False)
            PSet.Relations.Add("DrawingFrame", PSet.Tables("drDrawing").Columns("DrawingId"),
            PSet.Tables("drFrame").Columns("DrawingId"), False)
            PSet.Relations.Add("DrawingFooter", PSet.Tables("drDrawing").Columns("DrawingId"),
            PSet.Tables("drFooter").Columns("DrawingId"), False)
            PSet.Relations.Add("DrawingHeader", PSet.Tables("drDrawing").Columns("DrawingId"),
            PSet.Tables("drHeader").Columns("DrawingId"), False)
            PSet.Relations.Add("DrawingAreas", PSet.Tables("drDrawing").Columns("DrawingId"),
            PSet.Tables("drDrawingAreas").Columns("DrawingId"), False)
            PSet.Relations.Add("DrawingCurves", PSet.Tables("drDrawing").Columns("DrawingId"),
            PSet.Tables("drDrawingCurves").Columns("DrawingId"), False)
            PSet.Relations.Add("DrawingCircles", PSet.Tables("drDrawing").Columns("DrawingId"),
            PSet.Tables("drDrawingCircles").Columns("DrawingId"), False)
            PSet.Relations.Add("DrawingGLogs", PSet.Tables("drDrawing").Columns("DrawingId"),
            PSet.Tables("drDrawingGLogs").Columns("DrawingId"), False)
            PSet.Relations.Add("DrawingSymbols", PSet.Tables("drDrawing").Columns("DrawingId"),
            PSet.Tables("drDrawingSymbols").Columns("DrawingId"), False)
            PSet.Relations.Add("DrawingTexts", PSet.Tables("drDrawing").Columns("DrawingId"),
            PSet.Tables("drDrawingTexts").Columns("DrawingId"), False)
            PSet.Relations.Add("DrawingSections", PSet.Tables("drDrawing").Columns("DrawingId"),
            PSet.Tables("drDrawingSections").Columns("DrawingId"), False)
            PSet.Relations.Add("DrawingMaps", PSet.Tables("drDrawing").Columns("DrawingId"),
            PSet.Tables("drDrawingMaps").Columns("DrawingId"), False)
            PSet.Relations.Add("DrawingShapes", PSet.Tables("drDrawing").Columns("DrawingId"),
            PSet.Tables("drDrawingShapes").Columns("DrawingId"), False)

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Duplicates the loaded drawing and all its child rows under a new DrawingId, saves
    ''' everything, and returns the new id. It returns Guid.Empty when no drawing row is loaded or
    ''' when any step throws.
    ''' </summary>
    Public Function Copy() As Guid
        Try
            Dim ANewId As Guid = Guid.NewGuid
            ' An empty DrawingTab means the load found no drawing for the id, so nothing is
            ' copied.
            If DrawingTab.Rows.Count > 0 Then
                Dim DRow As DataRow = DrawingTab.Rows(0)
                Dim NRow As DataRow = DrawingTab.NewRow
                ' ItemArray copies every column, including the old key, so the key columns are
                ' overwritten before the row is added. Example: a drawing named Plan with FileMask
                ' P1 becomes Plan Copy with FileMask P1 Copy and id ANewId.
                NRow.ItemArray = DRow.ItemArray
                NRow("DrawingId") = ANewId
                NRow("Drawing") = DRow("Drawing") + " Copy"
                NRow("FileMask") = DRow("FileMask") + " Copy"
                ' Rows(0) still points to the original, because the new row is appended after it.
                DrawingTab.Rows.Add(NRow)
                ' GetChildRows returns an array taken before the loop. The new rows carry ANewId
                ' rather than the original id, so they never join the set being iterated.
                ' Description, frame, footer and header copies change only DrawingId and keep
                ' every other column, their own ids included.
                For Each Row As DataRow In DRow.GetChildRows("DrawingDescriptions")
                    Dim NewRow As DataRow = DrawingDescriptionsTab.NewRow
                    NewRow.ItemArray = Row.ItemArray
                    NewRow("DrawingId") = ANewId
                    DrawingDescriptionsTab.Rows.Add(NewRow)
                Next
                ' Blocks and every table after them also get a fresh Guid in their own id column.
                ' Example: three block rows give three new rows, each with a different
                ' DrawingBlockId and all with DrawingId ANewId.
                For Each Row As DataRow In DRow.GetChildRows("DrawingBlocks")
                    Dim NewId As Guid = Guid.NewGuid
                    Dim NewRow As DataRow = DrawingBlocksTab.NewRow
                    NewRow.ItemArray = Row.ItemArray
                    NewRow("DrawingId") = ANewId
                    NewRow("DrawingBlockId") = NewId
                    DrawingBlocksTab.Rows.Add(NewRow)
                Next
                For Each Row As DataRow In DRow.GetChildRows("DrawingFrame")
                    Dim NewRow As DataRow = FrameTab.NewRow
                    NewRow.ItemArray = Row.ItemArray
                    NewRow("DrawingId") = ANewId
                    FrameTab.Rows.Add(NewRow)
                Next
                For Each Row As DataRow In DRow.GetChildRows("DrawingFooter")
                    Dim NewRow As DataRow = FooterTab.NewRow
                    NewRow.ItemArray = Row.ItemArray
                    NewRow("DrawingId") = ANewId
                    FooterTab.Rows.Add(NewRow)
                Next
                For Each Row As DataRow In DRow.GetChildRows("DrawingHeader")
                    Dim NewRow As DataRow = HeaderTab.NewRow
                    NewRow.ItemArray = Row.ItemArray
                    NewRow("DrawingId") = ANewId
                    HeaderTab.Rows.Add(NewRow)
                Next
                For Each Row As DataRow In DRow.GetChildRows("DrawingAreas")
                    Dim NewRow As DataRow = DrawingAreasTab.NewRow
                    NewRow.ItemArray = Row.ItemArray
                    NewRow("DrawingId") = ANewId
                    NewRow("DrawingAreaId") = Guid.NewGuid
                    DrawingAreasTab.Rows.Add(NewRow)
                Next
                For Each Row As DataRow In DRow.GetChildRows("DrawingCurves")
                    Dim NewRow As DataRow = DrawingCurvesTab.NewRow
                    NewRow.ItemArray = Row.ItemArray
                    NewRow("DrawingId") = ANewId
                    NewRow("DrawingCurveId") = Guid.NewGuid
                    DrawingCurvesTab.Rows.Add(NewRow)
                Next
                For Each Row As DataRow In DRow.GetChildRows("DrawingCircles")
                    Dim NewRow As DataRow = DrawingCirclesTab.NewRow
                    NewRow.ItemArray = Row.ItemArray
                    NewRow("DrawingId") = ANewId
                    NewRow("DrawingCircleId") = Guid.NewGuid
                    DrawingCirclesTab.Rows.Add(NewRow)
                Next
                For Each Row As DataRow In DRow.GetChildRows("DrawingGLogs")
                    Dim NewRow As DataRow = DrawingGLogsTab.NewRow
                    NewRow.ItemArray = Row.ItemArray
                    NewRow("DrawingId") = ANewId
                    NewRow("DrawingGLogId") = Guid.NewGuid
                    DrawingGLogsTab.Rows.Add(NewRow)
                Next
                For Each Row As DataRow In DRow.GetChildRows("DrawingSymbols")
                    Dim NewRow As DataRow = DrawingSymbolsTab.NewRow
                    NewRow.ItemArray = Row.ItemArray
                    NewRow("DrawingId") = ANewId
                    NewRow("DrawingSymbolId") = Guid.NewGuid
                    DrawingSymbolsTab.Rows.Add(NewRow)
                Next
                For Each Row As DataRow In DRow.GetChildRows("DrawingTexts")
                    Dim NewRow As DataRow = DrawingTextsTab.NewRow
                    NewRow.ItemArray = Row.ItemArray
                    NewRow("DrawingId") = ANewId
                    NewRow("DrawingTextId") = Guid.NewGuid
                    DrawingTextsTab.Rows.Add(NewRow)
                Next
                For Each Row As DataRow In DRow.GetChildRows("DrawingSections")
                    Dim NewRow As DataRow = DrawingSectionsTab.NewRow
                    NewRow.ItemArray = Row.ItemArray
                    NewRow("DrawingId") = ANewId
                    NewRow("DrawingSectionId") = Guid.NewGuid
                    DrawingSectionsTab.Rows.Add(NewRow)
                Next
                For Each Row As DataRow In DRow.GetChildRows("DrawingMaps")
                    Dim NewRow As DataRow = DrawingMapsTab.NewRow
                    NewRow.ItemArray = Row.ItemArray
                    NewRow("DrawingId") = ANewId
                    NewRow("DrawingMapId") = Guid.NewGuid
                    DrawingMapsTab.Rows.Add(NewRow)
                Next
                For Each Row As DataRow In DRow.GetChildRows("DrawingShapes")
                    Dim NewRow As DataRow = DrawingShapesTab.NewRow
                    NewRow.ItemArray = Row.ItemArray
                    NewRow("DrawingId") = ANewId
                    NewRow("DrawingShapeId") = Guid.NewGuid
                    DrawingShapesTab.Rows.Add(NewRow)
                Next
                ' The new rows exist only in memory until this call writes every table back.
                ' ANewId is returned even if Save ends in its own Catch.
                Save()
                Return ANewId
            Else
                Return Guid.Empty
            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
            Return Guid.Empty
        End Try
    End Function

    ''' <summary>
    ''' Marks only the drawing row as deleted; this method does not touch any child table's rows.
    ''' Save then writes all tables, and nothing happens when no drawing is loaded.
    ''' </summary>
    Public Sub Delete()
        Try
            If DrawingTab.Rows.Count > 0 Then
                Dim Row As DataRow = DrawingTab.Rows(0)
                ' With the row still in the table, Delete sets its state to Deleted rather than
                ' dropping it. Save then writes that state back through DrawingTable.
                Row.Delete()
                Save()
            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Writes the tables back in a fixed order: the drawing first, then its descriptions, blocks,
    ''' frame, footer, header and the other part tables. An exception stops the sequence, so the
    ''' tables after the failing one are not saved.
    ''' </summary>
    Public Sub Save()
        Try
            If Not IsNothing(ParentForm) Then ParentForm.Message("Saving Drawing ...")
            ' A table that was never loaded is Nothing and is skipped, which lets Save run on an
            ' object made with the parameterless constructor.
            If Not IsNothing(DrawingTable) Then
                DrawingTable.Save(ErrMessage)
            End If
            If Not IsNothing(ParentForm) Then ParentForm.Message("Saving Descriptions ...")
            If Not IsNothing(DrawingDescriptionsTable) Then
                DrawingDescriptionsTable.Save(ErrMessage)
            End If
            If Not IsNothing(ParentForm) Then ParentForm.Message("Saving DrawingBlocks ...")
            If Not IsNothing(DrawingBlocksTable) Then
                DrawingBlocksTable.Save(ErrMessage)
            End If
            If Not IsNothing(ParentForm) Then ParentForm.Message("Saving Frame ...")
            If Not IsNothing(FrameTable) Then
                FrameTable.Save(ErrMessage)
            End If
            If Not IsNothing(ParentForm) Then ParentForm.Message("Saving Footer ...")
            If Not IsNothing(FooterTable) Then
                FooterTable.Save(ErrMessage)
            End If
            If Not IsNothing(ParentForm) Then ParentForm.Message("Saving Header ...")
            If Not IsNothing(HeaderTable) Then
                HeaderTable.Save(ErrMessage)
            End If
            If Not IsNothing(ParentForm) Then ParentForm.Message("Saving DrawingAreas ...")
            If Not IsNothing(DrawingAreasTable) Then
                DrawingAreasTable.Save(ErrMessage)
            End If

            If Not IsNothing(ParentForm) Then ParentForm.Message("Saving DrawingCurves ...")
            If Not IsNothing(DrawingCurvesTable) Then
                DrawingCurvesTable.Save(ErrMessage)
            End If

            If Not IsNothing(ParentForm) Then ParentForm.Message("Saving DrawingCircles ...")
            If Not IsNothing(DrawingCirclesTable) Then
                DrawingCirclesTable.Save(ErrMessage)
            End If

            If Not IsNothing(ParentForm) Then ParentForm.Message("Saving DrawingGLogs ...")
            If Not IsNothing(DrawingGLogsTable) Then
                DrawingGLogsTable.Save(ErrMessage)
            End If

            If Not IsNothing(ParentForm) Then ParentForm.Message("Saving DrawingSymbols ...")
            If Not IsNothing(DrawingSymbolsTable) Then
                DrawingSymbolsTable.Save(ErrMessage)
            End If

            If Not IsNothing(ParentForm) Then ParentForm.Message("Saving DrawingTexts ...")
            If Not IsNothing(DrawingTextsTable) Then
                DrawingTextsTable.Save(ErrMessage)
            End If

            If Not IsNothing(ParentForm) Then ParentForm.Message("Saving DrawingSections ...")
            If Not IsNothing(DrawingSectionsTable) Then
                DrawingSectionsTable.Save(ErrMessage)
            End If

            If Not IsNothing(ParentForm) Then ParentForm.Message("Saving DrawingMaps ...")
            If Not IsNothing(DrawingMapsTable) Then
                DrawingMapsTable.Save(ErrMessage)
            End If

            If Not IsNothing(ParentForm) Then ParentForm.Message("Saving DrawingShapes ...")
            If Not IsNothing(DrawingShapesTable) Then
                DrawingShapesTable.Save(ErrMessage)
            End If


            ' Clears the progress text once every table has been written. It is skipped if an
            ' exception jumped to the Catch.
            If Not IsNothing(ParentForm) Then ParentForm.Message("")
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
End Class
