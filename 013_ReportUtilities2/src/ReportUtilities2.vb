' Two classes map one row of the report data set onto typed properties and back: one for a page
' layout (paper type, orientation, margins, header and footer heights) and one for a text and
' table style (font, colours, borders, wrapping). Each object keeps the Report it belongs to and
' the DataRow it was loaded from. Load copies columns into properties through nz with a fallback
' per column, and UpdateRow writes them back through nulv with the same fallbacks. Save runs
' UpdateRow and then saves the Report's data set. Errors in the constructors, Load, UpdateRow and
' Delete are shown in a message box and not rethrown.
Option Strict On
Option Explicit On

Imports SystemUtilities2
Imports Utilities.Strings
Imports Telerik.Windows.Documents.Model

''' <summary>
''' The public underscore fields hold the values and each property only passes them through, so code
''' that sets a field directly gets the same result as setting the property.
''' </summary>
Public Class ReportPageSize
	Public _PageSizeId As Guid
	Public _PageSizeName As String
	Public _PageSize As PaperTypes
	Public _Orientation As PageOrientation
	Public _PageHeight As Single
	Public _LeftMargin As Single
	Public _RightMargin As Single
	Public _TopMargin As Single
	Public _BottomMargin As Double
	Public _FooterHeight As Single
	Public _HeaderHeight As Single
	''' <summary>
	''' Save reaches the data set through this Report, so Save needs it set.
	''' </summary>
	Public Report As Report
	''' <summary>
	''' Only Load sets this row, so an object built with the parameterless or Guid constructor has
	''' no row until Load is called, and UpdateRow, Delete and Save fail on it.
	''' </summary>
	Public DataRow As DataRow

	Public Property PageSizeId As Guid
		Get
			Return _PageSizeId
		End Get
		Set(value As Guid)
			_PageSizeId = value
		End Set
	End Property

	Public Property PageSizeName As String
		Get
			Return _PageSizeName
		End Get
		Set(value As String)
			_PageSizeName = value
		End Set
	End Property

	Public Property PageSize As PaperTypes
		Get
			Return _PageSize
		End Get
		Set(value As PaperTypes)
			_PageSize = value
		End Set
	End Property

	Public Property Orientation As PageOrientation
		Get
			Return _Orientation
		End Get
		Set(value As PageOrientation)
			_Orientation = value
		End Set
	End Property

	Public Property LeftMargin As Single
		Get
			Return _LeftMargin
		End Get
		Set(value As Single)
			_LeftMargin = value
		End Set
	End Property

	Public Property RightMargin As Single
		Get
			Return _RightMargin
		End Get
		Set(value As Single)
			_RightMargin = value
		End Set
	End Property

	Public Property TopMargin As Single
		Get
			Return _TopMargin
		End Get
		Set(value As Single)
			_TopMargin = value
		End Set
	End Property

	Public Property BottomMargin As Double
		Get
			Return _BottomMargin
		End Get
		Set(value As Double)
			_BottomMargin = value
		End Set
	End Property

	Public Property FooterHeight As Single
		Get
			Return _FooterHeight
		End Get
		Set(value As Single)
			_FooterHeight = value
		End Set
	End Property

	Public Property HeaderHeight As Single
		Get
			Return _HeaderHeight
		End Get
		Set(value As Single)
			_HeaderHeight = value
		End Set
	End Property

	''' <summary>
	''' Returns a predicate for List.Find and similar calls; the closure captures the given Guid, so
	''' each returned predicate matches only page sizes with that id.
	''' </summary>
	Shared Function FindByPageSizeId(PageSizeId As Guid) As Predicate(Of ReportPageSize)
		Return Function(ReportPageSize) PageSizeId = ReportPageSize.PageSizeId
	End Function

	Public Sub New()
	End Sub

	''' <summary>
	''' Builds a new page size with no backing row; PageSize starts at the same enum value that Load
	''' uses when the column is empty.
	''' </summary>
	Public Sub New(Report As Report, PageSizeId As Guid)
		Try
			Me.Report = Report
			Me.PageSizeId = PageSizeId
			PageSize = CType(5, PaperTypes)
		Catch ex As Exception
			MsgBox(ex.ToString)
		End Try
	End Sub

	Public Sub New(Report As Report, DataRow As DataRow)
		Try
			Me.Report = Report
			Load(DataRow)
		Catch ex As Exception
			MsgBox(ex.ToString)
		End Try
	End Sub

	''' <summary>
	''' Reads every column into the matching property. Because the whole body shares one Try, a
	''' missing column or a failed cast stops the read there: properties set before it keep the new
	''' values and later ones keep their old values.
	''' </summary>
	Public Sub Load(DataRow As DataRow)
		Try
			Me.DataRow = DataRow
			' Each nz call pairs a column with the value used when that column has nothing usable;
			' UpdateRow writes the same values back through nulv.
			PageSizeId = CType(nz(DataRow("PageSizeId"), Guid.Empty), Guid)
			PageSizeName = CStr(nz(DataRow("PageSizeName"), ""))
			PageSize = CType(nz(DataRow("PageSize"), CType(5, PaperTypes)), PaperTypes)
			Orientation = CType(nz(DataRow("Orientation"), CType(0, PageOrientation)), PageOrientation)
			' The -999 fallback here matches the one UpdateRow passes to nulv, so Load and
			' UpdateRow agree on the same value for an empty margin.
			LeftMargin = CSng(nz(DataRow("LeftMargin"), -999))
			RightMargin = CSng(nz(DataRow("RightMargin"), -999))
			TopMargin = CSng(nz(DataRow("TopMargin"), -999))
			' BottomMargin is the one Double among the layout numbers, so it is read with CDbl
			' instead of CSng.
			BottomMargin = CDbl(nz(DataRow("BottomMargin"), -999))
			FooterHeight = CSng(nz(DataRow("FooterHeight"), -999))
			HeaderHeight = CSng(nz(DataRow("HeaderHeight"), -999))

		Catch ex As Exception
			MsgBox(ex.ToString)
		End Try
	End Sub

	''' <summary>
	''' Copies the properties back into the row loaded by Load; the row is changed in memory only,
	''' and nothing is stored until ReportDataSet.Save runs.
	''' </summary>
	Public Sub UpdateRow()
		Try
			DataRow("PageSizeId") = nulv(PageSizeId, Guid.Empty)
			DataRow("PageSizeName") = nulv(PageSizeName, "")
			' Enum properties are written as they are, without nulv, because they always hold a
			' value.
			DataRow("PageSize") = PageSize
			DataRow("Orientation") = Orientation
			DataRow("LeftMargin") = nulv(LeftMargin, -999)
			DataRow("RightMargin") = nulv(RightMargin, -999)
			DataRow("TopMargin") = nulv(TopMargin, -999)
			DataRow("BottomMargin") = nulv(BottomMargin, -999)
			DataRow("FooterHeight") = nulv(FooterHeight, -999)
			DataRow("HeaderHeight") = nulv(HeaderHeight, -999)
		Catch ex As Exception
			MsgBox(ex.ToString)
		End Try
	End Sub

	''' <summary>
	''' Works on the DataRow alone; the row's removal reaches the data set's storage only when
	''' ReportDataSet.Save is called afterwards.
	''' </summary>
	Sub Delete()
		Try
			DataRow.Delete()
		Catch ex As Exception
			MsgBox(ex.ToString)
		End Try
	End Sub

	''' <summary>
	''' UpdateRow must run first so the row holds the current property values before the data set is
	''' saved. Errors from the data set save are not caught here and reach the caller.
	''' </summary>
	Sub Save()
		UpdateRow()
		Report.ReportDataSet.Save()
	End Sub

