' Handles the design tree's context-menu commands for a drawing: adding, copying, deleting and
' editing the object under the selected node, adding sections or maps to an area, and copying
' property-store values. Each command reads DesignTreeView.SelectedNode and picks a branch by the
' type of the node's Tag (the model object) or, for grouping nodes, by its string Value such as
' "Areas". It then changes the Draw model held by the form. Because the nodes carry the model
' objects, the tree is rebuilt after each change, and the node for the affected id is found again
' with FindNode and selected. Option Compare Text makes the Value comparisons, like "Blocks",
' case-insensitive, and each command catches any exception and shows its full text in a message
' box.
Option Compare Text
Imports System.Drawing.Drawing2D
Imports System.Drawing.Text
Imports DrawUtilities2
Imports MetaDataUtilities2
Imports SystemUtilities2
Imports ProjectionUtilities
Imports LogUtilities
Partial Public Class FormDraw
   Inherits Telerik.WinControls.UI.RadForm

#Region "DesignTreeView - Contextmenu"
   ''' <summary>
   ''' Adds a new object next to the selected one, or inside the selected grouping node. A selected
   ''' item node gives a sibling in the same parent collection, while a grouping node such as
   ''' "Curves" gives a child of the object on its parent node. Id starts as the selected node's
   ''' Value, so when no branch creates anything (Draw, frame, header, footer, axis) the same node
   ''' is selected again after the reload.
   ''' </summary>
   Public Sub AddItem()
      Try
         Dim SelNode As Telerik.WinControls.UI.RadTreeNode
         Dim Id As Object
         ' With no node selected this is Nothing, and reading Tag below throws; the Catch shows
         ' the error.
         SelNode = Me.DesignTreeView.SelectedNode
         Id = SelNode.Value

         ' Model objects are matched by the type of Tag, and grouping nodes by a String Value;
         ' AndAlso skips the text comparison whenever Value is not a String.
         If TypeOf SelNode.Tag Is Draw Then
            ' IMPOSSIBILE
         ElseIf TypeOf SelNode.Tag Is DrawBlock Then
            ' The new block is built with the form's Draw as owner and appended to
            ' Draw.DrawBlocks, and its BlockId becomes the node to select after the reload.
            Dim DrawBlock As New DrawBlock(Draw)
            Draw.DrawBlocks.Add(DrawBlock)
            Id = DrawBlock.BlockId
         ElseIf TypeOf SelNode.Value Is String AndAlso SelNode.Value = "Blocks" Then
            ' Se sto aggiungendo un blocco sono nel nodo Draw : mi posiziono nel nodo Blocks
            Dim DrawBlock As New DrawBlock(Draw)
            Draw.DrawBlocks.Add(DrawBlock)
            Id = DrawBlock.BlockId

         ElseIf TypeOf SelNode.Tag Is DrawFrame Then
         ElseIf TypeOf SelNode.Tag Is DrawHeader Then
         ElseIf TypeOf SelNode.Tag Is DrawFooter Then

         ElseIf TypeOf SelNode.Tag Is DrawArea Then
            Dim DrawBlock As DrawBlock
            ' An area node sits under its block's "Areas" grouping node, so the block is the Tag
            ' of the grandparent node; this relies on that tree shape.
            DrawBlock = SelNode.Parent.Parent.Tag
            Dim DrawArea As New DrawArea(DrawBlock)
            DrawBlock.DRawAreas.Add(DrawArea)
            Id = DrawArea.AreaId
         ElseIf TypeOf SelNode.Value Is String AndAlso SelNode.Value = "Areas" Then
            ' Se sto aggiungendo un'area sono nel nodo Block : mi posiziono nel nodo Areas
            Dim DrawBlock As DrawBlock = SelNode.Parent.Tag
            Dim DrawArea As New DrawArea(DrawBlock)
            DrawBlock.DRawAreas.Add(DrawArea)
            Id = DrawArea.AreaId

         ElseIf TypeOf SelNode.Tag Is DrawCurve Then
            ' The new curve goes into the same area as the selected curve, which is taken from the
            ' curve's DrawArea reference rather than from the tree.
            Dim DrawArea As DrawArea = CType(SelNode.Tag, DrawCurve).DrawArea
            Dim DrawCurve As New DrawCurve(DrawArea)
            DrawArea.DrawCurves.Add(DrawCurve)
            Id = DrawCurve.CurveId
         ElseIf TypeOf SelNode.Value Is String AndAlso SelNode.Value = "Curves" Then
            ' Se sto aggiungendo una curva sono nel nodo Area : mi posiziono nel nodo Curves
            Dim DrawArea As DrawArea = SelNode.Parent.Tag
            Dim DrawCurve As New DrawCurve(DrawArea)
            DrawArea.DrawCurves.Add(DrawCurve)
            Id = DrawCurve.CurveId

         ElseIf TypeOf SelNode.Tag Is DrawCircle Then
            Dim DrawArea As DrawArea = CType(SelNode.Tag, DrawCircle).DrawArea
            Dim DrawCircle As New DrawCircle(DrawArea)
            DrawArea.DrawCircles.Add(DrawCircle)
            Id = DrawCircle.CircleId
         ElseIf TypeOf SelNode.Value Is String AndAlso SelNode.Value = "Circles" Then
            Dim DrawArea As DrawArea = SelNode.Parent.Tag
            Dim DrawCircle As New DrawCircle(DrawArea)
            DrawArea.DrawCircles.Add(DrawCircle)
            Id = DrawCircle.CircleId

         ElseIf TypeOf SelNode.Tag Is DrawGLog Then
            Dim DrawArea As DrawArea = CType(SelNode.Tag, DrawGLog).DrawArea
            Dim DrawGLog As New DrawGLog(DrawArea)
            DrawArea.DrawGLogs.Add(DrawGlog)
            Id = DrawGlog.GLogId
         ElseIf TypeOf SelNode.Value Is String AndAlso SelNode.Value = "GLogs" Then
            ' Se sto aggiungendo un GLog sono nel nodo Area : mi posiziono nel nodo GLogs
            Dim DrawArea As DrawArea = SelNode.Parent.Tag
            Dim DrawGLog As New DrawGLog(DrawArea)
            DrawArea.DrawGLogs.Add(DrawGlog)
            Id = DrawGlog.GLogId

         ElseIf TypeOf SelNode.Tag Is DrawSymbol Then
            Dim DrawArea As DrawArea = CType(SelNode.Tag, DrawSymbol).DrawArea
            Dim DrawSymbol As New DrawSymbol(DrawArea)
            DrawArea.DrawSymbols.Add(DrawSymbol)
            Id = DrawSymbol.SymbolId
         ElseIf TypeOf SelNode.Value Is String AndAlso SelNode.Value = "Symbols" Then
            ' Se sto aggiungendo un simbolo sono nel nodo Area : mi posiziono nel nodo Simboli
            Dim DrawArea As DrawArea = SelNode.Parent.Tag
            Dim DrawSymbol As New DrawSymbol(DrawArea)
            DrawArea.DrawSymbols.Add(DrawSymbol)
            Id = DrawSymbol.SymbolId

         ElseIf TypeOf SelNode.Tag Is DrawText Then
            ' The selected text is used only to reach its area. The variable is then reused for
            ' the new text, which is added to that area's DRawTexts.
            Dim DrawText As DrawText = CType(SelNode.Tag, DrawText)
            DrawText = New DrawText(DrawText.DrawArea)
            DrawText.DrawArea.DRawTexts.Add(DrawText)
            Id = DrawText.TextId
         ElseIf TypeOf SelNode.Value Is String AndAlso SelNode.Value = "Texts" Then
            ' Se sto aggiungendo un testo sono nel nodo Area : mi posiziono nel nodo Texts
            Dim DrawArea As DrawArea = SelNode.Parent.Tag
            Dim DrawText As New DrawText(DrawArea)
            DrawArea.DRawTexts.Add(DrawText)
            Id = DrawText.TextId

         ElseIf TypeOf SelNode.Tag Is DrawSection Then
            Dim DrawSection As DrawSection = CType(SelNode.Tag, DrawSection)
            DrawSection = New DrawSection(DrawSection.DrawArea)
            DrawSection.DrawArea.DrawSections.Add(DrawSection)
            Id = DrawSection.SectionId
         ElseIf TypeOf SelNode.Value Is String AndAlso SelNode.Value = "Sections" Then
            Dim DrawArea As DrawArea = SelNode.Parent.Tag
            Dim DrawSection As New DrawSection(DrawArea)
            DrawArea.DrawSections.Add(DrawSection)
            Id = DrawSection.SectionId

         ElseIf TypeOf SelNode.Tag Is DrawMap Then
            Dim DrawMap As DrawMap = CType(SelNode.Tag, DrawMap)
            DrawMap = New DrawMap(DrawMap.DrawArea)
            DrawMap.DrawArea.DrawMaps.Add(DrawMap)
            Id = DrawMap.MapId
         ElseIf TypeOf SelNode.Value Is String AndAlso SelNode.Value = "Maps" Then
            Dim DrawArea As DrawArea = SelNode.Parent.Tag
            Dim DrawMap As New DrawMap(DrawArea)
            DrawArea.DrawMaps.Add(DrawMap)
            Id = DrawMap.MapId

         ElseIf TypeOf SelNode.Tag Is DrawShape Then
            Dim DrawShape As DrawShape = CType(SelNode.Tag, DrawShape)
            DrawShape = New DrawShape(DrawShape.DrawArea)
            DrawShape.DrawArea.DrawShapes.Add(DrawShape)
            Id = DrawShape.ShapeId
         ElseIf TypeOf SelNode.Value Is String AndAlso SelNode.Value = "Shapes" Then
            Dim DrawArea As DrawArea = SelNode.Parent.Tag
            Dim DrawShape As New DrawShape(DrawArea)
            DrawArea.DrawShapes.Add(DrawShape)
            Id = DrawShape.ShapeId

         ElseIf TypeOf SelNode.Tag Is DrawAxis Then

         ElseIf TypeOf SelNode.Tag Is DrawTable Then
            ' Tables belong to a block, not an area, so the new table is added to the selected
            ' table's DrawBlock.
            Dim DrawBlock As DrawBlock = CType(SelNode.Tag, DrawTable).DrawBlock
            Dim DrawTable As New DrawTable(DrawBlock)
            DrawBlock.DRawTables.Add(DrawTable)
            Id = DrawTable.TableId

         ElseIf TypeOf SelNode.Value Is String AndAlso SelNode.Value = "Tables" Then
            ' Se sto aggiungendo un Tabella sono nel nodo Block : mi posiziono nel nodo Tables
            Dim DrawBlock As DrawBlock = SelNode.Parent.Tag
            Dim DrawTable As New DrawTable(DrawBlock)
            DrawBlock.DRawTables.Add(DrawTable)
            Id = DrawTable.TableId

         Else
            ' IMPOSSIBILE
         End If

         ' Rebuilding the tree after the model change is what makes the new object's node exist.
         ' FindNode then looks up the node for Id, and selection is skipped if none is found.
         LoadDesignTree()

         Dim SelNode1 As Telerik.WinControls.UI.RadTreeNode
         SelNode1 = FindNode(Me.DesignTreeView, Id)
         If Not IsNothing(SelNode1) Then SelNode1.Selected = True
      Catch ex As Exception
         MsgBox(ex.ToString)
      End Try
   End Sub
   ''' <summary>
   ''' Duplicates the selected object and selects the duplicate. Blocks, areas and curves are copied
   ''' through their DataSet classes, which are built from the drawing connection and the ids that
   ''' locate the object, and the result of Copy is kept as the new id. The other types copy
   ''' themselves with Copy, and the new object's id is read back. Id stays Guid.Empty for types
   ''' with no branch, so the search after the reload looks for an empty id.
   ''' </summary>
   Public Sub CopyItem()
      Dim Id As Guid = Guid.Empty
      Try
         Dim SelNode As Telerik.WinControls.UI.RadTreeNode
         SelNode = Me.DesignTreeView.SelectedNode
         If TypeOf SelNode.Tag Is Draw Then
            ' IMPOSSIBILE
         ElseIf TypeOf SelNode.Tag Is DrawBlock Then
            Dim DrawBlock As DrawBlock = CType(SelNode.Tag, DrawBlock)
            ' The DataSet is located by the block's own drawing id and its block id, and the value
            ' returned by Copy is stored as the id to reselect.
            Dim DrawBlockDataSet As New DrawBlockDataSet(Me.Draw.ConnectDraw, DrawBlock.Draw.DrawingId, DrawBlock.BlockId, GlobalSettings.cFormMain)
            Id = DrawBlockDataSet.Copy


         ElseIf TypeOf SelNode.Tag Is DrawFrame Then
         ElseIf TypeOf SelNode.Tag Is DrawFooter Then
         ElseIf TypeOf SelNode.Tag Is DrawHeader Then

         ElseIf TypeOf SelNode.Tag Is DrawArea Then
            Dim DrawBlock As DrawBlock = CType(SelNode.Tag, DrawArea).DrawBlock

            Dim DrawArea As DrawArea = CType(SelNode.Tag, DrawArea)
            ' An area is located by drawing, parent block and area id, so the parent block is read
            ' from the area first.
            Dim DrawAreaDataSet As New DrawAreaDataSet(Draw.ConnectDraw, Draw.DrawingId, DrawBlock.BlockId, DrawArea.AreaId, GlobalSettings.cFormMain)
            Id = DrawAreaDataSet.Copy

         ElseIf TypeOf SelNode.Tag Is DrawCurve Then
            Dim DrawArea As DrawArea = CType(SelNode.Tag, DrawCurve).DrawArea

            Dim DrawCurve As DrawCurve = CType(SelNode.Tag, DrawCurve)
            Dim DrawCurveDataSet As New DrawCurveDataSet(Draw.ConnectDraw, Draw.DrawingId, DrawArea.BlockId, DrawCurve.CurveId, GlobalSettings.cFormMain)
            Id = DrawCurveDataSet.Copy

         ElseIf TypeOf SelNode.Tag Is DrawCircle Then
            Dim DrawArea As DrawArea = CType(SelNode.Tag, DrawCircle).DrawArea
            ' Copy returns the new circle, and only its CircleId is kept, for reselecting after
            ' the reload; the branches below work the same way.
            Dim DrawCircle As DrawCircle = CType(SelNode.Tag, DrawCircle).Copy
            Id = DrawCircle.CircleId

         ElseIf TypeOf SelNode.Tag Is DrawGLog Then
            Dim DrawArea As DrawArea = CType(SelNode.Tag, DrawGLog).DrawArea

            Dim DrawGLog As DrawGLog = CType(SelNode.Tag, DrawGLog).Copy
            Id = DrawGLog.GLogId

         ElseIf TypeOf SelNode.Tag Is DrawSymbol Then
            Dim DrawArea As DrawArea = CType(SelNode.Tag, DrawSymbol).DrawArea

            Dim DrawSymbol As DrawSymbol = CType(SelNode.Tag, DrawSymbol).Copy
            Id = DrawSymbol.SymbolId

         ElseIf TypeOf SelNode.Tag Is DrawText Then
            Dim DrawArea As DrawArea = CType(SelNode.Tag, DrawText).DrawArea

            Dim DrawText As DrawText = CType(SelNode.Tag, DrawText).Copy
            Id = DrawText.TextId

         ElseIf TypeOf SelNode.Tag Is DrawSection Then
            Dim DrawArea As DrawArea = CType(SelNode.Tag, DrawSection).DrawArea

            Dim DrawSection As DrawSection = CType(SelNode.Tag, DrawSection).Copy
            Id = DrawSection.SectionId

         ElseIf TypeOf SelNode.Tag Is DrawShape Then
            Dim DrawArea As DrawArea = CType(SelNode.Tag, DrawShape).DrawArea

            Dim DrawShape As DrawShape = CType(SelNode.Tag, DrawShape).Copy
            Id = DrawShape.ShapeId

         ElseIf TypeOf SelNode.Tag Is DrawMap Then
            Dim DrawArea As DrawArea = CType(SelNode.Tag, DrawMap).DrawArea

            Dim DrawMap As DrawMap = CType(SelNode.Tag, DrawMap).Copy
            Id = DrawMap.MapId

         ElseIf TypeOf SelNode.Tag Is DrawAxis Then

         ElseIf TypeOf SelNode.Tag Is DrawTable Then
            Dim DrawBlock As DrawBlock = CType(SelNode.Tag, DrawTable).DrawBlock

            Dim DrawTable As DrawTable = CType(SelNode.Tag, DrawTable).Copy
            Id = DrawTable.TableId

         Else
            ' IMPOSSIBILE
         End If

         ' The tree is rebuilt before the search because the copy has no node until the reload.
         ReloadDesignTree()

         Dim SelNode1 As Telerik.WinControls.UI.RadTreeNode
         SelNode1 = FindNode(Me.DesignTreeView, Id)
         If Not IsNothing(SelNode1) Then SelNode1.Selected = True
      Catch ex As Exception
         MsgBox(ex.ToString)
      End Try
   End Sub

   ''' <summary>
   ''' Deletes the selected object, removes it from its parent's collection, and then selects the
   ''' grouping node it was listed under, since its own node is gone. Each branch records the
   ''' grouping name in DrawObjectId and the id of the owning block or area, which tell the code
   ''' after the reload where that grouping node is.
   ''' </summary>
   Public Sub DeleteItem()
      Dim DrawBlock As DrawBlock
      Dim SelNode As Telerik.WinControls.UI.RadTreeNode = Nothing
      Dim ParentBlockId As Guid = Guid.Empty
      Dim ParentAreaId As Guid = Guid.Empty
      ' Stays empty when no branch matches, and the search after the reload then uses that empty
      ' name.
      Dim DrawObjectId As String = ""
      Try
         Dim SelectNode As Telerik.WinControls.UI.RadTreeNode
         SelectNode = Me.DesignTreeView.SelectedNode
         If TypeOf SelectNode.Tag Is Draw Then
            ' IMPOSSIBILE
         ElseIf TypeOf SelectNode.Tag Is DrawBlock Then
            DrawBlock = SelectNode.Tag
            ' Delete runs before the block leaves Draw.DrawBlocks. No owner id is recorded, so
            ' after the reload the top-level "Blocks" node is selected.
            DrawBlock.Delete()
            Draw.DrawBlocks.Remove(DrawBlock)
            DrawObjectId = "Blocks"
         ElseIf TypeOf SelectNode.Tag Is DrawFrame Then
         ElseIf TypeOf SelectNode.Tag Is DrawFooter Then
         ElseIf TypeOf SelectNode.Tag Is DrawHeader Then
         ElseIf TypeOf SelectNode.Tag Is DrawArea Then
            Dim DrawArea As DrawArea = SelectNode.Tag
            ParentBlockId = DrawArea.BlockId
            DrawArea.Delete()
            Draw.DRawAreas.Remove(DrawArea)
            ' The area is removed from every block's DRawAreas, not only its own, so the loop does
            ' not need to find the owner block.
            For Each DrawBlock In Draw.DrawBlocks
               DrawBlock.DRawAreas.Remove(DrawArea)
            Next
            DrawObjectId = "Areas"
         ElseIf TypeOf SelectNode.Tag Is DrawCurve Then
            Dim DrawCurve As DrawCurve = SelectNode.Tag
            Dim DrawArea As DrawArea = CType(DrawCurve, DrawCurveReference).DrawArea
            DrawCurve.Delete()
            DrawArea.DrawCurves.Remove(DrawCurve)
            ' The owning area id is read after Delete through the DrawCurveReference and
            ' DrawAreaReference views of the same objects, and it leads the search to that area's
            ' "Curves" node.
            ParentAreaId = CType(CType(DrawCurve, DrawCurveReference).DrawArea, DrawAreaReference).AreaId
            DrawObjectId = "Curves"
         ElseIf TypeOf SelectNode.Tag Is DrawCircle Then
            Dim DrawCircle As DrawCircle = SelectNode.Tag
            Dim DrawArea As DrawArea = CType(DrawCircle, DrawCircleReference).DrawArea
            DrawCircle.Delete()
            DrawArea.DrawCircles.Remove(DrawCircle)
            ParentAreaId = CType(CType(DrawCircle, DrawCircleReference).DrawArea, DrawAreaReference).AreaId
            DrawObjectId = "Circles"
         ElseIf TypeOf SelectNode.Tag Is DrawGLog Then
            Dim DrawGLog As DrawGLog = SelectNode.Tag
            Dim DrawArea As DrawArea = CType(DrawGLog, DrawGLogReference).DrawArea
            DrawGLog.Delete()
            DrawArea.DrawGLogs.Remove(DrawGLog)
            ParentAreaId = CType(CType(DrawGLog, DrawGLogReference).DrawArea, DrawAreaReference).AreaId
            DrawObjectId = "GLogs"
         ElseIf TypeOf SelectNode.Tag Is DrawSymbol Then
            Dim DrawSymbol As DrawSymbol = SelectNode.Tag
            Dim DrawArea As DrawArea = CType(DrawSymbol, DrawSymbolReference).DrawArea
            DrawSymbol.Delete()
            DrawArea.DrawSymbols.Remove(DrawSymbol)
            ParentAreaId = CType(CType(DrawSymbol, DrawSymbolReference).DrawArea, DrawAreaReference).AreaId
            DrawObjectId = "Symbols"
         ElseIf TypeOf SelectNode.Tag Is DrawText Then
            Dim DrawText As DrawText = SelectNode.Tag
            Dim DrawArea As DrawArea = CType(DrawText, DrawTextReference).DrawArea
            DrawText.Delete()
            DrawArea.DRawTexts.Remove(DrawText)
            ParentAreaId = CType(CType(DrawText, DrawTextReference).DrawArea, DrawAreaReference).AreaId
            DrawObjectId = "Texts"
         ElseIf TypeOf SelectNode.Tag Is DrawSection Then
            Dim DrawSection As DrawSection = SelectNode.Tag
            Dim DrawArea As DrawArea = CType(DrawSection, DrawSectionReference).DrawArea
            DrawSection.Delete()
            DrawArea.DrawSections.Remove(DrawSection)
            ParentAreaId = CType(CType(DrawSection, DrawSectionReference).DrawArea, DrawAreaReference).AreaId
            DrawObjectId = "Sections"
         ElseIf TypeOf SelectNode.Tag Is DrawMap Then
            Dim DrawMap As DrawMap = SelectNode.Tag
            Dim DrawArea As DrawArea = CType(DrawMap, DrawMapReference).DrawArea
            DrawMap.Delete()
            DrawArea.DrawMaps.Remove(DrawMap)
            ParentAreaId = CType(CType(DrawMap, DrawMapReference).DrawArea, DrawAreaReference).AreaId
            DrawObjectId = "Maps"
         ElseIf TypeOf SelectNode.Tag Is DrawShape Then
            Dim DrawShape As DrawShape = SelectNode.Tag
            Dim DrawArea As DrawArea = CType(DrawShape, DrawShapeReference).DrawArea
            DrawShape.Delete()
            DrawArea.DrawShapes.Remove(DrawShape)
            ParentAreaId = CType(CType(DrawShape, DrawShapeReference).DrawArea, DrawAreaReference).AreaId
            DrawObjectId = "Shapes"
         ElseIf TypeOf SelectNode.Tag Is DrawAxis Then
         ElseIf TypeOf SelectNode.Tag Is DrawTable Then
            Dim DrawTable As DrawTable = SelectNode.Tag
            Dim DrawBlockP As DrawBlock = DrawTable.DrawBlock
            ' Tables are reselected under their block, so the block id is kept rather than an area
            ' id.
            ParentBlockId = DrawBlockP.BlockId
            DrawTable.Delete()
            Draw.DRawTables.Remove(DrawTable)
            DrawObjectId = "Tables"
         Else
            ' IMPOSSIBILE
         End If

         ReloadDesignTree()

         ' Example: deleting a curve leaves ParentBlockId empty and ParentAreaId set, so the
         ' second test fails and the third finds the area node and then its "Curves" child.
         ' Deleting a block leaves both ids empty, so "Blocks" is searched from the tree root. The
         ' block test comes before the area test, though each branch sets at most one of them.
         If ParentAreaId = Guid.Empty And ParentBlockId = Guid.Empty Then
            SelNode = FindNode(Me.DesignTreeView, DrawObjectId)
         ElseIf ParentBlockId <> Guid.Empty Then
            SelNode = FindNode(Me.DesignTreeView, ParentBlockId)
            SelNode = FindNode(SelNode, DrawObjectId)
         ElseIf ParentAreaId <> Guid.Empty Then
            SelNode = FindNode(Me.DesignTreeView, ParentAreaId)
            SelNode = FindNode(SelNode, DrawObjectId)
         End If

         If Not IsNothing(SelNode) Then SelNode.Selected = True
      Catch ex As Exception
         MsgBox(ex.ToString)
      End Try
   End Sub
   ''' <summary>
   ''' Only a selected table does anything here; every other node type falls into an empty branch
   ''' and nothing changes.
   ''' </summary>
   Public Sub EditItem()
      Try
         Dim SelNode As Telerik.WinControls.UI.RadTreeNode
         SelNode = Me.DesignTreeView.SelectedNode
         If TypeOf SelNode.Tag Is Draw Then
            ' IMPOSSIBILE
         ElseIf TypeOf SelNode.Tag Is DrawBlock Then

         ElseIf TypeOf SelNode.Tag Is DrawFrame Then
         ElseIf TypeOf SelNode.Tag Is DrawFooter Then
         ElseIf TypeOf SelNode.Tag Is DrawHeader Then
         ElseIf TypeOf SelNode.Tag Is DrawArea Then
         ElseIf TypeOf SelNode.Tag Is DrawCurve Then
         ElseIf TypeOf SelNode.Tag Is DrawSymbol Then
         ElseIf TypeOf SelNode.Tag Is DrawText Then

         ElseIf TypeOf SelNode.Tag Is DrawAxis Then

         ElseIf TypeOf SelNode.Tag Is DrawTable Then
            ' Opens an SQL manager for the table in advanced mode, with the drawing's Parameters.
            ' The new form replaces whatever GlobalSettings.cFormSQLManager held before.
            GlobalSettings.cFormSQLManager = New FormSQLManager(Sys, DB, SelNode.Tag, Draw.Parameters, FormSQLManager.SQLManagerDisplayType.Advanced)
            ' The form is docked into the main form's dock as a filling document window. It is
            ' then turned into a floating window with a default size of 800 by 600 and selected.
            Dim ChartWindows As Telerik.WinControls.UI.Docking.HostWindow = GlobalSettings.cFormMain.DockMain.DockControl(GlobalSettings.cFormSQLManager, Telerik.WinControls.UI.Docking.DockPosition.Fill, Telerik.WinControls.UI.Docking.DockType.Document)
            ChartWindows.DefaultFloatingSize = New System.Drawing.Size(800, 600)
            ChartWindows.DockState = Telerik.WinControls.UI.Docking.DockState.Floating
            ChartWindows.Select()
            ' ChangeDisplayType is called only after the window has been docked and shown.
            GlobalSettings.cFormSQLManager.ChangeDisplayType()

         Else
            ' IMPOSSIBILE
         End If
      Catch ex As Exception
         MsgBox(ex.ToString)
      End Try
   End Sub
