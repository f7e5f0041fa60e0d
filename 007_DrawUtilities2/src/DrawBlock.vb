' Loads, creates, saves, copies and deletes a drawing block held in two tables: drBlocks stores
' the block's name and description, and drDrawingBlocks links it to a drawing and stores its
' Active flag. A block is built from a row carrying both tables' columns, and its areas and tables
' are built from that row's related child rows. The constructor that takes only a Draw inserts one
' row into each table, then reloads through a join so the object gets its state the same way as
' one loaded from existing data. Errors are caught and shown in a message box rather than passed
' to the caller.
#Region "Imports"
Imports Utilities
Imports DBUtilities
Imports System.Collections.Generic
Imports System.Linq
Imports System.Drawing
Imports System.Runtime.InteropServices
Imports devDept.Eyeshot
Imports devDept.Geometry
Imports devDept.Graphics
Imports System.ComponentModel
Imports MapUtilities2

Imports LogUtilities
#End Region ' Imports

Public Class DrawBlock
#Region "Properties"
  ''' <summary>
  ''' The public backing field and its property hold the key that Save, Copy and Delete use to find
  ''' the drBlocks row.
  ''' </summary>
  Public _BlockId As Guid
  Public Property BlockId() As Guid
    Get
      Return _BlockId
    End Get
    Set(ByVal value As Guid)
      _BlockId = value
    End Set
  End Property
  Public _BlockName As String
  Public Property BlockName() As String
    Get
      Return _BlockName
    End Get
    Set(ByVal value As String)
      _BlockName = value
    End Set
  End Property
  Public _Description As String
  Public Property Description() As String
    Get
      Return _Description
    End Get
    Set(ByVal value As String)
      _Description = value
    End Set
  End Property
  Public _DrawingId As Guid
  Public Property DrawingId() As Guid
    Get
      Return _DrawingId
    End Get
    Set(ByVal value As Guid)
      _DrawingId = value
    End Set
  End Property
  ''' <summary>
  ''' Key of the drDrawingBlocks row linking this block to a drawing; Save writes Active only to the
  ''' row with this key.
  ''' </summary>
  Public _DrawingBlockId As Guid
  Public Property DrawingBlockId() As Guid
    Get
      Return _DrawingBlockId
    End Get
    Set(ByVal value As Guid)
      _DrawingBlockId = value
    End Set
  End Property
  Public _Active As Boolean
  Public Property Active() As Boolean
    Get
      Return _Active
    End Get
    Set(ByVal value As Boolean)
      _Active = value
    End Set
  End Property
  ''' <summary>
  ''' Owning drawing; it supplies the ConnectDraw connection for every query, and the new-block
  ''' constructor also reads DrawingId from it.
  ''' </summary>
  Public Draw As Draw
  Public DRawAreas As New List(Of DrawArea)
  Public DRawTables As New List(Of DrawTable)
