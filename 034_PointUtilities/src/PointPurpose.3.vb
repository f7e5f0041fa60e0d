' Plain get/set properties over the public underscore fields of a purpose record. Load and
' UpdateRow read and write the record through them, so a field and its property always hold the
' same value.
Imports System.Windows.Forms

Partial Public Class PointPurpose
	Inherits PointObject

	Public Property Setup() As String
		Get
			Return Me._Setup
		End Get
		Set(ByVal value As String)
			Me._Setup = value
		End Set
	End Property

	Public Property Purpose() As String
		Get
			Return Me._Purpose
		End Get
		Set(ByVal value As String)
			Me._Purpose = value
		End Set
	End Property

	Public Property Description() As String
		Get
			Return Me._Description
		End Get
		Set(ByVal value As String)
			Me._Description = value
		End Set
	End Property

	Public Property JupiterId() As String
		Get
			Return Me._JupiterId
		End Get
		Set(ByVal value As String)
			Me._JupiterId = value
		End Set
	End Property

	''' <summary>
	''' Load passes -999 as the fallback for the SymbolNo column.
	''' </summary>
	Public Property SymbolNo() As Integer
		Get
			Return Me._SymbolNo
		End Get
		Set(ByVal value As Integer)
			Me._SymbolNo = value
		End Set
	End Property

	Public Property DrawingId() As Guid
		Get
			Return Me._DrawingId
		End Get
		Set(ByVal value As Guid)
			Me._DrawingId = value
		End Set
	End Property

	''' <summary>
	''' Load passes 1/1/1900 as the fallback for the ExpiredDate column.
	''' </summary>
	Public Property ExpiredDate() As Date
		Get
			Return Me._ExpiredDate
		End Get
		Set(ByVal value As Date)
			Me._ExpiredDate = value
		End Set
	End Property

	Public Property Active() As Boolean
		Get
			Return Me._Active
		End Get
		Set(ByVal value As Boolean)
			Me._Active = value
		End Set
	End Property

End Class
