' Represents one layout of viewports as a row of MViewportLayoutsTab, with its name, description,
' layout mode and active flag. It sits at the top of a three-level tree. Loading a layout from its
' row builds an mViewport for each child row of the "Viewports" relation, and each viewport builds
' its layers the same way. The other constructors create and add a fresh row, while Copy
' duplicates only this layout's row. Name comparisons in FindByName ignore case under Option
' Compare Text.
Option Compare Text

Imports devDept.Eyeshot
Imports devDept.Geometry

Public Class mViewportLayout
    Public Property LayoutId As Guid
    Public Property Layout As String
    Public Property Description As String
    Public Property LayoutMode As viewportLayoutType
    Public Property Active As Boolean
    Public DataRow As DataRow
    Public MBuilder As mBuilder
    ''' <summary>
    ''' Load appends to this list without clearing it, as the child lists below do.
    ''' </summary>
    Public MViewports As New List(Of mViewport)

#Region "Constructors"
    Public Sub New()
    End Sub
    ''' <summary>
    ''' MBuilder is set before Load so that the viewports built there can take it from this layout.
    ''' </summary>
    Public Sub New(ByVal MBuilder As mBuilder, ByVal DataRow As DataRow)
        Try
            Me.MBuilder = MBuilder
            Me.DataRow = DataRow
            Load(DataRow)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Adds a new row named "New Layout" with a fresh LayoutId. Description stays Nothing, which
    ''' UpdateRow passes to nulv with "" as the second value.
    ''' </summary>
    Public Sub New(ByVal MBuilder As mBuilder)
        Try
            Me.MBuilder = MBuilder
            LayoutId = Guid.NewGuid
            Layout = "New Layout"
            DataRow = Me.MBuilder.MBuilderDataSet.MViewportLayoutsTab.NewRow
            UpdateRow()
            Me.MBuilder.MBuilderDataSet.MViewportLayoutsTab.Rows.Add(DataRow)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    Public Sub New(ByVal MBuilder As mBuilder, ByVal Layout As String)
        Try
            Me.MBuilder = MBuilder
            LayoutId = Guid.NewGuid
            Me.Layout = Layout
            DataRow = Me.MBuilder.MBuilderDataSet.MViewportLayoutsTab.NewRow
            UpdateRow()
            Me.MBuilder.MBuilderDataSet.MViewportLayoutsTab.Rows.Add(DataRow)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
#End Region

#Region "Functions"
    Public Sub Load(ByVal DataRow As DataRow)
        Try
            Me.DataRow = DataRow
            LayoutId = Utilities.Strings.nz(DataRow("LayoutId"), Guid.Empty)
            Layout = Utilities.Strings.nz(DataRow("Layout"), "")
            Description = Utilities.Strings.nz(DataRow("Description"), "")
            LayoutMode = Utilities.Strings.nz(DataRow("LayoutMode"), CType(1, viewportLayoutType))
            Active = Utilities.Strings.nz(DataRow("Active"), False)
            ' Each mViewport built here runs Load on its row, which builds that viewport's layers
            ' in turn.
            For Each ChildRow In DataRow.GetChildRows("Viewports")
                MViewports.Add(New mViewport(Me, ChildRow))
            Next
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    Public Sub UpdateRow()
        Try
            DataRow("LayoutId") = Utilities.Strings.nulv(LayoutId, Guid.Empty)
            DataRow("Layout") = Utilities.Strings.nulv(Layout, "")
            DataRow("Description") = Utilities.Strings.nulv(Description, "")
            DataRow("LayoutMode") = LayoutMode
            DataRow("Active") = Active
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    Public Function Copy() As mViewportLayout
        Dim CopyString As String = ""

        Try
            ' Copies this row's columns into a freshly added row. The new LayoutId and the name
            ' reach the row only when UpdateRow runs on the copy; the name reads "New Layout Copy"
            ' because the constructor set it. The viewports are not duplicated.
            Copy = New mViewportLayout(MBuilder)
            Copy.DataRow.ItemArray = DataRow.ItemArray
            Copy.LayoutId = Guid.NewGuid
            Copy.Layout = Copy.Layout & " Copy"
        Catch ex As Exception
            MsgBox(ex.ToString)
            Return Nothing
        End Try
    End Function
    Public Sub Delete()
        Try
            ' Marks this row deleted through DataRow.Delete; the object stays in any list that
            ' holds it.
            DataRow.Delete()
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
#End Region

#Region "Routines"
    Public Sub Save()
        ' Writes only the layout's own fields. Viewports are refreshed only by their own UpdateRow
        ' or Save, and exceptions propagate.
        UpdateRow()
        MBuilder.MBuilderDataSet.Save(Nothing)
    End Sub
    Public Shared Function FindByName(ByVal Layout As String) As Predicate(Of mViewportLayout)
        ' Predicate for List.Find that matches on Layout without regard to case.
        Return Function(mViewportLayout As mViewportLayout) Layout = mViewportLayout.Layout
    End Function
#End Region

End Class
