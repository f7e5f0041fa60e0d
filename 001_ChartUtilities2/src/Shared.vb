' Wraps rows of a chart's data set in typed objects: page sizes with dimensions, margins and logo
' placement, and reference rows that link a chart id to a block, area or table id. Each class
' copies a DataRow's columns into its fields in Load or LoadReference and writes them back in
' UpdateRow or UpdateReferenceRow. Each column read or write goes through nz or nulv with a
' fallback per type: Guid.Empty, an empty string, -999 or False. Except for Save, every method
' catches its own exceptions and shows them in a message box instead of rethrowing, so a failure
' can leave an object only partly filled.
Imports MetaDataUtilities2
Imports MarkerUtilities
Imports Utilities.Strings


''' <summary>
''' Holds one page size record, kept in step with its DataRow only when Load or UpdateRow is called.
''' </summary>
Public Class ChartPageSize
    ''' <summary>
    ''' The backing fields are public as well as the properties, and the setters do nothing extra,
    ''' so writing either form has the same effect.
    ''' </summary>
    Public _PageSizeId As Guid
    Public _PageSize As String
    Public _PageWidth As Single
    Public _PageHeight As Single
    Public _Margin As Padding
    Public _MarginChart As Padding
    Public _DisplayLogo As Boolean
    Public _LogoAnchor As Chart.Anchor
    Public _LogoX As Single
    Public _LogoY As Single
    Public _LogoAngle As Single
    Public _LogoWidth As Single
    Public _LogoHeight As Single
    ''' <summary>
    ''' Supplies ChartDataSet, used to create the row in the New(Chart) constructor and to persist
    ''' in Save.
    ''' </summary>
    Public Chart As Chart
    ''' <summary>
    ''' The row this object mirrors. It is assigned only by Load and by the New(Chart) constructor,
    ''' and UpdateRow, Copy, Delete and Save need it to be set.
    ''' </summary>
    Public DataRow As DataRow

    Public Property PageSizeId As Guid
        Get
            Return _PageSizeId
        End Get
        Set(ByVal value As Guid)
            _PageSizeId = value
        End Set
    End Property

    Public Property PageSize As String
        Get
            Return _PageSize
        End Get
        Set(ByVal value As String)
            _PageSize = value
        End Set
    End Property

    Public Property PageWidth As Single
        Get
            Return _PageWidth
        End Get
        Set(ByVal value As Single)
            _PageWidth = value
        End Set
    End Property

    Public Property PageHeight As Single
        Get
            Return _PageHeight
        End Get
        Set(ByVal value As Single)
            _PageHeight = value
        End Set
    End Property

    Public Property Margin As Padding
        Get
            Return _Margin
        End Get
        Set(ByVal value As Padding)
            _Margin = value
        End Set
    End Property

    Public Property MarginChart As Padding
        Get
            Return _MarginChart
        End Get
        Set(ByVal value As Padding)
            _MarginChart = value
        End Set
    End Property

    Public Property DisplayLogo As Boolean
        Get
            Return _DisplayLogo
        End Get
        Set(ByVal value As Boolean)
            _DisplayLogo = value
        End Set
    End Property

    Public Property LogoAnchor As Chart.Anchor
        Get
            Return _LogoAnchor
        End Get
        Set(ByVal value As Chart.Anchor)
            _LogoAnchor = value
        End Set
    End Property

    Public Property LogoX As Single
        Get
            Return _LogoX
        End Get
        Set(ByVal value As Single)
            _LogoX = value
        End Set
    End Property

    Public Property LogoY As Single
        Get
            Return _LogoY
        End Get
        Set(ByVal value As Single)
            _LogoY = value
        End Set
    End Property

    Public Property LogoAngle As Single
        Get
            Return _LogoAngle
        End Get
        Set(ByVal value As Single)
            _LogoAngle = value
        End Set
    End Property

    Public Property LogoWidth As Single
        Get
            Return _LogoWidth
        End Get
        Set(ByVal value As Single)
            _LogoWidth = value
        End Set
    End Property

    Public Property LogoHeight As Single
        Get
            Return _LogoHeight
        End Get
        Set(ByVal value As Single)
            _LogoHeight = value
        End Set
    End Property

    Public Sub New()

    End Sub

    ''' <summary>
    ''' Sets only the chart and id. No row is attached, so a later Load is needed before anything
    ''' that touches DataRow.
    ''' </summary>
    Public Sub New(ByVal Chart As Chart, ByVal PageSizeId As Guid)
        Try
            Me.Chart = Chart
            Me.PageSizeId = PageSizeId
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Creates a brand new page size: a fresh Guid, a placeholder name, and a new row in
    ''' ChartPageSizesDataTab.
    ''' </summary>
    Public Sub New(ByVal Chart As Chart)
        Try
            Me.Chart = Chart

            PageSizeId = Guid.NewGuid
            PageSize = "New Page Size"

            DataRow = Me.Chart.ChartDataSet.ChartPageSizesDataTab.NewRow

            ' Fills the row from the fields before Rows.Add, so the row enters the table already
            ' carrying the new id and name.
            UpdateRow()

            Me.Chart.ChartDataSet.ChartPageSizesDataTab.Rows.Add(DataRow)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Attaches an existing row; Chart is set first so later Save and Copy calls have the data set
    ''' available.
    ''' </summary>
    Public Sub New(ByVal Chart As Chart, ByVal DataRow As DataRow)
        Try
            Me.Chart = Chart
            Load(DataRow)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Builds a detached page size with no chart and no row. Padding takes left, top, right,
    ''' bottom, so the parameters are reordered here. CInt rounds half to even: 2.5 becomes 2 and
    ''' 3.5 becomes 4.
    ''' </summary>
    Public Sub New(ByVal PageWidth As Single, ByVal PageHeight As Single, _
                   ByVal LeftMargin As Single, ByVal RightMargin As Single, ByVal TopMargin As Single, ByVal BottomMargin As Single)
        Try
            Me.PageWidth = PageWidth
            Me.PageHeight = PageHeight
            Margin = New Padding(CInt(LeftMargin), CInt(TopMargin), CInt(RightMargin), CInt(BottomMargin))

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Remembers the row, then reads every column into its property. Numeric columns fall back to
    ''' -999, and the two margin columns are text parsed by GetPadding.
    ''' </summary>
    Public Sub Load(ByVal DataRow As DataRow)
        Try
            Me.DataRow = DataRow

            PageSizeId = nz(DataRow.Item("PageSizeId"), Guid.Empty)
            PageSize = nz(DataRow.Item("PageSize"), "")
            PageWidth = nz(DataRow.Item("PageWidth"), -999)
            PageHeight = nz(DataRow.Item("PageHeight"), -999)
            Margin = ChartUtilities2.Chart.GetPadding(nz(DataRow.Item("Margin"), ""))
            MarginChart = ChartUtilities2.Chart.GetPadding(nz(DataRow.Item("MarginChart"), ""))
            DisplayLogo = nz(DataRow.Item("DisplayLogo"), False)
            ' Falls back to the TopLeft anchor when the column yields nothing.
            LogoAnchor = nz(DataRow.Item("LogoAnchor"), Chart.Anchor.TopLeft)
            LogoX = nz(DataRow.Item("LogoX"), -999)
            LogoY = nz(DataRow.Item("LogoY"), -999)
            LogoAngle = nz(DataRow.Item("LogoAngle"), -999)
            LogoWidth = nz(DataRow.Item("LogoWidth"), -999)
            LogoHeight = nz(DataRow.Item("LogoHeight"), -999)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub


    ''' <summary>
    ''' Writes the fields into the row without persisting it; Save calls this before saving the data
    ''' set.
    ''' </summary>
    Public Sub UpdateRow()
        Try
            DataRow.Item("PageSizeId") = nulv(PageSizeId, Guid.Empty)
            DataRow.Item("PageSize") = nulv(PageSize, "")
            DataRow.Item("PageWidth") = nulv(PageWidth, -999)
            DataRow.Item("PageHeight") = nulv(PageHeight, -999)
            ' Margins go back to text through SetPadding, the counterpart of the GetPadding parse
            ' in Load.
            DataRow.Item("Margin") = Chart.SetPadding(Margin)
            DataRow.Item("MarginChart") = Chart.SetPadding(MarginChart)
            DataRow.Item("DisplayLogo") = DisplayLogo
            DataRow.Item("LogoAnchor") = nulv(LogoAnchor, "")
            DataRow.Item("LogoX") = nulv(LogoX, -999)
            DataRow.Item("LogoY") = nulv(LogoY, -999)
            DataRow.Item("LogoAngle") = nulv(LogoAngle, -999)
            DataRow.Item("LogoWidth") = nulv(LogoWidth, -999)
            DataRow.Item("LogoHeight") = nulv(LogoHeight, -999)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub


    ''' <summary>
    ''' Returns a new page size row that duplicates this one under a new id, or Nothing if any step
    ''' throws.
    ''' </summary>
    Public Function Copy() As ChartPageSize
        Dim SV As String

        SV = ""
        Try
            ' This constructor already adds a row with its own fresh id to the table.
            Copy = New ChartPageSize(Me.Chart)
            ' Overwrites every column of the new row with this row's values. This includes
            ' PageSizeId, so for a moment both rows share the original id.
            Copy.DataRow.ItemArray = DataRow.ItemArray
            ' Reloads the fields from the copied row so the copy reflects all source columns, not
            ' the constructor defaults.
            Copy.Load(Copy.DataRow)

            ' A new id is required here; without it the copy would keep the source's id. The name
            ' also gets a suffix, so "A4" becomes "A4 Copy". UpdateRow then stores both in the
            ' row.
            Copy.PageSizeId = Guid.NewGuid
            Copy.PageSize = PageSize & " Copy"
            Copy.UpdateRow()
            Return Copy
        Catch ex As Exception
            MsgBox(ex.ToString)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Uses DataRow.Delete, which drops a row still in the Added state and otherwise marks it
    ''' Deleted until changes are accepted. The object's fields are left unchanged.
    ''' </summary>
    Public Sub Delete()
        Try
            DataRow.Delete()
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Has no Try block, so unlike the other methods, errors from UpdateRow's caller path or from
    ''' the data set save reach the caller.
    ''' </summary>
    Public Sub Save()
        UpdateRow()
        Chart.ChartDataSet.Save(Nothing)
    End Sub


    ''' <summary>
    ''' Returns a predicate for List(Of ChartPageSize).Find and similar calls. The lambda captures
    ''' the given id, so Find(FindByPageSizeId(id)) returns the first page size with that id.
    ''' </summary>
    Public Shared Function FindByPageSizeId(ByVal PageSizeId As Guid) As Predicate(Of ChartPageSize)
        Return Function(ChartPageSize2 As ChartPageSize) PageSizeId = ChartPageSize2.PageSizeId
    End Function