#End Region ' Properties

  ''' <summary>
  ''' BRow must carry the drBlocks columns plus DrawingId, DrawingBlockId and Active, and belong to
  ''' a DataSet with BlockAreas and BlockTables relations.
  ''' </summary>
  Public Sub New(Draw As Draw, BRow As DataRow)
    Me.Draw = Draw
    LoadNew(BRow)
  End Sub

  ''' <summary>
  ''' Both lists are cleared before they are rebuilt, so calling this again replaces the children
  ''' instead of adding duplicates; an exception part-way leaves the object partly loaded.
  ''' </summary>
  Public Sub LoadNew(BRow As DataRow)
    Try
      BlockId = BRow("BlockId")
      BlockName = Nz(BRow("BlockName"), "")
      Description = Nz(BRow("Description"), "")
      DrawingId = BRow("DrawingId")
      DrawingBlockId = BRow("DrawingBlockId")
      Active = Nz(BRow("Active"), False)
      DRawAreas.Clear()
      Dim BRows As DataRow()
      Dim BlockRow As DataRow
      ' GetChildRows with a relation name throws if the row's DataSet has no relation of that
      ' name, and the catch below handles it.
      BRows = BRow.GetChildRows("BlockAreas")
      For I = 0 To BRows.Length - 1
        BlockRow = BRows(I)
        Dim A As New DrawArea(Me, BlockRow)
        DRawAreas.Add(A)
      Next
      DRawTables.Clear()
      BRows = BRow.GetChildRows("BlockTables")
      For I = 0 To BRows.Length - 1
        BlockRow = BRows(I)
        DRawTables.Add(New DrawTable(Me, BlockRow))
      Next
    Catch ex As Exception
      MsgBox(ex.ToString)
    End Try
  End Sub
  Public Sub New(Draw As Draw)
    Dim ErrMsg As String = ""
    Try
      Me.Draw = Draw
      DrawingId = Me.Draw.DrawingId
      BlockId = Guid.NewGuid
      DrawingBlockId = Guid.NewGuid
      ' A newly generated BlockId matches no existing row, so this query yields an empty table
      ' with the drBlocks schema for the new row to be added to.
      Dim BT As New dbTable(Me.Draw.ConnectDraw, "SELECT drBlocks.* FROM drBlocks Where BlockId = {" & BlockId.ToString & "}", "drBlocks", True, False, ErrMsg, Nothing)
      Dim BB As DataTable = BT.DataTable
      Dim BR As DataRow
      BR = BB.NewRow
      BR("BlockId") = BlockId
      BR("BlockName") = "New Block"
      BB.Rows.Add(BR)
      BT.Save(ErrMsg)
      Dim DBT As New dbTable(Me.Draw.ConnectDraw, "SELECT drDrawingBlocks.* FROM drDrawingBlocks Where DrawingBlockId = {" & DrawingBlockId.ToString & "}", "drDrawingBlocks", True, False, ErrMsg, Nothing)
      Dim DBB As DataTable = DBT.DataTable
      Dim DBR As DataRow
      DBR = DBB.NewRow
      DBR("BlockId") = BlockId
      DBR("DrawingId") = DrawingId
      DBR("DrawingBlockId") = DrawingBlockId
      ' A new link starts inactive until Active is set and Save is called.
      DBR("Active") = False
      DBB.Rows.Add(DBR)
      DBT.Save(ErrMsg)
      ' Reloading through the join gives LoadNew the same combined column set as rows from
      ' elsewhere; if the query returns no row, the generated ids stay and the name fields stay
      ' unset.
      DBT = New dbTable(Me.Draw.ConnectDraw, "SELECT drDrawingBlocks.DrawingId, drDrawingBlocks.DrawingBlockId, drDrawingBlocks.Active, drBlocks.* FROM drBlocks INNER JOIN drDrawingBlocks ON drBlocks.BlockId = drDrawingBlocks.BlockId WHERE drDrawingBlocks.DrawingBlockId = {" & DrawingBlockId.ToString & "}", "drDrawingBlocks", True, False, ErrMsg, Nothing)
      DBB = DBT.DataTable
      For Each DBR In DBB.Rows
        LoadNew(DBR)
      Next
    Catch ex As Exception
      MsgBox(ex.ToString)
    End Try
  End Sub

  ''' <summary>
  ''' Only BlockName, Description and Active are written back; if no row matches a key, that table's
  ''' loop does nothing.
  ''' </summary>
  Public Sub Save()
    Dim ErrMsg As String = ""
    Try
      Dim BT As New dbTable(Draw.ConnectDraw, "Select * from drBlocks Where BlockId = {" & BlockId.ToString & "}", "drBlocks", True, False, ErrMsg, Nothing)
      Dim BB As DataTable = BT.DataTable
      For Each BR As DataRow In BB.Rows
        BR("BlockId") = BlockId
        BR("BlockName") = nulv(BlockName, "")
        BR("Description") = nulv(Description, "")
      Next
      BT.Save(ErrMsg)
      Dim DBT As New dbTable(Me.Draw.ConnectDraw, "SELECT drDrawingBlocks.* FROM drDrawingBlocks Where DrawingBlockId = {" & DrawingBlockId.ToString & "}", "drDrawingBlocks", True, False, ErrMsg, Nothing)
      Dim DBB As DataTable = DBT.DataTable
      For Each DBR As DataRow In DBB.Rows
        DBR("Active") = Active
      Next
      DBT.Save(ErrMsg)

    Catch ex As Exception
      MsgBox(ex.ToString)
    End Try
  End Sub

  ''' <summary>
  ''' Duplicates only the drBlocks row under a new BlockId, then builds the new block from that row;
  ''' returns Nothing when the source row is missing or an error occurs.
  ''' </summary>
  Public Function Copy() As DrawBlock
    Dim ErrMsg As String = ""
    Try
      Dim dbt As New dbTable(Draw.ConnectDraw, "SELECT drBlocks.* FROM drBlocks WHERE BlockId = {" & BlockId.ToString & "}", "drBlocks", True, False, ErrMsg, Nothing)
      Dim BlockTable As DataTable = dbt.DataTable
      If BlockTable.Rows.Count > 0 Then
        Dim Row As DataRow = BlockTable.Rows(0)
        Dim NewRow As DataRow = BlockTable.NewRow()
        ' ItemArray copies every column value at once, and the next line overwrites the key so the
        ' copy does not share the original's BlockId.
        NewRow.ItemArray = Row.ItemArray
        NewRow("BlockId") = Guid.NewGuid
        BlockTable.Rows.Add(NewRow)
        dbt.Save(ErrMsg)
        Return New DrawBlock(Draw, NewRow)
      Else
        Return Nothing
      End If
    Catch ex As Exception
      MsgBox(ex.ToString)
      Return Nothing
    End Try
  End Function
  ''' <summary>
  ''' Marks the matching drBlocks rows deleted and commits them through BT.Save; the in-memory
  ''' object and its drDrawingBlocks row are not changed here.
  ''' </summary>
  Public Sub Delete()
    Dim ErrMsg As String = ""
    Try
      Dim BT As New dbTable(Draw.ConnectDraw, "Select * from drBlocks Where BlockId = {" & BlockId.ToString & "}", "drBlocks", True, False, ErrMsg, Nothing)
      Dim BB As DataTable = BT.DataTable
      For Each BR As DataRow In BB.Rows
        BR.Delete()
      Next
      BT.Save(ErrMsg)
    Catch ex As Exception
      MsgBox(ex.ToString)
    End Try
  End Sub
End Class
