' Represents one gridded model of a project as an object mirrored onto a row of the project's
' ModelsDataTab. Load copies the columns into properties and builds ModelBlock and ModelFile
' children from related rows; UpdateRow copies the properties back, and Save pushes that row
' through the data set. A new model gets a unique default name and an extent fitted around the
' project's active points before its row is added to the table. GenerateBlocks tiles that extent
' into blocks, and GetValue, GetValueTB and GetCell query the cells of active blocks by position.
' Option Compare Text on this line makes string equality here ignore case, for example in
' FindByModel and the TB test.
Option Compare Text

Imports System.Data
Imports MetaDataUtilities
Imports Utilities
Imports DBUtilities
Imports Utilities.DataGridView
Imports LogUtilities.Log
Imports ProjectionUtilities.Projection

Public Class Model
   Inherits PointObject

   ''' <summary>
   ''' Wraps an existing row. Project must be assigned before Load, because Load reads
   ''' Project.PointDataSet to decide whether to load child rows. Exceptions in this and the other
   ''' Try blocks are shown in a message box and not rethrown, so the caller still receives the
   ''' object as far as it was filled.
   ''' </summary>
   Sub New(ByVal Project As Project, ByVal DataRow As DataRow)
      Try

         Me.Project = Project
         Me.DataRow = DataRow
         Load(Me.DataRow)

      Catch ex As Exception
         MsgBox(ex.ToString)
      End Try
   End Sub

   ''' <summary>
   ''' Builds a model for a new row. Load first runs on the blank row, then the lines below override
   ''' identity, name, projection and extent. Only after UpdateRow writes these values is the row
   ''' added to ModelsDataTab.
   ''' </summary>
   Sub New(ByVal Project As Project)
      Dim i As Integer = 0

      Try
         Me.Project = Project
         Me.DataRow = Me.Project.PointDataSet.ModelsDataTab.NewRow
         Load(Me.DataRow)

         Me.ProjectId = Project.ProjectId
         Me.ModelId = Guid.NewGuid

         ' Tries "Model 01", "Model 02" and so on until no existing model has that name. Because
         ' of Option Compare Text, a model called "model 01" also blocks the first choice. Past
         ' 99, Format gives three digits, for example "Model 100".
         Do
            i += 1
            Me.Model = "Model " & Format(i, "00")
         Loop Until IsNothing(Me.Project.Models.Find(FindByModel(Me.Model)))
         Me.Projection = Project.Projection1

         ' The bounds start inverted so that the first active point replaces each of them. If no
         ' point is active they stay near ±9e9, and X1 ends up greater than X2.
         Me.X1 = 9000000000.0#
         Me.Y1 = 9000000000.0#
         Me.Z1 = -9000000000.0#
         Me.X2 = -9000000000.0#
         Me.Y2 = -9000000000.0#
         Me.Z2 = 9000000000.0#
         For Each Point In Me.Project.Points
            If Point.Active Then
               If Me.X1 > Point.X1 Then Me.X1 = Point.X1
               If Me.Y1 > Point.Y1 Then Me.Y1 = Point.Y1
               ' Z1 keeps the highest (Point.Z1 - Point.Top) and Z2 the lowest (Point.Z1 -
               ' Point.Bottom), so Z1 is the upper and Z2 the lower vertical limit.
               If Me.Z1 < (Point.Z1 - Point.Top) Then Me.Z1 = Point.Z1 - Point.Top
               If Me.X2 < Point.X1 Then Me.X2 = Point.X1
               If Me.Y2 < Point.Y1 Then Me.Y2 = Point.Y1
               If Me.Z2 > (Point.Z1 - Point.Bottom) Then Me.Z2 = Point.Z1 - Point.Bottom
            End If
         Next
         ' Snaps the horizontal extent outward to the 100-unit step later stored in dX and dY: X1
         ' = 1234.5 becomes 1200, and X2 = 5678 becomes 5700. X2 and Y2 always gain one step, so
         ' an exact 5600 also becomes 5700.
         Me.X1 = Int(Me.X1 / 100) * 100
         Me.Y1 = Int(Me.Y1 / 100) * 100
         Me.X2 = (Int(Me.X2 / 100) + 1) * 100
         Me.Y2 = (Int(Me.Y2 / 100) + 1) * 100
         Me.dX = 100
         Me.dY = 100
         ' Z1 rises to the next whole unit, so 12.3 gives 13. Z2 falls to a multiple of 10, and
         ' since Int floors toward negative infinity, -47 gives -50.
         Me.Z1 = Int(Me.Z1) + 1
         Me.Z2 = Int(Me.Z2 / 10) * 10
         Me.DefinitionMode = Project.ModelDefinitionMode.DefinitionByExtent
         Me.UseLOD = False
         Me.Active = True

         Me.UpdateRow()
         Me.Project.PointDataSet.ModelsDataTab.Rows.Add(Me.DataRow)

      Catch ex As Exception
         MsgBox(ex.ToString)
      End Try
   End Sub

   Public ConnectData As String

   ''' <summary>
   ''' Each column is passed to nz together with a per-column second argument: -999 for coordinates
   ''' and sizes, Guid.Empty for ids, an empty string for text, False for flags, 2 for MaxPoints and
   ''' 4 for MaxLevels. WidthX and WidthY treat -999 as an unset extent.
   ''' </summary>
   Public Sub Load(ByVal DataRow As DataRow)
      Try

         Me.ProjectId = nz(DataRow("ProjectId"), Guid.Empty)
         Me.ModelId = nz(DataRow("ModelId"), Guid.Empty)
         Me.Model = nz(DataRow("Model"), "")
         Me.Type = nz(DataRow("Type"), "")
         Me.Description = nz(DataRow("Description"), "")
         Me.Projection = nz(DataRow("Projection"), -999)

         Me.X1 = nz(DataRow("x1"), -999)
         Me.Y1 = nz(DataRow("y1"), -999)
         Me.Z1 = nz(DataRow("z1"), -999)
         Me.X2 = nz(DataRow("x2"), -999)
         Me.Y2 = nz(DataRow("y2"), -999)
         Me.Z2 = nz(DataRow("z2"), -999)
         Me.dX = nz(DataRow("dx"), -999)
         Me.dY = nz(DataRow("dy"), -999)
         Me.IgnoreBlocks = nz(DataRow("IgnoreBlocks"), False)
         Me.BlockdX = nz(DataRow("BlockdX"), -999)
         Me.BlockdY = nz(DataRow("BlockdY"), -999)
         Me.nBlocksX = nz(DataRow("nBlocksX"), -999)
         Me.nBlocksY = nz(DataRow("nBlocksY"), -999)
         Me.MaxPoints = nz(DataRow("MaxPoints"), 2)
         Me.MaxLevels = nz(DataRow("MaxLevels"), 4)
         Me.sModelId = nz(DataRow("sModelId"), Guid.Empty)
         Me.Interpretation = nz(DataRow("Interpretation"), "")
         Me.SeriesId = nz(DataRow("SeriesId"), Guid.Empty)
         Me.bLayerId = nz(DataRow("bLayerId"), Guid.Empty)
         Me.ExtendToBase = nz(DataRow("ExtendToBase"), False)
         Me.DefinitionMode = nz(DataRow("DefinitionMode"), Project.ModelDefinitionMode.DefinitionByExtent)
         Me.AreaId = nz(DataRow("AreaId"), Guid.Empty)
         Me.AlignmentId = nz(DataRow("AlignmentId"), Guid.Empty)
         Me.Station1 = nz(DataRow("Station1"), -999)
         Me.Station2 = nz(DataRow("Station2"), -999)
         Me.Distance1 = nz(DataRow("Distance1"), -999)
         Me.Distance2 = nz(DataRow("Distance2"), -999)
         Me.Distance = nz(DataRow("Distance"), -999)
         Me.UseLOD = nz(DataRow("UseLOD"), False)
         Me.SelectionId = nz(DataRow("SelectionId"), Guid.Empty)
         Me.Active = nz(DataRow("Active"), False)

         ' Child objects come from the "ModelBlocks" and "ModelFiles" relations of this row, and
         ' only when the matching table exists in the data set. They are appended to lists that
         ' are not cleared first, so loading the same object twice adds each child again.
         If Not IsNothing(Me.Project.PointDataSet.ModelBlocksDataTab) Then
            For Each ModelBlockRow As DataRow In DataRow.GetChildRows("ModelBlocks")
               Me.ModelBlocks.Add(New ModelBlock(Me, ModelBlockRow))
            Next
         End If

         If Not IsNothing(Me.Project.PointDataSet.ModelFilesDataTab) Then
            For Each ModelFileRow As DataRow In DataRow.GetChildRows("ModelFiles")
               Me.ModelFiles.Add(New ModelFile(Me, ModelFileRow))
            Next
         End If

      Catch ex As Exception
         MsgBox(ex.ToString)
      End Try
   End Sub

   ''' <summary>
   ''' Writes every property back into the same DataRow that Load read. The Boolean flags and
   ''' DefinitionMode are assigned directly; the other columns go through nulv with -999, Guid.Empty
   ''' or an empty string as the second argument.
   ''' </summary>
   Public Sub UpdateRow()
      Try

         Me.DataRow.Item("ProjectId") = nulv(Me.ProjectId, Guid.Empty)
         Me.DataRow.Item("ModelId") = nulv(Me.ModelId, Guid.Empty)
         Me.DataRow.Item("Model") = nulv(Me.Model, "")
         change(Me.Model, vbCrLf, "")
         change(Me.Model, vbCr, "")
         change(Me.Model, vbLf, "")
         change(Me.Model, vbTab, "")
         Me.DataRow.Item("Type") = nulv(Me.Type, "")
         Me.DataRow.Item("Description") = nulv(Me.Description, "")
         Me.DataRow.Item("Projection") = nulv(Me.Projection, -999)
         Me.DataRow.Item("x1") = nulv(Me.X1, -999)
         Me.DataRow.Item("y1") = nulv(Me.Y1, -999)
         Me.DataRow.Item("z1") = nulv(Me.Z1, -999)
         Me.DataRow.Item("x2") = nulv(Me.X2, -999)
         Me.DataRow.Item("y2") = nulv(Me.Y2, -999)
         Me.DataRow.Item("z2") = nulv(Me.Z2, -999)
         Me.DataRow.Item("dx") = nulv(Me.dX, -999)
         Me.DataRow.Item("dy") = nulv(Me.dY, -999)
         Me.DataRow.Item("IgnoreBlocks") = Me.IgnoreBlocks
         Me.DataRow.Item("BlockdX") = nulv(Me.BlockdX, -999)
         Me.DataRow.Item("BlockdY") = nulv(Me.BlockdY, -999)
         Me.DataRow.Item("nBlocksX") = nulv(Me.nBlocksX, -999)
         Me.DataRow.Item("nBlocksY") = nulv(Me.nBlocksY, -999)
         Me.DataRow.Item("MaxPoints") = nulv(Me.MaxPoints, -999)
         Me.DataRow.Item("MaxLevels") = nulv(Me.MaxLevels, -999)
         Me.DataRow.Item("sModelId") = nulv(Me.sModelId, Guid.Empty)
         Me.DataRow.Item("Interpretation") = nulv(Me.Interpretation, "")
         Me.DataRow.Item("SeriesId") = nulv(Me.SeriesId, Guid.Empty)
         Me.DataRow.Item("bLayerId") = nulv(Me.bLayerId, Guid.Empty)
         Me.DataRow.Item("ExtendToBase") = Me.ExtendToBase
         Me.DataRow.Item("DefinitionMode") = Me.DefinitionMode
         Me.DataRow.Item("AreaId") = nulv(Me.AreaId, Guid.Empty)
         Me.DataRow.Item("AlignmentId") = nulv(Me.AlignmentId, Guid.Empty)
         Me.DataRow.Item("Station1") = nulv(Me.Station1, -999)
         Me.DataRow.Item("Station2") = nulv(Me.Station2, -999)
         Me.DataRow.Item("Distance1") = nulv(Me.Distance1, -999)
         Me.DataRow.Item("Distance2") = nulv(Me.Distance2, -999)
         Me.DataRow.Item("Distance") = nulv(Me.Distance, -999)
         Me.DataRow.Item("UseLOD") = Me.UseLOD
         Me.DataRow.Item("SelectionId") = nulv(Me.SelectionId, Guid.Empty)
         Me.DataRow.Item("Active") = Me.Active

      Catch ex As Exception
         MsgBox(ex.ToString)
      End Try
   End Sub

   ''' <summary>
   ''' Not wrapped in Try, so a failure while saving the data set reaches the caller. UpdateRow must
   ''' run first, or the row would still hold the values from the last Load or UpdateRow.
   ''' </summary>
   Public Sub Save()
      Me.UpdateRow()
      Me.Project.PointDataSet.Save(Nothing, Nothing)
   End Sub

   ''' <summary>
   ''' Uses ADO.NET row deletion. A row added since the last AcceptChanges is removed at once;
   ''' otherwise it is marked Deleted until the data set accepts changes. This object stays in
   ''' Project.Models, and its children stay in their lists.
   ''' </summary>
   Public Sub Delete()
      Try

         Me.DataRow.Delete()

      Catch ex As Exception
         MsgBox(ex.ToString)
      End Try
   End Sub

