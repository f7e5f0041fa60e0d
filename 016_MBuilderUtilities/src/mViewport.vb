' Mirrors one row of MViewportsTab as the camera setup of a viewport inside an mViewportLayout:
' target point, distance, rotation, projection mode, focal length, zoom, and the clip and active
' flags. Load copies the row's columns into properties, and UpdateRow copies them back. Save runs
' UpdateRow and then saves the shared data set. An mViewportLayout builds one of these per child
' row through the row constructor, and Load in turn builds an mViewportLayer for each child row of
' the "ViewportLayers" relation. The constructors, Load, UpdateRow, Copy and Delete show any
' exception in a message box and carry on, while Save lets it propagate.
Imports devDept.Eyeshot
Imports devDept.Geometry
Imports devDept.Graphics

Public Class mViewport
    Public Property LayoutId As Guid
    Public Property ViewportId As Guid
    Public Property ViewportNo As Integer
    Public Property Viewport As String
    Public Property Target As Point3D
    Public Property Distance As Double
    Public Property Rotation As Quaternion
    Public Property ProjectionMode As projectionType
    Public Property FocalLength As Double
    Public Property ZoomFactor As Double
    Public Property Clip As Boolean
    Public Property Active As Boolean
    Public DataRow As DataRow
    Public MBuilder As mBuilder
    Public MViewportLayout As mViewportLayout
    ''' <summary>
    ''' Load appends to this list without clearing it, so a second Load on the same object lists
    ''' each layer twice.
    ''' </summary>
    Public MViewportLayers As New List(Of mViewportLayer)

#Region "Constructors"
    Public Sub New()
    End Sub
    ''' <summary>
    ''' Wraps an existing row, and Load reads its columns and builds the layer children. MBuilder is
    ''' taken from the layout, so MViewportLayout must not be Nothing; otherwise the error is only
    ''' shown and the object stays half set.
    ''' </summary>
    Public Sub New(ByVal MViewportLayout As mViewportLayout, ByVal DataRow As DataRow)
        Try
            Me.MViewportLayout = MViewportLayout
            MBuilder = MViewportLayout.MBuilder
            Me.DataRow = DataRow
            Load(DataRow)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Creates a fresh viewport with a new ViewportId, the layout's LayoutId and ViewportNo 0.
    ''' UpdateRow fills the new row before Rows.Add, so the row enters MViewportsTab already holding
    ''' these values. Target and Rotation stay Nothing here, so UpdateRow leaves their columns
    ''' untouched.
    ''' </summary>
    Public Sub New(ByVal MViewportLayout As mViewportLayout)
        Try
            Me.MViewportLayout = MViewportLayout
            MBuilder = Me.MViewportLayout.MBuilder
            LayoutId = MViewportLayout.LayoutId
            ViewportId = Guid.NewGuid
            Viewport = "New Viewport"
            DataRow = MBuilder.MBuilderDataSet.MViewportsTab.NewRow
            UpdateRow()
            MBuilder.MBuilderDataSet.MViewportsTab.Rows.Add(DataRow)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Same as the constructor above but also sets ViewportNo, the value FindByNo matches on.
    ''' </summary>
    Public Sub New(ByVal MViewportLayout As mViewportLayout, ByVal ViewportNo As Integer)
        Try
            Me.MViewportLayout = MViewportLayout
            MBuilder = Me.MViewportLayout.MBuilder
            LayoutId = MViewportLayout.LayoutId
            ViewportId = Guid.NewGuid
            Me.ViewportNo = ViewportNo
            Viewport = "New Viewport"
            DataRow = MBuilder.MBuilderDataSet.MViewportsTab.NewRow
            UpdateRow()
            MBuilder.MBuilderDataSet.MViewportsTab.Rows.Add(DataRow)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
#End Region

