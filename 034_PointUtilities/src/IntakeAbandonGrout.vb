' Wraps one row of the point data set's abandon/grouting table, which holds a depth interval and
' backfill material for an intake, and keeps it in step with a matching Jupiter AbandGrout record.
' Constructors set Intake, Point and Project before Load, because Load resolves the Material
' object through the project's backfill material list. Load and UpdateRow move values between row
' and properties. LoadFromJupiter and SaveToJupiter copy depths, material and identifiers in each
' direction, and EqualJupiter tests whether the two already agree. Under Option Compare Text,
' string comparisons with = and <> in this file ignore case.
Option Compare Text

Imports DBUtilities.dbMisc
Imports JupiterUtilities3
Imports Utilities.Strings
Imports LogUtilities

Public Class IntakeAbandonGrout
    Inherits PointObject

#Region "Properties"

    Overloads Public Property IntakeId As Guid 'the IntakeId passed to this abandon/grout
    Overloads Public Property GroutId As Guid
    Public Property Depth1 As Single
    Public Property Depth2 As Single
    Public Property MaterialId As Guid
    Public Property Remark As String
    Public Property JupiterId As Long
    Public Property JupiterGuid As Guid
    Public Property DataSourceId As Guid

    Public Project As Project
    Public Point As Point
    Public Intake As Intake
    ''' <summary>
    ''' Derived from MaterialId (or a Jupiter material code) by lookup, never read from the row.
    ''' </summary>
    Public Material As BackFillMaterial
#End Region

#Region "CTOR"

    ''' <summary>
    ''' Wraps an existing row; Project must be reachable through the intake's point before Load
    ''' runs.
    ''' </summary>
    Public Sub New(Intake As Intake, DataRow As DataRow)
        Try
            Me.Intake = Intake
            Me.Point = Me.Intake.Point
            Me.Project = Me.Point.Project
            Me.DataRow = DataRow
            Load(DataRow)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' A Guid parameter defaulting to Nothing arrives as Guid.Empty, which the three-argument nz at
    ''' the GroutId assignment receives together with Guid.NewGuid.
    ''' </summary>
    Public Sub New(Intake As Intake, Optional GroutId As Guid = Nothing)
        Try
            Me.Intake = Intake
            Me.Point = Me.Intake.Point
            Me.Project = Me.Point.Project
            DataRow = Me.Point.PointDataSet.IntakeAbandonGroutingDataTab.NewRow
            Load(DataRow)

            IntakeId = Me.Intake.IntakeId
            Me.GroutId = nz(GroutId, Guid.NewGuid, Guid.Empty)
            UpdateRow()
            Me.Point.PointDataSet.IntakeAbandonGroutingDataTab.Rows.Add(DataRow)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' As the constructor above, but always creates a new GroutId and sets the interval and
    ''' material before the row is written and added.
    ''' </summary>
    Public Sub New(Intake As Intake, Depth1 As Single, Depth2 As Single, MaterialId As Guid)
        Try
            Me.Intake = Intake
            Me.Point = Me.Intake.Point
            Me.Project = Me.Point.Project
            DataRow = Me.Point.PointDataSet.IntakeAbandonGroutingDataTab.NewRow
            Load(DataRow)

            IntakeId = Me.Intake.IntakeId
            GroutId = Guid.NewGuid
            Me.Depth1 = Depth1
            Me.Depth2 = Depth2
            Me.MaterialId = MaterialId
            UpdateRow()
            Me.Point.PointDataSet.IntakeAbandonGroutingDataTab.Rows.Add(DataRow)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

#End Region

#Region "Methods"
    ''' <summary>
    ''' Writes the property and its column at once, so no UpdateRow call is needed.
    ''' </summary>
    Public Sub SetDataSource(DataSourceId As Guid)
        Try
            Me.DataSourceId = DataSourceId
            DataRow("DataSourceId") = DataSourceId
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    Private Sub Load(DataRow As DataRow)
        Dim CleanString As String = ""
        Try
            IntakeId = nz(DataRow("IntakeId"), Guid.Empty)
            GroutId = nz(DataRow("GroutId"), Guid.Empty)
            Depth1 = nz(DataRow("Depth1"), -999)
            Depth2 = nz(DataRow("Depth2"), -999)
            MaterialId = nz(DataRow("MaterialId"), Guid.Empty)
            Remark = nz(DataRow("Remark"), "")
            JupiterId = nz(DataRow("JupiterId"), -999)
            JupiterGuid = nz(DataRow("JupiterGuid"), Guid.Empty)
            DataSourceId = nz(DataRow("DataSourceId"), Guid.Empty)

            ' Material stays Nothing when the project list or its materials are absent, and
            ' EqualJupiter then always reports False.
            If Not IsNothing(Project.ProjectList) AndAlso _
                    Not IsNothing(Project.ProjectList.BackFillMaterials) Then
                Material = Project.ProjectList.BackFillMaterials.Find(BackFillMaterial.FindByMaterialId(MaterialId))
            Else
                Material = Nothing
            End If

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    Public Sub UpdateRow()
        Dim cleanString As String = ""
        Try
            DataRow("IntakeId") = nulv(IntakeId, Guid.Empty)
            DataRow("GroutId") = nulv(GroutId, Guid.Empty)
            DataRow("Depth1") = nulv(Depth1, -999)
            DataRow("Depth2") = nulv(Depth2, -999)
            DataRow("MaterialId") = nulv(MaterialId, Guid.Empty)
            DataRow("Remark") = nulv(Remark, "")
            DataRow("JupiterId") = nulv(JupiterId, -999)
            DataRow("JupiterGuid") = nulv(JupiterGuid, Guid.Empty)
            DataRow("DataSourceId") = nulv(DataSourceId, Guid.Empty)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Besides the two keys this also writes JupiterId and JupiterGuid, so after a KeepKey copy the
    ''' row holds its own IntakeId and GroutId but the source's Jupiter identifiers.
    ''' </summary>
    Public Sub UpdateRowKeys()
        Try
            DataRow("IntakeId") = nulv(IntakeId, Guid.Empty)
            DataRow("GroutId") = nulv(GroutId, Guid.Empty)
            DataRow("JupiterId") = nulv(JupiterId, -999)
            DataRow("JupiterGuid") = nulv(JupiterGuid, Guid.Empty)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    Public Sub Copy(IntakeAbandonGrout As IntakeAbandonGrout, Optional OverwriteIfNull As Boolean = False, Optional KeepKey As Boolean = False)

        'this copy() keeps the current table in the dataset
        'in order to do so, use CopyDataRow, copy event's DataRow into the current datarow
        'then refresh/load Me using the current datarow
        '(so that all the properties and datatable values are updated properly)

        Try
            ' CopyDataRow replaces the key columns with the source's, so the current keys are kept
            ' to restore when KeepKey is set.
            Dim PriorIntakeId As Guid = IntakeId
            Dim PriorGroutId As Guid = GroutId
            CopyDataRow(IntakeAbandonGrout.DataRow, DataRow, OverwriteIfNull)
            Load(DataRow)
            If KeepKey Then
                IntakeId = PriorIntakeId
                GroutId = PriorGroutId
                UpdateRowKeys()
            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    Public Function EqualJupiter(AbandGrout As AbandGrout) As Boolean
        EqualJupiter = False
        Try
            'has to be for this intake (this is taken care of by callers, so...)
            If Math.Abs(Depth1 - AbandGrout.Top) > 0.01 Then Return False
            If Math.Abs(Depth2 - AbandGrout.Bottom) > 0.01 Then Return False
            If IsNothing(Material) Then Return False
            If Not IsNothing(Material) AndAlso AbandGrout.Material <> Material.JupiterId Then Return False

            Return True
        Catch ex As Exception
            MsgBox(ex.ToString)
            Return False
        End Try
    End Function

    Public Sub LoadFromJupiter(AbandGrout As AbandGrout)
        Try
            Depth1 = CSng(AbandGrout.Top)
            Depth2 = CSng(AbandGrout.Bottom)
            ' The raw Jupiter material code is kept in Remark even when no matching backfill
            ' material is found.
            Remark = AbandGrout.Material

            Material = Project.ProjectList.BackFillMaterials.Find(BackFillMaterial.FindByJupiterId(AbandGrout.Material))
            ' With no match, MaterialId keeps its previous value while Material becomes Nothing.
            If Not IsNothing(Material) Then MaterialId = Material.MaterialId
            JupiterId = AbandGrout.GroutId
            JupiterGuid = AbandGrout.Guid
            UpdateRow()
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    Public Sub SaveToJupiter(AbandGrout As AbandGrout, Optional JupiterId As Integer = 0)
        Try
            ' JupiterId defaults to 0, which keeps the stored JupiterId; a positive value replaces
            ' it and is written to the row.
            If JupiterId > 0 Then
                Me.JupiterId = JupiterId
                UpdateRow()
            End If

            AbandGrout.StringNo = nz(Intake.StringNo, Intake.IntakeNo, -999)
            AbandGrout.Top = CDbl(Depth1)
            AbandGrout.Bottom = CDbl(Depth2)
            ' Without a resolved Material the record's material is left unchanged;
            ' AbandGrout.UpdateRow then pushes the edited values into its own row.
            If Not IsNothing(Material) Then AbandGrout.Material = Material.JupiterId
            AbandGrout.UpdateRow()
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

#End Region

End Class