#Region "Properties"
   Public Project As Project


   Public Property ProjectId As Guid
   Public Property ModelId() As Guid
   Public Property Model() As String
   Public Property Type() As String
   Public Property Description() As String
   Public Property Projection() As Long
   Public Property X1() As Double
   Public Property Y1() As Double
   Public Property Z1() As Double
   Public Property X2() As Double
   Public Property Y2() As Double
   Public Property Z2() As Double
   Public Property dX() As Single
   Public Property dY() As Single
   Public Property IgnoreBlocks() As Boolean
   Public Property BlockdX() As Single
   Public Property BlockdY() As Single

   ''' <summary>
   ''' nBlocksX and nBlocksY are exposed as Single but stored as Integer. The setter therefore
   ''' rounds with CInt, which rounds halves to even: 2.5 gives 2 and 3.5 gives 4.
   ''' </summary>
   Private _nBlocksX As Integer
   Public Property nBlocksX() As Single
      Get
         Return _nBlocksX
      End Get
      Set(ByVal value As Single)
         _nBlocksX = CInt(value)
      End Set
   End Property

   Private _nBlocksY As Integer
   Public Property nBlocksY() As Single
      Get
         Return _nBlocksY
      End Get
      Set(ByVal value As Single)
         _nBlocksY = CInt(value)
      End Set
   End Property

   Public Property MaxPoints() As Integer
   Public Property MaxLevels() As Integer
   Public Property sModelId() As Guid
   Public Property Interpretation() As String
   Public Property SeriesId() As Guid
   Public Property bLayerId() As Guid
   Public Property ExtendToBase() As Boolean
   Public Property DefinitionMode() As Project.ModelDefinitionMode
   Public Property AreaId() As Guid
   Public Property AlignmentId() As Guid
   Public Property Station1() As Double
   Public Property Station2() As Double
   Public Property Distance1() As Single
   Public Property Distance2() As Single
   Public Property Distance() As Single

   Public Property UseLOD() As Boolean
   Public Property SelectionId() As Guid
   Public Property Active() As Boolean
