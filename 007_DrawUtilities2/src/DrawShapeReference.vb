' Holds one link between a drawing and a shape, with visible and active flags, read from a DataRow
' and written back to drDrawingShapes, keyed on DrawingShapeId. Draw supplies the connection, so
' it must be set, as the two-argument constructor does, before SaveReference is called. Errors are
' shown in a message box instead of being raised to the caller.
Option Strict Off
Option Explicit On 

Imports System.Data.SqlClient
Imports DBUtilities
Imports Utilities
Imports MapUtilities2
Imports MetaDataUtilities2
Imports SystemUtilities2
Imports LogUtilities

Public Class DrawShapeReference

    Public _DrawingId As Guid
    Public _DrawingShapeId As Guid
    Public _ShapeId As Guid

    Public _Visible As Boolean
    Public _Active As Boolean

    Public Draw As Draw
    Public DrawArea As DrawUtilities2.DrawArea

    Public Property DrawingId As Guid
        Get
            Return _DrawingId
        End Get
        Set(ByVal value As Guid)
            _DrawingId = value
        End Set
    End Property
    Public Property DrawingShapeId As Guid
        Get
            Return _DrawingShapeId
        End Get
        Set(ByVal value As Guid)
            _DrawingShapeId = value
        End Set
    End Property
    Public Property ShapeId As Guid
        Get
            Return _ShapeId
        End Get
        Set(ByVal value As Guid)
            _ShapeId = value
        End Set
    End Property
    Public Property Visible As Boolean
        Get
            Return _Visible
        End Get
        Set(ByVal value As Boolean)
            _Visible = value
        End Set
    End Property
    Public Property Active As Boolean
        Get
            Return _Active
        End Get
        Set(ByVal value As Boolean)
            _Active = value
        End Set
    End Property

    Sub New()

    End Sub
    ''' <summary>
    ''' Draw is assigned before loading so that a later SaveReference can reach Draw.ConnectDraw.
    ''' </summary>
    Sub New(Draw As Draw, DRow As DataRow)

        Me.Draw = Draw
        LoadReference(DRow)

    End Sub
    Public Sub LoadReference(DRow As DataRow)

        Try
            ' Each column passes through nz with a default: Guid.Empty for the three ids and False
            ' for the two flags.
            DrawingId = nz(DRow.Item("DrawingId"), Guid.Empty)
            DrawingShapeId = nz(DRow.Item("DrawingShapeId"), Guid.Empty)
            ShapeId = nz(DRow.Item("ShapeId"), Guid.Empty)
            Visible = nz(DRow.Item("Visible"), False)
            Active = nz(DRow.Item("Active"), False)
        Catch ex As Exception
            ' If a column read fails, the fields assigned before it keep their new values and the
            ' rest keep their old ones.
            MsgBox(ex.ToString)
        End Try

    End Sub
    Public Sub SaveReference()

        Dim SQL As String
        Dim ErrorString As String
        Dim DT As DataTable
        Dim DBT As dbTable

        ErrorString = ""


        Try
            ' The row is looked up by DrawingShapeId, with the Guid text wrapped in braces.
            SQL = "SELECT * FROM drDrawingShapes WHERE DrawingShapeId = {" & DrawingShapeId.ToString & "}"
            DBT = New dbTable(Draw.ConnectDraw, SQL, "drDrawingShapes", True, False, ErrorString)

            DT = DBT.DataTable
            ' Only a row that already exists is updated; if none matches, the loop does nothing
            ' and no row is inserted.
            For Each DRow As DataRow In DT.Rows
                DRow.Item("DrawingId") = nulv(DrawingId, Guid.Empty)
                DRow.Item("DrawingShapeId") = nulv(DrawingShapeId, Guid.Empty)
                DRow.Item("ShapeId") = nulv(ShapeId, Guid.Empty)
                DRow.Item("Visible") = Visible
                DRow.Item("Active") = Active
            Next

            DBT.Save(ErrorString)

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub

End Class