End Class

''' <summary>
''' Style record bound to one DataRow, with colours kept in the row as ARGB integers and rebuilt
''' into Color values on load.
''' </summary>
Public Class ReportStyle
	Public _StyleId As Guid
	Public _Style As String
	Public _StyleType As Telerik.Windows.Documents.Flow.Model.Styles.StyleType
	Public _FontFamily As String
	Public _FontSize As Single
	Public _FontSizeExcel As Single
	Public _FontForegroundColor As Color
	Public _FontBackgroundColor As Color
	Public _FontWeightBold As Boolean
	Public _FontStyleItalic As Boolean
	Public _TableBackgroundColor As Color
	Public _TableBorderColor As Color
	Public _TableBorderThickness As Single
	Public _TableCellBackgroundColor As Color
	Public _TableCellBorderColor As Color
	Public _TableCellBorderThickness As Single
	Public _TableCellWrap As Boolean
	Public Report As Report
	Public DataRow As DataRow

	Public Property StyleId As Guid
		Get
			Return _StyleId
		End Get
		Set(value As Guid)
			_StyleId = value
		End Set
	End Property

	Public Property Style As String
		Get
			Return _Style
		End Get
		Set(value As String)
			_Style = value
		End Set
	End Property

	Public Property StyleType As Telerik.Windows.Documents.Flow.Model.Styles.StyleType
		Get
			Return _StyleType
		End Get
		Set(value As Telerik.Windows.Documents.Flow.Model.Styles.StyleType)
			_StyleType = value
		End Set
	End Property

	Public Property FontFamily As String
		Get
			Return _FontFamily
		End Get
		Set(value As String)
			_FontFamily = value
		End Set
	End Property

	Public Property FontSize As Single
		Get
			Return _FontSize
		End Get
		Set(value As Single)
			_FontSize = value
		End Set
	End Property

	Public Property FontSizeExcel As Single
		Get
			Return _FontSizeExcel
		End Get
		Set(value As Single)
			_FontSizeExcel = value
		End Set
	End Property

	Public Property FontForegroundColor As Color
		Get
			Return _FontForegroundColor
		End Get
		Set(value As Color)
			_FontForegroundColor = value
		End Set
	End Property

	Public Property FontBackgroundColor As Color
		Get
			Return _FontBackgroundColor
		End Get
		Set(value As Color)
			_FontBackgroundColor = value
		End Set
	End Property

	Public Property FontWeightBold As Boolean
		Get
			Return _FontWeightBold
		End Get
		Set(value As Boolean)
			_FontWeightBold = value
		End Set
	End Property

	Public Property FontStyleItalic As Boolean
		Get
			Return _FontStyleItalic
		End Get
		Set(value As Boolean)
			_FontStyleItalic = value
		End Set
	End Property

	Public Property TableBackgroundColor As Color
		Get
			Return _TableBackgroundColor
		End Get
		Set(value As Color)
			_TableBackgroundColor = value
		End Set
	End Property

	Public Property TableBorderColor As Color
		Get
			Return _TableBorderColor
		End Get
		Set(value As Color)
			_TableBorderColor = value
		End Set
	End Property

	Public Property TableBorderThickness As Single
		Get
			Return _TableBorderThickness
		End Get
		Set(value As Single)
			_TableBorderThickness = value
		End Set
	End Property

	Public Property TableCellBackgroundColor As Color
		Get
			Return _TableCellBackgroundColor
		End Get
		Set(value As Color)
			_TableCellBackgroundColor = value
		End Set
	End Property

	Public Property TableCellBorderColor As Color
		Get
			Return _TableCellBorderColor
		End Get
		Set(value As Color)
			_TableCellBorderColor = value
		End Set
	End Property

	Public Property TableCellBorderThickness As Single
		Get
			Return _TableCellBorderThickness
		End Get
		Set(value As Single)
			_TableCellBorderThickness = value
		End Set
	End Property

	Public Property TableCellWrap As Boolean
		Get
			Return _TableCellWrap
		End Get
		Set(value As Boolean)
			_TableCellWrap = value
		End Set
	End Property

	Shared Function FindByStyleId(StyleId As Guid) As Predicate(Of ReportStyle)
		Return Function(ReportStyle) StyleId = ReportStyle.StyleId
	End Function

	Public Sub New()
	End Sub

	''' <summary>
	''' Builds a style with only its id and name set; every other property keeps its type's default
	''' until Load runs.
	''' </summary>
	Public Sub New(Report As Report, StyleId As Guid, Style As String)
		Try
			Me.Report = Report
			Me.StyleId = StyleId
			Me.Style = Style
		Catch ex As Exception
			MsgBox(ex.ToString)
		End Try
	End Sub

	Public Sub New(Report As Report, DataRow As DataRow)
		Try
			Me.Report = Report
			Load(DataRow)
		Catch ex As Exception
			MsgBox(ex.ToString)
		End Try
	End Sub

	''' <summary>
	''' Same read pattern as the page size Load: one Try around all columns, so a failure partway
	''' through leaves the object half loaded.
	''' </summary>
	Public Sub Load(DataRow As DataRow)
		Try
			Me.DataRow = DataRow
			StyleId = CType(nz(DataRow("StyleId"), Guid.Empty), Guid)
			Style = CStr(nz(DataRow("Style"), ""))
			StyleType = CType(nz(DataRow("StyleType"), CType(0, Telerik.Windows.Documents.Flow.Model.Styles.StyleType)), Telerik.Windows.Documents.Flow.Model.Styles.StyleType)
			FontFamily = CStr(nz(DataRow("FontFamily"), ""))
			FontSize = CSng(nz(DataRow("FontSize"), -999))
			' Falls back first to the FontSize column and only then to -999. For example, an empty
			' FontSizeExcel with FontSize 11 gives FontSizeExcel 11, while UpdateRow later writes
			' that 11 into FontSizeExcel, filling the column.
			FontSizeExcel = CSng(nz(DataRow("FontSizeExcel"), nz(DataRow("FontSize"), -999)))
			' Colours come from 32-bit ARGB integers through Color.FromArgb; the fallback integers
			' differ between font foreground and border colours on one side and background colours
			' on the other.
			FontForegroundColor = Color.FromArgb(CInt(nz(DataRow("FontForegroundColor"), -16777216)))
			FontBackgroundColor = Color.FromArgb(CInt(nz(DataRow("FontBackgroundColor"), -1)))
			FontWeightBold = CBool(nz(DataRow("FontWeightBold"), False))
			FontStyleItalic = CBool(nz(DataRow("FontStyleItalic"), False))
			TableBackgroundColor = Color.FromArgb(CInt(nz(DataRow("TableBackgroundColor"), -1)))
			TableBorderColor = Color.FromArgb(CInt(nz(DataRow("TableBorderColor"), -16777216)))
			TableBorderThickness = CSng(nz(DataRow("TableBorderThickness"), -999))
			TableCellBackgroundColor = Color.FromArgb(CInt(nz(DataRow("TableCellBackgroundColor"), -1)))
			TableCellBorderColor = Color.FromArgb(CInt(nz(DataRow("TableCellBorderColor"), -16777216)))
			TableCellBorderThickness = CSng(nz(DataRow("TableCellBorderThickness"), -999))
			TableCellWrap = CBool(nz(DataRow("TableCellWrap"), False))
		Catch ex As Exception
			MsgBox(ex.ToString)
		End Try
	End Sub

	''' <summary>
	''' Writes the properties back into the loaded row; it needs a row from Load, otherwise the
	''' first assignment fails and the error goes to the message box.
	''' </summary>
	Public Sub UpdateRow()
		Try
			DataRow("StyleId") = nulv(StyleId, Guid.Empty)
			DataRow("Style") = nulv(Style, "")
			DataRow("StyleType") = StyleType
			DataRow("FontFamily") = nulv(FontFamily, "")
			DataRow("FontSize") = nulv(FontSize, -999)
			DataRow("FontSizeExcel") = nulv(FontSizeExcel, -999)
			' ToArgb is the inverse of the Color.FromArgb call in Load, so a colour written here
			' reads back the same.
			DataRow("FontForegroundColor") = FontForegroundColor.ToArgb
			DataRow("FontBackgroundColor") = FontBackgroundColor.ToArgb
			DataRow("FontWeightBold") = FontWeightBold
			DataRow("FontStyleItalic") = FontStyleItalic
			DataRow("TableBackgroundColor") = TableBackgroundColor.ToArgb
			DataRow("TableBorderColor") = TableBorderColor.ToArgb
			DataRow("TableBorderThickness") = nulv(TableBorderThickness, -999)
			DataRow("TableCellBackgroundColor") = TableCellBackgroundColor.ToArgb
			DataRow("TableCellBorderColor") = TableCellBorderColor.ToArgb
			DataRow("TableCellBorderThickness") = nulv(TableCellBorderThickness, -999)
			DataRow("TableCellWrap") = TableCellWrap

		Catch ex As Exception
			MsgBox(ex.ToString)
		End Try
	End Sub

	''' <summary>
	''' Only changes the row held by this object; saving the data set is left to the caller.
	''' </summary>
	Public Sub Delete()
		Try
			DataRow.Delete()
		Catch ex As Exception
			MsgBox(ex.ToString)
		End Try
	End Sub

	''' <summary>
	''' Same order as the page size Save: copy properties into the row, then save the Report's data
	''' set, whose errors are not caught here.
	''' </summary>
	Public Sub Save()
		UpdateRow()
		Report.ReportDataSet.Save()
	End Sub

End Class
