' Collects PDF output options for a set of drawing rows held in the shared FormData, then renders
' each row through the shared FormData.DRaw object into PDF, either one file per row or one
' bundled file. The constructor sets captions and defaults, Load binds the setup and scale lists,
' and the Create click applies the chosen options, walks the rows and saves the output.
' FormData.DRaw is reused across forms and rebuilt only when it is missing or belongs to another
' DrawingId. Option Compare Text makes string comparisons here, such as Sys.Setup = "DK",
' case-insensitive.
Option Compare Text

Imports System.Data.Common
Imports DBUtilities
Imports DrawUtilities2
Imports Telerik.WinControls.UI

Public Class FormPDFCreate
  Dim Sys As SystemUtilities2.sysDefinition
  Dim FormData As FormData
  ''' <summary>
  ''' Captured at construction and compared with FormData.DRaw.DrawingId to decide whether the
  ''' shared Draw object can be reused.
  ''' </summary>
  Dim DrawingId As Guid

  Public Sub New(ByRef FormData As FormData)
    Try
      ' This call is required by the designer.
      InitializeComponent()

      ' Add any initialization after the InitializeComponent() call.
      Me.FormData = FormData
      Sys = FormData.Sys
      DrawingId = Me.FormData.DrawingId
      ' Language and FormInit write to designer controls, so they must follow InitializeComponent;
      ' any error is only shown, leaving the form partly set up.
      Language()
      FormInit()

    Catch ex As Exception
      MsgBox(ex.ToString)
    End Try
  End Sub

  ''' <summary>
  ''' A setup of "DK" (in any letter case) gives Danish captions; every other setup value gives
  ''' English.
  ''' </summary>
  Private Sub Language()
    If Sys.Setup = "DK" Then
      Text = "Udskriv til PDF"
      lblFilename.Text = "PDF Filnavn:"
      lblHorzScaleList.Text = "Horisontal skala:"
      lblHorzMajorGridIntervalList.Text = "Horisontal hoved grid interval:"
      lblHorzMinorGridIntervalList.Text = "Horisontal under grid interval:"
      lblVertScaleList.Text = "Lodret skala:"
      lblVertMajorGridIntervalList.Text = "Lodret hoved grid interval:"
      lblVertMinorGridIntervalList.Text = "Lodret under grid interval:"
      lblSetup.Text = "Setup:"
      lblMultiPageView.Text = "Flerside visning?"
      lblOverwrite.Text = "Overskriv eksisterende fil?"
      lblMultibleFiles.Text = "Opret fil for hver tegning?"
      lblAppend.Text = "Tilføj tegning til eksisterende fil?"
      lblDisplay.Text = "Vis PDF i viewer?"
      bCreate.Text = "Udskriv"
      bCancel.Text = "Fortryd"
    Else
      Text = "Create PDF"
      lblFilename.Text = "PDF Filename:"
      lblHorzScaleList.Text = "Horizontal scale:"
      lblHorzMajorGridIntervalList.Text = "Horizontal major grid interval:"
      lblHorzMinorGridIntervalList.Text = "Horizontal minor grid interval:"
      lblVertScaleList.Text = "Vertical scale:"
      lblVertMajorGridIntervalList.Text = "Vertical major grid interval:"
      lblVertMinorGridIntervalList.Text = "Vertical minor interval:"
      lblSetup.Text = "Setup:"
      lblMultiPageView.Text = "Multi page view?"
      lblOverwrite.Text = "Overwrite existing file?"
      lblMultibleFiles.Text = "Create file for each drawing?"
      lblAppend.Text = "Append drawing to existing file?"
      lblDisplay.Text = "Display PDF in viewer?"
      bCreate.Text = "Create"
      bCancel.Text = "Cancel"
    End If
  End Sub

  ''' <summary>
  ''' The filename comes from the first row with a non-null ProjectNo, e.g. WrkPath "C:\Work" and
  ''' ProjectNo "P12" give "C:\Work\P12.pdf"; with no such row the box keeps its designer text.
  ''' </summary>
  Public Sub FormInit()
    Dim Message As String = ""

    Try
      For Each DataRow As DataRow In FormData.DataRows
        If DataRow.Table.Columns.Contains("ProjectNo") AndAlso Not IsDBNull(DataRow("ProjectNo")) Then
          Filename.Text = Sys.WrkPath + "\" + DataRow("ProjectNo") + ".pdf"
          Exit For
        End If
      Next
      ' Defaults are multi-page view, overwrite, one bundled file, no append and display
      ' afterwards; errors in this method are silently ignored.
      MultiPageView.Checked = True
      Overwrite.Checked = True
      MultibleFiles.Checked = False
      Append.Checked = False
      Display.Checked = True

    Catch ex As Exception
    End Try
  End Sub

  Private Sub bFindFile_Click(sender As Object, e As EventArgs) Handles bFindFile.Click
    Try
      Dim FileDialog As OpenFileDialog = New OpenFileDialog
      FileDialog.DefaultExt = "pdf"
      FileDialog.Filter = "*.pdf|*.pdf|All files (*.*)|*.*"
      FileDialog.FilterIndex = 1
      FileDialog.Multiselect = False
      FileDialog.RestoreDirectory = True
      ' CheckFileExists is off so the user can type a name for a new PDF; only the path is taken,
      ' nothing is opened.
      FileDialog.CheckFileExists = False

      If FileDialog.ShowDialog() = Windows.Forms.DialogResult.OK Then
        Filename.Text = FileDialog.FileName
      End If

    Catch ex As Exception
      MsgBox(ex.ToString)
    End Try
  End Sub

  Private Sub bCreate_Click(sender As Object, e As EventArgs) Handles bCreate.Click
    Dim Watch As Stopwatch = Stopwatch.StartNew()

    Dim id As Object
    Dim DrawPDFBundle As DrawUtilities2.DrawPDFBundle = Nothing
    Dim DrawFile As DrawUtilities2.DrawPDF
    Dim Message As String = ""
    Dim PDFFolder As String
    Dim DataTable As DataTable
    Dim DataRow As DataRow
    Dim SortedRows As List(Of DataRow)

    Try
      ' Same reuse rule as in Load, since the shared Draw may have been replaced or never built.
      If IsNothing(FormData.DRaw) OrElse FormData.DRaw.DrawingId <> DrawingId Then FormData.DRaw = New DrawUtilities2.Draw(Sys, cFormMain, FormData.ConnectData, DBSettings.DBList, DrawingId, "", "", "", "", "", "", "", "", "", "", "", "", "", "", "")
      ' The bundle exists only in single-file mode; in multi-file mode it stays Nothing and is
      ' only used in the single-file branches.
      If Not MultibleFiles.Checked Then DrawPDFBundle = New DrawUtilities2.DrawPDFBundle(Filename.Text)

      cFormMain.ProgressBegin("Processing Drawings", 0, FormData.DataRows.Count)

      ' A list value of 0 or less keeps the Draw's current scale or interval; only positive
      ' selections override it.
      FormData.DRaw.Setup = SetupList.SelectedValue
      If HorzScaleList.SelectedValue > 0 Then FormData.DRaw.HorzScale = CDbl(HorzScaleList.SelectedValue)
      If HorzMajorGridIntervalList.SelectedValue > 0 Then FormData.DRaw.HorzMajorGridInterval = CSng(HorzMajorGridIntervalList.SelectedValue)
      If HorzMinorGridIntervalList.SelectedValue > 0 Then FormData.DRaw.HorzMinorGridInterval = CSng(HorzMinorGridIntervalList.SelectedValue)
      If VertScaleList.SelectedValue > 0 Then FormData.DRaw.VertScale = CDbl(VertScaleList.SelectedValue)
      If VertMajorGridIntervalList.SelectedValue > 0 Then FormData.DRaw.VertMajorGridInterval = CSng(VertMajorGridIntervalList.SelectedValue)
      If VertMinorGridIntervalList.SelectedValue > 0 Then FormData.DRaw.VertMinorGridInterval = CSng(VertMinorGridIntervalList.SelectedValue)
      ' HScale and VScale are copied after the overrides so they match the final scales.
      FormData.DRaw.HScale = FormData.DRaw.HorzScale
      FormData.DRaw.VScale = FormData.DRaw.VertScale
      ' Multi-page view off means the frame is fitted to the page height.
      FormData.DRaw.DRawFrame.FitHeight = Not MultiPageView.Checked

      PDFFolder = ""

      SortedRows = New List(Of DataRow)
      ' Rows are ordered by Sequence then PointNo only when both columns exist; otherwise they
      ' keep their original order.
      If FormData.DTab.Columns.Contains("Sequence") AndAlso FormData.DTab.Columns.Contains("PointNo") Then
        SortedRows = FormData.DataRows.OrderBy(Function(r) r("Sequence")).ThenBy(Function(r) r("PointNo")).ToList
      Else
        SortedRows = FormData.DataRows
      End If

      For Each DataRow In SortedRows
        ' Builds the progress label, e.g. PointNo 12 and SampleNo 3 give "12 - 3".
        id = ""
        If FormData.DTab.Columns.Contains("PointNo") Then id = DataRow("PointNo")
        If FormData.DTab.Columns.Contains("SampleNo") Then id = id + " - " + DataRow("SampleNo")
        cFormMain.ProgressIncrement(id, 1)

        ' PDF Bath wrking folder...
        If FormData.DTab.Columns.Contains("ProjectId") AndAlso Not IsDBNull(DataRow("ProjectId")) Then
          DataTable = New dbTable(FormData.ConnectData, "SELECT * FROM Projects WHERE ProjectId = '{" & DataRow("ProjectId").ToString.Replace("'", "''") & "}'", "Projects", True, False, Message, Nothing).DataTable
          PDFFolder = Sys.WrkPath
          For Each drw As DataRow In DataTable.Rows
            If DataTable.Columns.Contains("ProjectFolder") Then PDFFolder = Utilities.Strings.nz(drw("ProjectFolder"), Sys.WrkPath)
            CheckDir(PDFFolder)
          Next
        End If

        ' Connection, parameters and data are reloaded for every row so each drawing is built from
        ' its own row.
        FormData.DRaw.ConnectData = FormData.DB.Connect
        FormData.DRaw.LoadParameters(DataRow)
        FormData.DRaw.LoadData(Nothing, Nothing)

        ' Setup for long sections
        If FormData.DRaw.DrawingTypeId = 50 AndAlso DataRow.Table.Columns.Contains("HorzScale") AndAlso Not IsDBNull(DataRow("HorzScale")) Then
          FormData.DRaw.LoadScales(DataRow("HorzScale"), DataRow("HorzMajorGridInterval"), DataRow("HorzMinorGridInterval"), DataRow("VertScale"), DataRow("VertMajorGridInterval"), DataRow("VertMinorGridInterval"))
          If DataRow.Table.Columns.Contains("AutoArrange") AndAlso DataRow.Table.Columns.Contains("AutoArrangeDistance") Then
            For Each DrawArea As DrawArea In FormData.DRaw.DRawAreas
              For Each DrawSecxtion As DrawSection In DrawArea.DrawSections
                DrawSecxtion.AutoArrangeDistance = Utilities.Strings.nz(DataRow("AutoArrangeDistance"), False)
                DrawSecxtion.AutoArrange = Utilities.Strings.nz(DataRow("AutoArrange"), False)
              Next
            Next
          End If
        End If

        ' The drawing is sized and created before its document is handed to the PDF writer.
        FormData.DRaw.Size()
        FormData.DRaw.Create()

        DrawFile = New DrawUtilities2.DrawPDF(cFormMain, FormData.DRaw.Doc)

        If MultibleFiles.Checked Then
          ' In multi-file mode each file is named from the folder and the drawing's Filename, and
          ' the textbox is overwritten so it ends up holding the last file written.
          Filename.Text = PDFFolder & "\" & FormData.DRaw.Filename & ".pdf"
          DrawFile.Save(Filename.Text)
          FormData.DRaw.SaveDocumentInfo(Filename.Text)

          If Display.Checked Then
            Dim DockWindow As Telerik.WinControls.UI.Docking.HostWindow = cFormMain.DockMain.DockControl(New FormPDF(Filename.Text), Telerik.WinControls.UI.Docking.DockPosition.Right, Telerik.WinControls.UI.Docking.DockType.Document)
            DockWindow.Margin = New System.Windows.Forms.Padding(0)
            DockWindow.DefaultFloatingSize = New System.Drawing.Size(800, 600)
          End If
        Else
          ' In single-file mode each drawing is added to the bundle document, which is written
          ' only after the loop.
          DrawFile.Save(DrawPDFBundle.PDFDocument)
        End If

        ' Abort is checked after each row, so a stopped run still saves the bundle with the rows
        ' already added.
        If cFormMain.Abort Then Exit For
      Next

      If Not MultibleFiles.Checked Then
        DrawPDFBundle.Save()
        If Display.Checked Then
          Dim DockWindow As Telerik.WinControls.UI.Docking.HostWindow = cFormMain.DockMain.DockControl(New FormPDF(DrawPDFBundle.FileName), Telerik.WinControls.UI.Docking.DockPosition.Right, Telerik.WinControls.UI.Docking.DockType.Document)
          DockWindow.Margin = New System.Windows.Forms.Padding(0)
          DockWindow.DefaultFloatingSize = New System.Drawing.Size(800, 600)
        End If
      End If

    Catch ex As Exception
      MsgBox(ex.ToString)
    Finally
      ' Always ends the progress, reports elapsed time (e.g. 2345 ms shows "2.345 seconds") and
      ' closes the form or its docking host, even after an error.
      cFormMain.ProgressEnd()
      Watch.Stop()
      cFormMain.Msg.Text = "Finished in " & Format((Watch.ElapsedMilliseconds / 1000), "0.000") & " seconds"
      If IsNothing(Parent) Then
        Close()
      Else
        CType(Parent, Telerik.WinControls.UI.Docking.HostWindow).Close()
      End If
    End Try
  End Sub

  ''' <summary>
  ''' A form without a parent is closed directly; a docked form is assumed to sit in a HostWindow,
  ''' which is closed instead.
  ''' </summary>
  Private Sub bCancel_Click(sender As Object, e As EventArgs) Handles bCancel.Click
    If IsNothing(Parent) Then
      Close()
    Else
      CType(Parent, Telerik.WinControls.UI.Docking.HostWindow).Close()
    End If
  End Sub

  Private Sub FormPDFCreate_Load(sender As Object, e As EventArgs) Handles Me.Load
    Dim Message As String = ""

    Try
      ' Builds the Draw here too, since the setup list and scale defaults are read from it before
      ' any Create.
      If IsNothing(FormData.DRaw) OrElse FormData.DRaw.DrawingId <> DrawingId Then FormData.DRaw = New DrawUtilities2.Draw(Sys, cFormMain, FormData.ConnectData, DBSettings.DBList, DrawingId, "", "", "", "", "", "", "", "", "", "", "", "", "", "", "")
      SetupList.DataSource = FormData.DRaw.DrawSetups
      SetupList.ValueMember = "Setup"
      SetupList.DisplayMember = "Description"
      ' Sys.Setup is the default; a project linked to the current row replaces it with the
      ' project's Setup, or with the Draw's setup when that query returns null.
      SetupList.SelectedValue = Sys.Setup
      If Not IsNothing(FormData.DataRow) Then
        With FormData.DataRow.Table
          If .Columns.Contains("ProjectId") AndAlso Not IsDBNull(FormData.DataRow("ProjectId")) Then
            SetupList.SelectedValue = Utilities.Strings.nz(dbExecuteScalar.ExecuteScalar(FormData.ConnectData, "SELECT Setup FROM Projects WHERE ProjectId = '{" & FormData.DataRow("ProjectId").ToString.Replace("'", "''") & "}'", Message, Nothing), FormData.DRaw.Setup)
          End If
        End With
      End If
      '    Horizontal scale list... 
      HorzScaleList.DataSource = FormMain.HScales
      HorzScaleList.ValueMember = "Scale"
      HorzScaleList.DisplayMember = "ScaleString"
      HorzMajorGridIntervalList.DataSource = FormMain.HorzMaGrid
      HorzMajorGridIntervalList.ValueMember = "Distance"
      HorzMajorGridIntervalList.DisplayMember = "DistanceString"
      ' SelectionLength 0 clears any highlighted text in the list's edit box after binding.
      HorzMajorGridIntervalList.SelectionLength = 0
      HorzMinorGridIntervalList.DataSource = FormMain.HorzMiGrid
      HorzMinorGridIntervalList.ValueMember = "Distance"
      HorzMinorGridIntervalList.DisplayMember = "DistanceString"
      HorzMinorGridIntervalList.SelectionLength = 0

      ' The scale is selected only when the Draw has one, converted with CSng before it is matched
      ' against the list values; the list is enabled only when the drawing needs that scale.
      If Not IsNothing(FormData.DRaw.HorzScale) Then HorzScaleList.SelectedValue = CSng(FormData.DRaw.HorzScale)
      HorzScaleList.Enabled = FormData.DRaw.HorzScaleRequired
      VertScaleList.DataSource = FormMain.VScales
      VertScaleList.ValueMember = "Scale"
      VertScaleList.DisplayMember = "ScaleString"
      VertMajorGridIntervalList.DataSource = FormMain.VertMaGrid
      VertMajorGridIntervalList.ValueMember = "Distance"
      VertMajorGridIntervalList.DisplayMember = "DistanceString"
      VertMajorGridIntervalList.SelectionLength = 0
      VertMinorGridIntervalList.DataSource = FormMain.VertMiGrid
      VertMinorGridIntervalList.ValueMember = "Distance"
      VertMinorGridIntervalList.DisplayMember = "DistanceString"
      VertMinorGridIntervalList.SelectionLength = 0

      ' Same rule as the horizontal scale; errors anywhere in Load are ignored, leaving the lists
      ' as far as they got.
      If Not IsNothing(FormData.DRaw.VertScale) Then VertScaleList.SelectedValue = CSng(FormData.DRaw.VertScale)
      VertScaleList.Enabled = FormData.DRaw.VertScaleRequired

    Catch ex As Exception

    End Try
  End Sub

End Class
