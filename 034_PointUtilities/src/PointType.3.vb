' Wraps the point type's public underscore fields in plain get/set properties and derives three
' read-only flags from the Jupiter code. Load and UpdateRow go through these properties, so a
' field and its property always agree.
Imports System.Windows.Forms

Partial Public Class PointType
	Inherits PointObject

	Public Property Setup() As String
		Get
			Return Me._Setup
		End Get
		Set(ByVal value As String)
			Me._Setup = value
		End Set
	End Property

	Public Property PointType() As String
		Get
			Return Me._PointType
		End Get
		Set(ByVal value As String)
			Me._PointType = value
		End Set
	End Property

	Public Property PointGroup() As String
		Get
			Return Me._PointGroup
		End Get
		Set(ByVal value As String)
			Me._PointGroup = value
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

	Public Property Prefix() As String
		Get
			Return Me._Prefix
		End Get
		Set(ByVal value As String)
			Me._Prefix = value
		End Set
	End Property

	''' <summary>
	''' This value decides which of Borehole, SampleSite and Plant is true. Any value other than 1,
	''' 2 or 3 makes all three false, including the -999 that Load uses as the fallback for this
	''' column.
	''' </summary>
	Public Property Jupiter() As Integer
		Get
			Return Me._Jupiter
		End Get
		Set(ByVal value As Integer)
			Me._Jupiter = value
		End Set
	End Property

	Public Property SymbolNo() As Integer
		Get
			Return Me._SymbolNo
		End Get
		Set(ByVal value As Integer)
			Me._SymbolNo = value
		End Set
	End Property

	Public Property ExcludeFromSections() As Boolean
		Get
			Return Me._ExcludeFromSections
		End Get
		Set(ByVal value As Boolean)
			Me._ExcludeFromSections = value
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
	''' Stored in its own DrawingId2 column, apart from DrawingId, with the same Guid.Empty fallback
	''' in Load and UpdateRow.
	''' </summary>
	Public Property DrawingId2() As Guid
		Get
			Return Me._DrawingId2
		End Get
		Set(ByVal value As Guid)
			Me._DrawingId2 = value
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

	''' <summary>
	''' The kind of Jupiter point the type exports as, from its Jupiter code: 1 borehole, 2 sample
	''' site, 3 plant.
	''' </summary>
	Public ReadOnly Property Borehole() As Boolean
		Get
			' Reads the field directly instead of the Jupiter property; both give the same value.
			Return Me._Jupiter = 1
		End Get
	End Property

	Public ReadOnly Property SampleSite() As Boolean
		Get
			Return Me._Jupiter = 2
		End Get
	End Property

	Public ReadOnly Property Plant() As Boolean
		Get
			Return Me._Jupiter = 3
		End Get
	End Property

End Class