End Class


''' <summary>
''' Links a chart to a block through its own ChartBlockId, with an Active flag; it mirrors one
''' reference row.
''' </summary>
Public Class ChartBlockReference
    Public _ChartId As Guid
    Public _ChartBlockId As Guid
    Public _BlockId As Guid
    Public _Active As Boolean
    ''' <summary>
    ''' The reference row read by LoadReference and written by UpdateReferenceRow.
    ''' </summary>
    Public RRow As DataRow
    Public Chart As Chart

    Public Property ChartId As Guid
        Get
            Return _ChartId
        End Get
        Set(ByVal value As Guid)
            _ChartId = value
        End Set
    End Property

    Public Property ChartBlockId As Guid
        Get
            Return _ChartBlockId
        End Get
        Set(ByVal value As Guid)
            _ChartBlockId = value
        End Set
    End Property


    Public Property BlockId As Guid
        Get
            Return _BlockId
        End Get
        Set(ByVal value As Guid)
            _BlockId = value
        End Set
    End Property

    Public Property Active As Boolean
        Get
            Return _Active
        End Get
        Set(ByVal value As Boolean)
            _Active = value
        End Set
    End Property


    Public Sub New()
    End Sub

    ''' <summary>
    ''' Sets Chart before loading. ChartAreaReference and ChartTableReference do not do this, and
    ''' their Chart field stays unset.
    ''' </summary>
    Public Sub New(ByVal Chart As Chart, ByVal RRow As DataRow)
        Try
            Me.Chart = Chart
            LoadReference(RRow)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Reads the ids, falling back to Guid.Empty, and Active, falling back to False, from the row,
    ''' after keeping it for later updates.
    ''' </summary>
    Public Sub LoadReference(ByVal RRow As DataRow)
        Try
            Me.RRow = RRow

            ChartId = nz(RRow("ChartId"), Guid.Empty)
            ChartBlockId = nz(RRow("ChartBlockId"), Guid.Empty)
            BlockId = nz(RRow("BlockId"), Guid.Empty)
            Active = nz(RRow("Active"), False)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub


    ''' <summary>
    ''' Writes the fields back into the same row LoadReference read; nothing is saved here.
    ''' </summary>
    Public Sub UpdateReferenceRow()
        Try
            RRow("ChartId") = nulv(ChartId, Guid.Empty)
            RRow("ChartBlockId") = nulv(ChartBlockId, Guid.Empty)
            RRow("BlockId") = nulv(BlockId, Guid.Empty)
            RRow("Active") = Active
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub
End Class