#End Region

#Region "DesignTreeView - Contextmenu per aggiungere elementi"
   ''' <summary>
   ''' Adds a new section to the selected area; any other node type returns before the tree is
   ''' touched. Id holds the area node's own Value, so after the reload the area, not the new
   ''' section, is selected again.
   ''' </summary>
   Public Sub AddSection()
      Try
         Dim SelNode As Telerik.WinControls.UI.RadTreeNode
         Dim Id As Object
         SelNode = Me.DesignTreeView.SelectedNode
         Id = SelNode.Value
         If TypeOf SelNode.Tag Is DrawArea Then
            Dim DrawArea As DrawArea = SelNode.Tag
            Dim DrawSection As New DrawSection(DrawArea)
            DrawArea.DrawSections.Add(DrawSection)
         Else
            Exit Sub
         End If
         LoadDesignTree()
         Dim SelNode1 As Telerik.WinControls.UI.RadTreeNode
         SelNode1 = FindNode(Me.DesignTreeView, Id)
         SelNode1.Selected = True
      Catch ex As Exception
         MsgBox(ex.ToString)
      End Try

   End Sub
   ''' <summary>
   ''' Works like AddSection but adds a map to the area's DrawMaps, and the area node is reselected
   ''' after the reload.
   ''' </summary>
   Public Sub AddMap()
      Try
         Dim SelNode As Telerik.WinControls.UI.RadTreeNode
         Dim Id As Object
         SelNode = Me.DesignTreeView.SelectedNode
         Id = SelNode.Value
         If TypeOf SelNode.Tag Is DrawArea Then
            Dim DrawArea As DrawArea = SelNode.Tag
            Dim DrawMap As New DrawMap(DrawArea)
            DrawArea.DrawMaps.Add(DrawMap)
         Else
            Exit Sub
         End If
         LoadDesignTree()
         Dim SelNode1 As Telerik.WinControls.UI.RadTreeNode
         SelNode1 = FindNode(Me.DesignTreeView, Id)
         SelNode1.Selected = True
      Catch ex As Exception
         MsgBox(ex.ToString)
      End Try

   End Sub
#End Region

#Region "Routines generali"
   ''' <summary>
   ''' Copies values position by position from PS2 into PS1, so both stores must list the same
   ''' properties in the same order. An empty PS2 gives a loop from 0 to -1 that does nothing. If
   ''' PS1 has fewer items, the index fails: the items copied before that keep their new values, and
   ''' the error is shown in a message box.
   ''' </summary>
   Private Sub SetPropertyStoreValues(PS1 As Telerik.WinControls.UI.RadPropertyStore, PS2 As Telerik.WinControls.UI.RadPropertyStore)
      Try
         For i = 0 To PS2.Count - 1
            PS1.Item(i).Value = PS2.Item(i).Value
         Next
      Catch ex As Exception
         MsgBox(ex.ToString)
      End Try
   End Sub

#End Region

End Class
