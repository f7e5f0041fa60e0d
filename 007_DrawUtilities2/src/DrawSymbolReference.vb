' Holds one drDrawingSymbols row that links a drawing to a symbol, along with its Visible and
' Active flags. The constructor that takes a Draw fills the properties from a DataRow through
' LoadReference. SaveReference re-queries the row by DrawingSymbolId over Draw.ConnectDraw and
' writes the properties back.
Imports MetaDataUtilities2
Imports SystemUtilities2
Imports Utilities
Imports DBUtilities
Imports LogUtilities
Imports devDept.Geometry
Imports devDept.Graphics

Public Class DrawSymbolReference

#Region "Properties"
    Public Property DrawingId As Guid
    Public Property DrawingSymbolId As Guid
    Public Property SymbolId As Guid
    Public Property Visible As Boolean
    Public Property Active As Boolean
    Public Draw As Draw
    Public DrawArea As DrawArea
#End Region

#Region "New"
    Public Sub New()
    End Sub

    Public Sub New(Draw As Draw, DRow As DataRow)
        Me.Draw = Draw
        LoadReference(DRow)
    End Sub

#End Region
    ''' <summary>
    ''' Each column is read through nz with an empty Guid or False fallback. Any exception is shown
    ''' in a message box and leaves the remaining properties at their earlier values.
    ''' </summary>
    Public Sub LoadReference(DRow As DataRow)
        Try
            DrawingId = nz(DRow!DrawingId, Guid.Empty)
            DrawingSymbolId = nz(DRow!DrawingSymbolId, Guid.Empty)
            SymbolId = nz(DRow!SymbolId, Guid.Empty)
            Visible = nz(DRow!Visible, False)
            Active = nz(DRow!Active, False)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub


    ''' <summary>
    ''' This only updates rows already stored under DrawingSymbolId; if none match, the loop never
    ''' runs and no row is inserted. Draw must be set first, so an instance made with the
    ''' parameterless constructor ends in the message box here.
    ''' </summary>
    Public Sub SaveReference()
        Dim DBT As dbTable
        Dim DT As DataTable
        Dim DR As DataRow
        Dim ErrorMessage As String = ""
        Try
            DBT = New dbTable(Draw.ConnectDraw, "SELECT * FROM drDrawingSymbols WHERE DrawingSymbolId = {" & DrawingSymbolId.ToString & "}", "drDrawingSymbols", True, False, ErrorMessage, Nothing)
            DT = DBT.DataTable
            For Each DR In DT.Rows
                DR("DrawingId") = nulv(DrawingId, Guid.Empty)
                DR("DrawingSymbolId") = nulv(DrawingSymbolId, Guid.Empty)
                DR("SymbolId") = nulv(SymbolId, Guid.Empty)
                DR("Visible") = Visible
                DR("Active") = Active
            Next
            DBT.Save(ErrorMessage)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub
End Class
