' Drives one clipping plane on the parent FormMBuilder's viewport, placed either by offset, tilt
' and rotation from the model centre (X-, Y- or Z-axis methods) or at a station along a chosen
' alignment. For the alignment method, picking a database loads its projects, picking a project
' loads its alignments, and picking an alignment sets the distance slider's range. The Loading
' flag stops these lists from firing each other while they are rebound. The shared fields P, N and
' Plane hold the current plane. Every slider, text box and toggle handler ends in DoClip, which
' computes the plane and pushes it to ClippingPlane2.
Option Compare Text
Imports devDept.Eyeshot
Imports devDept.Geometry
Imports devDept.Graphics
Imports MetaDataUtilities2
Imports PointUtilities
Imports Telerik.WinControls
Imports Telerik.WinControls.UI
Imports Telerik.WinControls.UI.Data
Public Class FormMBuilderClip
    Private DB As DB
    Private ConnectData As String
    Private Loading As Boolean
	Private Project As Project
	Private Alignment As Alignment
	Private PointDataSet As PointDataSet
    Public FormMBuilder As FormMBuilder
    Public MBuilder As MBuilderUtilities.mBuilder
    Private CategoryTypeTab As New DataTable
	
    Public Sub New(FormMBuilder As FormMBuilder)
        Try

            ' This call is required by the designer.
            InitializeComponent()
            ' Loading stays True while the lists are bound, so setting DataSource or SelectedValue
            ' does not start the database → project → alignment cascade early. The cascade is run
            ' once, by hand, after Loading is cleared.
            Loading = True
            Language()
            ' Add any initialization after the InitializeComponent() call.
            Me.FormMBuilder = FormMBuilder
            MBuilder = FormMBuilder.MBuilder
            Dim SelectedFormat As DBFormat = GlobalSettings.DBFormats.Find(Function(DBFormat As DBFormat) DBFormat.DBFormat = "CalraVan")
            ' Without a CalraVan format the rest of the setup is skipped, leaving the lists
            ' unbound.
            If IsNothing(SelectedFormat) Then Exit Sub
            ' Only active databases of the CalraVan format are offered, sorted by short name, and
            ' the form's current database is preselected.
            DBList.DataSource = SelectedFormat.DBList.Where(Function(DB As DB) DB.DBActive = True).OrderBy(Function(DB As DB) DB.DBShort)
            DBList.ValueMember = "DBShort"
            DBList.DisplayMember = "DBShort"
            DB = FormMBuilder.DB
            DBList.SelectedValue = DB.DBShort
            Loading = False
			DBList_SelectedValueChanged(Nothing, Nothing)
            Distance.Text = 0
            Tilt.Text = 0
            Rotation.Text = 0
            ' The checkbox mirrors whether the viewport already has an active clip, so reopening
            ' the form keeps the existing state.
            bEnableCrossSection.Checked = FormMBuilder.ViewportLayout1.ClippingPlane2.Active
            DoClip()
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
	Private Sub DBList_SelectedValueChanged(sender As Object, e As EventArgs) Handles DBList.SelectedValueChanged
		Dim EM As String = "", DataTable As DataTable, i As Object
		Try
			' Loading is raised while the project list is rebound, then cleared just before the
			' project handler is called directly. The rebinding itself therefore cannot trigger a
			' second load.
			If Loading Then Exit Sub
			Loading = True
			DB = DBList.SelectedItem.DataBoundItem
			ConnectData = DB.Connect
			Dim dbTable As New DBUtilities.dbTable(ConnectData, "SELECT ProjectId, ProjectNo, Title FROM Projects ORDER BY ProjectNo", "Projects", True, False, EM, Nothing)
			DataTable = dbTable.DataTable
			DataTable.Columns.Add("Display")
			For Each i In DataTable.Rows
				' Builds a "ProjectNo - Title" label for each row, with null parts turned into
				' empty text. For example, No 12 and a null title give "12 - ".
				i("Display") = Utilities.Strings.nz(i("ProjectNo"), "") + " - " + CStr(Utilities.Strings.nz(i("Title"), ""))
			Next
			ProjectList.DataSource = DataTable
			ProjectList.ValueMember = "ProjectId"
			ProjectList.DisplayMember = "Display"
            ' Preselects the project that FormMBuilder is showing, if it exists in this database.
            ProjectList.SelectedValue = FormMBuilder.ProjectId
			Loading = False
            ProjectList_SelectedValueChanged(sender, e)
		Catch ex As Exception
		End Try
	End Sub
	Private Sub ProjectList_SelectedValueChanged(sender As Object, e As EventArgs) Handles ProjectList.SelectedValueChanged
		Dim EM As String = ""
		Try
			If Loading Then Exit Sub
			Loading = True
			If IsNothing(ProjectList.SelectedValue) Then Exit Sub
			' Clearing Project makes the following block run on every project change, so the point
			' data is always reloaded for the selected project.
			Project = Nothing
			If IsNothing(Project) Then
				' Metadata is loaded once per database format and cached on the format object.
				' Later projects and databases of the same format reuse it. DoEvents lets the
				' status text and cursor repaint before the blocking load.
				If IsNothing(DB.DBFormat.MetaDB) Then
					GlobalSettings.cFormMain.Msg.Text = "Loading metadata ..."
					Me.Cursor = Cursors.AppStarting
					Application.DoEvents()
					DB.DBFormat.MetaDB = New MetaDataUtilities2.metaDB(GlobalSettings.sys.ConnectSystem, DB.DBFormat.DBFormat) 'Load Metadata
					GlobalSettings.cFormMain.Msg.Text = ""
					Me.Cursor = Cursors.Default
				End If
				PointDataSet = New PointDataSet
				PointDataSet.ConnectData = ConnectData
				PointDataSet.MetaDB = DB.DBFormat.MetaDB
				PointDataSet.LoadDataByProjectId2(ProjectList.SelectedValue, False)
				' The point data is loaded by a single project id, and the first project in the
				' resulting list is used.
				Project = New PointUtilities.ProjectList(PointDataSet).Projects(0)
			End If
			AlignmentList.Text = ""
			AlignmentList.DataSource = Project.Alignments.OrderBy(Function(Alignment As Alignment) Alignment.Alignment)
			AlignmentList.ValueMember = "AlignmentId"
			AlignmentList.DisplayMember = "Alignment"
			Loading = False
			' Re-runs the alignment handler so the distance slider matches the first alignment of
			' the new project.
			AlignmentList_SelectedIndexChanged(sender, e)
		Catch ex As Exception
		End Try
	End Sub
	
	Private Sub AlignmentList_SelectedIndexChanged(sender As Object, e As PositionChangedEventArgs) Handles AlignmentList.SelectedIndexChanged
		Try
			If Not Loading Then
				Alignment = AlignmentList.SelectedItem.DataBoundItem
				' Slider settings follow the alignment only in method 4 (Alignment). The tick
				' spacing is chosen from the alignment length; for example, 3000 m falls under ">
				' 2000" and gives ticks every 500 m.
				If ClipMethodList.SelectedValue = 4 Then
					If Alignment.Length() > 20000 Then
						DistanceSlider.LargeTickFrequency = 5000
					Else If Alignment.Length() > 10000 Then
						DistanceSlider.LargeTickFrequency = 2500
					Else If Alignment.Length() > 4000 Then
						DistanceSlider.LargeTickFrequency = 1000
					Else If Alignment.Length() > 2000 Then
						DistanceSlider.LargeTickFrequency = 500
					Else If Alignment.Length() > 1000 Then
						DistanceSlider.LargeTickFrequency = 250
					Else If Alignment.Length() > 400 Then
						DistanceSlider.LargeTickFrequency = 100
					Else If Alignment.Length() > 200 Then
						DistanceSlider.LargeTickFrequency = 50
					Else If Alignment.Length() > 100 Then
						DistanceSlider.LargeTickFrequency = 25
					Else
						DistanceSlider.LargeTickFrequency = 10
					End If
					
					' The slider covers the alignment's station range, rounded to whole metres,
					' and starts at the first station.
					DistanceSlider.Minimum = System.Math.Round(Alignment.Station1, 0)
					DistanceSlider.Maximum = System.Math.Round(Alignment.Station2, 0)
					DistanceSlider.Value = Alignment.Station1
				End If
			End If
		Catch ex As Exception
		End Try
	End Sub
    ''' <summary>
    ''' Current plane origin and normal. DoClip reads and writes them, and the distance slider
    ''' handler and the method handler also set them.
    ''' </summary>
    Private Dim P As Point3D
    Private Dim N As Vector3D
    Private Dim Plane As New Plane
    Private Sub DoClip()
        Try
			If Not bEnableCrossSection.Checked Then Exit Sub
            Dim D As Double
            ' Angles are in degrees. The normal is (cos R·cos T, sin R·cos T, sin T), a unit
            ' vector. With R = T = 0 it is (1,0,0); method 2 adds 90° to R, giving (0,1,0); method
            ' 3 adds 90° to T, giving roughly (0,0,1).
            Dim T As Double = TiltSlider.Value
            Dim R As Double = RotationSlider.Value
            If ClipMethodList.SelectedValue = 1 Then
                D = GetVal(Distance.Text)
                N.X = Math.Cos(R * Math.PI / 180) * Math.Cos(T * Math.PI / 180)
                N.Y = Math.Sin(R * Math.PI / 180) * Math.Cos(T * Math.PI / 180)
                N.Z = Math.Sin(T * Math.PI / 180)
                ' The origin is pushed D metres from the model centre along the normal. For
                ' example, D = 50 with N = (1,0,0) moves it 50 m along X.
                P = MBuilder.Center + D * N
            Else If ClipMethodList.SelectedValue = 2 Then
                D = GetVal(Distance.Text)
                R = R + 90
                N.X = Math.Cos(R * Math.PI / 180) * Math.Cos(T * Math.PI / 180)
                N.Y = Math.Sin(R * Math.PI / 180) * Math.Cos(T * Math.PI / 180)
                N.Z = Math.Sin(T * Math.PI / 180)
                P = MBuilder.Center + D * N
            Else If ClipMethodList.SelectedValue = 3 Then
                D = GetVal(Distance.Text)
                T = T + 90
                N.X = Math.Cos(R * Math.PI / 180) * Math.Cos(T * Math.PI / 180)
                N.Y = Math.Sin(R * Math.PI / 180) * Math.Cos(T * Math.PI / 180)
                N.Z = Math.Sin(T * Math.PI / 180)
                ' For the Z method the offset is multiplied by the model's vertical scale, so the
                ' distance typed in matches the exaggerated model height.
                P = MBuilder.Center + D * MBuilder.VertScale * N
            Else If ClipMethodList.SelectedValue = 4 Then
                ' In Alignment mode P and N are not computed here. They keep the station point and
                ' horizontal normal set by DistanceSlider_ValueChanged.
                D = 0
            End If
            Plane = New Plane(P, N)
            Debug.WriteLine(Format(P.X, "0.00") + "," + Format(P.Y, "0.00") + "," + Format(P.Z, "0.00") + "    " + Format(N.X, "0.00") + "," + Format(N.Y, "0.00") + "," + Format(N.Z, "0.00"))
            ' The flip is applied after Plane is built, so only the Normal given to the clipping
            ' plane is reversed.
            If bFlip.Checked Then N.Negate()
			With FormMBuilder.ViewportLayout1
				With .ClippingPlane2
					' The clip is cancelled and edited again on each call so the new plane, normal
					' and origin take effect. The edit colour is green at alpha 20, so it is
					' mostly transparent. Distance stays 0 because the offset is already part of
					' the origin.
					.Cancel()
					.Plane = Plane
					.Distance = 0
					.Normal = N
					.Plane.Origin = P
					.Edit(Color.FromArgb(20, 0, 255, 0))
					.Capping = bShowIntersections.Checked
					.ShowPlane = bShowCuttingPlane.Checked
					.Active = True
				End With
				' Moves the viewport's object manipulator to the plane origin.
				.ObjectManipulator.Position = P
				If ClipMethodList.SelectedValue = 4 Then
				End If
				.Invalidate()
				.Refresh()
			End With
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
	''' <summary>
	''' Turns user text into a number: empty or non-numeric text gives 0, and an exception gives
	''' -999. Val always reads a period as the decimal point, so a comma is swapped for a period
	''' first. For example, " 12.5 " gives 12.5.
	''' </summary>
	Private Function GetVal(s As String) As Double
		Try
			s = Trim(s)
			If s = "" Then
				GetVal = 0
			Else If IsNumeric(s) Then
				Utilities.Strings.change(s, ",", ".")
				GetVal = Val(s)
			Else
				GetVal = 0
			End If
		Catch ex As Exception
			GetVal = -999
		End Try
	End Function
    Private Sub Language()
        Try
            ' Only the Danish setup replaces all labels. Any other setup sets just the title and
            ' the close button.
            If GlobalSettings.sys.Setup = "DK" Then
                Me.Text = "Klip"
                LblClipMethod.Text = "Klip - Metode:"
                LblDB.Text = "Database:"
                LblProject.Text = "Projekt:"
                LblAlignment.Text = "Linjeføring:"
                lblDistance.Text = "Stationering/Afstand [m]:"
                LblTilt.Text = "Hældning:"
                LblRotation.Text = "Drejning:"
                LblEnableCrossSection.Text = "Klip Aktiv?"
                LblShowCuttingPlane.Text = "Vis Plan?"
                LblShowIntersections.Text = "Vis Snit linier?"
                bClose.Text = "Luk"
            Else
                Me.Text = "Clip"
                bClose.Text = "Close"
            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub


    Private Sub DistanceSlider_ValueChanged(sender As Object, e As EventArgs) Handles DistanceSlider.ValueChanged
		Dim X As Double, Y As Double, Z As Double, xNorm As Double, yNorm As Double, Station As Double
		Try
			' Mirrors the slider into the text box. In Alignment mode the slider value is a
			' station: GetXYZ returns the point and horizontal normal there. X and Y are shifted
			' by MBuilder.X0 and Y0 before they become the plane origin. When GetXYZ fails, the
			' previous P and N are kept.
			Distance.Text = DistanceSlider.Value
			If ClipMethodList.SelectedValue = 4 Then
				If Alignment.GetXYZ(DistanceSlider.Value, X, Y, Z, xNorm, yNorm, Station) Then
					X = X - MBuilder.X0
					Y = Y - MBuilder.Y0
					P.X = X
					P.Y = Y
					P.Z = Z
					N.X = xNorm
					N.Y = yNorm
					N.Z = 0
				End If
			End If
			DoClip()
		Catch ex As Exception
			MsgBox(ex.ToString)
		End Try
	End Sub
	
    ''' <summary>
    ''' The tilt and rotation sliders only update their text boxes and recompute the plane.
    ''' </summary>
    Private Sub TiltSlider_ValueChanged(sender As Object, e As EventArgs) Handles TiltSlider.ValueChanged
        Tilt.Text = TiltSlider.Value
        DoClip()
    End Sub
    Private Sub RotationSlider_ValueChanged(sender As Object, e As EventArgs) Handles RotationSlider.ValueChanged
        Rotation.Text = RotationSlider.Value
        DoClip()
    End Sub
    Private Sub bFlip_ToggleStateChanged(sender As Object, args As StateChangedEventArgs) Handles bFlip.ToggleStateChanged
        Try
            ' Flipping reverses the sign of the distance slider value. This fires
            ' DistanceSlider_ValueChanged, which clips once, and then DoClip runs again.
            DistanceSlider.Value = -1 * DistanceSlider.Value
            DoClip()
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    Private Sub bEnableCrossSection_ToggleStateChanged(sender As Object, args As StateChangedEventArgs) Handles bEnableCrossSection.ToggleStateChanged
        ' Unchecking removes the clip through the parent form instead of turning off
        ' ClippingPlane2 here.
        If bEnableCrossSection.Checked Then
            DoClip()
        Else
            FormMBuilder.RemoveClip()
        End If
    End Sub
    Private Sub bShowCuttingPlane_ToggleStateChanged(sender As Object, args As StateChangedEventArgs) Handles bShowCuttingPlane.ToggleStateChanged
        DoClip()
    End Sub
    Private Sub bShowIntersections_ToggleStateChanged(sender As Object, args As StateChangedEventArgs) Handles bShowIntersections.ToggleStateChanged
        DoClip()
    End Sub
    Private Sub bFlip_Click(sender As Object, e As EventArgs) Handles bFlip.Click
        DoClip()
    End Sub
    Private Sub bClose_Click(sender As Object, e As EventArgs) Handles bClose.Click
        ' When the form is docked, its Parent is a docking host window, and that host is closed
        ' rather than the form itself.
        If IsNothing(Parent) Then Me.Close() Else CType(Parent, Telerik.WinControls.UI.Docking.HostWindow).Close()
    End Sub

    Private Sub ClipMethodList_SelectedValueChanged(sender As Object, e As EventArgs) Handles ClipMethodList.SelectedValueChanged
        Try
            ' Axis methods 1–3 reset the origin to the model centre, set an axis normal and turn
            ' off the database, project and alignment pickers. The slider runs ±1000 m for X and Y
            ' and ±100 m for Z.
            If ClipMethodList.SelectedValue = 1 Then
                P = MBuilder.Center
                N = New Vector3D(1, 0, 0)
				DBList.Enabled = False
				LblDB.Enabled = False
				ProjectList.Enabled = False
				LblProject.Enabled = False
				AlignmentList.Enabled = False
				LblAlignment.Enabled = False
				DistanceSlider.Minimum = -1000
				DistanceSlider.Maximum = 1000
				DistanceSlider.LargeTickFrequency = 500
				
			Else If ClipMethodList.SelectedValue = 2 Then
                P = MBuilder.Center
                N = New Vector3D(0, 1, 0)
				DBList.Enabled = False
				LblDB.Enabled = False
				ProjectList.Enabled = False
				LblProject.Enabled = False
				AlignmentList.Enabled = False
				LblAlignment.Enabled = False
				DistanceSlider.Minimum = -1000
				DistanceSlider.Maximum = 1000
				DistanceSlider.LargeTickFrequency = 500
            Else If ClipMethodList.SelectedValue = 3 Then
                P = MBuilder.Center
                N = New Vector3D(0, 0, 1)
				DBList.Enabled = False
				LblDB.Enabled = False
				ProjectList.Enabled = False
				LblProject.Enabled = False
				AlignmentList.Enabled = False
				LblAlignment.Enabled = False
				DistanceSlider.Minimum = -100
				DistanceSlider.Maximum = 100
				DistanceSlider.LargeTickFrequency = 50
            Else If ClipMethodList.SelectedValue = 4 Then
				DBList.Enabled = True
				LblDB.Enabled = True
				ProjectList.Enabled = True
				LblProject.Enabled = True
				AlignmentList.Enabled = True
				LblAlignment.Enabled = True
				AlignmentList_SelectedIndexChanged(Nothing, Nothing)
            End If
            DoClip()
        Catch ex As Exception
        End Try
    End Sub

    Private Sub FormMBuilderClip_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            ' This local table hides the field of the same name, so the field stays empty.
            Dim CategoryTypeTab As New DataTable
            CategoryTypeTab.Columns.Add("ClipType", GetType(Integer))
            CategoryTypeTab.Columns.Add("Description", GetType(String))
            DBUtilities.dbMisc.AddDataRow(CategoryTypeTab, 1, "X-Axis")
            DBUtilities.dbMisc.AddDataRow(CategoryTypeTab, 2, "Y-Axis")
            DBUtilities.dbMisc.AddDataRow(CategoryTypeTab, 3, "Z-Axis")
			DBUtilities.dbMisc.AddDataRow(CategoryTypeTab, 4, "Alignment")
			ClipMethodList.DataSource = CategoryTypeTab
            ClipMethodList.ValueMember = "ClipType"
            ClipMethodList.DisplayMember = "Description"
            ' Setting the value to 1 fires ClipMethodList_SelectedValueChanged, so the form opens
            ' in X-Axis mode.
            ClipMethodList.SelectedValue = 1
        Catch ex As Exception
        End Try
    End Sub

    Private Sub bClip1_Click(sender As Object, e As EventArgs) Handles bClip1.Click
        ' Makes a 2000 × 2000 quad centred on the current Plane and adds it as an intersection on
        ' the "Clip Sections" layer. Plane is built before the flip, so it keeps the unflipped
        ' normal.
        Dim P1 As New Point2D(1000, 1000)
        Dim P2 As New Point2D(1000, -1000)
        Dim P3 As New Point2D(-1000, -1000)
        Dim P4 As New Point2D(-1000, 1000)
        Dim Q As New devDept.Eyeshot.Entities.Quad(Plane, P1, P2, P3, P4)
        MBuilderUtilities.mUtilities.AddInterSection(FormMBuilder.ViewportLayout1, Nothing, Q, MBuilder.ModelLayerList, "Clip Sections")
    End Sub

    Private Sub bClip2_Click(sender As Object, e As EventArgs) Handles bClip2.Click
        FormMBuilder.AddClip2()
    End Sub

    Private Sub bClip3_Click(sender As Object, e As EventArgs) Handles bClip3.Click
        FormMBuilder.AddClip3()
    End Sub
    Private Sub Tilt_KeyDown(sender As Object, e As KeyEventArgs) Handles Tilt.KeyDown
        Try
            ' Enter copies the typed value to the slider, and the slider's ValueChanged handler
            ' then clips. A value outside the slider range raises an exception that is caught and
            ' ignored, so nothing changes.
            If e.KeyCode = Keys.Enter Then
                TiltSlider.Value = GetVal(Tilt.Text)
            End If
        Catch ex As Exception
        End Try
    End Sub
    Private Sub Rotation_KeyDown(sender As Object, e As KeyEventArgs) Handles Rotation.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                RotationSlider.Value = GetVal(Rotation.Text)
            End If
        Catch ex As Exception
        End Try
    End Sub
    Private Sub Distance_KeyDown(sender As Object, e As KeyEventArgs) Handles Distance.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                DistanceSlider.Value = GetVal(Distance.Text)
            End If
        Catch ex As Exception
        End Try
    End Sub
End Class
