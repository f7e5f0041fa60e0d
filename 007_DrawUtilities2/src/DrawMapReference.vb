' Holds one row that links a drawing to a map: three Guid identifiers plus Visible and Active
' flags. It can be built empty or from a DataRow via LoadReference. SaveReference writes the
' current values back to each drDrawingMaps row with the same DrawingMapId. Load and save use the
' same five column names, so a loaded object saved unchanged writes those values back.
Imports Utilities.Strings
Imports DBUtilities
Public Class DrawMapReference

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

  Public _DrawingMapId As Guid
  Public Property DrawingMapId() As Guid
    Get
      Return _DrawingMapId
    End Get
    Set(value As Guid)
      _DrawingMapId = value
    End Set
  End Property

  Public _MapId As Guid
  Public Property MapId() As Guid
    Get
      Return _MapId
    End Get
    Set(value As Guid)
      _MapId = value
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

  Public Sub New(ByVal Draw As Draw, ByVal DRow As DataRow)

    '--- set class reference
    Me.Draw = Draw

    '--- load reference from data row
    LoadReference(DRow)

  End Sub
#End Region

#Region " Methods "
  ''' <summary>
  ''' Errors are caught here, so a caller cannot tell a failed load from a good one except by the
  ''' message box.
  ''' </summary>
  Public Sub LoadReference(ByVal DRow As DataRow)
    Try

      ' drawing identifier
      DrawingId = nz(DRow("DrawingId"), Guid.Empty)

      ' drawing map identifier
      DrawingMapId = nz(DRow("DrawingMapId"), Guid.Empty)

      ' map identifier
      MapId = nz(DRow("MapId"), Guid.Empty)

      ' visibility flag
      Visible = nz(DRow("Visible"), False)

      ' active flag
      Active = nz(DRow("Active"), False)

    Catch ex As Exception
      MsgBox(ex.ToString)
    End Try
  End Sub
  ''' <summary>
  ''' Draw must be set first, through the two-argument constructor or the public field, because the
  ''' connection comes from Draw.ConnectDraw.
  ''' </summary>
  Public Sub SaveReference()
    Try

      Dim Table As dbTable
      Dim DataTable As DataTable
      Dim DRow As DataRow

      '--- create table and data table objects
      Dim Statement As String = ""
      ' The select is keyed only on DrawingMapId. Changing that property before saving targets a
      ' different row, not the one originally loaded.
      Table = New dbTable(Draw.ConnectDraw, "SELECT * FROM drDrawingMaps WHERE DrawingMapId = {" + DrawingMapId.ToString + "}", "drDrawingMaps", True, False, Statement, Nothing)
      DataTable = Table.DataTable

      '--- iterate through data rows
      For Each DRow In DataTable.Rows
        ' drawing document identifier
        DRow("DrawingId") = nulv(DrawingId, Guid.Empty)

        ' drawing map identifier
        DRow("DrawingMapId") = nulv(DrawingMapId, Guid.Empty)

        ' map identifier
        DRow("MapId") = nulv(MapId, Guid.Empty)

        ' visible flag
        DRow("Visible") = Visible

        ' active flag
        DRow("Active") = Active

      Next

      Table.Save(Statement)

    Catch ex As Exception
      MsgBox(ex.ToString)
    End Try
  End Sub
#End Region

End Class