#End Region
#Region "Children"
   Public ModelBlocks As New List(Of ModelBlock)
   Public ModelFiles As New List(Of ModelFile)
   Public LayerSeries As LayerSeries
   Public Points As New List(Of Point)
#End Region
#Region "Find"
   ''' <summary>
   ''' Returns a predicate for List.Find that captures the name. With Option Compare Text the match
   ''' ignores case.
   ''' </summary>
   Public Shared Function FindByModel(ByVal Model As String) As Predicate(Of Model)
      Return Function(Model2 As Model)
                Return Model = Model2.Model
             End Function
   End Function

   Public Shared Function FindByModelId(ByVal ModelId As Guid) As Predicate(Of Model)
      Return Function(Model2 As Model)
                Return ModelId = Model2.ModelId
             End Function
   End Function


#End Region
#Region "Widths"
   ''' <summary>
   ''' Returns -999 when either bound holds the -999 value used for unset columns, otherwise X2 -
   ''' X1, for example 5700 - 1200 = 4500.
   ''' </summary>
   Public Function WidthX() As Double
      If Me.X1 = -999 Then Return -999
      If Me.X2 = -999 Then Return -999
      Return Me.X2 - Me.X1
   End Function

   Public Function WidthY() As Double
      If Me.Y1 = -999 Then Return -999
      If Me.Y2 = -999 Then Return -999
      Return Me.Y2 - Me.Y1
   End Function

