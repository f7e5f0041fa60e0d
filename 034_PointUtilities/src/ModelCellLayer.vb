' Wraps one row of the project's ModelCellLayersDataTab as a typed object belonging to a
' ModelCell, carrying cell and layer ids, the D1/Z1 and D2/Z2 values, and surface and layer ids.
' Both constructors walk ModelCell, Block, Model and Project to reach the PointDataSet; one builds
' and appends a new row, the other adopts an existing one. Load copies columns into the fields and
' UpdateRow copies them back, so property edits reach the row only through UpdateRow or Save.
Imports DBUtilities
Imports System.Data
Imports System.Windows.Forms
Imports Utilities
Imports MetaDataUtilities2
Imports DMPUtilities
Imports ProjectionUtilities
Imports SystemUtilities2

Public Class ModelCellLayer
Inherits PointObject

	Public _CellId As Guid
	Public Property CellId() As Guid
		Get
			Return _CellId
		End Get
		Set(ByVal Value As Guid)
			_CellId = Value
		End Set
	End Property
	Public _CellLayerId As Guid
	Public Property CellLayerId() As Guid
		Get
			Return _CellLayerId
		End Get
		Set(ByVal Value As Guid)
			_CellLayerId = Value
		End Set
	End Property
	Public _D1 As Single
	Public Property D1() As Single
		Get
			Return _D1
		End Get
		Set(ByVal Value As Single)
			_D1 = Value
		End Set
	End Property
	Public _Z1 As Single
	Public Property Z1() As Single
		Get
			Return _Z1
		End Get
		Set(ByVal Value As Single)
			_Z1 = Value
		End Set
	End Property
	Public _D2 As Single
	Public Property D2() As Single
		Get
			Return _D2
		End Get
		Set(ByVal Value As Single)
			_D2 = Value
		End Set
	End Property
	Public _Z2 As Single
	Public Property Z2() As Single
		Get
			Return _Z2
		End Get
		Set(ByVal Value As Single)
			_Z2 = Value
		End Set
	End Property
	Public _SurfaceId As Guid
	Public Property SurfaceId() As Guid
		Get
			Return _SurfaceId
		End Get
		Set(ByVal Value As Guid)
			_SurfaceId = Value
		End Set
	End Property
	Public _LayerId As Guid
	Public Property LayerId() As Guid
		Get
			Return _LayerId
		End Get
		Set(ByVal Value As Guid)
			_LayerId = Value
		End Set
	End Property

	Public Project As Project
	Public Model As Model
	Public Block As ModelBlock
	Public ModelCell As ModelCell
	Public Surface As Surface
	Public Layer As Layer
	Public DefaultThickness As Single
	Public r1 As Double
	Public r2 As Double
	''' <summary>
	''' Load runs on the blank row first so the fields take its column values, then the cell id and
	''' a fresh CellLayerId are set and written back before Rows.Add, so the row joins the table
	''' with its keys filled. Any exception is shown in a message box and swallowed, which can leave
	''' the object partly built.
	''' </summary>
	Public Sub New(ByVal ModelCell As ModelCell)
  	Try

			Me.ModelCell = ModelCell
			Me.Block = ModelCell.Block
			Me.Model = Block.Model
			Me.Project = Model.Project

   	  Me.DataRow = Project.PointDataSet.ModelCellLayersDataTab.NewRow
   	  Me.Load(Me.DataRow)

   	  Me.CellId = ModelCell.CellId
   	  Me.CellLayerId = System.Guid.NewGuid
      Me.UpdateRow()

      Project.PointDataSet.ModelCellLayersDataTab.Rows.Add(Me.DataRow)

		Catch ex As Exception
  		MsgBox(ex.ToString)
		End Try
  End Sub
  ''' <summary>
  ''' Adopts a row already in the table; nothing is appended or written back.
  ''' </summary>
  Public Sub New( _
  	ByVal ModelCell As ModelCell, _
  	ByVal DataRow As DataRow _
  )
  	Try

			Me.ModelCell = ModelCell
			Me.Block = ModelCell.Block
			Me.Model = Block.Model
			Me.Project = Model.Project
			Me.DataRow = DataRow
  		Me.Load(Me.DataRow)

		Catch ex As Exception
  		MsgBox(ex.ToString)
		End Try

  End Sub
	''' <summary>
	''' Null columns take the default passed to nz (Guid.Empty or -999); CType then converts, and a
	''' failed conversion stops the remaining fields from loading.
	''' </summary>
	Public Sub Load( _
		ByVal DataRow As DataRow _
	)
		Try

  		Me.CellId = CType(nz(DataRow("CellId"), System.Guid.Empty), System.Guid)
			Me.CellLayerId = CType(nz(DataRow("CellLayerId"), System.Guid.Empty), System.Guid)
			Me.D1 = CType(nz(DataRow("D1"), -999), Single)
			Me.Z1 = CType(nz(DataRow("Z1"), -999), Single)
			Me.D2 = CType(nz(DataRow("D2"), -999), Single)
			Me.Z2 = CType(nz(DataRow("Z2"), -999), Single)
			Me.SurfaceId = CType(nz(DataRow("SurfaceId"), System.Guid.Empty), System.Guid)
			Me.LayerId = CType(nz(DataRow("LayerId"), System.Guid.Empty), System.Guid)
		Catch ex As Exception
  		MsgBox(ex.ToString)
		End Try
	End Sub
	''' <summary>
	''' The target row must already be set by a constructor before this runs.
	''' </summary>
	Public Sub UpdateRow()
		Try

			Me.DataRow("CellId") = nulv(Me.CellId, System.Guid.Empty)
			Me.DataRow("CellLayerId") = nulv(Me.CellLayerId, System.Guid.Empty)
			Me.DataRow("D1") = nulv(Me.D1, -999)
			Me.DataRow("Z1") = nulv(Me.Z1, -999)
			Me.DataRow("D2") = nulv(Me.D2, -999)
			Me.DataRow("Z2") = nulv(Me.Z2, -999)
			Me.DataRow("SurfaceId") = nulv(Me.SurfaceId, System.Guid.Empty)
			Me.DataRow("LayerId") = nulv(Me.LayerId, System.Guid.Empty)
		Catch ex As Exception
  		MsgBox(ex.ToString)
		End Try
  End Sub

	''' <summary>
	''' UpdateRow comes first so the dataset save sees the current field values.
	''' </summary>
	Public Sub Save()
  	Me.UpdateRow()
    Me.Project.PointDataSet.Save(Nothing, Nothing)
  End Sub
	''' <summary>
	''' DataRow.Delete drops a row that was only added, or marks a loaded row Deleted for the next
	''' save; the object's fields keep their values.
	''' </summary>
	Public Sub Delete()
		Try

			Me.DataRow.Delete()

		Catch ex As Exception
  		MsgBox(ex.ToString)
		End Try
	End Sub
	''' <summary>
	''' Z1 = 12.5 and Z2 = 7.5 give 5.0; Z2 = -999, the Load default for a null column, fails the
	''' -900 test and gives 0. An exception gives -999.
	''' </summary>
	Public Function Interval() As Single
		Try
			If Me.Z2 > -900 Then
				Interval = Math.Abs(Me.Z1 - Me.Z2)
			Else
				Interval = 0
			End If
		Catch ex As Exception
			MsgBox(ex.ToString)
			Interval = -999
		End Try
	End Function
	''' <summary>
	''' Returns a predicate for calls such as List.Find that matches on equal LayerId.
	''' </summary>
	Public Shared Function FindByLayerId( _
		ByVal LayerId As System.Guid _
	) As Predicate(Of ModelCellLayer)

		Return Function(ModelCellLayer2 As ModelCellLayer) LayerId = ModelCellLayer2.LayerId

	End Function
End Class
