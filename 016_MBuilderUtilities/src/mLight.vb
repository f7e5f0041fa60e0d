' Keeps one light's settings in step with a row of the MLightsTab table in the mBuilder dataset.
' The scene constructor creates a fresh row with a new LightId and the next LightNo and adds it to
' the table. The row constructor wraps an existing row through Load. Load copies columns into
' properties and UpdateRow copies properties back. Save runs UpdateRow before saving the whole
' dataset, so property edits reach the table only through UpdateRow or Save.
Option Explicit On
Imports devDept.Graphics
Imports System.Drawing
Imports System.Data
Imports Utilities.Strings


Public Class mLight
    Public Property SceneId As Guid

    Public Property LightId As Guid

    ''' <summary>
    ''' Numbered from 1 within the scene, set at creation from the scene's light count.
    ''' </summary>
    Public Property LightNo As Integer

    Public Property Light As String

    Public Property Type As lightType

    Public Property Color As Color

    Public Property ColorSpecular As Color

    Public Property PositionX As Double

    Public Property PositionY As Double

    Public Property PositionZ As Double

    Public Property DirectionX As Double

    Public Property DirectionY As Double

    Public Property DirectionZ As Double

    Public Property SpotExponent As Integer

    Public Property SpotHalfAngle As Single

    Public Property ConstantAttenuation As Double

    Public Property LinearAttenuation As Double

    Public Property QuadraticAttenuation As Double

    Public Property Shadow As Boolean

    Public Property Active As Boolean

    Public MBuilder As mBuilder
    Public MScene As mScene
    ''' <summary>
    ''' Row this light reads from and writes to, set by the constructors or by Load.
    ''' </summary>
    Public DataRow As DataRow

    ''' <summary>
    ''' Leaves the scene, builder and row unset, so Load must run before UpdateRow or Save.
    ''' </summary>
    Public Sub New()

    End Sub
    Public Sub New(MScene As mScene)
        Try
            Me.MScene = MScene
            Me.MBuilder = MScene.MBuilder
            Me.SceneId = MScene.SceneId
            Me.LightId = Guid.NewGuid
            ' A scene holding two lights gives the new one LightNo 3.
            Me.LightNo = MScene.MLights.Count + 1 'Sequential LightNo
            Me.DataRow = MBuilder.MBuilderDataSet.MLightsTab.NewRow
            ' Values are filled in before Rows.Add so the row enters the table complete.
            Call Me.UpdateRow()
            Me.MBuilder.MBuilderDataSet.MLightsTab.Rows.Add(Me.DataRow)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    Public Sub New(MScene As mScene, DataRow As DataRow)
        Try
            Me.MScene = MScene
            Me.MBuilder = Me.MScene.MBuilder
            Call Me.Load(DataRow)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    Public Sub Load(DataRow As DataRow)

        Try
            Me.DataRow = DataRow
            Me.SceneId = nz(DataRow("SceneId"), Guid.Empty)
            Me.LightId = nz(DataRow("LightId"), Guid.Empty)
            Me.LightNo = nz(DataRow("LightNo"), -999)
            Me.Light = nz(DataRow("Light"), "")
            ' Type is stored as an integer and converted back with CInt.
            Me.Type = CInt(nz(DataRow("Type"), ""))
            ' Colours are stored as ARGB integers; a fallback of 0 yields fully transparent black.
            Me.Color = Color.FromArgb(nz(DataRow("Color"), 0))
            Me.ColorSpecular = Color.FromArgb(nz(DataRow("ColorSpecular"), 0))
            Me.PositionX = nz(DataRow("PositionX"), -999)
            Me.PositionY = nz(DataRow("PositionY"), -999)
            Me.PositionZ = nz(DataRow("PositionZ"), -999)
            Me.DirectionX = nz(DataRow("DirectionX"), -999)
            Me.DirectionY = nz(DataRow("DirectionY"), -999)
            Me.DirectionZ = nz(DataRow("DirectionZ"), -999)
            Me.SpotExponent = nz(DataRow("SpotExponent"), -999)
            Me.SpotHalfAngle = nz(DataRow("SpotHalfAngle"), -999)
            Me.ConstantAttenuation = nz(DataRow("ConstantAttenuation"), -999)
            Me.LinearAttenuation = nz(DataRow("LinearAttenuation"), -999)
            Me.QuadraticAttenuation = nz(DataRow("QuadraticAttenuation"), -999)
            Me.Shadow = nz(DataRow("Shadow"), False)
            Me.Active = nz(DataRow("Active"), False)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    Public Sub UpdateRow()
        Try
            Me.DataRow("SceneId") = nulv(Me.SceneId, Guid.Empty)
            Me.DataRow("LightId") = nulv(Me.LightId, Guid.Empty)
            Me.DataRow("LightNo") = nulv(Me.LightNo, -999)
            Me.DataRow("Light") = nulv(Me.Light, "")
            Me.DataRow("Type") = nulv(Me.Type, "")
            Me.DataRow("Color") = Me.Color.ToArgb
            Me.DataRow("ColorSpecular") = Me.ColorSpecular.ToArgb
            Me.DataRow("PositionX") = nulv(Me.PositionX, -999)
            Me.DataRow("PositionY") = nulv(Me.PositionY, -999)
            Me.DataRow("PositionZ") = nulv(Me.PositionZ, -999)
            Me.DataRow("DirectionX") = nulv(Me.DirectionX, -999)
            Me.DataRow("DirectionY") = nulv(Me.DirectionY, -999)
            Me.DataRow("DirectionZ") = nulv(Me.DirectionZ, -999)
            Me.DataRow("SpotExponent") = nulv(Me.SpotExponent, -999)
            Me.DataRow("SpotHalfAngle") = nulv(Me.SpotHalfAngle, -999)
            Me.DataRow("ConstantAttenuation") = nulv(Me.ConstantAttenuation, -999)
            Me.DataRow("LinearAttenuation") = nulv(Me.LinearAttenuation, -999)
            Me.DataRow("QuadraticAttenuation") = nulv(Me.QuadraticAttenuation, -999)
            Me.DataRow("Shadow") = Me.Shadow
            Me.DataRow("Active") = Me.Active
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    Public Function Copy() As mLight

        Dim sName As String = ""
        Dim NewLight As mLight

        Try

            NewLight = New mLight(Me.MScene)
            ' The constructor's fresh row is overwritten with this light's values, which also
            ' copies LightId and LightNo. The new Guid and name are therefore set afterwards and
            ' written back, while LightNo stays that of the source; a light named Key becomes Key
            ' Copy.
            NewLight.DataRow.ItemArray = Me.DataRow.ItemArray
            Call NewLight.Load(NewLight.DataRow)
            NewLight.LightId = System.Guid.NewGuid
            NewLight.Light = Me.Light & " Copy"
            Call NewLight.UpdateRow()
            Return NewLight

        Catch ex As Exception
            MsgBox(ex.ToString)
            ' Errors are shown and Nothing is returned, so callers must check the result.
            Return Nothing
        End Try

    End Function

    Public Sub Delete()

        Try
            ' Marks the row deleted in the DataSet; nothing reaches storage until the dataset is
            ' saved, and this object itself stays in place.
            Me.DataRow.Delete()
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub
    Public Sub Save()

        ' There is no exception handling here, so failures from the dataset save reach the caller.
        Call Me.UpdateRow()
        Call Me.MBuilder.MBuilderDataSet.Save(Nothing)

    End Sub


End Class
