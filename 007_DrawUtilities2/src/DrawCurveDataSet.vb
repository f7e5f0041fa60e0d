' Loads one curve row, that curve's link rows for one drawing, and all axis rows of one block into
' three tables. It then joins them in a DataSet through relations from the curve to its link rows
' and to its four axis references. Copy and Delete read these tables and relations, so Load must
' have run first, either from the full constructor or by hand. Both end by calling Save, which
' writes axes, then curves, then link rows. Failures in every method are shown in a message box
' and not raised to the caller.
Imports System.Data.OleDb
Imports Utilities
Imports DBUtilities
Public Class DrawCurveDataSet
    Public ConnectDrawing As String
    ''' <summary>
    ''' drCurves Table
    ''' </summary>
    Public CurvesTable As dbTable
    Public CurvesTab As DataTable
    ''' <summary>
    ''' Holds the drDrawingCurves rows that link this curve to the drawing given by DrawingId.
    ''' </summary>
    Public DrawingCurvesTable As dbTable
    Public DrawingCurvesTab As DataTable
    Public AxisTable As dbTable
    Public AxisTab As DataTable

    ''' <summary>
    ''' Passed to every dbTable construction and Save call, so all three tables share this one
    ''' field.
    ''' </summary>
    Public ErrMessage As String = ""

    Public PSet As DataSet
    Public DrawingId As Guid
    Public BlockId As Guid
    Public CurveId As Guid
    ''' <summary>
    ''' Late-bound. Load uses its msg.Text member and Save uses its Message member. When it is
    ''' Nothing, no progress text is shown.
    ''' </summary>
    Public ParentForm As Object
    ''' <summary>
    ''' Leaves every table unset. Copy, Delete and BuildDataSet need Load to run first, after the
    ''' connection and ids are assigned.
    ''' </summary>
    Public Sub New()
    End Sub

    Public Sub New(ByVal ConnectDrawing As String, ByVal DrawingId As Guid, ByVal BlockId As Guid, ByVal CurveId As Guid, Optional ByVal ParentForm As Object = Nothing)
        Try
            Me.ConnectDrawing = ConnectDrawing
            Me.ParentForm = ParentForm
            Me.DrawingId = DrawingId
            Me.BlockId = BlockId
            Me.CurveId = CurveId
            Load()
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    Public Sub Load()
        Try
            If Not IsNothing(ParentForm) Then
                ParentForm.msg.Text = "Loading Curve Definition ..."
                ' Lets the form repaint the status text before the queries block the UI thread.
                Application.DoEvents()
            End If

            ' Guid.ToString gives the plain hyphenated form, so the braces are added around it in
            ' the SQL text. The "drCurves" argument is the table name that BuildDataSet looks up.
            CurvesTable = New dbTable(ConnectDrawing,
                "SELECT drCurves.* " & _
                "FROM drCurves " & _
                "WHERE CurveId = {" & CurveId.ToString & "}", _
                "drCurves", _
                True, _
                False, _
                ErrMessage, _
                Nothing)
            CurvesTab = CurvesTable.DataTable

            DrawingCurvesTable = New dbTable(ConnectDrawing,
                "SELECT drDrawingCurves.* " & _
                "FROM drDrawingCurves " & _
                "WHERE DrawingId = {" & DrawingId.ToString & "} AND CurveId = {" & CurveId.ToString & "}", _
                "drDrawingCurves", _
                True, _
                False, _
                ErrMessage, _
                Nothing)
            DrawingCurvesTab = DrawingCurvesTable.DataTable

            ' Selects by block rather than by curve, so AxisTab can hold axes that this curve does
            ' not use. The relations pick out the ones it references.
            AxisTable = New dbTable(ConnectDrawing,
               "SELECT drAxis.* " &
               "FROM drAxis " &
               "WHERE BlockId = {" & BlockId.ToString & "}",
               "drAxis",
               True,
               False,
               ErrMessage,
               Nothing)
            AxisTab = AxisTable.DataTable


            BuildDataSet()

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    Private Sub BuildDataSet()
        Try
            PSet = New DataSet

            PSet.Tables.Add(CurvesTab)
            PSet.Tables.Add(DrawingCurvesTab)
            PSet.Tables.Add(AxisTab)

            ' Passing False creates no constraints. A curve whose axis id matches no loaded axis
            ' row is therefore accepted, and AxisId values need not be unique.
            PSet.Relations.Add("DrawingCurves", PSet.Tables("drCurves").Columns("CurveId"), PSet.Tables("drDrawingCurves").Columns("CurveId"), False)
            PSet.Relations.Add("CurvePrimaryAxis", PSet.Tables("drCurves").Columns("PrimaryAxisId"), PSet.Tables("drAxis").Columns("AxisId"), False)
            PSet.Relations.Add("CurvePrimaryAxis2", PSet.Tables("drCurves").Columns("PrimaryAxisId2"), PSet.Tables("drAxis").Columns("AxisId"), False)
            PSet.Relations.Add("CurveDependentAxis", PSet.Tables("drCurves").Columns("DependentAxisId"), PSet.Tables("drAxis").Columns("AxisId"), False)
            PSet.Relations.Add("CurveDependentAxis2", PSet.Tables("drCurves").Columns("DependentAxisId2"), PSet.Tables("drAxis").Columns("AxisId"), False)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Returns the new curve's id. Returns Guid.Empty when no curve row is loaded or an error
    ''' occurs. Only the first curve row is copied.
    ''' </summary>
    Public Function Copy() As Guid
        Try
            Dim CopyCurveId As Guid = Guid.NewGuid
            If CurvesTab.Rows.Count > 0 Then
                Dim Dr As DataRow = CurvesTab.Rows(0)
                Dim NewDr As DataRow = CurvesTab.NewRow
                NewDr.ItemArray = Dr.ItemArray
                NewDr("CurveId") = CopyCurveId
                ' For example, a curve named "Flow" becomes "Flow Copy", and DesignTitle is set to
                ' the same text.
                NewDr("CurveName") = nz(NewDr("CurveName"), "") + " Copy"
                NewDr("DesignTitle") = NewDr("CurveName")
                CurvesTab.Rows.Add(NewDr)

                'Copy relationship rows to the drDrawingCurves table
                Dim ChildRows() As DataRow = Dr.GetChildRows("DrawingCurves")
                For Each ChildRow As DataRow In ChildRows
                    Dim CopyDrawingCurveId As Guid = Guid.NewGuid
                    Dim DataRow As DataRow = DrawingCurvesTab.NewRow
                    DataRow.ItemArray = ChildRow.ItemArray
                    DataRow("CurveId") = CopyCurveId
                    DataRow("DrawingCurveId") = CopyDrawingCurveId
                    DrawingCurvesTab.Rows.Add(DataRow)
                Next

                ' Each axis that the source curve references is cloned under a new AxisId, and the
                ' new curve's reference is moved to the clone. An axis used by both a primary and
                ' a dependent reference is therefore cloned once for each.
                ChildRows = Dr.GetChildRows("CurvePrimaryAxis")
                For Each ChildRow As DataRow In ChildRows
                    Dim CopyAxisId As Guid = Guid.NewGuid
                    Dim DataRow As DataRow = AxisTab.NewRow
                    DataRow.ItemArray = ChildRow.ItemArray
                    DataRow("AxisId") = CopyAxisId
                    AxisTab.Rows.Add(DataRow)
                    ' NewDr is already in the table, so this assignment changes the pending added
                    ' row before Save writes it.
                    NewDr("PrimaryAxisId") = CopyAxisId
                Next

                ChildRows = Dr.GetChildRows("CurvePrimaryAxis2")
                For Each ChildRow As DataRow In ChildRows
                    Dim CopyAxisId As Guid = Guid.NewGuid
                    Dim DataRow As DataRow = AxisTab.NewRow
                    DataRow.ItemArray = ChildRow.ItemArray
                    DataRow("AxisId") = CopyAxisId
                    AxisTab.Rows.Add(DataRow)
                    NewDr("PrimaryAxisId2") = CopyAxisId
                Next

                ChildRows = Dr.GetChildRows("CurveDependentAxis")
                For Each ChildRow As DataRow In ChildRows
                    Dim CopyAxisId As Guid = Guid.NewGuid
                    Dim DataRow As DataRow = AxisTab.NewRow
                    DataRow.ItemArray = ChildRow.ItemArray
                    DataRow("AxisId") = CopyAxisId
                    AxisTab.Rows.Add(DataRow)
                    NewDr("DependentAxisId") = CopyAxisId
                Next
                ChildRows = Dr.GetChildRows("CurveDependentAxis2")
                For Each ChildRow As DataRow In ChildRows
                    Dim CopyAxisId As Guid = Guid.NewGuid
                    Dim DataRow As DataRow = AxisTab.NewRow
                    DataRow.ItemArray = ChildRow.ItemArray
                    DataRow("AxisId") = CopyAxisId
                    AxisTab.Rows.Add(DataRow)
                    NewDr("DependentAxisId2") = CopyAxisId
                Next

                ' Runs once, after every cloned row has been added, so a single pass writes the
                ' curve, its links and its axes.
                Save()
                Return CopyCurveId
            Else
                Return Guid.Empty
            End If

        Catch ex As Exception
            MsgBox(ex.ToString)
            Return Guid.Empty
        End Try
    End Function

    ''' <summary>
    ''' Marks only the first curve row as deleted. The link rows and axis rows are left unchanged
    ''' here before Save writes the deletion.
    ''' </summary>
    Public Sub Delete()
        Try
            If CurvesTab.Rows.Count > 0 Then
                Dim dr As DataRow = CurvesTab.Rows(0)
                dr.Delete()

                Save()
            End If

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    Public Sub Save()
        Try
            ' Axes are written first, then curve rows, then link rows. Each table is skipped if
            ' Load has not created it.
            If Not IsNothing(ParentForm) Then ParentForm.Message("Saving Axis ...")
            If Not IsNothing(AxisTable) Then AxisTable.Save(ErrMessage)

            If Not IsNothing(ParentForm) Then ParentForm.Message("Saving Curves ...")
            If Not IsNothing(CurvesTable) Then CurvesTable.Save(ErrMessage)
            If Not IsNothing(DrawingCurvesTable) Then DrawingCurvesTable.Save(ErrMessage)
            If Not IsNothing(ParentForm) Then ParentForm.Message("")
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
End Class
