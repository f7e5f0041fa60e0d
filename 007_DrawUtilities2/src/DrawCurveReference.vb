' Holds one row that links a drawing to a curve: drawing, drawing-curve and curve Guids plus
' Visible and Active flags. LoadReference copies the columns of a DataRow into the properties.
' SaveReference selects the drDrawingCurves rows whose DrawingCurveId matches, overwrites their
' five columns and saves them back through the Draw connection.
Imports Utilities.Strings
Imports DBUtilities
Public Class DrawCurveReference

#Region " Properties "
  ''' <summary>
  ''' Each backing field is public, so writing _DrawingId or DrawingId has the same effect; the
  ''' accessors add no checks.
  ''' </summary>
  Public _DrawingId As Guid
  Public Property DrawingId() As Guid
    Get
      Return _DrawingId
    End Get
    Set(value As Guid)
      _DrawingId = value
    End Set
  End Property

  Public _DrawingCurveId As Guid
  Public Property DrawingCurveId() As Guid
    Get
      Return _DrawingCurveId
    End Get
    Set(value As Guid)
      _DrawingCurveId = value
    End Set
  End Property

  Public _CurveId As Guid
  Public Property CurveId() As Guid
    Get
      Return _CurveId
    End Get
    Set(value As Guid)
      _CurveId = value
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
  ''' Columns are read in order. If one is missing or fails, the catch shows it and the later
  ''' properties keep their previous values.
  ''' </summary>
  Public Sub LoadReference(ByVal DRow As DataRow)
    Try

      ' drawing document identifier
      DrawingId = nz(DRow("DrawingId"), Guid.Empty)

      ' drawing curve identifier
      DrawingCurveId = nz(DRow("DrawingCurveId"), Guid.Empty)

      ' curve identifier
      CurveId = nz(DRow("CurveId"), Guid.Empty)

      ' visible flag
      Visible = nz(DRow("Visible"), False)

      ' active flag
      Active = nz(DRow("Active"), False)

    Catch ex As Exception
      MsgBox(ex.ToString)
    End Try
  End Sub
  ''' <summary>
  ''' The parameterless constructor leaves Draw as Nothing, so Draw must be assigned before this
  ''' call; otherwise reading Draw.ConnectDraw throws and the error only appears in a message box.
  ''' </summary>
  Public Sub SaveReference()
    Try

      Dim Table As dbTable
      Dim DataTable As DataTable
      Dim DRow As DataRow

      '--- create table and data table objects
      Dim Statement As String = ""
      Table = New dbTable(Draw.ConnectDraw, "SELECT * FROM drDrawingCurves WHERE DrawingCurveId = {" + DrawingCurveId.ToString + "}", "drDrawingCurves", True, False, Statement, Nothing)
      DataTable = Table.DataTable

      '--- iterate through data rows
      For Each DRow In DataTable.Rows
        ' drawing document identifier
        DRow("DrawingId") = nulv(DrawingId, Guid.Empty)

        ' drawing curve identifier
        DRow("DrawingCurveId") = nulv(DrawingCurveId, Guid.Empty)

        ' curve identifier
        DRow("CurveId") = nulv(CurveId, Guid.Empty)

        '--- visibility flag
        DRow("Visible") = Visible

        '--- active flag
        DRow("Active") = Active

      Next

      ' Save runs once after every matched row has been updated, even when the query returned no
      ' rows.
      Table.Save(Statement)

    Catch ex As Exception
      MsgBox(ex.ToString)
    End Try
  End Sub
#End Region

End Class
