' ExecuteDrawing produces drawings for the form's data rows in the output mode picked in the main
' form's display list. Values 0 and 1 dock an interactive drawing window per row, 2 renders PDF
' files and opens the last one, and 3 builds one drawing and loads it into a model viewer. The
' method resolves the drawing id and saves pending changes first, then gets its Draw object from
' GetDraw, which reuses the form's current one or one cached in the main form's DrawList before
' building a new one. Option Compare Text makes string comparisons here, such as the dock window
' title match, case-insensitive.
Option Compare Text

Imports DrawUtilities2
Imports DBUtilities
Imports MetaDataUtilities2
Imports LogUtilities
Imports System.IO
Imports SystemUtilities2
Imports Telerik.WinControls.UI
Imports SQLUtilities
Imports System.Drawing.Printing
Imports Telerik.WinControls.Themes
Imports System.Data.SqlClient
Imports Telerik.WinControls.UI.Docking
Imports SharpMap.Layers

Partial Public Class FormData
    Inherits Telerik.WinControls.UI.RadForm

    'Sys
    'Draw

    'ExecuteDrawing
    Public Sub ExecuteDrawing()
        Dim DP_PDF As DrawPDFBundle = Nothing
        ' Declared outside the loop so the last row's label is still available for the extra
        ' progress step after the loop.
        Dim PointNo As String = ""
        Dim Filename As String = ""
        Dim Error_Message As String = ""
        ' Timing covers the whole run, including early exits, because it is reported in the
        ' Finally block.
        Dim Stopwatch As Stopwatch = System.Diagnostics.Stopwatch.StartNew()
        Try
            'DrawingId
            If IsNothing(GlobalSettings.cFormMain.FormsDrawingList.SelectedValue) And Not IsNothing(GlobalSettings.cFormData) Then
                Try
                    GlobalSettings.cFormMain.FormsDrawingList.SelectedValue = metaForm.DrawingId
                Catch ex As Exception

                End Try
                Me.DrawingId = metaForm.DrawingId
            Else
                Me.DrawingId = GlobalSettings.cFormMain.FormsDrawingList.SelectedValue
            End If

            ' An empty id stops here, before anything is saved or drawn, but the Finally block
            ' still runs and posts the elapsed-time message.
            If Me.DrawingId = Guid.Empty Then
                MsgBox("DrawingId Empty - Refresh System", MsgBoxStyle.Critical)
                Exit Sub
            End If

            'Save data if changed data
            SaveDrawing(Me.DrawingId)

            ' Modes 0 and 1 clear the cached Draw objects and drop this form's Draw, because each
            ' FormDraw window is given the drawing id and row instead.
            If GlobalSettings.cFormMain.FormsDrawingDisplayList.SelectedValue = 0 Or GlobalSettings.cFormMain.FormsDrawingDisplayList.SelectedValue = 1 Then
                GlobalSettings.cFormMain.DrawList.Clear()
                Me.DRaw = Nothing
            ElseIf GlobalSettings.cFormMain.FormsDrawingDisplayList.SelectedValue = 2 Then
                ' For PDF output of several rows, the work is handed to a floating FormPDFCreate
                ' window and the method returns, so the loop below only runs in this mode for zero
                ' or one row.
                If Me.DataRows.Count > 1 Then
                    Dim Active As DockWindow = GlobalSettings.cFormMain.DockMain.ActiveWindow
                    Dim cFormPDFCreate As New FormPDFCreate(Me)
                    Dim DWS As DockWindow = GlobalSettings.cFormMain.DockMain.DockControl(cFormPDFCreate, DockPosition.Fill, DockType.Document)
                    Dim Rec As System.Drawing.Rectangle
                    Rec = New System.Drawing.Rectangle(Me.Left + Me.ToolTabStrip3.Width + 65, Me.Top + 250, 540, 380)
                    GlobalSettings.cFormMain.DockMain.FloatWindow(DWS, Rec)
                    GlobalSettings.cFormMain.DockMain.ActiveWindow = Active
                    GlobalSettings.cFormMain.DockMain.ActiveWindow = DWS
                    Exit Sub
                Else
                    Me.DRaw = GetDraw()
                End If
            ElseIf GlobalSettings.cFormMain.FormsDrawingDisplayList.SelectedValue = 3 Then
                Me.DRaw = GetDraw()
            End If

            ' A single row gets a maximum of 2 because it is incremented once in the loop and once
            ' after it, e.g. 1 then 2, filling the bar.
            If Me.DataRows.Count = 1 Then
                GlobalSettings.cFormMain.ProgressBegin("Processing Drawings", 0, 2)
            Else
                GlobalSettings.cFormMain.ProgressBegin("Processing Drawings", 0, Me.DataRows.Count)
            End If


            GlobalSettings.cFormMain.DockMain.DocumentManager.DocumentInsertOrder = DockWindowInsertOrder.ToBack
            Dim Setup As String = ""
            Dim WrkPath As String = ""
            ' Each row's progress label is PointNo or else BoreholeNo, with SampleNo appended when
            ' present, e.g. "BH1 - 3".
            For Each DataRow As System.Data.DataRow In Me.DataRows
                PointNo = ""
                If Me.DTab.Columns.Contains("PointNo") Then
                    PointNo = DataRow("PointNo").ToString
                ElseIf Me.DTab.Columns.Contains("BoreholeNo") Then
                    PointNo = DataRow("BoreholeNo").ToString
                End If

                If Me.DTab.Columns.Contains("SampleNo") Then
                    PointNo = PointNo & " - " & DataRow("SampleNo").ToString
                End If
                GlobalSettings.cFormMain.ProgressIncrement(PointNo, 1)

                If GlobalSettings.cFormMain.FormsDrawingDisplayList.SelectedValue = 0 Or GlobalSettings.cFormMain.FormsDrawingDisplayList.SelectedValue = 1 Then
                    Dim cFormDraw As FormDraw = New FormDraw(Me.Sys, DB, Me.DrawingId, DataRow)
                    Dim DWS As HostWindow = GlobalSettings.cFormMain.DockMain.DockControl(cFormDraw, DockPosition.Fill, DockType.Document)
                    DWS.Margin = New Padding(0)
                    DWS.DefaultFloatingSize = FormUtilities.FormResize(Me, New Size(800, 600))
                ElseIf GlobalSettings.cFormMain.FormsDrawingDisplayList.SelectedValue = 2 Then
                    ' Project settings override the defaults: Setup and ProjectFolder come from
                    ' the Projects row, and null values fall back to the Draw's Setup and the
                    ' system work path. If several project rows match, the last one wins. Rows
                    ' without a ProjectId keep the Setup and WrkPath from earlier, which start
                    ' empty.
                    If Me.DTab.Columns.Contains("ProjectId") AndAlso IsDBNull(DataRow("ProjectId")) = False Then
                        ' The id is wrapped in braces and single quotes, with any quote doubled,
                        ' to form the SQL literal.
                        Dim DTab As System.Data.DataTable = New dbTable(ConnectData, "SELECT * FROM Projects WHERE ProjectId = '{" & DataRow("ProjectId").ToString.Replace("'", "''") & "}'", "Projects", True, False, Error_Message, Nothing).DataTable
                        Setup = Me.DRaw.Setup
                        WrkPath = Me.Sys.WrkPath
                        For Each DRow As System.Data.DataRow In DTab.Rows
                            Setup = Utilities.Strings.nz(DRow.Item("Setup"), Me.DRaw.Setup)
                            If DTab.Columns.Contains("ProjectFolder") Then
                                WrkPath = Utilities.Strings.nz(DRow.Item("ProjectFolder"), Me.Sys.WrkPath)
                            End If
                            GlobalSettings.CheckDir(WrkPath)
                        Next
                    End If

                    Me.DRaw.ConnectData = DB.Connect
                    Me.DRaw.LoadParameters(DataRow)
                    Me.DRaw.LoadData(Nothing, Nothing)
                    ' Scales are loaded only for drawing type 50 when HorzScale is present and
                    ' non-null. The other five grid columns are read without checks, so they must
                    ' exist whenever HorzScale does.
                    If Me.DRaw.DrawingTypeId = 50 Then
                        If Me.DTab.Columns.Contains("HorzScale") = True AndAlso IsDBNull(DataRow("HorzScale")) = False Then
                            'Grid Intervals
                            Me.DRaw.LoadScales(DataRow("HorzScale"), DataRow("HorzMajorGridInterval"), DataRow("HorzMinorGridInterval"), DataRow("VertScale"), DataRow("VertMajorGridInterval"), DataRow("VertMinorGridInterval"))
                        End If
                    End If
                    Me.DRaw.Size()
                    ' The project Setup is assigned after Size and before Create, so it is in
                    ' place when the document is built.
                    Me.DRaw.Setup = Setup
                    Me.DRaw.Create()

                    ' An open PDF window for the same file name is closed before the new file is
                    ' saved over it. DoEvents lets the close be processed before Save runs.
                    For Each DockWindow As Telerik.WinControls.UI.Docking.DockWindow In GlobalSettings.cFormMain.DockMain.DockWindows
                        If DockWindow.Text = "Pdf: " & Utilities.Strings.FindName(Me.DRaw.Filename) Then
                            Dim cFormPDF As FormPDF = CType(DockWindow.Controls(0), FormPDF)
                            cFormPDF.ClosePdf()
                            DockWindow.CloseAction = DockWindowCloseAction.Close
                            DockWindow.Close()
                            System.Windows.Forms.Application.DoEvents()
                            Exit For
                        End If
                    Next

                    ' The PDF is saved as the work path, a backslash, the Draw file name and
                    ' ".pdf", e.g. "Proj" and "BH1" give "Proj\BH1.pdf". Document info for that
                    ' path is then stored through the Draw.
                    Filename = WrkPath & "\" & Me.DRaw.Filename & ".pdf"
                    Dim DP As New DrawUtilities2.DrawPDF(GlobalSettings.cFormMain, Me.DRaw.Doc)
                    DP.Save(Filename)
                    Me.DRaw.SaveDocumentInfo(Filename)
                ElseIf GlobalSettings.cFormMain.FormsDrawingDisplayList.SelectedValue = 3 Then
                    If DTab.Columns.Contains("ProjectId") AndAlso IsDBNull(DataRow("ProjectId")) = False Then
                        ' A null Setup from the scalar query falls back to the Draw's own Setup;
                        ' without a ProjectId, Setup keeps its earlier value.
                        Setup = Utilities.Strings.nz(dbExecuteScalar.ExecuteScalar(ConnectData, "SELECT Setup FROM Projects WHERE ProjectId = '{" & DataRow("ProjectId").ToString.Replace("'", "''") & "}'", Error_Message, Nothing), Me.DRaw.Setup)
                    End If

                    Me.DRaw.ConnectData = DB.Connect
                    Me.DRaw.LoadParameters(DataRow)
                    Me.DRaw.LoadData(Nothing, Nothing)
                    If Me.DRaw.DrawingTypeId = 50 Then
                        If Me.DTab.Columns.Contains("HorzScale") = True AndAlso IsDBNull(DataRow("HorzScale")) = False Then
                            'Grid Intervals
                            Me.DRaw.LoadScales(DataRow("HorzScale"), DataRow("HorzMajorGridInterval"), DataRow("HorzMinorGridInterval"), DataRow("VertScale"), DataRow("VertMajorGridInterval"), DataRow("VertMinorGridInterval"))

                            ' The row's AutoArrange settings are copied into every section of
                            ' every area. A null distance is turned into False and converted by
                            ' CSng, giving 0, and a null AutoArrange becomes False.
                            If DataRow.Table.Columns.Contains("AutoArrange") = True AndAlso DataRow.Table.Columns.Contains("AutoArrangeDistance") Then
                                For Each Area As DrawUtilities2.DrawArea In Me.DRaw.DRawAreas
                                    For Each Section As DrawUtilities2.DrawSection In Area.DrawSections
                                        Section.AutoArrangeDistance = CSng(Utilities.Strings.nz(DataRow("AutoArrangeDistance"), False))
                                        Section.AutoArrange = CBool(Utilities.Strings.nz(DataRow("AutoArrange"), False))
                                    Next
                                Next
                            End If
                        End If
                    End If
                    ' FitHeight is set before Size so the frame is sized to fit its height.
                    Me.DRaw.DRawFrame.FitHeight = True
                    Me.DRaw.Size()
                    Me.DRaw.Setup = Setup
                    Me.DRaw.Create()

                    ' Model output uses the system work path with ".dwg", and Exit For means only
                    ' the first row is drawn in this mode.
                    Filename = Sys.WrkPath & "\" & Me.DRaw.Filename & ".dwg"
                    Exit For

                End If
            Next
            If Me.DataRows.Count = 1 Then
                GlobalSettings.cFormMain.ProgressIncrement(PointNo, 1)
            End If

            ' Modes 0 and 1 need nothing more here, since their windows were docked inside the
            ' loop.
            If GlobalSettings.cFormMain.FormsDrawingDisplayList.SelectedValue = 0 Or GlobalSettings.cFormMain.FormsDrawingDisplayList.SelectedValue = 1 Then
            ElseIf GlobalSettings.cFormMain.FormsDrawingDisplayList.SelectedValue = 2 Then
                ' Filename holds the path saved for the last processed row, so that PDF is the one
                ' opened.
                Dim cFormPDF As FormPDF = New FormPDF(Filename)
                Dim DWS As HostWindow = GlobalSettings.cFormMain.DockMain.DockControl(cFormPDF, DockPosition.Fill, DockType.Document)
                DWS.Margin = New Padding(0)
                DWS.DefaultFloatingSize = FormUtilities.FormResize(Me, New Size(800, 600))
            ElseIf GlobalSettings.cFormMain.FormsDrawingDisplayList.SelectedValue = 3 Then
                ' A new builder replaces the global one each run. The drawing is exported into its
                ' viewport, and then the bounding box is updated before the layers load and the
                ' view zooms to fit.
                GlobalSettings.cFormMBuilder = New FormMBuilder(Me.Sys)
                GlobalSettings.cFormMBuilder.Text = Me.DRaw.Filename
                GlobalSettings.cFormMBuilder.Filename = Filename
                Dim DWS As HostWindow = GlobalSettings.cFormMain.DockMain.DockControl(GlobalSettings.cFormMBuilder, DockPosition.Fill, DockType.Document)
                DWS.Margin = New Padding(0)
                DWS.DefaultFloatingSize = New Size(800, 600)
                Dim DP As New DrawUtilities2.DrawM(GlobalSettings.cFormMain, Me.DRaw.Doc)
                GlobalSettings.cFormMBuilder.ViewportLayout1.AntiAliasing = True
                GlobalSettings.cFormMBuilder.ViewportLayout1.Grid.Visible = False
                GlobalSettings.cFormMBuilder.ViewportLayout1.SetView(devDept.Eyeshot.viewType.Left)
                DP.Export(GlobalSettings.cFormMBuilder.ViewportLayout1, 1)
                GlobalSettings.cFormMBuilder.ViewportLayout1.Entities.UpdateBoundingBox()
                GlobalSettings.cFormMBuilder.LoadLayers()
                GlobalSettings.cFormMBuilder.ViewportLayout1.SetView(devDept.Eyeshot.viewType.Left)
                GlobalSettings.cFormMBuilder.ZoomFit()
            End If

        Catch ex As Exception
            ' Any failure is shown in full. The Finally block always stops the timer and ends the
            ' progress, e.g. 1234 ms is shown as "1.234" seconds.
            MsgBox(ex.ToString)
        Finally
            Stopwatch.Stop()
            GlobalSettings.cFormMain.Msg.Text = "Finished in " & Format(Stopwatch.ElapsedMilliseconds / 1000, "0.000") & " seconds"
            GlobalSettings.cFormMain.ProgressEnd()
        End Try
    End Sub
    ''' <summary>
    ''' GetDraw looks in this order: the form's own Draw if it has the same drawing id, then a
    ''' matching Draw in the main form's cache, and only then a new one. On error it returns
    ''' Nothing.
    ''' </summary>
    Private Function GetDraw() As DrawUtilities2.Draw
        Try
            If Not IsNothing(Me.DRaw) Then
                If Me.DRaw.DrawingId = Me.DrawingId Then
                    Return Me.DRaw
                End If
            End If
            For Each ListDraw As DrawUtilities2.Draw In GlobalSettings.cFormMain.DrawList
                If ListDraw.DrawingId = Me.DrawingId Then
                    Return ListDraw
                End If
            Next
            Dim NewDraw As DrawUtilities2.Draw = New DrawUtilities2.Draw(Me.Sys,
                            GlobalSettings.cFormMain,
                            Me.ConnectData,
                            GlobalSettings.DBSettings.DBList,
                            Me.DrawingId,
                            "", "", "", "", "", "", "", "", "", "", "", "", "", "", "")
            GlobalSettings.cFormMain.DrawList.Add(NewDraw)
            ' The cache holds at most 10 Draw objects; adding an 11th removes index 0, the oldest
            ' added.
            If GlobalSettings.cFormMain.DrawList.Count > 10 Then GlobalSettings.cFormMain.DrawList.RemoveAt(0) 'Keep Last 10
            Return NewDraw
        Catch ex As Exception
            MsgBox(ex.ToString)
            Return Nothing
        End Try
    End Function
End Class