#Region "Functions"
    Public Sub Load(ByVal DataRow As DataRow)
        Try
            Me.DataRow = DataRow
            ' Each column goes through Utilities.Strings.nz with a second value chosen per column,
            ' such as Guid.Empty, -999, 0 or False. For the scalar columns, UpdateRow passes the
            ' same values to nulv when writing back.
            LayoutId = Utilities.Strings.nz(DataRow("LayoutId"), Guid.Empty)
            ViewportId = Utilities.Strings.nz(DataRow("ViewportId"), Guid.Empty)
            ViewportNo = Utilities.Strings.nz(DataRow("ViewportNo"), -999)
            Viewport = Utilities.Strings.nz(DataRow("Viewport"), "")
            Target = New Point3D(Utilities.Strings.nz(DataRow("TargetX"), 0), Utilities.Strings.nz(DataRow("TargetY"), 0), Utilities.Strings.nz(DataRow("TargetZ"), 0))
            Distance = Utilities.Strings.nz(DataRow("Distance"), -999)
            Rotation = New Quaternion(Utilities.Strings.nz(DataRow("RotationX"), 0), Utilities.Strings.nz(DataRow("RotationY"), 0), Utilities.Strings.nz(DataRow("RotationZ"), 1), Utilities.Strings.nz(DataRow("RotationW"), 0))
            ProjectionMode = Utilities.Strings.nz(DataRow("ProjectionMode"), projectionType.Perspective)
            FocalLength = Utilities.Strings.nz(DataRow("FocalLength"), -999)
            ZoomFactor = Utilities.Strings.nz(DataRow("ZoomFactor"), -999)
            Clip = Utilities.Strings.nz(DataRow("Clip"), False)
            Active = Utilities.Strings.nz(DataRow("Active"), False)
            ' One mViewportLayer per child row of the "ViewportLayers" relation; each runs its own
            ' Load through its row constructor.
            For Each ChildRow In DataRow.GetChildRows("ViewportLayers")
                MViewportLayers.Add(New mViewportLayer(Me, ChildRow))
            Next
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    Public Sub UpdateRow()
        Try
            DataRow("LayoutId") = Utilities.Strings.nulv(LayoutId, Guid.Empty)
            DataRow("ViewportId") = Utilities.Strings.nulv(ViewportId, Guid.Empty)
            DataRow("ViewportNo") = Utilities.Strings.nulv(ViewportNo, -999)
            DataRow("Viewport") = Utilities.Strings.nulv(Viewport, "")
            ' Target and Rotation are written only when set; otherwise the row keeps whatever
            ' those columns already held.
            If Not IsNothing(Target) Then
                DataRow("TargetX") = Target.X
                DataRow("TargetY") = Target.Y
                DataRow("TargetZ") = Target.Z
            End If
            DataRow("Distance") = Utilities.Strings.nulv(Distance, -999)
            If Not IsNothing(Rotation) Then
                DataRow("RotationX") = Rotation.X
                DataRow("RotationY") = Rotation.Y
                DataRow("RotationZ") = Rotation.Z
                DataRow("RotationW") = Rotation.W
            End If
            ' Enum and Boolean values are stored directly, without a nulv call.
            DataRow("ProjectionMode") = ProjectionMode
            DataRow("FocalLength") = Utilities.Strings.nulv(FocalLength, -999)
            DataRow("ZoomFactor") = Utilities.Strings.nulv(ZoomFactor, -999)
            DataRow("Clip") = Clip
            DataRow("Active") = Active
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    Public Function Copy() As mViewport
        Dim CopyString As String = ""

        Try
            ' The constructor adds a new row to MViewportsTab, and overwriting its ItemArray then
            ' copies every column of this row, including ViewportId and the name. The two property
            ' changes below reach the row only when UpdateRow or Save runs on the copy. At this
            ' point Copy.Viewport still holds "New Viewport" from the constructor, so it becomes
            ' "New Viewport Copy".
            Copy = New mViewport(MViewportLayout)
            Copy.DataRow.ItemArray = DataRow.ItemArray
            Copy.ViewportId = Guid.NewGuid
            Copy.Viewport = Copy.Viewport & " Copy"
        Catch ex As Exception
            MsgBox(ex.ToString)
            Return Nothing
        End Try
    End Function
    Public Sub Delete()
        Try
            ' DataRow.Delete marks the row deleted, or removes it outright if it was added since
            ' the last AcceptChanges. The object itself stays in its layout's MViewports list.
            DataRow.Delete()
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
#End Region

#Region "Routines"
    Public Sub Save()
        ' Only this object's row is refreshed before saving; changes held in other objects'
        ' properties reach the data set only after their own UpdateRow. Exceptions here are not
        ' caught.
        UpdateRow()
        MBuilder.MBuilderDataSet.Save(Nothing)
    End Sub
    ''' <summary>
    ''' Returns a predicate for List.Find and similar calls. For example,
    ''' MViewports.Find(mViewport.FindByNo(2)) returns the first viewport whose ViewportNo is 2.
    ''' </summary>
    Public Shared Function FindByNo(ByVal No As Integer) As Predicate(Of mViewport)
        Return Function(mViewport As mViewport) No = mViewport.ViewportNo
    End Function
#End Region

End Class
