' Holds one row of drDrawingGLogs, which links a drawing to a GLog and carries Visible and Active
' flags. The two-argument constructor keeps the owning Draw and fills the properties from a
' DataRow through LoadReference. SaveReference later uses that Draw's connection to reload the row
' by DrawingGLogId and write the current property values back. Failures in either step are shown
' in a message box instead of being thrown to the caller.
Imports System.Data
Imports DBUtilities
Imports Utilities
Imports LogUtilities.LogFile

Public Class DrawGLogReference
#Region "Dim"
    Public _DrawingId As Guid
    Public Property DrawingId As Guid
        Get
            Return _DrawingId
        End Get
        Set(value As Guid)
            _DrawingId = value
        End Set
    End Property
    Public _DrawingGLogId As Guid
    Public Property DrawingGLogId As Guid
        Get
            Return _DrawingGLogId
        End Get
        Set(value As Guid)
            _DrawingGLogId = value
        End Set
    End Property
    Public _GLogId As Guid
    Public Property GLogId As Guid
        Get
            Return _GLogId
        End Get
        Set(value As Guid)
            _GLogId = value
        End Set
    End Property
    Public _Visible As Boolean
    Public Property Visible As Boolean
        Get
            Return _Visible
        End Get
        Set(value As Boolean)
            _Visible = value
        End Set
    End Property
    Public _Active As Boolean
    Public Property Active As Boolean
        Get
            Return _Active
        End Get
        Set(value As Boolean)
            _Active = value
        End Set
    End Property

    ''' <summary>
    ''' Set only by the two-argument constructor. SaveReference reads its ConnectDraw, so an
    ''' instance built with the parameterless constructor fails there until Draw is assigned.
    ''' </summary>
    Public Draw As Draw
    Public DrawArea As DrawArea
#End Region
#Region "Constructors"
    Public Sub New()

    End Sub

    Public Sub New(Draw As Draw, DRow As Data.DataRow)
        Me.Draw = Draw
        LoadReference(DRow)
    End Sub

#End Region
#Region "Methods"
    ''' <summary>
    ''' Columns are assigned in order. If one is absent, the exception is shown, and the properties
    ''' read before it keep their new values.
    ''' </summary>
    Public Sub LoadReference(DRow As DataRow)
        Try
            DrawingId = nz(DRow("DrawingId"), Guid.Empty)
            DrawingGLogId = nz(DRow("DrawingGLogId"), Guid.Empty)
            GLogId = nz(DRow("GLogId"), Guid.Empty)
            Visible = nz(DRow("Visible"), False)
            Active = nz(DRow("Active"), False)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    Public Sub SaveReference()
        Dim ErrorString As String = ""
        Try
            Dim DT As New dbTable(Draw.ConnectDraw, "SELECT * FROM drDrawingGLogs WHERE DrawingGLogId = {" & DrawingGLogId.ToString & "}", "drDrawingGLogs", True, False, ErrorString, Nothing)
            Dim D As DataTable = DT.DataTable
            ' Only rows whose DrawingGLogId equals this object's value come back from the query.
            ' If none matches, the loop writes nothing.
            For Each row As DataRow In D.Rows
                row("DrawingId") = nulv(DrawingId, Guid.Empty)
                row("DrawingGLogId") = nulv(DrawingGLogId, Guid.Empty)
                row("GLogId") = nulv(GLogId, Guid.Empty)
                row("Visible") = Visible
                row("Active") = Active
            Next
            DT.Save(ErrorString)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub
#End Region
End Class
