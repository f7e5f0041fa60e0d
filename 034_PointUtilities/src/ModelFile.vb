' Maps one row of the project's ModelFilesDataTab to a typed object owned by a Model, holding file
' names, description, layer name, colour, opacity, visibility and insert/update ids and dates. One
' constructor creates and appends a new row with a fresh FileId; the other adopts an existing row;
' both reach the dataset through Model.Project. Load and UpdateRow translate between columns and
' fields, so property edits reach the row only when UpdateRow is called. Option Compare Text makes
' the string match in FindByFile ignore case.
Option Compare Text
Imports DBUtilities
Imports System.Data
Imports System.Windows.Forms
Imports Utilities
Imports System.Drawing

Public Class ModelFile
Inherits PointObject

	Public _ModelId As Guid
	Public Property ModelId() As Guid
		Get
			Return _ModelId
		End Get
		Set(ByVal value As Guid)
			_ModelId = value
		End Set
	End Property
	Public _FileId As Guid
	Public Property FileId() As Guid
		Get
			Return _FileId
		End Get
		Set(ByVal value As Guid)
			_FileId = value
		End Set
	End Property
	Public _Sequence As Long
	Public Property Sequence() As Long
		Get
			Return _Sequence
		End Get
		Set(ByVal value As Long)
			_Sequence = value
		End Set
	End Property
	Public _File As String
	Public Property File() As String
		Get
			Return _File
		End Get
		Set(ByVal value As String)
			_File = value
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
	Public _Filename As String
	Public Property Filename() As String
		Get
			Return _Filename
		End Get
		Set(ByVal value As String)
			_Filename = value
		End Set
	End Property
	Public _LayerName As String
	Public Property LayerName() As String
			Get
				Return _LayerName
			End Get
			Set(ByVal value As String)
				_LayerName = value
			End Set
		End Property
	Public _Color As Color
	Public Property Color() As Color
		Get
			Return _Color
		End Get
		Set(ByVal value As Color)
			_Color = value
		End Set
	End Property
	Public _Opacity As Integer
	Public Property Opacity() As Integer
		Get
			Return _Opacity
		End Get
		Set(ByVal value As Integer)
			_Opacity = value
		End Set
	End Property
  Public _Visible As Boolean
  Public Property Visible() As Boolean
    Get
      Return _Visible
    End Get
    Set(ByVal Value As Boolean)
      _Visible = Value
    End Set
  End Property
  Public _Active As Boolean
  Public Property Active() As Boolean
    Get
      Return _Active
    End Get
    Set(ByVal Value As Boolean)
      _Active = Value
    End Set
  End Property
	Public _InsertUserId As Guid
	Public Property InsertUserId() As Guid
			Get
				Return _InsertUserId
			End Get
			Set(ByVal value As Guid)
				_InsertUserId = value
			End Set
		End Property
	Public _InsertDate As Date
	Public Property InsertDate() As Date
		Get
			Return _InsertDate
		End Get
		Set(ByVal value As Date)
			_InsertDate = value
		End Set
	End Property
	Public _UpdateUserId As Guid
	Public Property UpdateUserId() As Guid
		Get
			Return _UpdateUserId
		End Get
		Set(ByVal value As Guid)
			_UpdateUserId = value
		End Set
	End Property
	Public _UpdateDate As Date
	Public Property UpdateDate() As Date
		Get
			Return _UpdateDate
		End Get
		Set(ByVal value As Date)
			_UpdateDate = value
		End Set
	End Property

	Public Model As Model
	Public Project As Project
	''' <summary>
	''' A new file gets the owning model's ModelId, a new FileId and Active = True; Load on the
	''' blank row fills the other fields first, and Rows.Add comes last so the row enters the table
	''' complete. Errors are shown and swallowed.
	''' </summary>
	Public Sub New(ByVal Model As Model)
		Try

			Me.Model = Model
			Me.Project = Model.Project

			Me.DataRow = Project.PointDataSet.ModelFilesDataTab.NewRow
			Me.Load(Me.DataRow)

			Me.ModelId = Model.ModelId
			Me.FileId = System.Guid.NewGuid
			Me.Active = True
			Me.UpdateRow()

			Project.PointDataSet.ModelFilesDataTab.Rows.Add(DataRow)

		Catch ex As Exception
			MsgBox(ex.ToString)
		End Try
	End Sub
	''' <summary>
	''' Wraps a row already in the table without writing to it.
	''' </summary>
	Public Sub New(ByVal Model As Model, ByVal DataRow As DataRow)
		Try

			Me.Model = Model
			Me.Project = Model.Project
			Me.DataRow = DataRow
			Me.Load(DataRow)

		Catch ex As Exception
			MsgBox(ex.ToString)
		End Try
	End Sub
	''' <summary>
	''' Each null column takes a fixed default given to nz: Guid.Empty, -999, an empty string, False
	''' or a fixed early date.
	''' </summary>
	Private Sub Load(ByVal DataRow As DataRow)

		Dim ERR_TEXT As String = ""

		Try

			Me.ModelId = CType(nz(DataRow("ModelId"), System.Guid.Empty), System.Guid)
			Me.FileId = CType(nz(DataRow("FileId"), System.Guid.Empty), System.Guid)
			Me.Sequence = CType(nz(DataRow("Sequence"), -999), Long)
			Me.File = CType(nz(DataRow("File"), ""), String)
			Me.Description = CType(nz(DataRow("Description"), ""), String)
			Me.Filename = CType(nz(DataRow("Filename"), ""), String)
			Me.LayerName = CType(nz(DataRow("LayerName"), ""), String)
			' Color is kept in the column as an ARGB integer; a null column gives Color.Empty
			' instead of a colour built from a default.
			If IsDBNull(DataRow("Color")) Then
				Me.Color = Drawing.Color.Empty
			Else
				Me.Color = Drawing.Color.FromArgb(CType(DataRow("Color"), Integer))
			End If
			Me.Opacity = CType(nz(DataRow("Opacity"), -999), Integer)
			Me.Visible = CType(nz(DataRow("Visible"), False), Boolean)
      Me.Active = CType(nz(DataRow("Active"), False), Boolean)
			Me.InsertUserId = CType(nz(DataRow("InsertUserId"), System.Guid.Empty), System.Guid)
			Me.InsertDate = CType(nz(DataRow("InsertDate"), New Date(1900, 1, 1)), Date)
			Me.UpdateUserId = CType(nz(DataRow("UpdateUserId"), System.Guid.Empty), System.Guid)
			Me.UpdateDate = CType(nz(DataRow("UpdateDate"), New Date(1900, 1, 1)), Date)

		Catch ex As Exception
			MsgBox(ex.ToString)
		End Try

	End Sub
	''' <summary>
	''' Ids, Sequence, Opacity, strings and dates go through nulv with the same defaults Load uses;
	''' Visible and Active are written as plain booleans.
	''' </summary>
	Public Sub UpdateRow()
		Dim ERR_TEXT As String = ""

		Try

			Me.DataRow("ModelId") = nulv(Me.ModelId, System.Guid.Empty)
			Me.DataRow("FileId") = nulv(Me.FileId, System.Guid.Empty)
			Me.DataRow("Sequence") = nulv(Me.Sequence, -999)
			Me.DataRow("File") = nulv(Me.File, "")
			Me.DataRow("Description") = nulv(Me.Description, "")
			Me.DataRow("Filename") = nulv(Me.Filename, "")
			Me.DataRow("LayerName") = nulv(Me.LayerName, "")
			' Color.Empty.ToArgb is 0, so an empty colour is written as 0 and reads back through
			' FromArgb as transparent black, not as Color.Empty.
			Me.DataRow("Color") = Me.Color.ToArgb
			Me.DataRow("Opacity") = nulv(Me.Opacity, -999)
			Me.DataRow("Visible") = Me.Visible
			Me.DataRow("Active") = Me.Active
			Me.DataRow("InsertUserId") = nulv(Me.InsertUserId, System.Guid.Empty)
			Me.DataRow("InsertDate") = nulv(Me.InsertDate, New Date(1900, 1, 1))
			Me.DataRow("UpdateUserId") = nulv(Me.UpdateUserId, System.Guid.Empty)
			Me.DataRow("UpdateDate") = nulv(Me.UpdateDate, New Date(1900, 1, 1))

		Catch ex As Exception
			MsgBox(ex.ToString)
		End Try
	End Sub

  ''' <summary>
  ''' Removes an added-only row or marks a loaded row Deleted; errors are shown and swallowed.
  ''' </summary>
  Public Sub Delete()
    Try

      Me.DataRow.Delete()

    Catch ex As Exception
      MsgBox(ex.ToString)
    End Try
  End Sub
  ''' <summary>
  ''' Matches on the File property; with Option Compare Text, "A.DAT" matches "a.dat".
  ''' </summary>
  Public Shared Function FindByFile( _
    ByVal File As String _
    ) As Predicate(Of ModelFile)

    Return Function(ModelFile2 As ModelFile) File = ModelFile2.File

  End Function
End Class