''' <summary>
''' Links a chart to an area, with a Sequence number and a Visible flag.
''' </summary>
Public Class ChartAreaReference
    Public _ChartId As Guid
    Public _ChartAreaId As Guid
    Public _AreaId As Guid
    Public _Sequence As Integer
    Public _Visible As Boolean
    Public RRow As DataRow
    Public Chart As Chart

    Public Property ChartId As Guid
        Get
            Return _ChartId
        End Get
        Set(ByVal value As Guid)
            _ChartId = value
        End Set
    End Property

    Public Property ChartAreaId As Guid
        Get
            Return _ChartAreaId
        End Get
        Set(ByVal value As Guid)
            _ChartAreaId = value
        End Set
    End Property


    Public Property AreaId As Guid
        Get
            Return _AreaId
        End Get
        Set(ByVal value As Guid)
            _AreaId = value
        End Set
    End Property

    Public Property Sequence As Integer
        Get
            Return _Sequence
        End Get
        Set(ByVal value As Integer)
            _Sequence = value
        End Set
    End Property


    Public Property Visible As Boolean
        Get
            Return _Visible
        End Get
        Set(ByVal value As Boolean)
            _Visible = value
        End Set
    End Property


    Public Sub New()
    End Sub

    ''' <summary>
    ''' Loads from the row only; Chart is not assigned by any constructor of this class.
    ''' </summary>
    Public Sub New(ByVal RRow As DataRow)
        Try
            LoadReference(RRow)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    Public Sub LoadReference(ByVal RRow As DataRow)
        Try
            Me.RRow = RRow

            ChartId = nz(RRow("ChartId"), Guid.Empty)
            ChartAreaId = nz(RRow("ChartAreaId"), Guid.Empty)
            AreaId = nz(RRow("AreaId"), Guid.Empty)
            ' A null Sequence becomes -999, and UpdateReferenceRow uses the same fallback on the
            ' way back.
            Sequence = nz(RRow("Sequence"), -999)
            Visible = nz(RRow("Visible"), False)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub


    ''' <summary>
    ''' Writes every field back into the row held since LoadReference. This needs RRow, so it fails
    ''' if the object was built with the parameterless constructor.
    ''' </summary>
    Public Sub UpdateReferenceRow()
        Try
            RRow("ChartId") = nulv(ChartId, Guid.Empty)
            RRow("ChartAreaId") = nulv(ChartAreaId, Guid.Empty)
            RRow("AreaId") = nulv(AreaId, Guid.Empty)
            RRow("Sequence") = nulv(Sequence, -999)
            RRow("Visible") = Visible
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
End Class

