' Represents one backfill interval of a point: two depths, a material, optional grain sizes and a
' description, each mirrored into a row of the point's BackFillDataTab. Load copies a row into the
' fields, and UpdateRow or UpdateRowKeys writes the fields back. No setter touches the row, so
' field changes reach the table only through those calls. The SaveToJupiter and LoadFromJupiter
' overloads map the same fields onto grout and gravel-pack records, and EqualJupiter compares
' against them. Every method catches its own exceptions and shows them in a message box, keeping
' whatever state was set before the throw.
Option Compare Text
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic


Imports System.Math
Imports Utilities.Strings
Imports DBUtilities

Partial Public Class BackFill
    Inherits PointUtilities.PointObject

    ''' <summary>
    ''' Public backing fields for the properties below. Writing a field and writing its property
    ''' have the same effect, because each setter only assigns.
    ''' </summary>
    Public _PointId As System.Guid
    Public _BackFillId As System.Guid
    Public _Depth1 As Single
    Public _Depth2 As Single
    Public _MaterialId As System.Guid
    Public _BackFillDate As Date
    Public _GSMin As Single
    Public _GSMax As Single
    Public _Description As String
    Public _JupiterId As Long
    Public _JupiterGuid As System.Guid
    Public _DataSourceId As System.Guid

    ''' <summary>
    ''' Set from Point in the constructors and LoadNew. Load reads ProjectList through it, so it
    ''' must be set before Load runs.
    ''' </summary>
    Public Project As PointUtilities.Project

    ''' <summary>
    ''' Owning point. It supplies the table that new rows come from, the PointId written into them,
    ''' and the PublicNo sent with gravel packs.
    ''' </summary>
    Public Point As PointUtilities.Point
    ''' <summary>
    ''' Resolved from MaterialId in Load, or from a Jupiter code in LoadFromJupiter. It is Nothing
    ''' when the project has no list or no match is found.
    ''' </summary>
    Public BackFillMaterial As PointUtilities.BackFillMaterial

    Public Property PointId As System.Guid
        Get
            PointId = _PointId
        End Get
        Set(ByVal Value As System.Guid)
            _PointId = Value
        End Set
    End Property
    Public Property BackFillId As System.Guid
        Get
            BackFillId = _BackFillId
        End Get
        Set(ByVal Value As System.Guid)
            _BackFillId = Value
        End Set
    End Property
    Public Property Depth1 As Single
        Get
            Depth1 = _Depth1
        End Get
        Set(ByVal Value As Single)
            _Depth1 = Value
        End Set
    End Property
    Public Property Depth2 As Single
        Get
            Depth2 = _Depth2
        End Get
        Set(ByVal Value As Single)
            _Depth2 = Value
        End Set
    End Property
    Public Property MaterialId As System.Guid
        Get
            MaterialId = _MaterialId
        End Get
        Set(ByVal Value As System.Guid)
            _MaterialId = Value
        End Set
    End Property
    Public Property BackFillDate As Date
        Get
            BackFillDate = _BackFillDate
        End Get
        Set(ByVal Value As Date)
            _BackFillDate = Value
        End Set
    End Property
    Public Property GSMin As Single
        Get
            GSMin = _GSMin
        End Get
        Set(ByVal Value As Single)
            _GSMin = Value
        End Set
    End Property
    Public Property GSMax As Single
        Get
            GSMax = _GSMax
        End Get
        Set(ByVal Value As Single)
            _GSMax = Value
        End Set
    End Property
    Public Property Description As String
        Get
            Description = _Description
        End Get
        Set(ByVal Value As String)
            _Description = Value
        End Set
    End Property
    Public Property JupiterId As Long
        Get
            JupiterId = _JupiterId
        End Get
        Set(ByVal Value As Long)
            _JupiterId = Value
        End Set
    End Property

    Public Property JupiterGuid As System.Guid
        Get
            JupiterGuid = _JupiterGuid
        End Get
        Set(ByVal Value As System.Guid)
            _JupiterGuid = Value
        End Set
    End Property

    Public Property DataSourceId As System.Guid
        Get
            DataSourceId = _DataSourceId
        End Get
        Set(ByVal Value As System.Guid)
            _DataSourceId = Value
        End Set
    End Property


    ''' <summary>
    ''' Leaves Point, Project and DataRow unset. LoadNew must run before Load, UpdateRow or any
    ''' save, since all of them dereference these.
    ''' </summary>
    Public Sub New()

    End Sub


    Public Sub New(ByVal Point As PointUtilities.Point, ByVal DataRow As DataRow)

        Try
            Me.Point = Point
            ' Project is assigned before Load because Load resolves the material through
            ' Me.Project.ProjectList. If Project were Nothing, Load would throw, show the message
            ' and leave BackFillMaterial unresolved.
            Me.Project = Me.Point.Project
            Me.DataRow = DataRow
            Call Load(Me.DataRow)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub

    Public Sub New(ByVal Point As PointUtilities.Point, Optional ByVal BackFillId As System.Guid = Nothing)

        Try
            Me.Point = Point
            Me.Project = Point.Project

            ' NewRow gives a detached row. Load then fills the fields with the column contents or
            ' their fallbacks, the keys are set, UpdateRow writes everything back, and only then
            ' is the row added. As a result, any key or non-null constraint on the table sees the
            ' final key values.
            Me.DataRow = Me.Point.PointDataSet.BackFillDataTab.NewRow
            Call Load(Me.DataRow)
            Me.PointId = Me.Point.PointId
            ' An omitted BackFillId arrives as Nothing, which for a Guid is Guid.Empty.
            Me.BackFillId = nz(BackFillId, System.Guid.NewGuid, System.Guid.Empty)
            Call Me.UpdateRow()
            Me.Point.PointDataSet.BackFillDataTab.Rows.Add(Me.DataRow)

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub

    ''' <summary>
    ''' Does the same as the constructor that creates a row, for an object built with the
    ''' parameterless New, except that it always generates a new BackFillId.
    ''' </summary>
    Public Sub LoadNew(ByVal Point As PointUtilities.Point)

        Try
            Me.Point = Point
            Me.Project = Point.Project

            Me.DataRow = Me.Point.PointDataSet.BackFillDataTab.NewRow
            Call Load(Me.DataRow)
            Me.PointId = Me.Point.PointId
            Me.BackFillId = Guid.NewGuid
            Call Me.UpdateRow()
            Me.Point.PointDataSet.BackFillDataTab.Rows.Add(Me.DataRow)

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub

    Public Sub Copy(ByVal Backfill As PointUtilities.BackFill,  Optional ByVal OverwriteIfNull As Boolean = False, Optional ByVal KeepKey As Boolean = False)

        Try
            ' The keys are saved before the copy, because CopyDataRow overwrites this row's key
            ' columns with the source's.
            Dim PointId1 As System.Guid = Me.PointId
            Dim BackFillId1 As System.Guid = Me.BackFillId

            Call dbMisc.CopyDataRow(Backfill.DataRow, Me.DataRow, OverwriteIfNull)

            ' Reloading makes the fields, including BackFillMaterial, match the copied row.
            Call Me.Load(Me.DataRow)


            ' Only PointId and BackFillId are restored. JupiterId and JupiterGuid keep the values
            ' loaded from the source, and UpdateRowKeys writes those copied values as well.
            If KeepKey Then
                Me.PointId = PointId1
                Me.BackFillId = BackFillId1
                Call Me.UpdateRowKeys()
            End If

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub

    ''' <summary>
    ''' Writes the single column directly instead of calling UpdateRow, so other field changes not
    ''' yet written stay out of the row.
    ''' </summary>
    Public Sub SetDataSource(ByVal DataSourceId As System.Guid)

        Try
            Me.DataSourceId = DataSourceId
            Me.DataRow.Item("DataSourceId") = DataSourceId
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub

    Public Sub Delete()

        Try
            ' In ADO.NET, a row still in the Added state is removed from the table at once. Any
            ' other row is marked Deleted until changes are accepted.
            Call Me.DataRow.Delete()
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub

    Public Sub Load(ByVal DataRow As DataRow)

        Try

            ' Each null cell falls back to a fixed value. Numeric fields get -999, which the
            ' grain-size checks later treat as unset by testing > -998. Guids get Guid.Empty, the
            ' date gets 1/1/1900 and Description gets an empty string.
            Me.PointId = nz(DataRow.Item("PointId"), System.Guid.Empty)
            Me.BackFillId = nz(DataRow.Item("BackFillId"), System.Guid.Empty)
            Me.Depth1 = nz(DataRow.Item("Depth1"), -999)
            Me.Depth2 = nz(DataRow.Item("Depth2"), -999)
            Me.MaterialId = nz(DataRow.Item("MaterialId"), System.Guid.Empty)
            Me.BackFillDate = nz(DataRow.Item("BackFillDate"), #1/1/1900#)
            Me.GSMin = nz(DataRow.Item("GSMin"), -999)
            Me.GSMax = nz(DataRow.Item("GSMax"), -999)
            Me.Description = nz(DataRow.Item("Description"), "")
            Me.JupiterId = nz(DataRow.Item("JupiterId"), -999)
            Me.JupiterGuid = nz(DataRow.Item("JupiterGuid"), System.Guid.Empty)
            Me.DataSourceId = nz(DataRow.Item("DataSourceId"), System.Guid.Empty)

            ' The material is looked up only when both the project list and its material list
            ' exist. Otherwise it is cleared, so a stale material from an earlier Load does not
            ' survive.
            If Not IsNothing(Me.Project.ProjectList) Then
                If Not IsNothing(Me.Project.ProjectList.BackFillMaterials) Then
                    Me.BackFillMaterial = Me.Project.ProjectList.BackFillMaterials.Find(PointUtilities.BackFillMaterial.FindByMaterialId(Me.MaterialId))
                Else
                    Me.BackFillMaterial = Nothing
                End If
            Else
                Me.BackFillMaterial = Nothing
            End If

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub

    ''' <summary>
    ''' Writes only the key and Jupiter link columns, leaving depths, material and grain sizes as
    ''' they are in the row. Copy uses this to keep copied data under restored keys.
    ''' </summary>
    Public Sub UpdateRowKeys()

        Try
            Me.DataRow.Item("PointId") = nulv(Me.PointId, System.Guid.Empty)
            Me.DataRow.Item("BackFillId") = nulv(Me.BackFillId, System.Guid.Empty)

            Me.DataRow.Item("JupiterId") = nulv(Me.JupiterId, -999)
            Me.DataRow.Item("JupiterGuid") = nulv(Me.JupiterGuid, System.Guid.Empty)

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub

    Public Sub UpdateRow()

        Try

            ' Mirrors Load column for column with the same fallback values, so a Load followed by
            ' UpdateRow leaves the row's values unchanged.
            Me.DataRow.Item("PointId") = nulv(Me.PointId, System.Guid.Empty)
            Me.DataRow.Item("BackFillId") = nulv(Me.BackFillId, System.Guid.Empty)
            Me.DataRow.Item("Depth1") = nulv(Me.Depth1, -999)
            Me.DataRow.Item("Depth2") = nulv(Me.Depth2, -999)
            Me.DataRow.Item("MaterialId") = nulv(Me.MaterialId, System.Guid.Empty)
            Me.DataRow.Item("BackFillDate") = nulv(Me.BackFillDate, #1/1/1900#)
            Me.DataRow.Item("GSMin") = nulv(Me.GSMin, -999)
            Me.DataRow.Item("GSMax") = nulv(Me.GSMax, -999)
            Me.DataRow.Item("Description") = nulv(Me.Description, "")
            Me.DataRow.Item("JupiterId") = nulv(Me.JupiterId, -999)
            Me.DataRow.Item("JupiterGuid") = nulv(Me.JupiterGuid, System.Guid.Empty)
            Me.DataRow.Item("DataSourceId") = nulv(Me.DataSourceId, System.Guid.Empty)

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub

    Public Sub SaveToJupiter(ByVal Grout As JupiterUtilities3.Grout, Optional ByVal JupiterId As Integer = 0)

        Try
            ' A positive JupiterId is adopted and written to the local row first, so the link
            ' survives even if filling Grout fails later. Zero, the default, keeps the current
            ' JupiterId.
            If JupiterId > 0 Then
                Me.JupiterId = JupiterId
                Call Me.UpdateRow()
            End If

            ' GROUTID and GROUTNO both receive JupiterId. TOP passes Depth1 through nz with 0 and
            ' -999, while BOTTOM takes Depth2 unchanged.
            Grout.GROUTID = Me.JupiterId
            Grout.GROUTNO = Me.JupiterId
            Grout.TOP = nz(Me.Depth1, 0, -999)
            Grout.BOTTOM = Me.Depth2

            ' With no resolved material, Grout.MATERIAL keeps whatever value it already had.
            If Not IsNothing(Me.BackFillMaterial) Then
                Grout.MATERIAL = Me.BackFillMaterial.JupiterId
            End If

            Grout.UpdateRow()
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub

    Public Sub LoadFromJupiter(ByVal Grout As JupiterUtilities3.Grout)

        Try
            Me.JupiterId = Grout.GROUTID
            Me.JupiterGuid = Grout.GUID
            Me.Depth1 = Grout.TOP
            Me.Depth2 = Grout.BOTTOM
            ' Description takes the raw material code. MaterialId changes only when that code
            ' matches a project material, so an unknown code keeps the previous MaterialId. Unlike
            ' Load, ProjectList is used without a Nothing check; if it is missing, the exception
            ' skips the closing UpdateRow.
            If nz(Grout.MATERIAL, "") <> "" Then
                Me.Description = Grout.MATERIAL
                Me.BackFillMaterial = Me.Project.ProjectList.BackFillMaterials.Find(PointUtilities.BackFillMaterial.FindByJupiterId(Grout.MATERIAL))
                If Not IsNothing(Me.BackFillMaterial) Then
                    Me.MaterialId = Me.BackFillMaterial.MaterialId
                End If
            End If
            Call Me.UpdateRow()

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub

    Public Sub SaveToJupiter(ByVal GravPack As JupiterUtilities3.GravPack, Optional ByVal JupiterId As Integer = 0)

        Try
            ' The borehole number comes from the owning point, so Point must be set.
            GravPack.BOREHOLENO = Me.Point.PublicNo

            If JupiterId > 0 Then
                Me.JupiterId = JupiterId
                Call Me.UpdateRow()
            End If

            GravPack.GRAVPACKNO = Me.JupiterId
            GravPack.TOP = nz(Me.Depth1, 0, -999)
            GravPack.BOTTOM = Me.Depth2
            ' Own grain sizes win only when both are set, meaning neither is the -999 fallback.
            ' For example, GSMin 0.5 with GSMax -999 falls through to the material's pair. If
            ' neither pair is complete, GravPack's grain sizes are left untouched.
            If Me.GSMin > -998 AndAlso Me.GSMax > -998 Then
                GravPack.MINGRAINSZ = Me.GSMin
                GravPack.MAXGRAINSZ = Me.GSMax
            ElseIf Not IsNothing(Me.BackFillMaterial) AndAlso Me.BackFillMaterial.GSMin > -998 AndAlso Me.BackFillMaterial.GSMax > -998 Then
                GravPack.MINGRAINSZ = Me.BackFillMaterial.GSMin
                GravPack.MAXGRAINSZ = Me.BackFillMaterial.GSMax
            End If
            GravPack.UpdateRow()
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub

    Public Sub LoadFromJupiter(ByVal GravPack As JupiterUtilities3.GravPack)

        Try
            Me.JupiterId = GravPack.GRAVPACKID
            Me.JupiterGuid = GravPack.GUID
            Me.Depth1 = GravPack.TOP
            Me.Depth2 = GravPack.BOTTOM
            Me.GSMin = GravPack.MINGRAINSZ
            Me.GSMax = GravPack.MAXGRAINSZ
            ' The material is always looked up by the name "SAND", whatever the gravel pack holds.
            ' MaterialId changes only if that name is found.
            Me.BackFillMaterial = Me.Project.ProjectList.BackFillMaterials.Find(PointUtilities.BackFillMaterial.FindByMaterial("SAND"))
            If Not IsNothing(Me.BackFillMaterial) Then
                Me.MaterialId = Me.BackFillMaterial.MaterialId
            End If
            Me.Description = "GravPack"
            Call Me.UpdateRow()

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub

    Public Function EqualJupiter(ByVal Grout As JupiterUtilities3.Grout) As Boolean

        Try
            ' Depths match within 0.01. For example, Depth1 10.004 against TOP 10.0 passes, while
            ' 10.02 does not.
            If Abs(Me.Depth1 - Grout.TOP) > 0.01 Then
                Return False
            ElseIf Abs(Me.Depth2 - Grout.BOTTOM) > 0.01 Then
                Return False
            ElseIf IsNothing(Me.BackFillMaterial) And Grout.MATERIAL <> "" Then
                Return False
            ElseIf Not IsNothing(Me.BackFillMaterial) AndAlso Me.BackFillMaterial.JupiterId <> Grout.MATERIAL Then
                Return False
            Else
                Return True
            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
            Return False
        End Try

    End Function

    Public Function EqualJupiter(ByVal GravPack As JupiterUtilities3.GravPack) As Boolean

        Try
            If Abs(Me.Depth1 - GravPack.TOP) > 0.01 Then
                Return False
            ElseIf Abs(Me.Depth2 - GravPack.BOTTOM) > 0.01 Then
                Return False
            ElseIf Me.GSMin > -998 AndAlso Me.GSMax > -998 Then
                If Not (GravPack.MINGRAINSZ > -999) Then
                    Return False
                ElseIf Abs(Me.GSMin - GravPack.MINGRAINSZ) > 0.0001 Then
                    Return False
                ElseIf Not (GravPack.MAXGRAINSZ > -999) Then
                    Return False
                ElseIf Abs(Me.GSMax - GravPack.MAXGRAINSZ) > 0.0001 Then
                    Return False
                End If
            ElseIf Not IsNothing(Me.BackFillMaterial) AndAlso Me.BackFillMaterial.GSMin > -998 AndAlso Me.BackFillMaterial.GSMax > -998 Then
                If Not (GravPack.MINGRAINSZ > -999) Then
                    Return False
                ElseIf Abs(Me.BackFillMaterial.GSMin - GravPack.MINGRAINSZ) > 0.0001 Then
                    Return False
                ElseIf Not (GravPack.MAXGRAINSZ > -999) Then
                    Return False
                ElseIf Abs(Me.BackFillMaterial.GSMax - GravPack.MAXGRAINSZ) > 0.0001 Then
                    Return False
                End If
            End If

            Return True

        Catch ex As Exception
            MsgBox(ex.ToString)
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Builds a closure for Find-style searches that captures BackFillId and matches on equality.
    ''' </summary>
    Public Shared Function FindByBackFillId(ByVal BackFillId As System.Guid) As System.Predicate( _
                                            Of BackFill)

        Return Function(ByVal BackFill2 As BackFill) BackFill2.BackFillId = BackFillId

    End Function

    Public Shared Function FindByDepthAndMaterial(ByVal Depth1 As Single, ByVal MaterialId As System.Guid) As System.Predicate( _
                                            Of BackFill)

        ' Matches when Depth1 lies within 0.0001 of the captured depth and MaterialId is equal.
        ' Both conditions are always evaluated, because And does not short-circuit.
        Return Function(ByVal BackFill2 As BackFill) Abs(BackFill2.Depth1 - Depth1) < 0.0001 And BackFill2.MaterialId = MaterialId

    End Function

    ''' <summary>
    ''' The JupiterUtilities3.Grout rules, for a BBoring web-service grout.
    ''' </summary>
    Public Sub SaveToJupiter(ByVal Grout As JupiterUtilities2.BBoringProd20.grout, Optional ByVal JupiterId As Integer = 0)
        ' Unlike the JupiterUtilities3 overload, this one sets no id field and calls no UpdateRow
        ' on the target; it only fills the web-service object.
        Try
            If JupiterId > 0 Then
                Me.JupiterId = JupiterId
                Call Me.UpdateRow()
            End If
            Grout.groutNo = Me.JupiterId
            Grout.top = nz(Me.Depth1, 0, -999)
            Grout.bottom = Me.Depth2
            If Not IsNothing(Me.BackFillMaterial) Then
                Grout.material = Me.BackFillMaterial.JupiterId
            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' The JupiterUtilities3.GravPack rules, for a BBoring web-service gravel pack.
    ''' </summary>
    Public Sub SaveToJupiter(ByVal GravPack As JupiterUtilities2.BBoringProd20.gravPack, Optional ByVal JupiterId As Integer = 0)
        ' Only the number and the two depths are filled. The borehole number and grain sizes are
        ' not set here, and nothing is written on the target.
        Try
            If JupiterId > 0 Then
                Me.JupiterId = JupiterId
                Call Me.UpdateRow()
            End If
            GravPack.gravPackNo = Me.JupiterId
            GravPack.top = nz(Me.Depth1, 0, -999)
            GravPack.bottom = Me.Depth2
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

End Class
