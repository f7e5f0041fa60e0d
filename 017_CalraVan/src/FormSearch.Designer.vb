<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormSearch
    Inherits Telerik.WinControls.UI.RadForm

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim GridViewTextBoxColumn1 As Telerik.WinControls.UI.GridViewTextBoxColumn = New Telerik.WinControls.UI.GridViewTextBoxColumn()
        Dim GridViewTextBoxColumn2 As Telerik.WinControls.UI.GridViewTextBoxColumn = New Telerik.WinControls.UI.GridViewTextBoxColumn()
        Dim GridViewTextBoxColumn3 As Telerik.WinControls.UI.GridViewTextBoxColumn = New Telerik.WinControls.UI.GridViewTextBoxColumn()
        Dim GridViewTextBoxColumn4 As Telerik.WinControls.UI.GridViewTextBoxColumn = New Telerik.WinControls.UI.GridViewTextBoxColumn()
        Dim GridViewTextBoxColumn5 As Telerik.WinControls.UI.GridViewTextBoxColumn = New Telerik.WinControls.UI.GridViewTextBoxColumn()
        Dim GridViewTextBoxColumn6 As Telerik.WinControls.UI.GridViewTextBoxColumn = New Telerik.WinControls.UI.GridViewTextBoxColumn()
        Dim GridViewCheckBoxColumn1 As Telerik.WinControls.UI.GridViewCheckBoxColumn = New Telerik.WinControls.UI.GridViewCheckBoxColumn()
        Dim GridViewComboBoxColumn1 As Telerik.WinControls.UI.GridViewComboBoxColumn = New Telerik.WinControls.UI.GridViewComboBoxColumn()
        Dim GridViewComboBoxColumn2 As Telerik.WinControls.UI.GridViewComboBoxColumn = New Telerik.WinControls.UI.GridViewComboBoxColumn()
        Dim GridViewComboBoxColumn3 As Telerik.WinControls.UI.GridViewComboBoxColumn = New Telerik.WinControls.UI.GridViewComboBoxColumn()
        Dim GridViewTextBoxColumn7 As Telerik.WinControls.UI.GridViewTextBoxColumn = New Telerik.WinControls.UI.GridViewTextBoxColumn()
        Dim GridViewTextBoxColumn8 As Telerik.WinControls.UI.GridViewTextBoxColumn = New Telerik.WinControls.UI.GridViewTextBoxColumn()
        Dim GridViewTextBoxColumn9 As Telerik.WinControls.UI.GridViewTextBoxColumn = New Telerik.WinControls.UI.GridViewTextBoxColumn()
        Dim GridViewTextBoxColumn10 As Telerik.WinControls.UI.GridViewTextBoxColumn = New Telerik.WinControls.UI.GridViewTextBoxColumn()
        Dim GridViewTextBoxColumn11 As Telerik.WinControls.UI.GridViewTextBoxColumn = New Telerik.WinControls.UI.GridViewTextBoxColumn()
        Dim GridViewTextBoxColumn12 As Telerik.WinControls.UI.GridViewTextBoxColumn = New Telerik.WinControls.UI.GridViewTextBoxColumn()
        Dim GridViewTextBoxColumn13 As Telerik.WinControls.UI.GridViewTextBoxColumn = New Telerik.WinControls.UI.GridViewTextBoxColumn()
        Dim GridViewTextBoxColumn14 As Telerik.WinControls.UI.GridViewTextBoxColumn = New Telerik.WinControls.UI.GridViewTextBoxColumn()
        Dim GridViewTextBoxColumn15 As Telerik.WinControls.UI.GridViewTextBoxColumn = New Telerik.WinControls.UI.GridViewTextBoxColumn()
        Dim GridViewTextBoxColumn16 As Telerik.WinControls.UI.GridViewTextBoxColumn = New Telerik.WinControls.UI.GridViewTextBoxColumn()
        Dim GridViewTextBoxColumn17 As Telerik.WinControls.UI.GridViewTextBoxColumn = New Telerik.WinControls.UI.GridViewTextBoxColumn()
        Dim GridViewTextBoxColumn18 As Telerik.WinControls.UI.GridViewTextBoxColumn = New Telerik.WinControls.UI.GridViewTextBoxColumn()
        Dim GridViewTextBoxColumn19 As Telerik.WinControls.UI.GridViewTextBoxColumn = New Telerik.WinControls.UI.GridViewTextBoxColumn()
        Dim GridViewTextBoxColumn20 As Telerik.WinControls.UI.GridViewTextBoxColumn = New Telerik.WinControls.UI.GridViewTextBoxColumn()
        Dim GridViewTextBoxColumn21 As Telerik.WinControls.UI.GridViewTextBoxColumn = New Telerik.WinControls.UI.GridViewTextBoxColumn()
        Dim GridViewTextBoxColumn22 As Telerik.WinControls.UI.GridViewTextBoxColumn = New Telerik.WinControls.UI.GridViewTextBoxColumn()
        Dim GridViewTextBoxColumn23 As Telerik.WinControls.UI.GridViewTextBoxColumn = New Telerik.WinControls.UI.GridViewTextBoxColumn()
        Dim GridViewTextBoxColumn24 As Telerik.WinControls.UI.GridViewTextBoxColumn = New Telerik.WinControls.UI.GridViewTextBoxColumn()
        Dim GridViewTextBoxColumn25 As Telerik.WinControls.UI.GridViewTextBoxColumn = New Telerik.WinControls.UI.GridViewTextBoxColumn()
        Dim GridViewTextBoxColumn26 As Telerik.WinControls.UI.GridViewTextBoxColumn = New Telerik.WinControls.UI.GridViewTextBoxColumn()
        Dim GridViewTextBoxColumn27 As Telerik.WinControls.UI.GridViewTextBoxColumn = New Telerik.WinControls.UI.GridViewTextBoxColumn()
        Dim GridViewTextBoxColumn28 As Telerik.WinControls.UI.GridViewTextBoxColumn = New Telerik.WinControls.UI.GridViewTextBoxColumn()
        Dim GridViewCheckBoxColumn2 As Telerik.WinControls.UI.GridViewCheckBoxColumn = New Telerik.WinControls.UI.GridViewCheckBoxColumn()
        Dim GridViewCheckBoxColumn3 As Telerik.WinControls.UI.GridViewCheckBoxColumn = New Telerik.WinControls.UI.GridViewCheckBoxColumn()
        Dim GridViewTextBoxColumn29 As Telerik.WinControls.UI.GridViewTextBoxColumn = New Telerik.WinControls.UI.GridViewTextBoxColumn()
        Dim GridViewTextBoxColumn30 As Telerik.WinControls.UI.GridViewTextBoxColumn = New Telerik.WinControls.UI.GridViewTextBoxColumn()
        Dim TableViewDefinition1 As Telerik.WinControls.UI.TableViewDefinition = New Telerik.WinControls.UI.TableViewDefinition()
        Me.SQLGrid = New Telerik.WinControls.UI.RadGridView()
        Me.bCancel = New Telerik.WinControls.UI.RadButton()
        Me.bFilter = New Telerik.WinControls.UI.RadButton()
        Me.bClearAll = New Telerik.WinControls.UI.RadButton()
        Me.bNewWindow = New Telerik.WinControls.UI.RadButton()
        Me.lblMaxRowList = New Telerik.WinControls.UI.RadLabel()
        Me.MaxRowsList = New Telerik.WinControls.UI.RadDropDownList()
        Me.bClearWhere = New Telerik.WinControls.UI.RadButton()
        Me.lblMaxRowsPercent = New Telerik.WinControls.UI.RadLabel()
        Me.MaxRowsPercent = New Telerik.WinControls.UI.RadCheckBox()
        CType(Me.SQLGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SQLGrid.MasterTemplate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.bCancel, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.bFilter, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.bClearAll, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.bNewWindow, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblMaxRowList, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.MaxRowsList, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.bClearWhere, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblMaxRowsPercent, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.MaxRowsPercent, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'SQLGrid
        '
        Me.SQLGrid.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        '
        'SQLGrid
        '
        Me.SQLGrid.BeginEditMode = Telerik.WinControls.RadGridViewBeginEditMode.BeginEditOnKeystroke
        Me.SQLGrid.Location = New System.Drawing.Point(0, 0)
        Me.SQLGrid.Margin = New System.Windows.Forms.Padding(0)
        '
        'SQLGrid.MasterTemplate
        '
        Me.SQLGrid.MasterTemplate.AddNewRowPosition = Telerik.WinControls.UI.SystemRowPosition.Bottom
        Me.SQLGrid.MasterTemplate.AllowColumnReorder = False
        Me.SQLGrid.MasterTemplate.AllowRowResize = False
        Me.SQLGrid.MasterTemplate.AutoGenerateColumns = False
        GridViewTextBoxColumn1.FieldName = "Sequence"
        GridViewTextBoxColumn1.HeaderText = "Seq."
        GridViewTextBoxColumn1.Name = "Sequence"
        GridViewTextBoxColumn1.TextAlignment = System.Drawing.ContentAlignment.TopRight
        GridViewTextBoxColumn1.Width = 40
        GridViewTextBoxColumn2.FieldName = "Prefix"
        GridViewTextBoxColumn2.HeaderText = "Prefix"
        GridViewTextBoxColumn2.Name = "Prefix"
        GridViewTextBoxColumn2.Width = 80
        GridViewTextBoxColumn3.FieldName = "Table"
        GridViewTextBoxColumn3.HeaderText = "Table"
        GridViewTextBoxColumn3.HeaderTextAlignment = System.Drawing.ContentAlignment.MiddleLeft
        GridViewTextBoxColumn3.Name = "Table"
        GridViewTextBoxColumn3.TextAlignment = System.Drawing.ContentAlignment.TopLeft
        GridViewTextBoxColumn3.Width = 80
        GridViewTextBoxColumn4.FieldName = "Expr"
        GridViewTextBoxColumn4.HeaderText = "Column"
        GridViewTextBoxColumn4.HeaderTextAlignment = System.Drawing.ContentAlignment.MiddleLeft
        GridViewTextBoxColumn4.Name = "Expr"
        GridViewTextBoxColumn4.TextAlignment = System.Drawing.ContentAlignment.TopLeft
        GridViewTextBoxColumn4.Width = 80
        GridViewTextBoxColumn5.FieldName = "ColumnName"
        GridViewTextBoxColumn5.HeaderText = "Alias"
        GridViewTextBoxColumn5.HeaderTextAlignment = System.Drawing.ContentAlignment.MiddleLeft
        GridViewTextBoxColumn5.Name = "ColumnName"
        GridViewTextBoxColumn5.TextAlignment = System.Drawing.ContentAlignment.TopLeft
        GridViewTextBoxColumn5.Width = 80
        GridViewTextBoxColumn6.FieldName = "Caption"
        GridViewTextBoxColumn6.HeaderText = "Caption"
        GridViewTextBoxColumn6.HeaderTextAlignment = System.Drawing.ContentAlignment.MiddleLeft
        GridViewTextBoxColumn6.Name = "Caption"
        GridViewTextBoxColumn6.ReadOnly = True
        GridViewTextBoxColumn6.TextAlignment = System.Drawing.ContentAlignment.TopLeft
        GridViewTextBoxColumn6.Width = 80
        GridViewCheckBoxColumn1.FieldName = "Output"
        GridViewCheckBoxColumn1.HeaderText = "Output?"
        GridViewCheckBoxColumn1.Name = "Output"
        GridViewCheckBoxColumn1.TextAlignment = System.Drawing.ContentAlignment.TopLeft
        GridViewCheckBoxColumn1.Width = 60
        GridViewComboBoxColumn1.FieldName = "GroupBy"
        GridViewComboBoxColumn1.HeaderText = "GroupBy"
        GridViewComboBoxColumn1.HeaderTextAlignment = System.Drawing.ContentAlignment.MiddleLeft
        GridViewComboBoxColumn1.IsVisible = False
        GridViewComboBoxColumn1.Name = "GroupBy"
        GridViewComboBoxColumn1.TextAlignment = System.Drawing.ContentAlignment.TopLeft
        GridViewComboBoxColumn1.Width = 80
        GridViewComboBoxColumn2.FieldName = "SortType"
        GridViewComboBoxColumn2.HeaderText = "Sort Type"
        GridViewComboBoxColumn2.HeaderTextAlignment = System.Drawing.ContentAlignment.MiddleLeft
        GridViewComboBoxColumn2.Name = "SortType"
        GridViewComboBoxColumn2.TextAlignment = System.Drawing.ContentAlignment.TopLeft
        GridViewComboBoxColumn2.Width = 70
        GridViewComboBoxColumn3.Expression = ""
        GridViewComboBoxColumn3.FieldName = "SortOrder"
        GridViewComboBoxColumn3.HeaderText = "Sort Order"
        GridViewComboBoxColumn3.HeaderTextAlignment = System.Drawing.ContentAlignment.MiddleLeft
        GridViewComboBoxColumn3.Name = "SortOrder"
        GridViewComboBoxColumn3.TextAlignment = System.Drawing.ContentAlignment.TopRight
        GridViewComboBoxColumn3.Width = 70
        GridViewTextBoxColumn7.FieldName = "Value"
        GridViewTextBoxColumn7.HeaderText = "Value"
        GridViewTextBoxColumn7.Name = "Value"
        GridViewTextBoxColumn7.TextAlignment = System.Drawing.ContentAlignment.TopLeft
        GridViewTextBoxColumn7.Width = 80
        GridViewTextBoxColumn8.FieldName = "Value1"
        GridViewTextBoxColumn8.HeaderText = "Filter"
        GridViewTextBoxColumn8.Name = "Value1"
        GridViewTextBoxColumn8.TextAlignment = System.Drawing.ContentAlignment.TopLeft
        GridViewTextBoxColumn8.Width = 80
        GridViewTextBoxColumn9.FieldName = "Value2"
        GridViewTextBoxColumn9.HeaderText = "Or ..."
        GridViewTextBoxColumn9.Name = "Value2"
        GridViewTextBoxColumn9.TextAlignment = System.Drawing.ContentAlignment.TopLeft
        GridViewTextBoxColumn10.FieldName = "Value3"
        GridViewTextBoxColumn10.HeaderText = "Or ..."
        GridViewTextBoxColumn10.Name = "Value3"
        GridViewTextBoxColumn10.TextAlignment = System.Drawing.ContentAlignment.TopLeft
        GridViewTextBoxColumn11.FieldName = "Value4"
        GridViewTextBoxColumn11.HeaderText = "Or ..."
        GridViewTextBoxColumn11.Name = "Value4"
        GridViewTextBoxColumn11.TextAlignment = System.Drawing.ContentAlignment.TopLeft
        GridViewTextBoxColumn12.FieldName = "Value5"
        GridViewTextBoxColumn12.HeaderText = "Or ..."
        GridViewTextBoxColumn12.Name = "Value5"
        GridViewTextBoxColumn12.TextAlignment = System.Drawing.ContentAlignment.TopLeft
        GridViewTextBoxColumn13.FieldName = "Value6"
        GridViewTextBoxColumn13.HeaderText = "Or ..."
        GridViewTextBoxColumn13.Name = "Value6"
        GridViewTextBoxColumn13.TextAlignment = System.Drawing.ContentAlignment.TopLeft
        GridViewTextBoxColumn14.FieldName = "Value7"
        GridViewTextBoxColumn14.HeaderText = "Or ..."
        GridViewTextBoxColumn14.Name = "Value7"
        GridViewTextBoxColumn14.TextAlignment = System.Drawing.ContentAlignment.TopLeft
        GridViewTextBoxColumn15.FieldName = "Value8"
        GridViewTextBoxColumn15.HeaderText = "Or ..."
        GridViewTextBoxColumn15.Name = "Value8"
        GridViewTextBoxColumn15.TextAlignment = System.Drawing.ContentAlignment.TopLeft
        GridViewTextBoxColumn16.FieldName = "Value9"
        GridViewTextBoxColumn16.HeaderText = "Or ..."
        GridViewTextBoxColumn16.Name = "Value9"
        GridViewTextBoxColumn16.TextAlignment = System.Drawing.ContentAlignment.TopLeft
        GridViewTextBoxColumn17.FieldName = "Value10"
        GridViewTextBoxColumn17.HeaderText = "Or ..."
        GridViewTextBoxColumn17.Name = "Value10"
        GridViewTextBoxColumn17.TextAlignment = System.Drawing.ContentAlignment.TopLeft
        GridViewTextBoxColumn18.FieldName = "Value11"
        GridViewTextBoxColumn18.HeaderText = "Or ..."
        GridViewTextBoxColumn18.Name = "Value11"
        GridViewTextBoxColumn18.TextAlignment = System.Drawing.ContentAlignment.TopLeft
        GridViewTextBoxColumn19.FieldName = "Value12"
        GridViewTextBoxColumn19.HeaderText = "Or ..."
        GridViewTextBoxColumn19.Name = "Value12"
        GridViewTextBoxColumn19.TextAlignment = System.Drawing.ContentAlignment.TopLeft
        GridViewTextBoxColumn20.FieldName = "Value13"
        GridViewTextBoxColumn20.HeaderText = "Or ..."
        GridViewTextBoxColumn20.Name = "Value13"
        GridViewTextBoxColumn20.TextAlignment = System.Drawing.ContentAlignment.TopLeft
        GridViewTextBoxColumn21.FieldName = "Value14"
        GridViewTextBoxColumn21.HeaderText = "Or ..."
        GridViewTextBoxColumn21.Name = "Value14"
        GridViewTextBoxColumn21.TextAlignment = System.Drawing.ContentAlignment.TopLeft
        GridViewTextBoxColumn22.FieldName = "Value15"
        GridViewTextBoxColumn22.HeaderText = "Or ..."
        GridViewTextBoxColumn22.Name = "Value15"
        GridViewTextBoxColumn22.TextAlignment = System.Drawing.ContentAlignment.TopLeft
        GridViewTextBoxColumn23.FieldName = "Value16"
        GridViewTextBoxColumn23.HeaderText = "Or ..."
        GridViewTextBoxColumn23.Name = "Value16"
        GridViewTextBoxColumn23.TextAlignment = System.Drawing.ContentAlignment.TopLeft
        GridViewTextBoxColumn24.FieldName = "Value17"
        GridViewTextBoxColumn24.HeaderText = "Or ..."
        GridViewTextBoxColumn24.Name = "Value17"
        GridViewTextBoxColumn24.TextAlignment = System.Drawing.ContentAlignment.TopLeft
        GridViewTextBoxColumn25.FieldName = "Value18"
        GridViewTextBoxColumn25.HeaderText = "Or ..."
        GridViewTextBoxColumn25.Name = "Value18"
        GridViewTextBoxColumn25.TextAlignment = System.Drawing.ContentAlignment.TopLeft
        GridViewTextBoxColumn26.FieldName = "Value19"
        GridViewTextBoxColumn26.HeaderText = "Or ..."
        GridViewTextBoxColumn26.Name = "Value19"
        GridViewTextBoxColumn26.TextAlignment = System.Drawing.ContentAlignment.TopLeft
        GridViewTextBoxColumn27.FieldName = "Value20"
        GridViewTextBoxColumn27.HeaderText = "Or ..."
        GridViewTextBoxColumn27.Name = "Value20"
        GridViewTextBoxColumn27.TextAlignment = System.Drawing.ContentAlignment.TopLeft
        GridViewTextBoxColumn28.FieldName = "Datatype"
        GridViewTextBoxColumn28.HeaderText = "Datatype"
        GridViewTextBoxColumn28.IsVisible = False
        GridViewTextBoxColumn28.Name = "Datatype"
        GridViewTextBoxColumn28.TextAlignment = System.Drawing.ContentAlignment.TopLeft
        GridViewCheckBoxColumn2.FieldName = "Key"
        GridViewCheckBoxColumn2.HeaderText = "Key"
        GridViewCheckBoxColumn2.IsVisible = False
        GridViewCheckBoxColumn2.Name = "Key"
        GridViewCheckBoxColumn2.TextAlignment = System.Drawing.ContentAlignment.TopLeft
        GridViewCheckBoxColumn3.FieldName = "Internal"
        GridViewCheckBoxColumn3.HeaderText = "Internal"
        GridViewCheckBoxColumn3.IsVisible = False
        GridViewCheckBoxColumn3.Name = "Internal"
        GridViewCheckBoxColumn3.TextAlignment = System.Drawing.ContentAlignment.TopLeft
        GridViewTextBoxColumn29.FieldName = "Code"
        GridViewTextBoxColumn29.HeaderText = "Code"
        GridViewTextBoxColumn29.IsVisible = False
        GridViewTextBoxColumn29.Name = "Code"
        GridViewTextBoxColumn29.TextAlignment = System.Drawing.ContentAlignment.TopLeft
        GridViewTextBoxColumn30.FieldName = "RowSource"
        GridViewTextBoxColumn30.HeaderText = "RowSource"
        GridViewTextBoxColumn30.IsVisible = False
        GridViewTextBoxColumn30.Name = "RowSource"
        GridViewTextBoxColumn30.TextAlignment = System.Drawing.ContentAlignment.TopLeft
        Me.SQLGrid.MasterTemplate.Columns.Add(GridViewTextBoxColumn1)
        Me.SQLGrid.MasterTemplate.Columns.Add(GridViewTextBoxColumn2)
        Me.SQLGrid.MasterTemplate.Columns.Add(GridViewTextBoxColumn3)
        Me.SQLGrid.MasterTemplate.Columns.Add(GridViewTextBoxColumn4)
        Me.SQLGrid.MasterTemplate.Columns.Add(GridViewTextBoxColumn5)
        Me.SQLGrid.MasterTemplate.Columns.Add(GridViewTextBoxColumn6)
        Me.SQLGrid.MasterTemplate.Columns.Add(GridViewCheckBoxColumn1)
        Me.SQLGrid.MasterTemplate.Columns.Add(GridViewComboBoxColumn1)
        Me.SQLGrid.MasterTemplate.Columns.Add(GridViewComboBoxColumn2)
        Me.SQLGrid.MasterTemplate.Columns.Add(GridViewComboBoxColumn3)
        Me.SQLGrid.MasterTemplate.Columns.Add(GridViewTextBoxColumn7)
        Me.SQLGrid.MasterTemplate.Columns.Add(GridViewTextBoxColumn8)
        Me.SQLGrid.MasterTemplate.Columns.Add(GridViewTextBoxColumn9)
        Me.SQLGrid.MasterTemplate.Columns.Add(GridViewTextBoxColumn10)
        Me.SQLGrid.MasterTemplate.Columns.Add(GridViewTextBoxColumn11)
        Me.SQLGrid.MasterTemplate.Columns.Add(GridViewTextBoxColumn12)
        Me.SQLGrid.MasterTemplate.Columns.Add(GridViewTextBoxColumn13)
        Me.SQLGrid.MasterTemplate.Columns.Add(GridViewTextBoxColumn14)
        Me.SQLGrid.MasterTemplate.Columns.Add(GridViewTextBoxColumn15)
        Me.SQLGrid.MasterTemplate.Columns.Add(GridViewTextBoxColumn16)
        Me.SQLGrid.MasterTemplate.Columns.Add(GridViewTextBoxColumn17)
        Me.SQLGrid.MasterTemplate.Columns.Add(GridViewTextBoxColumn18)
        Me.SQLGrid.MasterTemplate.Columns.Add(GridViewTextBoxColumn19)
        Me.SQLGrid.MasterTemplate.Columns.Add(GridViewTextBoxColumn20)
        Me.SQLGrid.MasterTemplate.Columns.Add(GridViewTextBoxColumn21)
        Me.SQLGrid.MasterTemplate.Columns.Add(GridViewTextBoxColumn22)
        Me.SQLGrid.MasterTemplate.Columns.Add(GridViewTextBoxColumn23)
        Me.SQLGrid.MasterTemplate.Columns.Add(GridViewTextBoxColumn24)
        Me.SQLGrid.MasterTemplate.Columns.Add(GridViewTextBoxColumn25)
        Me.SQLGrid.MasterTemplate.Columns.Add(GridViewTextBoxColumn26)
        Me.SQLGrid.MasterTemplate.Columns.Add(GridViewTextBoxColumn27)
        Me.SQLGrid.MasterTemplate.Columns.Add(GridViewTextBoxColumn28)
        Me.SQLGrid.MasterTemplate.Columns.Add(GridViewCheckBoxColumn2)
        Me.SQLGrid.MasterTemplate.Columns.Add(GridViewCheckBoxColumn3)
        Me.SQLGrid.MasterTemplate.Columns.Add(GridViewTextBoxColumn29)
        Me.SQLGrid.MasterTemplate.Columns.Add(GridViewTextBoxColumn30)
        Me.SQLGrid.MasterTemplate.ViewDefinition = TableViewDefinition1
        Me.SQLGrid.Name = "SQLGrid"
        Me.SQLGrid.ShowGroupPanel = False
        Me.SQLGrid.Size = New System.Drawing.Size(790, 340)
        Me.SQLGrid.TabIndex = 5
        Me.SQLGrid.Text = "RadGridSQL"
        '
        'bCancel
        '
        Me.bCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.bCancel.Location = New System.Drawing.Point(705, 352)
        Me.bCancel.Name = "bCancel"
        Me.bCancel.Size = New System.Drawing.Size(70, 24)
        Me.bCancel.TabIndex = 498
        Me.bCancel.Text = "&Cancel"
        '
        'bFilter
        '
        Me.bFilter.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.bFilter.Location = New System.Drawing.Point(530, 352)
        Me.bFilter.Name = "bFilter"
        Me.bFilter.Size = New System.Drawing.Size(70, 24)
        Me.bFilter.TabIndex = 497
        Me.bFilter.Text = "&Filter"
        '
        'bClearAll
        '
        Me.bClearAll.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.bClearAll.Location = New System.Drawing.Point(12, 352)
        Me.bClearAll.Name = "bClearAll"
        Me.bClearAll.Size = New System.Drawing.Size(70, 24)
        Me.bClearAll.TabIndex = 499
        Me.bClearAll.Text = "Clear All"
        '
        'bNewWindow
        '
        Me.bNewWindow.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.bNewWindow.Location = New System.Drawing.Point(606, 352)
        Me.bNewWindow.Name = "bNewWindow"
        Me.bNewWindow.Size = New System.Drawing.Size(93, 24)
        Me.bNewWindow.TabIndex = 500
        Me.bNewWindow.Text = "&New Window"
        '
        'lblMaxRowList
        '
        Me.lblMaxRowList.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblMaxRowList.Location = New System.Drawing.Point(217, 352)
        Me.lblMaxRowList.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblMaxRowList.Name = "lblMaxRowList"
        Me.lblMaxRowList.Size = New System.Drawing.Size(62, 18)
        Me.lblMaxRowList.TabIndex = 502
        Me.lblMaxRowList.Text = "Max. Rows:"
        '
        'MaxRowsList
        '
        Me.MaxRowsList.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.MaxRowsList.AutoCompleteDisplayMember = Nothing
        Me.MaxRowsList.AutoCompleteValueMember = Nothing
        Me.MaxRowsList.DropDownSizingMode = CType((Telerik.WinControls.UI.SizingMode.RightBottom Or Telerik.WinControls.UI.SizingMode.UpDown), Telerik.WinControls.UI.SizingMode)
        Me.MaxRowsList.Location = New System.Drawing.Point(297, 352)
        Me.MaxRowsList.Margin = New System.Windows.Forms.Padding(4)
        Me.MaxRowsList.Name = "MaxRowsList"
        '
        'MaxRowsList.RootElement
        '
        Me.MaxRowsList.RootElement.UseDefaultDisabledPaint = True
        Me.MaxRowsList.Size = New System.Drawing.Size(103, 20)
        Me.MaxRowsList.TabIndex = 501
        '
        'bClearWhere
        '
        Me.bClearWhere.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.bClearWhere.Location = New System.Drawing.Point(88, 352)
        Me.bClearWhere.Name = "bClearWhere"
        Me.bClearWhere.Size = New System.Drawing.Size(90, 24)
        Me.bClearWhere.TabIndex = 503
        Me.bClearWhere.Text = "Clear Where"
        '
        'lblMaxRowsPercent
        '
        Me.lblMaxRowsPercent.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblMaxRowsPercent.Location = New System.Drawing.Point(422, 352)
        Me.lblMaxRowsPercent.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.lblMaxRowsPercent.Name = "lblMaxRowsPercent"
        Me.lblMaxRowsPercent.Size = New System.Drawing.Size(46, 18)
        Me.lblMaxRowsPercent.TabIndex = 505
        Me.lblMaxRowsPercent.Text = "Percent:"
        '
        'MaxRowsPercent
        '
        Me.MaxRowsPercent.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.MaxRowsPercent.Location = New System.Drawing.Point(482, 355)
        Me.MaxRowsPercent.Name = "MaxRowsPercent"
        Me.MaxRowsPercent.Size = New System.Drawing.Size(15, 15)
        Me.MaxRowsPercent.TabIndex = 504
        '
        'FormSearch
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(787, 388)
        Me.Controls.Add(Me.lblMaxRowsPercent)
        Me.Controls.Add(Me.MaxRowsPercent)
        Me.Controls.Add(Me.bClearWhere)
        Me.Controls.Add(Me.lblMaxRowList)
        Me.Controls.Add(Me.MaxRowsList)
        Me.Controls.Add(Me.bNewWindow)
        Me.Controls.Add(Me.bClearAll)
        Me.Controls.Add(Me.bCancel)
        Me.Controls.Add(Me.bFilter)
        Me.Controls.Add(Me.SQLGrid)
        Me.Name = "FormSearch"
        '
        '
        '
        Me.RootElement.ApplyShapeToControl = True
        Me.Text = "FormSearch"
        CType(Me.SQLGrid.MasterTemplate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SQLGrid, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.bCancel, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.bFilter, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.bClearAll, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.bNewWindow, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblMaxRowList, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.MaxRowsList, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.bClearWhere, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblMaxRowsPercent, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.MaxRowsPercent, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents SQLGrid As Telerik.WinControls.UI.RadGridView
    Friend WithEvents bCancel As Telerik.WinControls.UI.RadButton
    Friend WithEvents bFilter As Telerik.WinControls.UI.RadButton
    Friend WithEvents bClearAll As Telerik.WinControls.UI.RadButton
    Friend WithEvents bNewWindow As Telerik.WinControls.UI.RadButton
    Friend WithEvents lblMaxRowList As Telerik.WinControls.UI.RadLabel
    Friend WithEvents MaxRowsList As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents bClearWhere As Telerik.WinControls.UI.RadButton
    Friend WithEvents lblMaxRowsPercent As Telerik.WinControls.UI.RadLabel
    Friend WithEvents MaxRowsPercent As Telerik.WinControls.UI.RadCheckBox
End Class