''' <summary>
''' Links a chart to a table, with an Active flag. It has the same load and write-back pattern as
''' the block reference.
''' </summary>
Public Class ChartTableReference
    Public _ChartId As Guid
    Public _ChartTableId As Guid
    Public _TableId As Guid
    Public _Active As Boolean
    Public RRow As DataRow
    Public Chart As Chart

    Public Property ChartId As Guid
        Get
            Return _ChartId
        End Get
        Set(ByVal value As Guid)
            _ChartId = value
        End Set
    End Property

    Public Property ChartTableId As Guid
        Get
            Return _ChartTableId
        End Get
        Set(ByVal value As Guid)
            _ChartTableId = value
        End Set
    End Property


    Public Property TableId As Guid
        Get
            Return _TableId
        End Get
        Set(ByVal value As Guid)
            _TableId = value
        End Set
    End Property

    Public Property Active As Boolean
        Get
            Return _Active
        End Get
        Set(ByVal value As Boolean)
            _Active = value
        End Set
    End Property

    Public Sub New()
    End Sub

    ''' <summary>
    ''' Unlike the block reference constructor, this takes no chart and only loads the row.
    ''' </summary>
    Public Sub New(ByVal RRow As DataRow)
        Try
            LoadReference(RRow)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Keeps the row, then reads the ids (fallback Guid.Empty) and Active (fallback False) into the
    ''' properties.
    ''' </summary>
    Public Sub LoadReference(ByVal RRow As DataRow)
        Try
            Me.RRow = RRow

            ChartId = nz(RRow("ChartId"), Guid.Empty)
            ChartTableId = nz(RRow("ChartTableId"), Guid.Empty)
            TableId = nz(RRow("TableId"), Guid.Empty)
            Active = nz(RRow("Active"), False)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub


    ''' <summary>
    ''' Copies the fields back into the row so that a later data set save persists them.
    ''' </summary>
    Public Sub UpdateReferenceRow()
        Try
            RRow("ChartId") = nulv(ChartId, Guid.Empty)
            RRow("ChartTableId") = nulv(ChartTableId, Guid.Empty)
            RRow("TableId") = nulv(TableId, Guid.Empty)
            RRow("Active") = Active
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
End Class
