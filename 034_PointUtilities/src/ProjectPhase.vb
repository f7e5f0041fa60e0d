' Keeps one row of the project's phase table in step with typed properties and uses the phase's
' date range to tag the project's records. Load copies row columns into the properties, while
' UpdateRow and UpdateRowKeys write them back. Save then hands the row to the data set for
' persistence. UpdateRefreshes is not a method; UpdateReferences stamps this phase's id onto
' active points, analysis samples and water levels that fall inside the range. Text comparison
' makes string tests such as the one in FindByPhase case-insensitive.
Option Compare Text

Imports DBUtilities

Public Class ProjectPhase

	Inherits PointObject

	''' <summary>
	''' Owning project; its PointDataSet holds the phase table and its Points collection is what
	''' UpdateReferences walks.
	''' </summary>
	Public Project As Project
	Public PointDataSet As PointDataSet

	Public Property ProjectId As Guid
	Public Property PhaseId As Guid
	Public Property PhaseType As String
	Public Property Phase As String
	Public Property Description As String
	Public Property PhaseStart As Date
	Public Property PhaseEnd As Date
	Public Property PhaseCompanyId As Guid
	Public Property Wkt As String
	Public Property Geom As String
	Public Property Active As Boolean
	Public Property JupiterId As Long
	Public Property JupiterGuid As Guid
	Public Property FRef As Guid
	Public Property DataSourceId As Guid

	''' <summary>
	''' Wraps an existing row: properties are filled from it, and any failure is shown in a message
	''' box rather than thrown.
	''' </summary>
	Public Sub New(Project As Project,
								 DataRow As DataRow)
		Try
			Me.Project = Project
			Me.PointDataSet = Me.Project.PointDataSet
			Me.DataRow = DataRow
			Load(Me.DataRow)
		Catch ex As Exception
			MsgBox(ex.ToString)
		End Try
	End Sub

	''' <summary>
	''' Creates a new phase row for the project, fills it, then adds it to the phase table.
	''' </summary>
	Public Sub New(Project As Project)
		Try
			Me.Project = Project
			DataRow = Me.Project.PointDataSet.ProjectPhasesDataTab.NewRow
			Load(DataRow)
			ProjectId = Me.Project.ProjectId
			' The new phase gets a fresh random id, so repeated calls never share a PhaseId.
			PhaseId = Guid.NewGuid
			' Properties are written to the row before Rows.Add, so the row enters the table
			' already carrying ProjectId and PhaseId.
			UpdateRow()
			Me.Project.PointDataSet.ProjectPhasesDataTab.Rows.Add(DataRow)
		Catch ex As Exception
			MsgBox(ex.ToString)
		End Try
	End Sub

	''' <summary>
	''' Copies the other phase's row into this one via dbMisc.CopyDataRow, then reloads so the
	''' properties match the copied values.
	''' </summary>
	Public Sub Copy(ProjectPhase As ProjectPhase,
		Optional OverwriteIfNull As Boolean = False)
		Try
			dbMisc.CopyDataRow(ProjectPhase.DataRow, DataRow, OverwriteIfNull)
			Load(DataRow)
		Catch ex As Exception
			MsgBox(ex.ToString)
		End Try
	End Sub

	''' <summary>
	''' Sets the property and the row column together, so no UpdateRow call is needed for this one
	''' field.
	''' </summary>
	Public Sub SetDataSource(DataSourceId As Guid)
		Try
			Me.DataSourceId = DataSourceId
			DataRow("DataSourceId") = DataSourceId
		Catch ex As Exception
			MsgBox(ex.ToString)
		End Try
	End Sub

	Public Sub Load(DataRow As DataRow)
		Try
			ProjectId = Utilities.Strings.nz(DataRow("ProjectId"), Guid.Empty)
			PhaseId = Utilities.Strings.nz(DataRow("PhaseId"), Guid.Empty)
			PhaseType = Utilities.Strings.nz(DataRow("PhaseType"), "")
			Phase = Utilities.Strings.nz(DataRow("Phase"), "")
			Description = Utilities.Strings.nz(DataRow("Description"), "")
			PhaseStart = Utilities.Strings.nz(DataRow("PhaseStart"), New Date(1900, 1, 1))
			PhaseEnd = Utilities.Strings.nz(DataRow("PhaseEnd"), New Date(1900, 1, 1))
			PhaseCompanyId = Utilities.Strings.nz(DataRow("PhaseCompanyId"), Guid.Empty)
			Wkt = Utilities.Strings.nz(DataRow("Wkt"), "")
			Active = Utilities.Strings.nz(DataRow("Active"), False)
			JupiterId = Utilities.Strings.nz(DataRow("JupiterId"), -999)
			JupiterGuid = Utilities.Strings.nz(DataRow("JupiterGuid"), Guid.Empty)
			FRef = Utilities.Strings.nz(DataRow("FRef"), Guid.Empty)
			DataSourceId = Utilities.Strings.nz(DataRow("DataSourceId"), Guid.Empty)
		Catch ex As Exception
			MsgBox(ex.ToString)
		End Try
	End Sub

	''' <summary>
	''' Writes only the project, phase and Jupiter identifier columns, leaving descriptive columns
	''' in the row untouched.
	''' </summary>
	Public Sub UpdateRowKeys()
		Try
			DataRow("ProjectId") = Utilities.Strings.nulv(ProjectId, Guid.Empty)
			DataRow("PhaseId") = Utilities.Strings.nulv(PhaseId, Guid.Empty)
			DataRow("JupiterId") = Utilities.Strings.nulv(JupiterId, -999)
			DataRow("JupiterGuid") = Utilities.Strings.nulv(JupiterGuid, Guid.Empty)
		Catch ex As Exception
			MsgBox(ex.ToString)
		End Try
	End Sub

	Public Sub UpdateRow()
		Try
			DataRow("ProjectId") = Utilities.Strings.nulv(ProjectId, Guid.Empty)
			DataRow("PhaseId") = Utilities.Strings.nulv(PhaseId, Guid.Empty)
			DataRow("PhaseType") = Utilities.Strings.nulv(PhaseType, "")
			DataRow("Phase") = Utilities.Strings.nulv(Phase, "")
			DataRow("Description") = Utilities.Strings.nulv(Description, "")
			DataRow("PhaseStart") = Utilities.Strings.nulv(PhaseStart, New Date(1900, 1, 1))
			DataRow("PhaseEnd") = Utilities.Strings.nulv(PhaseEnd, New Date(1900, 1, 1))
			DataRow("PhaseCompanyId") = Utilities.Strings.nulv(PhaseCompanyId, Guid.Empty)
			DataRow("Wkt") = Utilities.Strings.nulv(Wkt, "")
			' Active is written directly, not through nulv like the other columns.
			DataRow("Active") = Active
			DataRow("JupiterId") = Utilities.Strings.nulv(JupiterId, -999)
			DataRow("JupiterGuid") = Utilities.Strings.nulv(JupiterGuid, Guid.Empty)
			DataRow("FRef") = Utilities.Strings.nulv(FRef, Guid.Empty)
			DataRow("DataSourceId") = Utilities.Strings.nulv(DataSourceId, Guid.Empty)
		Catch ex As Exception
			MsgBox(ex.ToString)
		End Try
	End Sub

	''' <summary>
	''' Save has no Try, so unlike the other methods its failures reach the caller. Properties are
	''' flushed to the row first so that pending edits are persisted.
	''' </summary>
	Public Sub Save()
		UpdateRow()
		PointDataSet.Save(Nothing, Nothing)
	End Sub

	''' <summary>
	''' Only the row is affected; the properties keep their values afterwards.
	''' </summary>
	Public Sub Delete()
		Try
			DataRow.Delete()
		Catch ex As Exception
			MsgBox(ex.ToString)
		End Try
	End Sub

	''' <summary>
	''' Returns a predicate for List.Find-style searches on PhaseId.
	''' </summary>
	Shared Function FindByPhaseId(PhaseId As Guid) As Predicate(Of ProjectPhase)
		Return Function(ProjectPhase) ProjectPhase.PhaseId = PhaseId
	End Function

	''' <summary>
	''' Matches on name and both dates; And evaluates all three comparisons, and the name test
	''' ignores case under Option Compare Text.
	''' </summary>
	Shared Function FindByPhase(Phase As String,
															PhaseStart As Date,
															PhaseEnd As Date) As Predicate(Of ProjectPhase)
		Return Function(ProjectPhase) _
			ProjectPhase.Phase = Phase And
			ProjectPhase.PhaseStart = PhaseStart And
			ProjectPhase.PhaseEnd = PhaseEnd
	End Function

	''' <summary>
	''' Changes only rows in memory through each record's UpdateRow; nothing is persisted until the
	''' data set is saved.
	''' </summary>
	Public Sub UpdateReferences()
		Try
			With Project
				For Each Point As Point In .Points.
					Where(Function(p) p.Active = True).
					OrderBy(Function(p) p.PointNo)
					' Start date must be on or after PhaseStart and before the upper bound, so a
					' point starting exactly at the bound is not tagged.
					If Point.DateStart >= PhaseStart And Point.DateStart < Utilities.Strings.nz(PhaseEnd, New Date(2100, 1, 1), New Date(1900, 1, 1)) Then
						Point.PhaseId = PhaseId
						Point.UpdateRow()
					End If
					' A point is also tagged when only its end date lies in the phase, compared
					' directly against PhaseEnd.
					If Point.DateEnd >= PhaseStart And Point.DateEnd < PhaseEnd Then
						Point.PhaseId = PhaseId
						Point.UpdateRow()
					End If
					' Samples are checked by their own SampleDate, independent of whether their
					' point was tagged.
					For Each AnalysisSample As AnalysisSample In Point.AnalysisSamples.
						OrderBy(Function(s) s.SampleDate)
						If AnalysisSample.SampleDate >= PhaseStart And AnalysisSample.SampleDate < Utilities.Strings.nz(PhaseEnd, New Date(2100, 1, 1), New Date(1900, 1, 1)) Then
							AnalysisSample.PhaseId = PhaseId
							AnalysisSample.UpdateRow()
						End If
					Next
					For Each Intake As Intake In Point.Intakes.
						OrderBy(Function(i) i.IntakeNo)
						For Each WaterLevel As WaterLevel In Intake.WaterLevels.
							OrderBy(Function(w) w.Time)
							' Water levels under every intake use the same half-open range as
							' samples.
							If WaterLevel.Time >= PhaseStart And WaterLevel.Time < Utilities.Strings.nz(PhaseEnd, New Date(2100, 1, 1), New Date(1900, 1, 1)) Then
								WaterLevel.PhaseId = PhaseId
								WaterLevel.UpdateRow()
							End If
						Next
					Next
				Next
			End With
		Catch ex As Exception
			MsgBox(ex.ToString)
		End Try
	End Sub

End Class