#End Region
#Region "GetValue"
   ''' <summary>
   ''' Interpolates SurfaceId's elevation at (X, Y) by weighting each cell of an active block within
   ''' Dist by inverse distance squared. Example: a cell 1 away with Z1 = 10 and one 2 away with Z1
   ''' = 20 get weights 1 and 0.25, so v = (10 + 5) / 1.25 = 12. Returns False with v = -99999 when
   ''' Dist is not positive or no cell qualifies.
   ''' </summary>
   Public Function GetValue(ByVal SurfaceId As Guid, X As Double, Y As Double, Dist As Double, ByRef v As Single) As Boolean
      Dim DistX As Double
      Dim SumW As Double = 0.0#
      Dim SumZW As Double = 0.0#
      Dim nPoints As Integer = 0

      Try

         If Dist > 0 Then
            For Each ModelBlock In Me.ModelBlocks.Where(Function(mb) mb.Active = True)
               For Each ModelCell In ModelBlock.ModelCells
                  ' The square window is a cheap first filter. The Euclidean test below then keeps
                  ' only cells inside the circle of radius Dist.
                  If ModelCell.X >= X - Dist And
                     ModelCell.X <= X + Dist And
                     ModelCell.Y >= Y - Dist And
                     ModelCell.Y <= Y + Dist Then
                     DistX = (ModelCell.X - X) ^ 2 + (ModelCell.Y - Y) ^ 2
                     If DistX > 0 Then DistX = Math.Sqrt(DistX)
                     If DistX <= Dist Then
                        ' Within a cell, only the first layer of this surface in D1 order counts,
                        ' and Exit For stops the search there, so each cell adds at most one
                        ' sample.
                        For Each ModelCellLayer In ModelCell.ModelCellLayers.OrderBy(Function(mcl) mcl.D1)
                           If ModelCellLayer.SurfaceId = SurfaceId Then
                              nPoints += 1
                              ' Distances under 0.01 are clamped to 0.01, giving a weight of
                              ' 10000. A cell exactly at (X, Y) therefore dominates the average
                              ' instead of causing a division by zero.
                              If DistX < 0.01 Then
                                 SumW += 1.0# / 0.01 ^ 2
                                 SumZW += (ModelCellLayer.Z1) / 0.01 ^ 2
                              Else
                                 SumW += 1.0# / DistX ^ 2
                                 SumZW += (ModelCellLayer.Z1) / DistX ^ 2
                              End If
                              Exit For
                           End If
                        Next
                     End If
                  End If
               Next
            Next
         End If

         If nPoints > 0 Then
            v = SumZW / SumW
            Return True
         End If

         v = -99999
         Return False

      Catch ex As Exception
         MsgBox(ex.ToString)
         Return False
      End Try
   End Function

   ''' <summary>
   ''' Uses the same weighting as GetValue, but each cell's sample comes from the layers listed in
   ''' Surface.SurfaceLayers. When TB is "T" (matched case-insensitively) the sample is the highest
   ''' Z1 among those layers; otherwise it is the lowest Z2.
   ''' </summary>
   Public Function GetValueTB(ByVal Surface As Surface, X As Double, Y As Double, Dist As Double, ByRef v As Single) As Boolean
      Dim DistX As Double
      Dim SumW As Double = 0.0#
      Dim SumZW As Double = 0.0#
      Dim nPoints As Integer = 0

      Try

         If Dist > 0 Then
            For Each ModelBlock In Me.ModelBlocks.Where(Function(mb) mb.Active = True)
               For Each ModelCell In ModelBlock.ModelCells
                  If ModelCell.X >= X - Dist And
                     ModelCell.X <= X + Dist And
                     ModelCell.Y >= Y - Dist And
                     ModelCell.Y <= Y + Dist Then
                     DistX = (ModelCell.X - X) ^ 2 + (ModelCell.Y - Y) ^ 2
                     If DistX > 0 Then DistX = Math.Sqrt(DistX)
                     If DistX <= Dist Then
                        ' Top starts at -9999 or 9999 so that any matching layer replaces it.
                        ' Because the loop takes a max or min, the D1 ordering does not change the
                        ' result.
                        Dim Top As Double
                        If Surface.TB = "T" Then
                           Top = -9999
                        Else
                           Top = 9999
                        End If
                        For Each ModelCellLayer In ModelCell.ModelCellLayers.OrderBy(Function(mcl) mcl.D1)
                           If Surface.TB = "T" Then
                              For Each SurfaceLayer In Surface.SurfaceLayers
                                 If ModelCellLayer.LayerId = SurfaceLayer.LayerId Then
                                    If Top < ModelCellLayer.Z1 Then
                                       Top = ModelCellLayer.Z1
                                    End If
                                 End If
                              Next
                           Else
                              For Each SurfaceLayer In Surface.SurfaceLayers
                                 If ModelCellLayer.LayerId = SurfaceLayer.LayerId Then
                                    If Top > ModelCellLayer.Z2 Then
                                       Top = ModelCellLayer.Z2
                                    End If
                                 End If
                              Next
                           End If
                        Next
                        ' A cell with no matching layer keeps the starting value and is skipped. A
                        ' real elevation at or beyond ±9999 is skipped the same way.
                        If Top > -9999 And Top < 9999 Then
                           nPoints += 1
                           If DistX < 0.01 Then
                              SumW += 1.0# / 0.01 ^ 2
                              SumZW += Top / 0.01 ^ 2
                           Else
                              SumW += 1.0# / DistX ^ 2
                              SumZW += Top / DistX ^ 2
                           End If
                        End If
                     End If
                  End If
               Next
            Next
         End If

         If nPoints > 0 Then
            v = SumZW / SumW
            Return True
         End If

         v = -99999
         Return False

      Catch ex As Exception
         MsgBox(ex.ToString)
         Return False
      End Try
   End Function

   ''' <summary>
   ''' Treats each cell's X and Y as its centre and the model's dX and dY as its size. Bounds are
   ''' closed below and open above, so with dX = 100 a cell at X = 150 covers 100 &lt;= X &lt; 200,
   ''' and a point on a shared edge belongs to the upper cell. The first matching cell in an active
   ''' block wins; the result is Nothing when no cell covers the point.
   ''' </summary>
   Public Function GetCell(ByVal X As Double, ByVal Y As Double) As ModelCell
      Try

         For Each ModelBlock In Me.ModelBlocks.Where(Function(mb) mb.Active = True)
            For Each ModelCell In ModelBlock.ModelCells
               If ModelCell.X - 0.5 * Me.dX <= X And
                  ModelCell.Y - 0.5 * Me.dY <= Y And
                  ModelCell.X + 0.5 * Me.dX > X And
                  ModelCell.Y + 0.5 * Me.dY > Y Then
                  Return ModelCell
               End If
            Next
         Next

         Return Nothing

      Catch ex As Exception
         MsgBox(ex.ToString)
         Return Nothing
      End Try
   End Function

#End Region

   ''' <summary>
   ''' Appends blocks to ModelBlocks without removing existing ones. Each block has an inner
   ''' rectangle (xi, yi) and an outer one (xo, yo).
   ''' </summary>
   Public Sub GenerateBlocks()
      Dim i As Integer
      Dim j As Integer
      Dim iBlock As Integer
      Dim xBlock As Double
      Dim xi1 As Double
      Dim yBlock As Double
      Dim yi1 As Double
      Dim ModelBlock As ModelBlock

      Try

         ' With IgnoreBlocks, one block spans the whole extent, and its outer rectangle reaches
         ' half the extent's width beyond each edge. PointCount and Active are not set in this
         ' branch.
         If Me.IgnoreBlocks Then
            ModelBlock = New ModelBlock(Me)
            ModelBlock.BlockNo = 1
            ModelBlock.Block = CLng(Me.X1).ToString & " x " & CLng(Me.Y1).ToString
            ModelBlock.xi1 = X1
            ModelBlock.yi1 = Y1
            ModelBlock.xi2 = X2
            ModelBlock.yi2 = Y2
            ModelBlock.xo1 = ModelBlock.xi1 - WidthX() / 2.0#
            ModelBlock.xo2 = ModelBlock.xi2 + WidthX() / 2.0#
            ModelBlock.yo1 = ModelBlock.yi1 - WidthY() / 2.0#
            ModelBlock.yo2 = ModelBlock.yi2 + WidthY() / 2.0#
            ModelBlock.UpdateRow()
            Me.ModelBlocks.Add(ModelBlock)

            Exit Sub
         End If

         '  X  #
         xi1 = Me.X1
         ' A block size below 1 falls back to 1000. The count is the floored quotient, plus one if
         ' the blocks fall short of X2. Example: X1 = 1200, X2 = 5700 and BlockdX = 1000 give
         ' Int(4.5) = 4, and 1200 + 4000 < 5700, so there are 5 blocks.
         If Me.BlockdX < 1 Then Me.BlockdX = 1000
         Me.nBlocksX = Int((Me.X2 - xi1) / Me.BlockdX)
         If xi1 + (Me.nBlocksX * Me.BlockdX) < Me.X2 Then Me.nBlocksX += 1

         ' Y  #
         yi1 = Me.Y1
         If Me.BlockdY < 1 Then Me.BlockdY = 1000
         Me.nBlocksY = Int((Me.Y2 - yi1) / Me.BlockdY)
         If yi1 + (Me.nBlocksY * Me.BlockdY) < Me.Y2 Then Me.nBlocksY += 1


         ' BlockNo runs along the Y direction first. With 5 by 3 blocks, numbers 1 to 3 form the
         ' first X column and 4 to 6 the second.
         iBlock = 0
         For i = 0 To Me.nBlocksX - 1
            xBlock = xi1 + i * Me.BlockdX
            For j = 0 To Me.nBlocksY - 1
               iBlock += 1
               yBlock = yi1 + j * Me.BlockdY
               ModelBlock = New ModelBlock(Me)
               ModelBlock.BlockNo = iBlock
               ModelBlock.Block = CLng(xBlock).ToString & " x " & CLng(yBlock).ToString
               ModelBlock.xi1 = xBlock
               ModelBlock.yi1 = yBlock
               ModelBlock.xi2 = xBlock + Me.BlockdX
               ModelBlock.yi2 = yBlock + Me.BlockdY
               ' The outer rectangle is padded by half a block on every side. With BlockdX = 1000
               ' and xBlock = 1200, it spans 700 to 2700.
               ModelBlock.xo1 = xBlock - Me.BlockdX / 2.0F
               ModelBlock.yo1 = yBlock - Me.BlockdY / 2.0F
               ModelBlock.xo2 = xBlock + Me.BlockdX + Me.BlockdX / 2.0F
               ModelBlock.yo2 = yBlock + Me.BlockdY + Me.BlockdY / 2.0F

               ' Blocks with no inner points are kept but marked inactive, and GetValue,
               ' GetValueTB and GetCell skip inactive blocks.
               ModelBlock.PointCount = ModelBlock.InnerPoints.Count
               If ModelBlock.PointCount > 0 Then
                  ModelBlock.Active = True
               Else
                  ModelBlock.Active = False
               End If
               ' The block's row is written before the block joins the list.
               ModelBlock.UpdateRow()
               Me.ModelBlocks.Add(ModelBlock)
            Next
         Next

      Catch ex As Exception
         MsgBox(ex.ToString)
      End Try
   End Sub

   Public Sub GenerateBodies()
      Dim CellLayers As List(Of ModelCellLayer)

      Try

         For Each Layer As Layer In Me.GetLayerList()
            CellLayers = Me.GetCellLayerList(Layer.LayerId)
         Next

      Catch ex As Exception
         MsgBox(ex.ToString)
      End Try
   End Sub

   Public Function GetLayerList() As List(Of Layer)
      Dim LayerSeriesId As Guid = Guid.Empty

      Return Nothing

   End Function

   Public Function GetCellLayerList(ByVal LayerId As Guid) As List(Of ModelCellLayer)
      Return Nothing
   End Function

   Public Sub ClearCellLayers()
      Dim Sql As String
      Dim SqlWhere As String

      Sql = ""

      SqlWhere = ""

   End Sub

End Class
