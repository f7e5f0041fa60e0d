' Holds one row that links a drawing to a circle: three Guid identifiers plus Visible and Active
' flags. The constructor that takes a Draw stores it and fills the properties through
' LoadReference. SaveReference later reopens the matching drDrawingCircles rows over
' Draw.ConnectDraw, copies the properties back into them and saves. Draw must be set before
' SaveReference runs.
Imports Utilities.Strings
Imports DBUtilities
Public Class DrawCircleReference

#Region " Properties "
  Public _DrawingId As Guid
  Public Property DrawingId() As Guid
    Get
      Return _DrawingId
    End Get
    Set(value As Guid)
      _DrawingId = value
    End Set
  End Property

  Public _DrawingCircleId As Guid
  Public Property DrawingCircleId() As Guid
    Get
      Return _DrawingCircleId
    End Get
    Set(value As Guid)
      _DrawingCircleId = value
    End Set
  End Property

  Public _CircleId As Guid
  Public Property CircleId() As Guid
    Get
      Return _CircleId
    End Get
    Set(value As Guid)
      _CircleId = value
    End Set
  End Property

  Public _Visible As Boolean
  Public Property Visible() As Boolean
    Get
      Return _Visible
    End Get
    Set(value As Boolean)
      _Visible = value
    End Set
  End Property

  Public _Active As Boolean
  Public Property Active() As Boolean
    Get
      Return _Active
    End Get
    Set(value As Boolean)
      _Active = value
    End Set
  End Property

  Public Draw As Draw
  Public DrawArea As DrawArea

#End Region

#Region " Constructor "
  Public Sub New()
  End Sub

  ''' <summary>
  ''' Draw is set before loading so the object can save later; the row itself is only read, never
  ''' kept.
  ''' </summary>
  Public Sub New(ByVal Draw As Draw, ByVal DRow As DataRow)

    '--- set class reference
    Me.Draw = Draw

    '--- load reference from data row
    LoadReference(DRow)

  End Sub
#End Region

#Region " Methods "
  Public Sub LoadReference(ByVal DRow As DataRow)
    ' Any failure, such as a column missing from DRow, is shown in a message box and not rethrown.
    ' Properties assigned before the failing line keep their new values, and the rest keep their
    ' old ones.
    Try

      ' drawing identifier
      DrawingId = nz(DRow("DrawingId"), Guid.Empty)

      ' drawing circle identifier
      DrawingCircleId = nz(DRow("DrawingCircleId"), Guid.Empty)

      ' circle identifier
      CircleId = nz(DRow("CircleId"), Guid.Empty)

      ' visibility flag
      Visible = nz(DRow("Visible"), False)

      ' active flag
      Active = nz(DRow("Active"), False)

    Catch ex As Exception
      MsgBox(ex.ToString)
    End Try
  End Sub
  Public Sub SaveReference()
    Try

      Dim Table As dbTable
      Dim DataTable As DataTable
      Dim DRow As DataRow

      '--- create table and data table objects
      Dim Statement As String = ""
      ' The identifier is wrapped in braces because Guid.ToString gives the bare hyphenated form.
      ' The same Statement variable goes to both this constructor and Save.
      Table = New dbTable(Draw.ConnectDraw, "SELECT * FROM drDrawingCircles WHERE DrawingCircleId = {" + DrawingCircleId.ToString + "}", "drDrawingCircles", True, False, Statement, Nothing)
      DataTable = Table.DataTable

      '--- iterate through data rows
      For Each DRow In DataTable.Rows
        ' drawing document identifier
        DRow("DrawingId") = nulv(DrawingId, Guid.Empty)

        ' drawing circle identifier
        DRow("DrawingCircleId") = nulv(DrawingCircleId, Guid.Empty)

        ' circle identifier
        DRow("CircleId") = nulv(CircleId, Guid.Empty)

        '--- visibility flag
        DRow("Visible") = Visible

        '--- active flag
        DRow("Active") = Active

      Next

      Table.Save(Statement)

    Catch ex As Exception
      MsgBox(ex.ToString)
    End Try
  End Sub
#End Region

End Class
