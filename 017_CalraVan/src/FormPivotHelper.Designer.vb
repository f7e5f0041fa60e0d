Partial Class FormPivotHelper
    Inherits Telerik.WinControls.UI.RadForm

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lblExport = New Telerik.WinControls.UI.RadLabel()
        Me.RowHeader0 = New Telerik.WinControls.UI.RadDropDownList()
        Me.lblDB = New Telerik.WinControls.UI.RadLabel()
        Me.RowHeader1 = New Telerik.WinControls.UI.RadDropDownList()
        Me.RadLabel1 = New Telerik.WinControls.UI.RadLabel()
        Me.RowHeader2 = New Telerik.WinControls.UI.RadDropDownList()
        Me.RadLabel2 = New Telerik.WinControls.UI.RadLabel()
        Me.RowHeader3 = New Telerik.WinControls.UI.RadDropDownList()
        Me.RadLabel3 = New Telerik.WinControls.UI.RadLabel()
        Me.RowHeader4 = New Telerik.WinControls.UI.RadDropDownList()
        Me.RadLabel4 = New Telerik.WinControls.UI.RadLabel()
        Me.RowHeader5 = New Telerik.WinControls.UI.RadDropDownList()
        Me.RadLabel5 = New Telerik.WinControls.UI.RadLabel()
        Me.RowHeader6 = New Telerik.WinControls.UI.RadDropDownList()
        Me.RadLabel6 = New Telerik.WinControls.UI.RadLabel()
        Me.RowHeader7 = New Telerik.WinControls.UI.RadDropDownList()
        Me.RadLabel7 = New Telerik.WinControls.UI.RadLabel()
        Me.RowHeader8 = New Telerik.WinControls.UI.RadDropDownList()
        Me.RadLabel8 = New Telerik.WinControls.UI.RadLabel()
        Me.RowHeader9 = New Telerik.WinControls.UI.RadDropDownList()
        Me.RadLabel9 = New Telerik.WinControls.UI.RadLabel()
        Me.ColumnHeader8 = New Telerik.WinControls.UI.RadDropDownList()
        Me.RadLabel10 = New Telerik.WinControls.UI.RadLabel()
        Me.ColumnHeader9 = New Telerik.WinControls.UI.RadDropDownList()
        Me.RadLabel11 = New Telerik.WinControls.UI.RadLabel()
        Me.ColumnHeader6 = New Telerik.WinControls.UI.RadDropDownList()
        Me.RadLabel12 = New Telerik.WinControls.UI.RadLabel()
        Me.ColumnHeader7 = New Telerik.WinControls.UI.RadDropDownList()
        Me.RadLabel13 = New Telerik.WinControls.UI.RadLabel()
        Me.ColumnHeader4 = New Telerik.WinControls.UI.RadDropDownList()
        Me.RadLabel14 = New Telerik.WinControls.UI.RadLabel()
        Me.ColumnHeader5 = New Telerik.WinControls.UI.RadDropDownList()
        Me.RadLabel15 = New Telerik.WinControls.UI.RadLabel()
        Me.ColumnHeader2 = New Telerik.WinControls.UI.RadDropDownList()
        Me.RadLabel16 = New Telerik.WinControls.UI.RadLabel()
        Me.ColumnHeader3 = New Telerik.WinControls.UI.RadDropDownList()
        Me.RadLabel17 = New Telerik.WinControls.UI.RadLabel()
        Me.ColumnHeader0 = New Telerik.WinControls.UI.RadDropDownList()
        Me.RadLabel18 = New Telerik.WinControls.UI.RadLabel()
        Me.ColumnHeader1 = New Telerik.WinControls.UI.RadDropDownList()
        Me.RowHeaderWidth0 = New Telerik.WinControls.UI.RadTextBox()
        Me.RowHeaderWidth1 = New Telerik.WinControls.UI.RadTextBox()
        Me.RowHeaderWidth2 = New Telerik.WinControls.UI.RadTextBox()
        Me.RowHeaderWidth3 = New Telerik.WinControls.UI.RadTextBox()
        Me.RowHeaderWidth4 = New Telerik.WinControls.UI.RadTextBox()
        Me.RowHeaderWidth5 = New Telerik.WinControls.UI.RadTextBox()
        Me.RowHeaderWidth6 = New Telerik.WinControls.UI.RadTextBox()
        Me.RowHeaderWidth7 = New Telerik.WinControls.UI.RadTextBox()
        Me.RowHeaderWidth8 = New Telerik.WinControls.UI.RadTextBox()
        Me.RowHeaderWidth9 = New Telerik.WinControls.UI.RadTextBox()
        Me.RowHeaderSort8 = New Telerik.WinControls.UI.RadDropDownList()
        Me.RowHeaderSort9 = New Telerik.WinControls.UI.RadDropDownList()
        Me.RowHeaderSort6 = New Telerik.WinControls.UI.RadDropDownList()
        Me.RowHeaderSort7 = New Telerik.WinControls.UI.RadDropDownList()
        Me.RowHeaderSort4 = New Telerik.WinControls.UI.RadDropDownList()
        Me.RowHeaderSort5 = New Telerik.WinControls.UI.RadDropDownList()
        Me.RowHeaderSort2 = New Telerik.WinControls.UI.RadDropDownList()
        Me.RowHeaderSort3 = New Telerik.WinControls.UI.RadDropDownList()
        Me.RowHeaderSort0 = New Telerik.WinControls.UI.RadDropDownList()
        Me.RowHeaderSort1 = New Telerik.WinControls.UI.RadDropDownList()
        Me.ValueColumn = New Telerik.WinControls.UI.RadDropDownList()
        Me.RadLabel19 = New Telerik.WinControls.UI.RadLabel()
        Me.ValueFormat = New Telerik.WinControls.UI.RadTextBox()
        Me.ValueMask = New Telerik.WinControls.UI.RadTextBox()
        Me.RadLabel20 = New Telerik.WinControls.UI.RadLabel()
        Me.RadLabel21 = New Telerik.WinControls.UI.RadLabel()
        Me.ValueAggregateFunction = New Telerik.WinControls.UI.RadDropDownList()
        Me.RadLabel22 = New Telerik.WinControls.UI.RadLabel()
        Me.bSave = New Telerik.WinControls.UI.RadButton()
        Me.bApply = New Telerik.WinControls.UI.RadButton()
        Me.RadLabel23 = New Telerik.WinControls.UI.RadLabel()
        Me.RadLabel24 = New Telerik.WinControls.UI.RadLabel()
        Me.RadLabel25 = New Telerik.WinControls.UI.RadLabel()
        Me.RowHeaderSort10 = New Telerik.WinControls.UI.RadDropDownList()
        Me.RowHeaderWidth10 = New Telerik.WinControls.UI.RadTextBox()
        Me.RadLabel26 = New Telerik.WinControls.UI.RadLabel()
        Me.RowHeader10 = New Telerik.WinControls.UI.RadDropDownList()
        Me.bExit = New Telerik.WinControls.UI.RadButton()
        Me.RowHeaderSort12 = New Telerik.WinControls.UI.RadDropDownList()
        Me.RowHeaderWidth12 = New Telerik.WinControls.UI.RadTextBox()
        Me.RadLabel27 = New Telerik.WinControls.UI.RadLabel()
        Me.RowHeader12 = New Telerik.WinControls.UI.RadDropDownList()
        Me.RowHeaderSort11 = New Telerik.WinControls.UI.RadDropDownList()
        Me.RowHeaderWidth11 = New Telerik.WinControls.UI.RadTextBox()
        Me.RadLabel28 = New Telerik.WinControls.UI.RadLabel()
        Me.RowHeader11 = New Telerik.WinControls.UI.RadDropDownList()
        Me.bSaveToFile = New Telerik.WinControls.UI.RadButton()
        Me.LblDefFile = New Telerik.WinControls.UI.RadLabel()
        Me.bDefFile = New Telerik.WinControls.UI.RadButton()
        Me.DefFile = New Telerik.WinControls.UI.RadTextBox()
        Me.OpenFileDialog = New System.Windows.Forms.OpenFileDialog()
        Me.RowHeaderSort14 = New Telerik.WinControls.UI.RadDropDownList()
        Me.RowHeaderWidth14 = New Telerik.WinControls.UI.RadTextBox()
        Me.RadLabel29 = New Telerik.WinControls.UI.RadLabel()
        Me.RowHeader14 = New Telerik.WinControls.UI.RadDropDownList()
        Me.RowHeaderSort13 = New Telerik.WinControls.UI.RadDropDownList()
        Me.RowHeaderWidth13 = New Telerik.WinControls.UI.RadTextBox()
        Me.RadLabel30 = New Telerik.WinControls.UI.RadLabel()
        Me.RowHeader13 = New Telerik.WinControls.UI.RadDropDownList()
        Me.RowHeaderMask14 = New Telerik.WinControls.UI.RadTextBox()
        Me.RowHeaderMask13 = New Telerik.WinControls.UI.RadTextBox()
        Me.RowHeaderMask12 = New Telerik.WinControls.UI.RadTextBox()
        Me.RowHeaderMask11 = New Telerik.WinControls.UI.RadTextBox()
        Me.RowHeaderMask10 = New Telerik.WinControls.UI.RadTextBox()
        Me.RadLabel31 = New Telerik.WinControls.UI.RadLabel()
        Me.RowHeaderMask9 = New Telerik.WinControls.UI.RadTextBox()
        Me.RowHeaderMask8 = New Telerik.WinControls.UI.RadTextBox()
        Me.RowHeaderMask7 = New Telerik.WinControls.UI.RadTextBox()
        Me.RowHeaderMask6 = New Telerik.WinControls.UI.RadTextBox()
        Me.RowHeaderMask5 = New Telerik.WinControls.UI.RadTextBox()
        Me.RowHeaderMask4 = New Telerik.WinControls.UI.RadTextBox()
        Me.RowHeaderMask3 = New Telerik.WinControls.UI.RadTextBox()
        Me.RowHeaderMask2 = New Telerik.WinControls.UI.RadTextBox()
        Me.RowHeaderMask1 = New Telerik.WinControls.UI.RadTextBox()
        Me.RowHeaderMask0 = New Telerik.WinControls.UI.RadTextBox()
        Me.bRowHeaderMaskClear0 = New Telerik.WinControls.UI.RadButton()
        Me.bRowHeaderMaskClear1 = New Telerik.WinControls.UI.RadButton()
        Me.bRowHeaderMaskClear2 = New Telerik.WinControls.UI.RadButton()
        Me.bRowHeaderMaskClear3 = New Telerik.WinControls.UI.RadButton()
        Me.bRowHeaderMaskClear4 = New Telerik.WinControls.UI.RadButton()
        Me.bRowHeaderMaskClear5 = New Telerik.WinControls.UI.RadButton()
        Me.bRowHeaderMaskClear6 = New Telerik.WinControls.UI.RadButton()
        Me.bRowHeaderMaskClear7 = New Telerik.WinControls.UI.RadButton()
        Me.bRowHeaderMaskClear8 = New Telerik.WinControls.UI.RadButton()
        Me.bRowHeaderMaskClear9 = New Telerik.WinControls.UI.RadButton()
        Me.bRowHeaderMaskClear10 = New Telerik.WinControls.UI.RadButton()
        Me.bRowHeaderMaskClear11 = New Telerik.WinControls.UI.RadButton()
        Me.bRowHeaderMaskClear12 = New Telerik.WinControls.UI.RadButton()
        Me.bRowHeaderMaskClear13 = New Telerik.WinControls.UI.RadButton()
        Me.RadButton14 = New Telerik.WinControls.UI.RadButton()
        Me.bRowHeaderMaskClear14 = New Telerik.WinControls.UI.RadButton()
        Me.bValueMaskClear = New Telerik.WinControls.UI.RadButton()
        Me.bColumnHeaderMaskClear9 = New Telerik.WinControls.UI.RadButton()
        Me.bColumnHeaderMaskClear8 = New Telerik.WinControls.UI.RadButton()
        Me.bColumnHeaderMaskClear7 = New Telerik.WinControls.UI.RadButton()
        Me.bColumnHeaderMaskClear6 = New Telerik.WinControls.UI.RadButton()
        Me.bColumnHeaderMaskClear5 = New Telerik.WinControls.UI.RadButton()
        Me.bColumnHeaderMaskClear4 = New Telerik.WinControls.UI.RadButton()
        Me.bColumnHeaderMaskClear3 = New Telerik.WinControls.UI.RadButton()
        Me.bColumnHeaderMaskClear2 = New Telerik.WinControls.UI.RadButton()
        Me.bColumnHeaderMaskClear1 = New Telerik.WinControls.UI.RadButton()
        Me.bColumnHeaderMaskClear0 = New Telerik.WinControls.UI.RadButton()
        Me.ColumnHeaderMask9 = New Telerik.WinControls.UI.RadTextBox()
        Me.ColumnHeaderMask8 = New Telerik.WinControls.UI.RadTextBox()
        Me.ColumnHeaderMask7 = New Telerik.WinControls.UI.RadTextBox()
        Me.ColumnHeaderMask6 = New Telerik.WinControls.UI.RadTextBox()
        Me.ColumnHeaderMask5 = New Telerik.WinControls.UI.RadTextBox()
        Me.ColumnHeaderMask4 = New Telerik.WinControls.UI.RadTextBox()
        Me.ColumnHeaderMask3 = New Telerik.WinControls.UI.RadTextBox()
        Me.ColumnHeaderMask2 = New Telerik.WinControls.UI.RadTextBox()
        Me.ColumnHeaderMask1 = New Telerik.WinControls.UI.RadTextBox()
        Me.ColumnHeaderMask0 = New Telerik.WinControls.UI.RadTextBox()
        Me.RowHeaderActive0 = New Telerik.WinControls.UI.RadCheckBox()
        Me.RowHeaderActive1 = New Telerik.WinControls.UI.RadCheckBox()
        Me.RowHeaderActive2 = New Telerik.WinControls.UI.RadCheckBox()
        Me.RowHeaderActive5 = New Telerik.WinControls.UI.RadCheckBox()
        Me.RowHeaderActive4 = New Telerik.WinControls.UI.RadCheckBox()
        Me.RowHeaderActive3 = New Telerik.WinControls.UI.RadCheckBox()
        Me.RowHeaderActive8 = New Telerik.WinControls.UI.RadCheckBox()
        Me.RowHeaderActive7 = New Telerik.WinControls.UI.RadCheckBox()
        Me.RowHeaderActive6 = New Telerik.WinControls.UI.RadCheckBox()
        Me.RowHeaderActive11 = New Telerik.WinControls.UI.RadCheckBox()
        Me.RowHeaderActive10 = New Telerik.WinControls.UI.RadCheckBox()
        Me.RowHeaderActive9 = New Telerik.WinControls.UI.RadCheckBox()
        Me.RowHeaderActive14 = New Telerik.WinControls.UI.RadCheckBox()
        Me.RowHeaderActive13 = New Telerik.WinControls.UI.RadCheckBox()
        Me.RowHeaderActive12 = New Telerik.WinControls.UI.RadCheckBox()
        Me.ColumnHeaderActive2 = New Telerik.WinControls.UI.RadCheckBox()
        Me.ColumnHeaderActive1 = New Telerik.WinControls.UI.RadCheckBox()
        Me.ColumnHeaderActive0 = New Telerik.WinControls.UI.RadCheckBox()
        Me.ColumnHeaderActive5 = New Telerik.WinControls.UI.RadCheckBox()
        Me.ColumnHeaderActive4 = New Telerik.WinControls.UI.RadCheckBox()
        Me.ColumnHeaderActive3 = New Telerik.WinControls.UI.RadCheckBox()
        Me.ColumnHeaderActive8 = New Telerik.WinControls.UI.RadCheckBox()
        Me.ColumnHeaderActive7 = New Telerik.WinControls.UI.RadCheckBox()
        Me.ColumnHeaderActive6 = New Telerik.WinControls.UI.RadCheckBox()
        Me.ColumnHeaderActive9 = New Telerik.WinControls.UI.RadCheckBox()
        CType(Me.lblExport, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RowHeader0, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblDB, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RowHeader1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RadLabel1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RowHeader2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RadLabel2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RowHeader3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RadLabel3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RowHeader4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RadLabel4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RowHeader5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RadLabel5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RowHeader6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RadLabel6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RowHeader7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RadLabel7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RowHeader8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RadLabel8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RowHeader9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RadLabel9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ColumnHeader8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RadLabel10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ColumnHeader9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RadLabel11, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ColumnHeader6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RadLabel12, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ColumnHeader7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RadLabel13, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ColumnHeader4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RadLabel14, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ColumnHeader5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RadLabel15, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ColumnHeader2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RadLabel16, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ColumnHeader3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RadLabel17, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ColumnHeader0, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RadLabel18, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ColumnHeader1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RowHeaderWidth0, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RowHeaderWidth1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RowHeaderWidth2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RowHeaderWidth3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RowHeaderWidth4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RowHeaderWidth5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RowHeaderWidth6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RowHeaderWidth7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RowHeaderWidth8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RowHeaderWidth9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RowHeaderSort8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RowHeaderSort9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RowHeaderSort6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RowHeaderSort7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RowHeaderSort4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RowHeaderSort5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RowHeaderSort2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RowHeaderSort3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RowHeaderSort0, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RowHeaderSort1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ValueColumn, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RadLabel19, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ValueFormat, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ValueMask, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RadLabel20, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RadLabel21, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ValueAggregateFunction, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RadLabel22, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.bSave, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.bApply, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RadLabel23, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RadLabel24, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RadLabel25, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RowHeaderSort10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RowHeaderWidth10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RadLabel26, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RowHeader10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.bExit, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RowHeaderSort12, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RowHeaderWidth12, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RadLabel27, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RowHeader12, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RowHeaderSort11, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RowHeaderWidth11, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RadLabel28, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RowHeader11, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.bSaveToFile, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LblDefFile, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.bDefFile, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DefFile, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RowHeaderSort14, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RowHeaderWidth14, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RadLabel29, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RowHeader14, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RowHeaderSort13, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RowHeaderWidth13, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RadLabel30, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RowHeader13, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RowHeaderMask14, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RowHeaderMask13, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RowHeaderMask12, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RowHeaderMask11, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RowHeaderMask10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RadLabel31, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RowHeaderMask9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RowHeaderMask8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RowHeaderMask7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RowHeaderMask6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RowHeaderMask5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RowHeaderMask4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RowHeaderMask3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RowHeaderMask2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RowHeaderMask1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RowHeaderMask0, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.bRowHeaderMaskClear0, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.bRowHeaderMaskClear1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.bRowHeaderMaskClear2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.bRowHeaderMaskClear3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.bRowHeaderMaskClear4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.bRowHeaderMaskClear5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.bRowHeaderMaskClear6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.bRowHeaderMaskClear7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.bRowHeaderMaskClear8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.bRowHeaderMaskClear9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.bRowHeaderMaskClear10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.bRowHeaderMaskClear11, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.bRowHeaderMaskClear12, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.bRowHeaderMaskClear13, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.bRowHeaderMaskClear13.SuspendLayout()
        CType(Me.RadButton14, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.bRowHeaderMaskClear14, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.bValueMaskClear, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.bColumnHeaderMaskClear9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.bColumnHeaderMaskClear8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.bColumnHeaderMaskClear7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.bColumnHeaderMaskClear6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.bColumnHeaderMaskClear5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.bColumnHeaderMaskClear4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.bColumnHeaderMaskClear3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.bColumnHeaderMaskClear2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.bColumnHeaderMaskClear1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.bColumnHeaderMaskClear0, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ColumnHeaderMask9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ColumnHeaderMask8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ColumnHeaderMask7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ColumnHeaderMask6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ColumnHeaderMask5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ColumnHeaderMask4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ColumnHeaderMask3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ColumnHeaderMask2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ColumnHeaderMask1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ColumnHeaderMask0, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RowHeaderActive0, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RowHeaderActive1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RowHeaderActive2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RowHeaderActive5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RowHeaderActive4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RowHeaderActive3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RowHeaderActive8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RowHeaderActive7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RowHeaderActive6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RowHeaderActive11, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RowHeaderActive10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RowHeaderActive9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RowHeaderActive14, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RowHeaderActive13, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RowHeaderActive12, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ColumnHeaderActive2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ColumnHeaderActive1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ColumnHeaderActive0, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ColumnHeaderActive5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ColumnHeaderActive4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ColumnHeaderActive3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ColumnHeaderActive8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ColumnHeaderActive7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ColumnHeaderActive6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ColumnHeaderActive9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblExport
        '
        Me.lblExport.Location = New System.Drawing.Point(13, 88)
        Me.lblExport.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.lblExport.Name = "lblExport"
        Me.lblExport.Size = New System.Drawing.Size(79, 18)
        Me.lblExport.TabIndex = 483
        Me.lblExport.Text = "Row Header 1:"
        '
        'RowHeader0
        '
        Me.RowHeader0.AutoCompleteDisplayMember = Nothing
        Me.RowHeader0.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.RowHeader0.AutoCompleteValueMember = Nothing
        Me.RowHeader0.DropDownSizingMode = Telerik.WinControls.UI.SizingMode.UpDownAndRightBottom
        Me.RowHeader0.Location = New System.Drawing.Point(168, 62)
        Me.RowHeader0.Name = "RowHeader0"
        Me.RowHeader0.RootElement.UseDefaultDisabledPaint = True
        Me.RowHeader0.Size = New System.Drawing.Size(179, 20)
        Me.RowHeader0.TabIndex = 0
        '
        'lblDB
        '
        Me.lblDB.Location = New System.Drawing.Point(13, 61)
        Me.lblDB.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.lblDB.Name = "lblDB"
        Me.lblDB.Size = New System.Drawing.Size(79, 18)
        Me.lblDB.TabIndex = 481
        Me.lblDB.Text = "Row Header 0:"
        '
        'RowHeader1
        '
        Me.RowHeader1.AutoCompleteDisplayMember = Nothing
        Me.RowHeader1.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.RowHeader1.AutoCompleteValueMember = Nothing
        Me.RowHeader1.DropDownSizingMode = Telerik.WinControls.UI.SizingMode.UpDownAndRightBottom
        Me.RowHeader1.Location = New System.Drawing.Point(168, 88)
        Me.RowHeader1.Name = "RowHeader1"
        Me.RowHeader1.RootElement.UseDefaultDisabledPaint = True
        Me.RowHeader1.Size = New System.Drawing.Size(179, 20)
        Me.RowHeader1.TabIndex = 3
        '
        'RadLabel1
        '
        Me.RadLabel1.Location = New System.Drawing.Point(13, 140)
        Me.RadLabel1.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.RadLabel1.Name = "RadLabel1"
        Me.RadLabel1.Size = New System.Drawing.Size(79, 18)
        Me.RadLabel1.TabIndex = 487
        Me.RadLabel1.Text = "Row Header 3:"
        '
        'RowHeader2
        '
        Me.RowHeader2.AutoCompleteDisplayMember = Nothing
        Me.RowHeader2.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.RowHeader2.AutoCompleteValueMember = Nothing
        Me.RowHeader2.DropDownSizingMode = Telerik.WinControls.UI.SizingMode.UpDownAndRightBottom
        Me.RowHeader2.Location = New System.Drawing.Point(168, 114)
        Me.RowHeader2.Name = "RowHeader2"
        Me.RowHeader2.RootElement.UseDefaultDisabledPaint = True
        Me.RowHeader2.Size = New System.Drawing.Size(179, 20)
        Me.RowHeader2.TabIndex = 6
        '
        'RadLabel2
        '
        Me.RadLabel2.Location = New System.Drawing.Point(13, 113)
        Me.RadLabel2.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.RadLabel2.Name = "RadLabel2"
        Me.RadLabel2.Size = New System.Drawing.Size(79, 18)
        Me.RadLabel2.TabIndex = 485
        Me.RadLabel2.Text = "Row Header 2:"
        '
        'RowHeader3
        '
        Me.RowHeader3.AutoCompleteDisplayMember = Nothing
        Me.RowHeader3.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.RowHeader3.AutoCompleteValueMember = Nothing
        Me.RowHeader3.DropDownSizingMode = Telerik.WinControls.UI.SizingMode.UpDownAndRightBottom
        Me.RowHeader3.Location = New System.Drawing.Point(168, 140)
        Me.RowHeader3.Name = "RowHeader3"
        Me.RowHeader3.RootElement.UseDefaultDisabledPaint = True
        Me.RowHeader3.Size = New System.Drawing.Size(179, 20)
        Me.RowHeader3.TabIndex = 9
        '
        'RadLabel3
        '
        Me.RadLabel3.Location = New System.Drawing.Point(13, 192)
        Me.RadLabel3.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.RadLabel3.Name = "RadLabel3"
        Me.RadLabel3.Size = New System.Drawing.Size(79, 18)
        Me.RadLabel3.TabIndex = 491
        Me.RadLabel3.Text = "Row Header 5:"
        '
        'RowHeader4
        '
        Me.RowHeader4.AutoCompleteDisplayMember = Nothing
        Me.RowHeader4.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.RowHeader4.AutoCompleteValueMember = Nothing
        Me.RowHeader4.DropDownSizingMode = Telerik.WinControls.UI.SizingMode.UpDownAndRightBottom
        Me.RowHeader4.Location = New System.Drawing.Point(168, 166)
        Me.RowHeader4.Name = "RowHeader4"
        Me.RowHeader4.RootElement.UseDefaultDisabledPaint = True
        Me.RowHeader4.Size = New System.Drawing.Size(179, 20)
        Me.RowHeader4.TabIndex = 12
        '
        'RadLabel4
        '
        Me.RadLabel4.Location = New System.Drawing.Point(13, 165)
        Me.RadLabel4.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.RadLabel4.Name = "RadLabel4"
        Me.RadLabel4.Size = New System.Drawing.Size(79, 18)
        Me.RadLabel4.TabIndex = 489
        Me.RadLabel4.Text = "Row Header 4:"
        '
        'RowHeader5
        '
        Me.RowHeader5.AutoCompleteDisplayMember = Nothing
        Me.RowHeader5.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.RowHeader5.AutoCompleteValueMember = Nothing
        Me.RowHeader5.DropDownSizingMode = Telerik.WinControls.UI.SizingMode.UpDownAndRightBottom
        Me.RowHeader5.Location = New System.Drawing.Point(168, 192)
        Me.RowHeader5.Name = "RowHeader5"
        Me.RowHeader5.RootElement.UseDefaultDisabledPaint = True
        Me.RowHeader5.Size = New System.Drawing.Size(179, 20)
        Me.RowHeader5.TabIndex = 15
        '
        'RadLabel5
        '
        Me.RadLabel5.Location = New System.Drawing.Point(13, 244)
        Me.RadLabel5.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.RadLabel5.Name = "RadLabel5"
        Me.RadLabel5.Size = New System.Drawing.Size(79, 18)
        Me.RadLabel5.TabIndex = 495
        Me.RadLabel5.Text = "Row Header 7:"
        '
        'RowHeader6
        '
        Me.RowHeader6.AutoCompleteDisplayMember = Nothing
        Me.RowHeader6.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.RowHeader6.AutoCompleteValueMember = Nothing
        Me.RowHeader6.DropDownSizingMode = Telerik.WinControls.UI.SizingMode.UpDownAndRightBottom
        Me.RowHeader6.Location = New System.Drawing.Point(168, 218)
        Me.RowHeader6.Name = "RowHeader6"
        Me.RowHeader6.RootElement.UseDefaultDisabledPaint = True
        Me.RowHeader6.Size = New System.Drawing.Size(179, 20)
        Me.RowHeader6.TabIndex = 18
        '
        'RadLabel6
        '
        Me.RadLabel6.Location = New System.Drawing.Point(13, 217)
        Me.RadLabel6.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.RadLabel6.Name = "RadLabel6"
        Me.RadLabel6.Size = New System.Drawing.Size(79, 18)
        Me.RadLabel6.TabIndex = 493
        Me.RadLabel6.Text = "Row Header 6:"
        '
        'RowHeader7
        '
        Me.RowHeader7.AutoCompleteDisplayMember = Nothing
        Me.RowHeader7.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.RowHeader7.AutoCompleteValueMember = Nothing
        Me.RowHeader7.DropDownSizingMode = Telerik.WinControls.UI.SizingMode.UpDownAndRightBottom
        Me.RowHeader7.Location = New System.Drawing.Point(168, 244)
        Me.RowHeader7.Name = "RowHeader7"
        Me.RowHeader7.RootElement.UseDefaultDisabledPaint = True
        Me.RowHeader7.Size = New System.Drawing.Size(179, 20)
        Me.RowHeader7.TabIndex = 21
        '
        'RadLabel7
        '
        Me.RadLabel7.Location = New System.Drawing.Point(13, 296)
        Me.RadLabel7.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.RadLabel7.Name = "RadLabel7"
        Me.RadLabel7.Size = New System.Drawing.Size(79, 18)
        Me.RadLabel7.TabIndex = 499
        Me.RadLabel7.Text = "Row Header 9:"
        '
        'RowHeader8
        '
        Me.RowHeader8.AutoCompleteDisplayMember = Nothing
        Me.RowHeader8.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.RowHeader8.AutoCompleteValueMember = Nothing
        Me.RowHeader8.DropDownSizingMode = Telerik.WinControls.UI.SizingMode.UpDownAndRightBottom
        Me.RowHeader8.Location = New System.Drawing.Point(168, 270)
        Me.RowHeader8.Name = "RowHeader8"
        Me.RowHeader8.RootElement.UseDefaultDisabledPaint = True
        Me.RowHeader8.Size = New System.Drawing.Size(179, 20)
        Me.RowHeader8.TabIndex = 24
        '
        'RadLabel8
        '
        Me.RadLabel8.Location = New System.Drawing.Point(13, 269)
        Me.RadLabel8.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.RadLabel8.Name = "RadLabel8"
        Me.RadLabel8.Size = New System.Drawing.Size(79, 18)
        Me.RadLabel8.TabIndex = 497
        Me.RadLabel8.Text = "Row Header 8:"
        '
        'RowHeader9
        '
        Me.RowHeader9.AutoCompleteDisplayMember = Nothing
        Me.RowHeader9.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.RowHeader9.AutoCompleteValueMember = Nothing
        Me.RowHeader9.DropDownSizingMode = Telerik.WinControls.UI.SizingMode.UpDownAndRightBottom
        Me.RowHeader9.Location = New System.Drawing.Point(168, 296)
        Me.RowHeader9.Name = "RowHeader9"
        Me.RowHeader9.RootElement.UseDefaultDisabledPaint = True
        Me.RowHeader9.Size = New System.Drawing.Size(179, 20)
        Me.RowHeader9.TabIndex = 27
        '
        'RadLabel9
        '
        Me.RadLabel9.Location = New System.Drawing.Point(13, 695)
        Me.RadLabel9.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.RadLabel9.Name = "RadLabel9"
        Me.RadLabel9.Size = New System.Drawing.Size(96, 18)
        Me.RadLabel9.TabIndex = 519
        Me.RadLabel9.Text = "Column Header 9:"
        '
        'ColumnHeader8
        '
        Me.ColumnHeader8.AutoCompleteDisplayMember = Nothing
        Me.ColumnHeader8.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.ColumnHeader8.AutoCompleteValueMember = Nothing
        Me.ColumnHeader8.DropDownSizingMode = Telerik.WinControls.UI.SizingMode.UpDownAndRightBottom
        Me.ColumnHeader8.Location = New System.Drawing.Point(168, 669)
        Me.ColumnHeader8.Name = "ColumnHeader8"
        Me.ColumnHeader8.RootElement.UseDefaultDisabledPaint = True
        Me.ColumnHeader8.Size = New System.Drawing.Size(179, 20)
        Me.ColumnHeader8.TabIndex = 48
        '
        'RadLabel10
        '
        Me.RadLabel10.Location = New System.Drawing.Point(13, 668)
        Me.RadLabel10.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.RadLabel10.Name = "RadLabel10"
        Me.RadLabel10.Size = New System.Drawing.Size(96, 18)
        Me.RadLabel10.TabIndex = 517
        Me.RadLabel10.Text = "Column Header 8:"
        '
        'ColumnHeader9
        '
        Me.ColumnHeader9.AutoCompleteDisplayMember = Nothing
        Me.ColumnHeader9.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.ColumnHeader9.AutoCompleteValueMember = Nothing
        Me.ColumnHeader9.DropDownSizingMode = Telerik.WinControls.UI.SizingMode.UpDownAndRightBottom
        Me.ColumnHeader9.Location = New System.Drawing.Point(168, 695)
        Me.ColumnHeader9.Name = "ColumnHeader9"
        Me.ColumnHeader9.RootElement.UseDefaultDisabledPaint = True
        Me.ColumnHeader9.Size = New System.Drawing.Size(179, 20)
        Me.ColumnHeader9.TabIndex = 49
        '
        'RadLabel11
        '
        Me.RadLabel11.Location = New System.Drawing.Point(13, 643)
        Me.RadLabel11.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.RadLabel11.Name = "RadLabel11"
        Me.RadLabel11.Size = New System.Drawing.Size(96, 18)
        Me.RadLabel11.TabIndex = 515
        Me.RadLabel11.Text = "Column Header 7:"
        '
        'ColumnHeader6
        '
        Me.ColumnHeader6.AutoCompleteDisplayMember = Nothing
        Me.ColumnHeader6.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.ColumnHeader6.AutoCompleteValueMember = Nothing
        Me.ColumnHeader6.DropDownSizingMode = Telerik.WinControls.UI.SizingMode.UpDownAndRightBottom
        Me.ColumnHeader6.Location = New System.Drawing.Point(168, 617)
        Me.ColumnHeader6.Name = "ColumnHeader6"
        Me.ColumnHeader6.RootElement.UseDefaultDisabledPaint = True
        Me.ColumnHeader6.Size = New System.Drawing.Size(179, 20)
        Me.ColumnHeader6.TabIndex = 46
        '
        'RadLabel12
        '
        Me.RadLabel12.Location = New System.Drawing.Point(13, 616)
        Me.RadLabel12.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.RadLabel12.Name = "RadLabel12"
        Me.RadLabel12.Size = New System.Drawing.Size(96, 18)
        Me.RadLabel12.TabIndex = 513
        Me.RadLabel12.Text = "Column Header 6:"
        '
        'ColumnHeader7
        '
        Me.ColumnHeader7.AutoCompleteDisplayMember = Nothing
        Me.ColumnHeader7.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.ColumnHeader7.AutoCompleteValueMember = Nothing
        Me.ColumnHeader7.DropDownSizingMode = Telerik.WinControls.UI.SizingMode.UpDownAndRightBottom
        Me.ColumnHeader7.Location = New System.Drawing.Point(168, 643)
        Me.ColumnHeader7.Name = "ColumnHeader7"
        Me.ColumnHeader7.RootElement.UseDefaultDisabledPaint = True
        Me.ColumnHeader7.Size = New System.Drawing.Size(179, 20)
        Me.ColumnHeader7.TabIndex = 47
        '
        'RadLabel13
        '
        Me.RadLabel13.Location = New System.Drawing.Point(13, 591)
        Me.RadLabel13.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.RadLabel13.Name = "RadLabel13"
        Me.RadLabel13.Size = New System.Drawing.Size(96, 18)
        Me.RadLabel13.TabIndex = 511
        Me.RadLabel13.Text = "Column Header 5:"
        '
        'ColumnHeader4
        '
        Me.ColumnHeader4.AutoCompleteDisplayMember = Nothing
        Me.ColumnHeader4.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.ColumnHeader4.AutoCompleteValueMember = Nothing
        Me.ColumnHeader4.DropDownSizingMode = Telerik.WinControls.UI.SizingMode.UpDownAndRightBottom
        Me.ColumnHeader4.Location = New System.Drawing.Point(168, 565)
        Me.ColumnHeader4.Name = "ColumnHeader4"
        Me.ColumnHeader4.RootElement.UseDefaultDisabledPaint = True
        Me.ColumnHeader4.Size = New System.Drawing.Size(179, 20)
        Me.ColumnHeader4.TabIndex = 44
        '
        'RadLabel14
        '
        Me.RadLabel14.Location = New System.Drawing.Point(13, 564)
        Me.RadLabel14.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.RadLabel14.Name = "RadLabel14"
        Me.RadLabel14.Size = New System.Drawing.Size(96, 18)
        Me.RadLabel14.TabIndex = 509
        Me.RadLabel14.Text = "Column Header 4:"
        '
        'ColumnHeader5
        '
        Me.ColumnHeader5.AutoCompleteDisplayMember = Nothing
        Me.ColumnHeader5.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.ColumnHeader5.AutoCompleteValueMember = Nothing
        Me.ColumnHeader5.DropDownSizingMode = Telerik.WinControls.UI.SizingMode.UpDownAndRightBottom
        Me.ColumnHeader5.Location = New System.Drawing.Point(168, 591)
        Me.ColumnHeader5.Name = "ColumnHeader5"
        Me.ColumnHeader5.RootElement.UseDefaultDisabledPaint = True
        Me.ColumnHeader5.Size = New System.Drawing.Size(179, 20)
        Me.ColumnHeader5.TabIndex = 45
        '
        'RadLabel15
        '
        Me.RadLabel15.Location = New System.Drawing.Point(13, 539)
        Me.RadLabel15.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.RadLabel15.Name = "RadLabel15"
        Me.RadLabel15.Size = New System.Drawing.Size(96, 18)
        Me.RadLabel15.TabIndex = 507
        Me.RadLabel15.Text = "Column Header 3:"
        '
        'ColumnHeader2
        '
        Me.ColumnHeader2.AutoCompleteDisplayMember = Nothing
        Me.ColumnHeader2.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.ColumnHeader2.AutoCompleteValueMember = Nothing
        Me.ColumnHeader2.DropDownSizingMode = Telerik.WinControls.UI.SizingMode.UpDownAndRightBottom
        Me.ColumnHeader2.Location = New System.Drawing.Point(168, 513)
        Me.ColumnHeader2.Name = "ColumnHeader2"
        Me.ColumnHeader2.RootElement.UseDefaultDisabledPaint = True
        Me.ColumnHeader2.Size = New System.Drawing.Size(179, 20)
        Me.ColumnHeader2.TabIndex = 42
        '
        'RadLabel16
        '
        Me.RadLabel16.Location = New System.Drawing.Point(13, 512)
        Me.RadLabel16.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.RadLabel16.Name = "RadLabel16"
        Me.RadLabel16.Size = New System.Drawing.Size(96, 18)
        Me.RadLabel16.TabIndex = 505
        Me.RadLabel16.Text = "Column Header 2:"
        '
        'ColumnHeader3
        '
        Me.ColumnHeader3.AutoCompleteDisplayMember = Nothing
        Me.ColumnHeader3.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.ColumnHeader3.AutoCompleteValueMember = Nothing
        Me.ColumnHeader3.DropDownSizingMode = Telerik.WinControls.UI.SizingMode.UpDownAndRightBottom
        Me.ColumnHeader3.Location = New System.Drawing.Point(168, 539)
        Me.ColumnHeader3.Name = "ColumnHeader3"
        Me.ColumnHeader3.RootElement.UseDefaultDisabledPaint = True
        Me.ColumnHeader3.Size = New System.Drawing.Size(179, 20)
        Me.ColumnHeader3.TabIndex = 43
        '
        'RadLabel17
        '
        Me.RadLabel17.Location = New System.Drawing.Point(13, 487)
        Me.RadLabel17.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.RadLabel17.Name = "RadLabel17"
        Me.RadLabel17.Size = New System.Drawing.Size(96, 18)
        Me.RadLabel17.TabIndex = 503
        Me.RadLabel17.Text = "Column Header 1:"
        '
        'ColumnHeader0
        '
        Me.ColumnHeader0.AutoCompleteDisplayMember = Nothing
        Me.ColumnHeader0.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.ColumnHeader0.AutoCompleteValueMember = Nothing
        Me.ColumnHeader0.DropDownSizingMode = Telerik.WinControls.UI.SizingMode.UpDownAndRightBottom
        Me.ColumnHeader0.Location = New System.Drawing.Point(168, 461)
        Me.ColumnHeader0.Name = "ColumnHeader0"
        Me.ColumnHeader0.RootElement.UseDefaultDisabledPaint = True
        Me.ColumnHeader0.Size = New System.Drawing.Size(179, 20)
        Me.ColumnHeader0.TabIndex = 40
        '
        'RadLabel18
        '
        Me.RadLabel18.Location = New System.Drawing.Point(13, 460)
        Me.RadLabel18.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.RadLabel18.Name = "RadLabel18"
        Me.RadLabel18.Size = New System.Drawing.Size(96, 18)
        Me.RadLabel18.TabIndex = 501
        Me.RadLabel18.Text = "Column Header 0:"
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.AutoCompleteDisplayMember = Nothing
        Me.ColumnHeader1.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.ColumnHeader1.AutoCompleteValueMember = Nothing
        Me.ColumnHeader1.DropDownSizingMode = Telerik.WinControls.UI.SizingMode.UpDownAndRightBottom
        Me.ColumnHeader1.Location = New System.Drawing.Point(168, 487)
        Me.ColumnHeader1.Name = "ColumnHeader1"
        Me.ColumnHeader1.RootElement.UseDefaultDisabledPaint = True
        Me.ColumnHeader1.Size = New System.Drawing.Size(179, 20)
        Me.ColumnHeader1.TabIndex = 41
        '
        'RowHeaderWidth0
        '
        Me.RowHeaderWidth0.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.RowHeaderWidth0.Location = New System.Drawing.Point(813, 62)
        Me.RowHeaderWidth0.Name = "RowHeaderWidth0"
        Me.RowHeaderWidth0.RootElement.UseDefaultDisabledPaint = True
        Me.RowHeaderWidth0.Size = New System.Drawing.Size(120, 20)
        Me.RowHeaderWidth0.TabIndex = 2
        Me.RowHeaderWidth0.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'RowHeaderWidth1
        '
        Me.RowHeaderWidth1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.RowHeaderWidth1.Location = New System.Drawing.Point(813, 88)
        Me.RowHeaderWidth1.Name = "RowHeaderWidth1"
        Me.RowHeaderWidth1.RootElement.UseDefaultDisabledPaint = True
        Me.RowHeaderWidth1.Size = New System.Drawing.Size(120, 20)
        Me.RowHeaderWidth1.TabIndex = 5
        Me.RowHeaderWidth1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'RowHeaderWidth2
        '
        Me.RowHeaderWidth2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.RowHeaderWidth2.Location = New System.Drawing.Point(813, 114)
        Me.RowHeaderWidth2.Name = "RowHeaderWidth2"
        Me.RowHeaderWidth2.RootElement.UseDefaultDisabledPaint = True
        Me.RowHeaderWidth2.Size = New System.Drawing.Size(120, 20)
        Me.RowHeaderWidth2.TabIndex = 8
        Me.RowHeaderWidth2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'RowHeaderWidth3
        '
        Me.RowHeaderWidth3.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.RowHeaderWidth3.Location = New System.Drawing.Point(813, 140)
        Me.RowHeaderWidth3.Name = "RowHeaderWidth3"
        Me.RowHeaderWidth3.RootElement.UseDefaultDisabledPaint = True
        Me.RowHeaderWidth3.Size = New System.Drawing.Size(120, 20)
        Me.RowHeaderWidth3.TabIndex = 11
        Me.RowHeaderWidth3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'RowHeaderWidth4
        '
        Me.RowHeaderWidth4.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.RowHeaderWidth4.Location = New System.Drawing.Point(813, 166)
        Me.RowHeaderWidth4.Name = "RowHeaderWidth4"
        Me.RowHeaderWidth4.RootElement.UseDefaultDisabledPaint = True
        Me.RowHeaderWidth4.Size = New System.Drawing.Size(120, 20)
        Me.RowHeaderWidth4.TabIndex = 14
        Me.RowHeaderWidth4.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'RowHeaderWidth5
        '
        Me.RowHeaderWidth5.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.RowHeaderWidth5.Location = New System.Drawing.Point(813, 192)
        Me.RowHeaderWidth5.Name = "RowHeaderWidth5"
        Me.RowHeaderWidth5.RootElement.UseDefaultDisabledPaint = True
        Me.RowHeaderWidth5.Size = New System.Drawing.Size(120, 20)
        Me.RowHeaderWidth5.TabIndex = 17
        Me.RowHeaderWidth5.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'RowHeaderWidth6
        '
        Me.RowHeaderWidth6.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.RowHeaderWidth6.Location = New System.Drawing.Point(813, 218)
        Me.RowHeaderWidth6.Name = "RowHeaderWidth6"
        Me.RowHeaderWidth6.RootElement.UseDefaultDisabledPaint = True
        Me.RowHeaderWidth6.Size = New System.Drawing.Size(120, 20)
        Me.RowHeaderWidth6.TabIndex = 20
        Me.RowHeaderWidth6.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'RowHeaderWidth7
        '
        Me.RowHeaderWidth7.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.RowHeaderWidth7.Location = New System.Drawing.Point(813, 244)
        Me.RowHeaderWidth7.Name = "RowHeaderWidth7"
        Me.RowHeaderWidth7.RootElement.UseDefaultDisabledPaint = True
        Me.RowHeaderWidth7.Size = New System.Drawing.Size(120, 20)
        Me.RowHeaderWidth7.TabIndex = 23
        Me.RowHeaderWidth7.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'RowHeaderWidth8
        '
        Me.RowHeaderWidth8.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.RowHeaderWidth8.Location = New System.Drawing.Point(813, 270)
        Me.RowHeaderWidth8.Name = "RowHeaderWidth8"
        Me.RowHeaderWidth8.RootElement.UseDefaultDisabledPaint = True
        Me.RowHeaderWidth8.Size = New System.Drawing.Size(120, 20)
        Me.RowHeaderWidth8.TabIndex = 26
        Me.RowHeaderWidth8.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'RowHeaderWidth9
        '
        Me.RowHeaderWidth9.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.RowHeaderWidth9.Location = New System.Drawing.Point(813, 296)
        Me.RowHeaderWidth9.Name = "RowHeaderWidth9"
        Me.RowHeaderWidth9.RootElement.UseDefaultDisabledPaint = True
        Me.RowHeaderWidth9.Size = New System.Drawing.Size(120, 20)
        Me.RowHeaderWidth9.TabIndex = 29
        Me.RowHeaderWidth9.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'RowHeaderSort8
        '
        Me.RowHeaderSort8.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.RowHeaderSort8.AutoCompleteDisplayMember = Nothing
        Me.RowHeaderSort8.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.RowHeaderSort8.AutoCompleteValueMember = Nothing
        Me.RowHeaderSort8.DropDownSizingMode = Telerik.WinControls.UI.SizingMode.UpDownAndRightBottom
        Me.RowHeaderSort8.Location = New System.Drawing.Point(687, 270)
        Me.RowHeaderSort8.Name = "RowHeaderSort8"
        Me.RowHeaderSort8.RootElement.UseDefaultDisabledPaint = True
        Me.RowHeaderSort8.Size = New System.Drawing.Size(120, 20)
        Me.RowHeaderSort8.TabIndex = 25
        '
        'RowHeaderSort9
        '
        Me.RowHeaderSort9.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.RowHeaderSort9.AutoCompleteDisplayMember = Nothing
        Me.RowHeaderSort9.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.RowHeaderSort9.AutoCompleteValueMember = Nothing
        Me.RowHeaderSort9.DropDownSizingMode = Telerik.WinControls.UI.SizingMode.UpDownAndRightBottom
        Me.RowHeaderSort9.Location = New System.Drawing.Point(687, 296)
        Me.RowHeaderSort9.Name = "RowHeaderSort9"
        Me.RowHeaderSort9.RootElement.UseDefaultDisabledPaint = True
        Me.RowHeaderSort9.Size = New System.Drawing.Size(120, 20)
        Me.RowHeaderSort9.TabIndex = 28
        '
        'RowHeaderSort6
        '
        Me.RowHeaderSort6.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.RowHeaderSort6.AutoCompleteDisplayMember = Nothing
        Me.RowHeaderSort6.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.RowHeaderSort6.AutoCompleteValueMember = Nothing
        Me.RowHeaderSort6.DropDownSizingMode = Telerik.WinControls.UI.SizingMode.UpDownAndRightBottom
        Me.RowHeaderSort6.Location = New System.Drawing.Point(687, 218)
        Me.RowHeaderSort6.Name = "RowHeaderSort6"
        Me.RowHeaderSort6.RootElement.UseDefaultDisabledPaint = True
        Me.RowHeaderSort6.Size = New System.Drawing.Size(120, 20)
        Me.RowHeaderSort6.TabIndex = 19
        '
        'RowHeaderSort7
        '
        Me.RowHeaderSort7.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.RowHeaderSort7.AutoCompleteDisplayMember = Nothing
        Me.RowHeaderSort7.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.RowHeaderSort7.AutoCompleteValueMember = Nothing
        Me.RowHeaderSort7.DropDownSizingMode = Telerik.WinControls.UI.SizingMode.UpDownAndRightBottom
        Me.RowHeaderSort7.Location = New System.Drawing.Point(687, 244)
        Me.RowHeaderSort7.Name = "RowHeaderSort7"
        Me.RowHeaderSort7.RootElement.UseDefaultDisabledPaint = True
        Me.RowHeaderSort7.Size = New System.Drawing.Size(120, 20)
        Me.RowHeaderSort7.TabIndex = 22
        '
        'RowHeaderSort4
        '
        Me.RowHeaderSort4.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.RowHeaderSort4.AutoCompleteDisplayMember = Nothing
        Me.RowHeaderSort4.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.RowHeaderSort4.AutoCompleteValueMember = Nothing
        Me.RowHeaderSort4.DropDownSizingMode = Telerik.WinControls.UI.SizingMode.UpDownAndRightBottom
        Me.RowHeaderSort4.Location = New System.Drawing.Point(687, 166)
        Me.RowHeaderSort4.Name = "RowHeaderSort4"
        Me.RowHeaderSort4.RootElement.UseDefaultDisabledPaint = True
        Me.RowHeaderSort4.Size = New System.Drawing.Size(120, 20)
        Me.RowHeaderSort4.TabIndex = 13
        '
        'RowHeaderSort5
        '
        Me.RowHeaderSort5.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.RowHeaderSort5.AutoCompleteDisplayMember = Nothing
        Me.RowHeaderSort5.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.RowHeaderSort5.AutoCompleteValueMember = Nothing
        Me.RowHeaderSort5.DropDownSizingMode = Telerik.WinControls.UI.SizingMode.UpDownAndRightBottom
        Me.RowHeaderSort5.Location = New System.Drawing.Point(687, 192)
        Me.RowHeaderSort5.Name = "RowHeaderSort5"
        Me.RowHeaderSort5.RootElement.UseDefaultDisabledPaint = True
        Me.RowHeaderSort5.Size = New System.Drawing.Size(120, 20)
        Me.RowHeaderSort5.TabIndex = 16
        '
        'RowHeaderSort2
        '
        Me.RowHeaderSort2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.RowHeaderSort2.AutoCompleteDisplayMember = Nothing
        Me.RowHeaderSort2.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.RowHeaderSort2.AutoCompleteValueMember = Nothing
        Me.RowHeaderSort2.DropDownSizingMode = Telerik.WinControls.UI.SizingMode.UpDownAndRightBottom
        Me.RowHeaderSort2.Location = New System.Drawing.Point(687, 114)
        Me.RowHeaderSort2.Name = "RowHeaderSort2"
        Me.RowHeaderSort2.RootElement.UseDefaultDisabledPaint = True
        Me.RowHeaderSort2.Size = New System.Drawing.Size(120, 20)
        Me.RowHeaderSort2.TabIndex = 7
        '
        'RowHeaderSort3
        '
        Me.RowHeaderSort3.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.RowHeaderSort3.AutoCompleteDisplayMember = Nothing
        Me.RowHeaderSort3.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.RowHeaderSort3.AutoCompleteValueMember = Nothing
        Me.RowHeaderSort3.DropDownSizingMode = Telerik.WinControls.UI.SizingMode.UpDownAndRightBottom
        Me.RowHeaderSort3.Location = New System.Drawing.Point(687, 140)
        Me.RowHeaderSort3.Name = "RowHeaderSort3"
        Me.RowHeaderSort3.RootElement.UseDefaultDisabledPaint = True
        Me.RowHeaderSort3.Size = New System.Drawing.Size(120, 20)
        Me.RowHeaderSort3.TabIndex = 10
        '
        'RowHeaderSort0
        '
        Me.RowHeaderSort0.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.RowHeaderSort0.AutoCompleteDisplayMember = Nothing
        Me.RowHeaderSort0.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.RowHeaderSort0.AutoCompleteValueMember = Nothing
        Me.RowHeaderSort0.DropDownSizingMode = Telerik.WinControls.UI.SizingMode.UpDownAndRightBottom
        Me.RowHeaderSort0.Location = New System.Drawing.Point(687, 62)
        Me.RowHeaderSort0.Name = "RowHeaderSort0"
        Me.RowHeaderSort0.RootElement.UseDefaultDisabledPaint = True
        Me.RowHeaderSort0.Size = New System.Drawing.Size(120, 20)
        Me.RowHeaderSort0.TabIndex = 1
        '
        'RowHeaderSort1
        '
        Me.RowHeaderSort1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.RowHeaderSort1.AutoCompleteDisplayMember = Nothing
        Me.RowHeaderSort1.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.RowHeaderSort1.AutoCompleteValueMember = Nothing
        Me.RowHeaderSort1.DropDownSizingMode = Telerik.WinControls.UI.SizingMode.UpDownAndRightBottom
        Me.RowHeaderSort1.Location = New System.Drawing.Point(687, 88)
        Me.RowHeaderSort1.Name = "RowHeaderSort1"
        Me.RowHeaderSort1.RootElement.UseDefaultDisabledPaint = True
        Me.RowHeaderSort1.Size = New System.Drawing.Size(120, 20)
        Me.RowHeaderSort1.TabIndex = 4
        '
        'ValueColumn
        '
        Me.ValueColumn.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ValueColumn.AutoCompleteDisplayMember = Nothing
        Me.ValueColumn.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.ValueColumn.AutoCompleteValueMember = Nothing
        Me.ValueColumn.DropDownSizingMode = Telerik.WinControls.UI.SizingMode.UpDownAndRightBottom
        Me.ValueColumn.Location = New System.Drawing.Point(813, 461)
        Me.ValueColumn.Name = "ValueColumn"
        Me.ValueColumn.RootElement.UseDefaultDisabledPaint = True
        Me.ValueColumn.Size = New System.Drawing.Size(214, 20)
        Me.ValueColumn.TabIndex = 50
        '
        'RadLabel19
        '
        Me.RadLabel19.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.RadLabel19.Location = New System.Drawing.Point(687, 461)
        Me.RadLabel19.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.RadLabel19.Name = "RadLabel19"
        Me.RadLabel19.Size = New System.Drawing.Size(79, 18)
        Me.RadLabel19.TabIndex = 540
        Me.RadLabel19.Text = "Value Column:"
        '
        'ValueFormat
        '
        Me.ValueFormat.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ValueFormat.Location = New System.Drawing.Point(813, 487)
        Me.ValueFormat.Name = "ValueFormat"
        Me.ValueFormat.RootElement.UseDefaultDisabledPaint = True
        Me.ValueFormat.Size = New System.Drawing.Size(214, 20)
        Me.ValueFormat.TabIndex = 51
        '
        'ValueMask
        '
        Me.ValueMask.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ValueMask.Location = New System.Drawing.Point(813, 513)
        Me.ValueMask.Name = "ValueMask"
        Me.ValueMask.RootElement.UseDefaultDisabledPaint = True
        Me.ValueMask.Size = New System.Drawing.Size(152, 20)
        Me.ValueMask.TabIndex = 52
        '
        'RadLabel20
        '
        Me.RadLabel20.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.RadLabel20.Location = New System.Drawing.Point(687, 489)
        Me.RadLabel20.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.RadLabel20.Name = "RadLabel20"
        Me.RadLabel20.Size = New System.Drawing.Size(44, 18)
        Me.RadLabel20.TabIndex = 544
        Me.RadLabel20.Text = "Format:"
        '
        'RadLabel21
        '
        Me.RadLabel21.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.RadLabel21.Location = New System.Drawing.Point(687, 516)
        Me.RadLabel21.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.RadLabel21.Name = "RadLabel21"
        Me.RadLabel21.Size = New System.Drawing.Size(35, 18)
        Me.RadLabel21.TabIndex = 545
        Me.RadLabel21.Text = "Mask:"
        '
        'ValueAggregateFunction
        '
        Me.ValueAggregateFunction.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ValueAggregateFunction.AutoCompleteDisplayMember = Nothing
        Me.ValueAggregateFunction.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.ValueAggregateFunction.AutoCompleteValueMember = Nothing
        Me.ValueAggregateFunction.DropDownSizingMode = Telerik.WinControls.UI.SizingMode.UpDownAndRightBottom
        Me.ValueAggregateFunction.Location = New System.Drawing.Point(813, 539)
        Me.ValueAggregateFunction.Name = "ValueAggregateFunction"
        Me.ValueAggregateFunction.RootElement.UseDefaultDisabledPaint = True
        Me.ValueAggregateFunction.Size = New System.Drawing.Size(214, 20)
        Me.ValueAggregateFunction.TabIndex = 53
        '
        'RadLabel22
        '
        Me.RadLabel22.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.RadLabel22.Location = New System.Drawing.Point(687, 539)
        Me.RadLabel22.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.RadLabel22.Name = "RadLabel22"
        Me.RadLabel22.Size = New System.Drawing.Size(108, 18)
        Me.RadLabel22.TabIndex = 546
        Me.RadLabel22.Text = "Aggregate Function:"
        '
        'bSave
        '
        Me.bSave.Location = New System.Drawing.Point(12, 726)
        Me.bSave.Name = "bSave"
        Me.bSave.Size = New System.Drawing.Size(63, 24)
        Me.bSave.TabIndex = 56
        Me.bSave.Text = "Save"
        '
        'bApply
        '
        Me.bApply.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.bApply.Location = New System.Drawing.Point(877, 726)
        Me.bApply.Name = "bApply"
        Me.bApply.Size = New System.Drawing.Size(69, 24)
        Me.bApply.TabIndex = 54
        Me.bApply.Text = "Apply"
        '
        'RadLabel23
        '
        Me.RadLabel23.Location = New System.Drawing.Point(147, 41)
        Me.RadLabel23.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.RadLabel23.Name = "RadLabel23"
        Me.RadLabel23.Size = New System.Drawing.Size(52, 18)
        Me.RadLabel23.TabIndex = 550
        Me.RadLabel23.Text = "Columns:"
        '
        'RadLabel24
        '
        Me.RadLabel24.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.RadLabel24.Location = New System.Drawing.Point(687, 41)
        Me.RadLabel24.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.RadLabel24.Name = "RadLabel24"
        Me.RadLabel24.Size = New System.Drawing.Size(29, 18)
        Me.RadLabel24.TabIndex = 551
        Me.RadLabel24.Text = "Sort:"
        '
        'RadLabel25
        '
        Me.RadLabel25.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.RadLabel25.Location = New System.Drawing.Point(813, 41)
        Me.RadLabel25.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.RadLabel25.Name = "RadLabel25"
        Me.RadLabel25.Size = New System.Drawing.Size(39, 18)
        Me.RadLabel25.TabIndex = 552
        Me.RadLabel25.Text = "Width:"
        '
        'RowHeaderSort10
        '
        Me.RowHeaderSort10.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.RowHeaderSort10.AutoCompleteDisplayMember = Nothing
        Me.RowHeaderSort10.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.RowHeaderSort10.AutoCompleteValueMember = Nothing
        Me.RowHeaderSort10.DropDownSizingMode = Telerik.WinControls.UI.SizingMode.UpDownAndRightBottom
        Me.RowHeaderSort10.Location = New System.Drawing.Point(687, 322)
        Me.RowHeaderSort10.Name = "RowHeaderSort10"
        Me.RowHeaderSort10.RootElement.UseDefaultDisabledPaint = True
        Me.RowHeaderSort10.Size = New System.Drawing.Size(120, 20)
        Me.RowHeaderSort10.TabIndex = 31
        '
        'RowHeaderWidth10
        '
        Me.RowHeaderWidth10.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.RowHeaderWidth10.Location = New System.Drawing.Point(813, 322)
        Me.RowHeaderWidth10.Name = "RowHeaderWidth10"
        Me.RowHeaderWidth10.RootElement.UseDefaultDisabledPaint = True
        Me.RowHeaderWidth10.Size = New System.Drawing.Size(120, 20)
        Me.RowHeaderWidth10.TabIndex = 32
        Me.RowHeaderWidth10.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'RadLabel26
        '
        Me.RadLabel26.Location = New System.Drawing.Point(13, 322)
        Me.RadLabel26.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.RadLabel26.Name = "RadLabel26"
        Me.RadLabel26.Size = New System.Drawing.Size(85, 18)
        Me.RadLabel26.TabIndex = 554
        Me.RadLabel26.Text = "Row Header 10:"
        '
        'RowHeader10
        '
        Me.RowHeader10.AutoCompleteDisplayMember = Nothing
        Me.RowHeader10.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.RowHeader10.AutoCompleteValueMember = Nothing
        Me.RowHeader10.DropDownSizingMode = Telerik.WinControls.UI.SizingMode.UpDownAndRightBottom
        Me.RowHeader10.Location = New System.Drawing.Point(168, 322)
        Me.RowHeader10.Name = "RowHeader10"
        Me.RowHeader10.RootElement.UseDefaultDisabledPaint = True
        Me.RowHeader10.Size = New System.Drawing.Size(179, 20)
        Me.RowHeader10.TabIndex = 30
        '
        'bExit
        '
        Me.bExit.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.bExit.Location = New System.Drawing.Point(958, 726)
        Me.bExit.Name = "bExit"
        Me.bExit.Size = New System.Drawing.Size(69, 24)
        Me.bExit.TabIndex = 55
        Me.bExit.Text = "Exit"
        '
        'RowHeaderSort12
        '
        Me.RowHeaderSort12.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.RowHeaderSort12.AutoCompleteDisplayMember = Nothing
        Me.RowHeaderSort12.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.RowHeaderSort12.AutoCompleteValueMember = Nothing
        Me.RowHeaderSort12.DropDownSizingMode = Telerik.WinControls.UI.SizingMode.UpDownAndRightBottom
        Me.RowHeaderSort12.Location = New System.Drawing.Point(687, 374)
        Me.RowHeaderSort12.Name = "RowHeaderSort12"
        Me.RowHeaderSort12.RootElement.UseDefaultDisabledPaint = True
        Me.RowHeaderSort12.Size = New System.Drawing.Size(120, 20)
        Me.RowHeaderSort12.TabIndex = 38
        '
        'RowHeaderWidth12
        '
        Me.RowHeaderWidth12.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.RowHeaderWidth12.Location = New System.Drawing.Point(813, 374)
        Me.RowHeaderWidth12.Name = "RowHeaderWidth12"
        Me.RowHeaderWidth12.RootElement.UseDefaultDisabledPaint = True
        Me.RowHeaderWidth12.Size = New System.Drawing.Size(120, 20)
        Me.RowHeaderWidth12.TabIndex = 39
        Me.RowHeaderWidth12.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'RadLabel27
        '
        Me.RadLabel27.Location = New System.Drawing.Point(13, 374)
        Me.RadLabel27.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.RadLabel27.Name = "RadLabel27"
        Me.RadLabel27.Size = New System.Drawing.Size(85, 18)
        Me.RadLabel27.TabIndex = 563
        Me.RadLabel27.Text = "Row Header 12:"
        '
        'RowHeader12
        '
        Me.RowHeader12.AutoCompleteDisplayMember = Nothing
        Me.RowHeader12.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.RowHeader12.AutoCompleteValueMember = Nothing
        Me.RowHeader12.DropDownSizingMode = Telerik.WinControls.UI.SizingMode.UpDownAndRightBottom
        Me.RowHeader12.Location = New System.Drawing.Point(168, 374)
        Me.RowHeader12.Name = "RowHeader12"
        Me.RowHeader12.RootElement.UseDefaultDisabledPaint = True
        Me.RowHeader12.Size = New System.Drawing.Size(179, 20)
        Me.RowHeader12.TabIndex = 37
        '
        'RowHeaderSort11
        '
        Me.RowHeaderSort11.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.RowHeaderSort11.AutoCompleteDisplayMember = Nothing
        Me.RowHeaderSort11.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.RowHeaderSort11.AutoCompleteValueMember = Nothing
        Me.RowHeaderSort11.DropDownSizingMode = Telerik.WinControls.UI.SizingMode.UpDownAndRightBottom
        Me.RowHeaderSort11.Location = New System.Drawing.Point(687, 348)
        Me.RowHeaderSort11.Name = "RowHeaderSort11"
        Me.RowHeaderSort11.RootElement.UseDefaultDisabledPaint = True
        Me.RowHeaderSort11.Size = New System.Drawing.Size(120, 20)
        Me.RowHeaderSort11.TabIndex = 35
        '
        'RowHeaderWidth11
        '
        Me.RowHeaderWidth11.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.RowHeaderWidth11.Location = New System.Drawing.Point(813, 348)
        Me.RowHeaderWidth11.Name = "RowHeaderWidth11"
        Me.RowHeaderWidth11.RootElement.UseDefaultDisabledPaint = True
        Me.RowHeaderWidth11.Size = New System.Drawing.Size(120, 20)
        Me.RowHeaderWidth11.TabIndex = 36
        Me.RowHeaderWidth11.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'RadLabel28
        '
        Me.RadLabel28.Location = New System.Drawing.Point(13, 348)
        Me.RadLabel28.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.RadLabel28.Name = "RadLabel28"
        Me.RadLabel28.Size = New System.Drawing.Size(85, 18)
        Me.RadLabel28.TabIndex = 559
        Me.RadLabel28.Text = "Row Header 11:"
        '
        'RowHeader11
        '
        Me.RowHeader11.AutoCompleteDisplayMember = Nothing
        Me.RowHeader11.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.RowHeader11.AutoCompleteValueMember = Nothing
        Me.RowHeader11.DropDownSizingMode = Telerik.WinControls.UI.SizingMode.UpDownAndRightBottom
        Me.RowHeader11.Location = New System.Drawing.Point(168, 348)
        Me.RowHeader11.Name = "RowHeader11"
        Me.RowHeader11.RootElement.UseDefaultDisabledPaint = True
        Me.RowHeader11.Size = New System.Drawing.Size(179, 20)
        Me.RowHeader11.TabIndex = 33
        '
        'bSaveToFile
        '
        Me.bSaveToFile.Location = New System.Drawing.Point(81, 726)
        Me.bSaveToFile.Name = "bSaveToFile"
        Me.bSaveToFile.Size = New System.Drawing.Size(86, 24)
        Me.bSaveToFile.TabIndex = 564
        Me.bSaveToFile.Text = "Save To File"
        '
        'LblDefFile
        '
        Me.LblDefFile.Location = New System.Drawing.Point(13, 13)
        Me.LblDefFile.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.LblDefFile.Name = "LblDefFile"
        Me.LblDefFile.Size = New System.Drawing.Size(78, 18)
        Me.LblDefFile.TabIndex = 571
        Me.LblDefFile.Text = "Definition File:"
        '
        'bDefFile
        '
        Me.bDefFile.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.bDefFile.Location = New System.Drawing.Point(1007, 13)
        Me.bDefFile.Name = "bDefFile"
        Me.bDefFile.Size = New System.Drawing.Size(20, 20)
        Me.bDefFile.TabIndex = 570
        Me.bDefFile.Text = ". ."
        '
        'DefFile
        '
        Me.DefFile.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DefFile.Location = New System.Drawing.Point(147, 12)
        Me.DefFile.Name = "DefFile"
        Me.DefFile.RootElement.UseDefaultDisabledPaint = True
        Me.DefFile.Size = New System.Drawing.Size(854, 20)
        Me.DefFile.TabIndex = 569
        '
        'OpenFileDialog
        '
        Me.OpenFileDialog.FileName = "OpenFileDialog"
        '
        'RowHeaderSort14
        '
        Me.RowHeaderSort14.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.RowHeaderSort14.AutoCompleteDisplayMember = Nothing
        Me.RowHeaderSort14.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.RowHeaderSort14.AutoCompleteValueMember = Nothing
        Me.RowHeaderSort14.DropDownSizingMode = Telerik.WinControls.UI.SizingMode.UpDownAndRightBottom
        Me.RowHeaderSort14.Location = New System.Drawing.Point(687, 426)
        Me.RowHeaderSort14.Name = "RowHeaderSort14"
        Me.RowHeaderSort14.RootElement.UseDefaultDisabledPaint = True
        Me.RowHeaderSort14.Size = New System.Drawing.Size(120, 20)
        Me.RowHeaderSort14.TabIndex = 576
        '
        'RowHeaderWidth14
        '
        Me.RowHeaderWidth14.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.RowHeaderWidth14.Location = New System.Drawing.Point(813, 426)
        Me.RowHeaderWidth14.Name = "RowHeaderWidth14"
        Me.RowHeaderWidth14.RootElement.UseDefaultDisabledPaint = True
        Me.RowHeaderWidth14.Size = New System.Drawing.Size(120, 20)
        Me.RowHeaderWidth14.TabIndex = 577
        Me.RowHeaderWidth14.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'RadLabel29
        '
        Me.RadLabel29.Location = New System.Drawing.Point(13, 426)
        Me.RadLabel29.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.RadLabel29.Name = "RadLabel29"
        Me.RadLabel29.Size = New System.Drawing.Size(85, 18)
        Me.RadLabel29.TabIndex = 579
        Me.RadLabel29.Text = "Row Header 14:"
        '
        'RowHeader14
        '
        Me.RowHeader14.AutoCompleteDisplayMember = Nothing
        Me.RowHeader14.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.RowHeader14.AutoCompleteValueMember = Nothing
        Me.RowHeader14.DropDownSizingMode = Telerik.WinControls.UI.SizingMode.UpDownAndRightBottom
        Me.RowHeader14.Location = New System.Drawing.Point(168, 426)
        Me.RowHeader14.Name = "RowHeader14"
        Me.RowHeader14.RootElement.UseDefaultDisabledPaint = True
        Me.RowHeader14.Size = New System.Drawing.Size(179, 20)
        Me.RowHeader14.TabIndex = 575
        '
        'RowHeaderSort13
        '
        Me.RowHeaderSort13.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.RowHeaderSort13.AutoCompleteDisplayMember = Nothing
        Me.RowHeaderSort13.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.RowHeaderSort13.AutoCompleteValueMember = Nothing
        Me.RowHeaderSort13.DropDownSizingMode = Telerik.WinControls.UI.SizingMode.UpDownAndRightBottom
        Me.RowHeaderSort13.Location = New System.Drawing.Point(687, 400)
        Me.RowHeaderSort13.Name = "RowHeaderSort13"
        Me.RowHeaderSort13.RootElement.UseDefaultDisabledPaint = True
        Me.RowHeaderSort13.Size = New System.Drawing.Size(120, 20)
        Me.RowHeaderSort13.TabIndex = 573
        '
        'RowHeaderWidth13
        '
        Me.RowHeaderWidth13.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.RowHeaderWidth13.Location = New System.Drawing.Point(813, 400)
        Me.RowHeaderWidth13.Name = "RowHeaderWidth13"
        Me.RowHeaderWidth13.RootElement.UseDefaultDisabledPaint = True
        Me.RowHeaderWidth13.Size = New System.Drawing.Size(120, 20)
        Me.RowHeaderWidth13.TabIndex = 574
        Me.RowHeaderWidth13.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'RadLabel30
        '
        Me.RadLabel30.Location = New System.Drawing.Point(13, 400)
        Me.RadLabel30.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.RadLabel30.Name = "RadLabel30"
        Me.RadLabel30.Size = New System.Drawing.Size(85, 18)
        Me.RadLabel30.TabIndex = 578
        Me.RadLabel30.Text = "Row Header 13:"
        '
        'RowHeader13
        '
        Me.RowHeader13.AutoCompleteDisplayMember = Nothing
        Me.RowHeader13.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.RowHeader13.AutoCompleteValueMember = Nothing
        Me.RowHeader13.DropDownSizingMode = Telerik.WinControls.UI.SizingMode.UpDownAndRightBottom
        Me.RowHeader13.Location = New System.Drawing.Point(168, 400)
        Me.RowHeader13.Name = "RowHeader13"
        Me.RowHeader13.RootElement.UseDefaultDisabledPaint = True
        Me.RowHeader13.Size = New System.Drawing.Size(179, 20)
        Me.RowHeader13.TabIndex = 572
        '
        'RowHeaderMask14
        '
        Me.RowHeaderMask14.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.RowHeaderMask14.Location = New System.Drawing.Point(353, 426)
        Me.RowHeaderMask14.Name = "RowHeaderMask14"
        Me.RowHeaderMask14.RootElement.UseDefaultDisabledPaint = True
        Me.RowHeaderMask14.Size = New System.Drawing.Size(251, 20)
        Me.RowHeaderMask14.TabIndex = 595
        '
        'RowHeaderMask13
        '
        Me.RowHeaderMask13.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.RowHeaderMask13.Location = New System.Drawing.Point(353, 400)
        Me.RowHeaderMask13.Name = "RowHeaderMask13"
        Me.RowHeaderMask13.RootElement.UseDefaultDisabledPaint = True
        Me.RowHeaderMask13.Size = New System.Drawing.Size(251, 20)
        Me.RowHeaderMask13.TabIndex = 594
        '
        'RowHeaderMask12
        '
        Me.RowHeaderMask12.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.RowHeaderMask12.Location = New System.Drawing.Point(353, 374)
        Me.RowHeaderMask12.Name = "RowHeaderMask12"
        Me.RowHeaderMask12.RootElement.UseDefaultDisabledPaint = True
        Me.RowHeaderMask12.Size = New System.Drawing.Size(251, 20)
        Me.RowHeaderMask12.TabIndex = 592
        '
        'RowHeaderMask11
        '
        Me.RowHeaderMask11.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.RowHeaderMask11.Location = New System.Drawing.Point(353, 348)
        Me.RowHeaderMask11.Name = "RowHeaderMask11"
        Me.RowHeaderMask11.RootElement.UseDefaultDisabledPaint = True
        Me.RowHeaderMask11.Size = New System.Drawing.Size(251, 20)
        Me.RowHeaderMask11.TabIndex = 591
        '
        'RowHeaderMask10
        '
        Me.RowHeaderMask10.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.RowHeaderMask10.Location = New System.Drawing.Point(353, 322)
        Me.RowHeaderMask10.Name = "RowHeaderMask10"
        Me.RowHeaderMask10.RootElement.UseDefaultDisabledPaint = True
        Me.RowHeaderMask10.Size = New System.Drawing.Size(251, 20)
        Me.RowHeaderMask10.TabIndex = 590
        '
        'RadLabel31
        '
        Me.RadLabel31.Location = New System.Drawing.Point(353, 41)
        Me.RadLabel31.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.RadLabel31.Name = "RadLabel31"
        Me.RadLabel31.Size = New System.Drawing.Size(35, 18)
        Me.RadLabel31.TabIndex = 593
        Me.RadLabel31.Text = "Mask:"
        '
        'RowHeaderMask9
        '
        Me.RowHeaderMask9.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.RowHeaderMask9.Location = New System.Drawing.Point(353, 296)
        Me.RowHeaderMask9.Name = "RowHeaderMask9"
        Me.RowHeaderMask9.RootElement.UseDefaultDisabledPaint = True
        Me.RowHeaderMask9.Size = New System.Drawing.Size(251, 20)
        Me.RowHeaderMask9.TabIndex = 589
        '
        'RowHeaderMask8
        '
        Me.RowHeaderMask8.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.RowHeaderMask8.Location = New System.Drawing.Point(353, 270)
        Me.RowHeaderMask8.Name = "RowHeaderMask8"
        Me.RowHeaderMask8.RootElement.UseDefaultDisabledPaint = True
        Me.RowHeaderMask8.Size = New System.Drawing.Size(251, 20)
        Me.RowHeaderMask8.TabIndex = 588
        '
        'RowHeaderMask7
        '
        Me.RowHeaderMask7.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.RowHeaderMask7.Location = New System.Drawing.Point(353, 244)
        Me.RowHeaderMask7.Name = "RowHeaderMask7"
        Me.RowHeaderMask7.RootElement.UseDefaultDisabledPaint = True
        Me.RowHeaderMask7.Size = New System.Drawing.Size(251, 20)
        Me.RowHeaderMask7.TabIndex = 587
        '
        'RowHeaderMask6
        '
        Me.RowHeaderMask6.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.RowHeaderMask6.Location = New System.Drawing.Point(353, 218)
        Me.RowHeaderMask6.Name = "RowHeaderMask6"
        Me.RowHeaderMask6.RootElement.UseDefaultDisabledPaint = True
        Me.RowHeaderMask6.Size = New System.Drawing.Size(251, 20)
        Me.RowHeaderMask6.TabIndex = 586
        '
        'RowHeaderMask5
        '
        Me.RowHeaderMask5.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.RowHeaderMask5.Location = New System.Drawing.Point(353, 192)
        Me.RowHeaderMask5.Name = "RowHeaderMask5"
        Me.RowHeaderMask5.RootElement.UseDefaultDisabledPaint = True
        Me.RowHeaderMask5.Size = New System.Drawing.Size(251, 20)
        Me.RowHeaderMask5.TabIndex = 585
        '
        'RowHeaderMask4
        '
        Me.RowHeaderMask4.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.RowHeaderMask4.Location = New System.Drawing.Point(353, 166)
        Me.RowHeaderMask4.Name = "RowHeaderMask4"
        Me.RowHeaderMask4.RootElement.UseDefaultDisabledPaint = True
        Me.RowHeaderMask4.Size = New System.Drawing.Size(251, 20)
        Me.RowHeaderMask4.TabIndex = 584
        '
        'RowHeaderMask3
        '
        Me.RowHeaderMask3.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.RowHeaderMask3.Location = New System.Drawing.Point(353, 140)
        Me.RowHeaderMask3.Name = "RowHeaderMask3"
        Me.RowHeaderMask3.RootElement.UseDefaultDisabledPaint = True
        Me.RowHeaderMask3.Size = New System.Drawing.Size(251, 20)
        Me.RowHeaderMask3.TabIndex = 583
        '
        'RowHeaderMask2
        '
        Me.RowHeaderMask2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.RowHeaderMask2.Location = New System.Drawing.Point(353, 114)
        Me.RowHeaderMask2.Name = "RowHeaderMask2"
        Me.RowHeaderMask2.RootElement.UseDefaultDisabledPaint = True
        Me.RowHeaderMask2.Size = New System.Drawing.Size(251, 20)
        Me.RowHeaderMask2.TabIndex = 582
        '
        'RowHeaderMask1
        '
        Me.RowHeaderMask1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.RowHeaderMask1.Location = New System.Drawing.Point(353, 88)
        Me.RowHeaderMask1.Name = "RowHeaderMask1"
        Me.RowHeaderMask1.RootElement.UseDefaultDisabledPaint = True
        Me.RowHeaderMask1.Size = New System.Drawing.Size(251, 20)
        Me.RowHeaderMask1.TabIndex = 581
        '
        'RowHeaderMask0
        '
        Me.RowHeaderMask0.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.RowHeaderMask0.Location = New System.Drawing.Point(353, 62)
        Me.RowHeaderMask0.Name = "RowHeaderMask0"
        Me.RowHeaderMask0.RootElement.UseDefaultDisabledPaint = True
        Me.RowHeaderMask0.Size = New System.Drawing.Size(251, 20)
        Me.RowHeaderMask0.TabIndex = 580
        '
        'bRowHeaderMaskClear0
        '
        Me.bRowHeaderMaskClear0.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.bRowHeaderMaskClear0.Location = New System.Drawing.Point(610, 62)
        Me.bRowHeaderMaskClear0.Name = "bRowHeaderMaskClear0"
        Me.bRowHeaderMaskClear0.Size = New System.Drawing.Size(56, 20)
        Me.bRowHeaderMaskClear0.TabIndex = 596
        Me.bRowHeaderMaskClear0.Text = "Clear"
        '
        'bRowHeaderMaskClear1
        '
        Me.bRowHeaderMaskClear1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.bRowHeaderMaskClear1.Location = New System.Drawing.Point(610, 88)
        Me.bRowHeaderMaskClear1.Name = "bRowHeaderMaskClear1"
        Me.bRowHeaderMaskClear1.Size = New System.Drawing.Size(56, 20)
        Me.bRowHeaderMaskClear1.TabIndex = 597
        Me.bRowHeaderMaskClear1.Text = "Clear"
        '
        'bRowHeaderMaskClear2
        '
        Me.bRowHeaderMaskClear2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.bRowHeaderMaskClear2.Location = New System.Drawing.Point(610, 114)
        Me.bRowHeaderMaskClear2.Name = "bRowHeaderMaskClear2"
        Me.bRowHeaderMaskClear2.Size = New System.Drawing.Size(56, 20)
        Me.bRowHeaderMaskClear2.TabIndex = 598
        Me.bRowHeaderMaskClear2.Text = "Clear"
        '
        'bRowHeaderMaskClear3
        '
        Me.bRowHeaderMaskClear3.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.bRowHeaderMaskClear3.Location = New System.Drawing.Point(610, 140)
        Me.bRowHeaderMaskClear3.Name = "bRowHeaderMaskClear3"
        Me.bRowHeaderMaskClear3.Size = New System.Drawing.Size(56, 20)
        Me.bRowHeaderMaskClear3.TabIndex = 599
        Me.bRowHeaderMaskClear3.Text = "Clear"
        '
        'bRowHeaderMaskClear4
        '
        Me.bRowHeaderMaskClear4.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.bRowHeaderMaskClear4.Location = New System.Drawing.Point(610, 166)
        Me.bRowHeaderMaskClear4.Name = "bRowHeaderMaskClear4"
        Me.bRowHeaderMaskClear4.Size = New System.Drawing.Size(56, 20)
        Me.bRowHeaderMaskClear4.TabIndex = 600
        Me.bRowHeaderMaskClear4.Text = "Clear"
        '
        'bRowHeaderMaskClear5
        '
        Me.bRowHeaderMaskClear5.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.bRowHeaderMaskClear5.Location = New System.Drawing.Point(610, 192)
        Me.bRowHeaderMaskClear5.Name = "bRowHeaderMaskClear5"
        Me.bRowHeaderMaskClear5.Size = New System.Drawing.Size(56, 20)
        Me.bRowHeaderMaskClear5.TabIndex = 601
        Me.bRowHeaderMaskClear5.Text = "Clear"
        '
        'bRowHeaderMaskClear6
        '
        Me.bRowHeaderMaskClear6.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.bRowHeaderMaskClear6.Location = New System.Drawing.Point(610, 218)
        Me.bRowHeaderMaskClear6.Name = "bRowHeaderMaskClear6"
        Me.bRowHeaderMaskClear6.Size = New System.Drawing.Size(56, 20)
        Me.bRowHeaderMaskClear6.TabIndex = 602
        Me.bRowHeaderMaskClear6.Text = "Clear"
        '
        'bRowHeaderMaskClear7
        '
        Me.bRowHeaderMaskClear7.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.bRowHeaderMaskClear7.Location = New System.Drawing.Point(610, 244)
        Me.bRowHeaderMaskClear7.Name = "bRowHeaderMaskClear7"
        Me.bRowHeaderMaskClear7.Size = New System.Drawing.Size(56, 20)
        Me.bRowHeaderMaskClear7.TabIndex = 603
        Me.bRowHeaderMaskClear7.Text = "Clear"
        '
        'bRowHeaderMaskClear8
        '
        Me.bRowHeaderMaskClear8.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.bRowHeaderMaskClear8.Location = New System.Drawing.Point(610, 270)
        Me.bRowHeaderMaskClear8.Name = "bRowHeaderMaskClear8"
        Me.bRowHeaderMaskClear8.Size = New System.Drawing.Size(56, 20)
        Me.bRowHeaderMaskClear8.TabIndex = 604
        Me.bRowHeaderMaskClear8.Text = "Clear"
        '
        'bRowHeaderMaskClear9
        '
        Me.bRowHeaderMaskClear9.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.bRowHeaderMaskClear9.Location = New System.Drawing.Point(610, 296)
        Me.bRowHeaderMaskClear9.Name = "bRowHeaderMaskClear9"
        Me.bRowHeaderMaskClear9.Size = New System.Drawing.Size(56, 20)
        Me.bRowHeaderMaskClear9.TabIndex = 605
        Me.bRowHeaderMaskClear9.Text = "Clear"
        '
        'bRowHeaderMaskClear10
        '
        Me.bRowHeaderMaskClear10.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.bRowHeaderMaskClear10.Location = New System.Drawing.Point(610, 322)
        Me.bRowHeaderMaskClear10.Name = "bRowHeaderMaskClear10"
        Me.bRowHeaderMaskClear10.Size = New System.Drawing.Size(56, 20)
        Me.bRowHeaderMaskClear10.TabIndex = 606
        Me.bRowHeaderMaskClear10.Text = "Clear"
        '
        'bRowHeaderMaskClear11
        '
        Me.bRowHeaderMaskClear11.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.bRowHeaderMaskClear11.Location = New System.Drawing.Point(610, 348)
        Me.bRowHeaderMaskClear11.Name = "bRowHeaderMaskClear11"
        Me.bRowHeaderMaskClear11.Size = New System.Drawing.Size(56, 20)
        Me.bRowHeaderMaskClear11.TabIndex = 607
        Me.bRowHeaderMaskClear11.Text = "Clear"
        '
        'bRowHeaderMaskClear12
        '
        Me.bRowHeaderMaskClear12.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.bRowHeaderMaskClear12.Location = New System.Drawing.Point(610, 374)
        Me.bRowHeaderMaskClear12.Name = "bRowHeaderMaskClear12"
        Me.bRowHeaderMaskClear12.Size = New System.Drawing.Size(56, 20)
        Me.bRowHeaderMaskClear12.TabIndex = 608
        Me.bRowHeaderMaskClear12.Text = "Clear"
        '
        'bRowHeaderMaskClear13
        '
        Me.bRowHeaderMaskClear13.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.bRowHeaderMaskClear13.Controls.Add(Me.RadButton14)
        Me.bRowHeaderMaskClear13.Location = New System.Drawing.Point(610, 400)
        Me.bRowHeaderMaskClear13.Name = "bRowHeaderMaskClear13"
        Me.bRowHeaderMaskClear13.Size = New System.Drawing.Size(56, 20)
        Me.bRowHeaderMaskClear13.TabIndex = 609
        Me.bRowHeaderMaskClear13.Text = "Clear"
        '
        'RadButton14
        '
        Me.RadButton14.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.RadButton14.Location = New System.Drawing.Point(0, 24)
        Me.RadButton14.Name = "RadButton14"
        Me.RadButton14.Size = New System.Drawing.Size(56, 20)
        Me.RadButton14.TabIndex = 610
        Me.RadButton14.Text = "Clear"
        '
        'bRowHeaderMaskClear14
        '
        Me.bRowHeaderMaskClear14.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.bRowHeaderMaskClear14.Location = New System.Drawing.Point(610, 426)
        Me.bRowHeaderMaskClear14.Name = "bRowHeaderMaskClear14"
        Me.bRowHeaderMaskClear14.Size = New System.Drawing.Size(56, 20)
        Me.bRowHeaderMaskClear14.TabIndex = 610
        Me.bRowHeaderMaskClear14.Text = "Clear"
        '
        'bValueMaskClear
        '
        Me.bValueMaskClear.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.bValueMaskClear.Location = New System.Drawing.Point(971, 512)
        Me.bValueMaskClear.Name = "bValueMaskClear"
        Me.bValueMaskClear.Size = New System.Drawing.Size(56, 20)
        Me.bValueMaskClear.TabIndex = 611
        Me.bValueMaskClear.Text = "Clear"
        '
        'bColumnHeaderMaskClear9
        '
        Me.bColumnHeaderMaskClear9.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.bColumnHeaderMaskClear9.Location = New System.Drawing.Point(610, 695)
        Me.bColumnHeaderMaskClear9.Name = "bColumnHeaderMaskClear9"
        Me.bColumnHeaderMaskClear9.Size = New System.Drawing.Size(56, 20)
        Me.bColumnHeaderMaskClear9.TabIndex = 631
        Me.bColumnHeaderMaskClear9.Text = "Clear"
        '
        'bColumnHeaderMaskClear8
        '
        Me.bColumnHeaderMaskClear8.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.bColumnHeaderMaskClear8.Location = New System.Drawing.Point(610, 669)
        Me.bColumnHeaderMaskClear8.Name = "bColumnHeaderMaskClear8"
        Me.bColumnHeaderMaskClear8.Size = New System.Drawing.Size(56, 20)
        Me.bColumnHeaderMaskClear8.TabIndex = 630
        Me.bColumnHeaderMaskClear8.Text = "Clear"
        '
        'bColumnHeaderMaskClear7
        '
        Me.bColumnHeaderMaskClear7.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.bColumnHeaderMaskClear7.Location = New System.Drawing.Point(610, 643)
        Me.bColumnHeaderMaskClear7.Name = "bColumnHeaderMaskClear7"
        Me.bColumnHeaderMaskClear7.Size = New System.Drawing.Size(56, 20)
        Me.bColumnHeaderMaskClear7.TabIndex = 629
        Me.bColumnHeaderMaskClear7.Text = "Clear"
        '
        'bColumnHeaderMaskClear6
        '
        Me.bColumnHeaderMaskClear6.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.bColumnHeaderMaskClear6.Location = New System.Drawing.Point(610, 617)
        Me.bColumnHeaderMaskClear6.Name = "bColumnHeaderMaskClear6"
        Me.bColumnHeaderMaskClear6.Size = New System.Drawing.Size(56, 20)
        Me.bColumnHeaderMaskClear6.TabIndex = 628
        Me.bColumnHeaderMaskClear6.Text = "Clear"
        '
        'bColumnHeaderMaskClear5
        '
        Me.bColumnHeaderMaskClear5.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.bColumnHeaderMaskClear5.Location = New System.Drawing.Point(610, 591)
        Me.bColumnHeaderMaskClear5.Name = "bColumnHeaderMaskClear5"
        Me.bColumnHeaderMaskClear5.Size = New System.Drawing.Size(56, 20)
        Me.bColumnHeaderMaskClear5.TabIndex = 627
        Me.bColumnHeaderMaskClear5.Text = "Clear"
        '
        'bColumnHeaderMaskClear4
        '
        Me.bColumnHeaderMaskClear4.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.bColumnHeaderMaskClear4.Location = New System.Drawing.Point(610, 565)
        Me.bColumnHeaderMaskClear4.Name = "bColumnHeaderMaskClear4"
        Me.bColumnHeaderMaskClear4.Size = New System.Drawing.Size(56, 20)
        Me.bColumnHeaderMaskClear4.TabIndex = 626
        Me.bColumnHeaderMaskClear4.Text = "Clear"
        '
        'bColumnHeaderMaskClear3
        '
        Me.bColumnHeaderMaskClear3.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.bColumnHeaderMaskClear3.Location = New System.Drawing.Point(610, 539)
        Me.bColumnHeaderMaskClear3.Name = "bColumnHeaderMaskClear3"
        Me.bColumnHeaderMaskClear3.Size = New System.Drawing.Size(56, 20)
        Me.bColumnHeaderMaskClear3.TabIndex = 625
        Me.bColumnHeaderMaskClear3.Text = "Clear"
        '
        'bColumnHeaderMaskClear2
        '
        Me.bColumnHeaderMaskClear2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.bColumnHeaderMaskClear2.Location = New System.Drawing.Point(610, 513)
        Me.bColumnHeaderMaskClear2.Name = "bColumnHeaderMaskClear2"
        Me.bColumnHeaderMaskClear2.Size = New System.Drawing.Size(56, 20)
        Me.bColumnHeaderMaskClear2.TabIndex = 624
        Me.bColumnHeaderMaskClear2.Text = "Clear"
        '
        'bColumnHeaderMaskClear1
        '
        Me.bColumnHeaderMaskClear1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.bColumnHeaderMaskClear1.Location = New System.Drawing.Point(610, 487)
        Me.bColumnHeaderMaskClear1.Name = "bColumnHeaderMaskClear1"
        Me.bColumnHeaderMaskClear1.Size = New System.Drawing.Size(56, 20)
        Me.bColumnHeaderMaskClear1.TabIndex = 623
        Me.bColumnHeaderMaskClear1.Text = "Clear"
        '
        'bColumnHeaderMaskClear0
        '
        Me.bColumnHeaderMaskClear0.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.bColumnHeaderMaskClear0.Location = New System.Drawing.Point(610, 461)
        Me.bColumnHeaderMaskClear0.Name = "bColumnHeaderMaskClear0"
        Me.bColumnHeaderMaskClear0.Size = New System.Drawing.Size(56, 20)
        Me.bColumnHeaderMaskClear0.TabIndex = 622
        Me.bColumnHeaderMaskClear0.Text = "Clear"
        '
        'ColumnHeaderMask9
        '
        Me.ColumnHeaderMask9.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ColumnHeaderMask9.Location = New System.Drawing.Point(353, 695)
        Me.ColumnHeaderMask9.Name = "ColumnHeaderMask9"
        Me.ColumnHeaderMask9.RootElement.UseDefaultDisabledPaint = True
        Me.ColumnHeaderMask9.Size = New System.Drawing.Size(251, 20)
        Me.ColumnHeaderMask9.TabIndex = 621
        '
        'ColumnHeaderMask8
        '
        Me.ColumnHeaderMask8.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ColumnHeaderMask8.Location = New System.Drawing.Point(353, 669)
        Me.ColumnHeaderMask8.Name = "ColumnHeaderMask8"
        Me.ColumnHeaderMask8.RootElement.UseDefaultDisabledPaint = True
        Me.ColumnHeaderMask8.Size = New System.Drawing.Size(251, 20)
        Me.ColumnHeaderMask8.TabIndex = 620
        '
        'ColumnHeaderMask7
        '
        Me.ColumnHeaderMask7.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ColumnHeaderMask7.Location = New System.Drawing.Point(353, 643)
        Me.ColumnHeaderMask7.Name = "ColumnHeaderMask7"
        Me.ColumnHeaderMask7.RootElement.UseDefaultDisabledPaint = True
        Me.ColumnHeaderMask7.Size = New System.Drawing.Size(251, 20)
        Me.ColumnHeaderMask7.TabIndex = 619
        '
        'ColumnHeaderMask6
        '
        Me.ColumnHeaderMask6.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ColumnHeaderMask6.Location = New System.Drawing.Point(353, 617)
        Me.ColumnHeaderMask6.Name = "ColumnHeaderMask6"
        Me.ColumnHeaderMask6.RootElement.UseDefaultDisabledPaint = True
        Me.ColumnHeaderMask6.Size = New System.Drawing.Size(251, 20)
        Me.ColumnHeaderMask6.TabIndex = 618
        '
        'ColumnHeaderMask5
        '
        Me.ColumnHeaderMask5.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ColumnHeaderMask5.Location = New System.Drawing.Point(353, 591)
        Me.ColumnHeaderMask5.Name = "ColumnHeaderMask5"
        Me.ColumnHeaderMask5.RootElement.UseDefaultDisabledPaint = True
        Me.ColumnHeaderMask5.Size = New System.Drawing.Size(251, 20)
        Me.ColumnHeaderMask5.TabIndex = 617
        '
        'ColumnHeaderMask4
        '
        Me.ColumnHeaderMask4.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ColumnHeaderMask4.Location = New System.Drawing.Point(353, 565)
        Me.ColumnHeaderMask4.Name = "ColumnHeaderMask4"
        Me.ColumnHeaderMask4.RootElement.UseDefaultDisabledPaint = True
        Me.ColumnHeaderMask4.Size = New System.Drawing.Size(251, 20)
        Me.ColumnHeaderMask4.TabIndex = 616
        '
        'ColumnHeaderMask3
        '
        Me.ColumnHeaderMask3.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ColumnHeaderMask3.Location = New System.Drawing.Point(353, 539)
        Me.ColumnHeaderMask3.Name = "ColumnHeaderMask3"
        Me.ColumnHeaderMask3.RootElement.UseDefaultDisabledPaint = True
        Me.ColumnHeaderMask3.Size = New System.Drawing.Size(251, 20)
        Me.ColumnHeaderMask3.TabIndex = 615
        '
        'ColumnHeaderMask2
        '
        Me.ColumnHeaderMask2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ColumnHeaderMask2.Location = New System.Drawing.Point(353, 513)
        Me.ColumnHeaderMask2.Name = "ColumnHeaderMask2"
        Me.ColumnHeaderMask2.RootElement.UseDefaultDisabledPaint = True
        Me.ColumnHeaderMask2.Size = New System.Drawing.Size(251, 20)
        Me.ColumnHeaderMask2.TabIndex = 614
        '
        'ColumnHeaderMask1
        '
        Me.ColumnHeaderMask1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ColumnHeaderMask1.Location = New System.Drawing.Point(353, 487)
        Me.ColumnHeaderMask1.Name = "ColumnHeaderMask1"
        Me.ColumnHeaderMask1.RootElement.UseDefaultDisabledPaint = True
        Me.ColumnHeaderMask1.Size = New System.Drawing.Size(251, 20)
        Me.ColumnHeaderMask1.TabIndex = 613
        '
        'ColumnHeaderMask0
        '
        Me.ColumnHeaderMask0.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ColumnHeaderMask0.Location = New System.Drawing.Point(353, 461)
        Me.ColumnHeaderMask0.Name = "ColumnHeaderMask0"
        Me.ColumnHeaderMask0.RootElement.UseDefaultDisabledPaint = True
        Me.ColumnHeaderMask0.Size = New System.Drawing.Size(251, 20)
        Me.ColumnHeaderMask0.TabIndex = 612
        '
        'RowHeaderActive0
        '
        Me.RowHeaderActive0.Location = New System.Drawing.Point(147, 64)
        Me.RowHeaderActive0.Name = "RowHeaderActive0"
        Me.RowHeaderActive0.Size = New System.Drawing.Size(15, 15)
        Me.RowHeaderActive0.TabIndex = 632
        '
        'RowHeaderActive1
        '
        Me.RowHeaderActive1.Location = New System.Drawing.Point(147, 91)
        Me.RowHeaderActive1.Name = "RowHeaderActive1"
        Me.RowHeaderActive1.Size = New System.Drawing.Size(15, 15)
        Me.RowHeaderActive1.TabIndex = 633
        '
        'RowHeaderActive2
        '
        Me.RowHeaderActive2.Location = New System.Drawing.Point(147, 116)
        Me.RowHeaderActive2.Name = "RowHeaderActive2"
        Me.RowHeaderActive2.Size = New System.Drawing.Size(15, 15)
        Me.RowHeaderActive2.TabIndex = 634
        '
        'RowHeaderActive5
        '
        Me.RowHeaderActive5.Location = New System.Drawing.Point(147, 195)
        Me.RowHeaderActive5.Name = "RowHeaderActive5"
        Me.RowHeaderActive5.Size = New System.Drawing.Size(15, 15)
        Me.RowHeaderActive5.TabIndex = 637
        '
        'RowHeaderActive4
        '
        Me.RowHeaderActive4.Location = New System.Drawing.Point(147, 170)
        Me.RowHeaderActive4.Name = "RowHeaderActive4"
        Me.RowHeaderActive4.Size = New System.Drawing.Size(15, 15)
        Me.RowHeaderActive4.TabIndex = 636
        '
        'RowHeaderActive3
        '
        Me.RowHeaderActive3.Location = New System.Drawing.Point(147, 143)
        Me.RowHeaderActive3.Name = "RowHeaderActive3"
        Me.RowHeaderActive3.Size = New System.Drawing.Size(15, 15)
        Me.RowHeaderActive3.TabIndex = 635
        '
        'RowHeaderActive8
        '
        Me.RowHeaderActive8.Location = New System.Drawing.Point(147, 272)
        Me.RowHeaderActive8.Name = "RowHeaderActive8"
        Me.RowHeaderActive8.Size = New System.Drawing.Size(15, 15)
        Me.RowHeaderActive8.TabIndex = 640
        '
        'RowHeaderActive7
        '
        Me.RowHeaderActive7.Location = New System.Drawing.Point(147, 247)
        Me.RowHeaderActive7.Name = "RowHeaderActive7"
        Me.RowHeaderActive7.Size = New System.Drawing.Size(15, 15)
        Me.RowHeaderActive7.TabIndex = 639
        '
        'RowHeaderActive6
        '
        Me.RowHeaderActive6.Location = New System.Drawing.Point(147, 220)
        Me.RowHeaderActive6.Name = "RowHeaderActive6"
        Me.RowHeaderActive6.Size = New System.Drawing.Size(15, 15)
        Me.RowHeaderActive6.TabIndex = 638
        '
        'RowHeaderActive11
        '
        Me.RowHeaderActive11.Location = New System.Drawing.Point(147, 351)
        Me.RowHeaderActive11.Name = "RowHeaderActive11"
        Me.RowHeaderActive11.Size = New System.Drawing.Size(15, 15)
        Me.RowHeaderActive11.TabIndex = 643
        '
        'RowHeaderActive10
        '
        Me.RowHeaderActive10.Location = New System.Drawing.Point(147, 326)
        Me.RowHeaderActive10.Name = "RowHeaderActive10"
        Me.RowHeaderActive10.Size = New System.Drawing.Size(15, 15)
        Me.RowHeaderActive10.TabIndex = 642
        '
        'RowHeaderActive9
        '
        Me.RowHeaderActive9.Location = New System.Drawing.Point(147, 299)
        Me.RowHeaderActive9.Name = "RowHeaderActive9"
        Me.RowHeaderActive9.Size = New System.Drawing.Size(15, 15)
        Me.RowHeaderActive9.TabIndex = 641
        '
        'RowHeaderActive14
        '
        Me.RowHeaderActive14.Location = New System.Drawing.Point(147, 429)
        Me.RowHeaderActive14.Name = "RowHeaderActive14"
        Me.RowHeaderActive14.Size = New System.Drawing.Size(15, 15)
        Me.RowHeaderActive14.TabIndex = 646
        '
        'RowHeaderActive13
        '
        Me.RowHeaderActive13.Location = New System.Drawing.Point(147, 404)
        Me.RowHeaderActive13.Name = "RowHeaderActive13"
        Me.RowHeaderActive13.Size = New System.Drawing.Size(15, 15)
        Me.RowHeaderActive13.TabIndex = 645
        '
        'RowHeaderActive12
        '
        Me.RowHeaderActive12.Location = New System.Drawing.Point(147, 377)
        Me.RowHeaderActive12.Name = "RowHeaderActive12"
        Me.RowHeaderActive12.Size = New System.Drawing.Size(15, 15)
        Me.RowHeaderActive12.TabIndex = 644
        '
        'ColumnHeaderActive2
        '
        Me.ColumnHeaderActive2.Location = New System.Drawing.Point(147, 515)
        Me.ColumnHeaderActive2.Name = "ColumnHeaderActive2"
        Me.ColumnHeaderActive2.Size = New System.Drawing.Size(15, 15)
        Me.ColumnHeaderActive2.TabIndex = 649
        '
        'ColumnHeaderActive1
        '
        Me.ColumnHeaderActive1.Location = New System.Drawing.Point(147, 490)
        Me.ColumnHeaderActive1.Name = "ColumnHeaderActive1"
        Me.ColumnHeaderActive1.Size = New System.Drawing.Size(15, 15)
        Me.ColumnHeaderActive1.TabIndex = 648
        '
        'ColumnHeaderActive0
        '
        Me.ColumnHeaderActive0.Location = New System.Drawing.Point(147, 463)
        Me.ColumnHeaderActive0.Name = "ColumnHeaderActive0"
        Me.ColumnHeaderActive0.Size = New System.Drawing.Size(15, 15)
        Me.ColumnHeaderActive0.TabIndex = 647
        '
        'ColumnHeaderActive5
        '
        Me.ColumnHeaderActive5.Location = New System.Drawing.Point(147, 594)
        Me.ColumnHeaderActive5.Name = "ColumnHeaderActive5"
        Me.ColumnHeaderActive5.Size = New System.Drawing.Size(15, 15)
        Me.ColumnHeaderActive5.TabIndex = 652
        '
        'ColumnHeaderActive4
        '
        Me.ColumnHeaderActive4.Location = New System.Drawing.Point(147, 569)
        Me.ColumnHeaderActive4.Name = "ColumnHeaderActive4"
        Me.ColumnHeaderActive4.Size = New System.Drawing.Size(15, 15)
        Me.ColumnHeaderActive4.TabIndex = 651
        '
        'ColumnHeaderActive3
        '
        Me.ColumnHeaderActive3.Location = New System.Drawing.Point(147, 542)
        Me.ColumnHeaderActive3.Name = "ColumnHeaderActive3"
        Me.ColumnHeaderActive3.Size = New System.Drawing.Size(15, 15)
        Me.ColumnHeaderActive3.TabIndex = 650
        '
        'ColumnHeaderActive8
        '
        Me.ColumnHeaderActive8.Location = New System.Drawing.Point(147, 671)
        Me.ColumnHeaderActive8.Name = "ColumnHeaderActive8"
        Me.ColumnHeaderActive8.Size = New System.Drawing.Size(15, 15)
        Me.ColumnHeaderActive8.TabIndex = 655
        '
        'ColumnHeaderActive7
        '
        Me.ColumnHeaderActive7.Location = New System.Drawing.Point(147, 646)
        Me.ColumnHeaderActive7.Name = "ColumnHeaderActive7"
        Me.ColumnHeaderActive7.Size = New System.Drawing.Size(15, 15)
        Me.ColumnHeaderActive7.TabIndex = 654
        '
        'ColumnHeaderActive6
        '
        Me.ColumnHeaderActive6.Location = New System.Drawing.Point(147, 619)
        Me.ColumnHeaderActive6.Name = "ColumnHeaderActive6"
        Me.ColumnHeaderActive6.Size = New System.Drawing.Size(15, 15)
        Me.ColumnHeaderActive6.TabIndex = 653
        '
        'ColumnHeaderActive9
        '
        Me.ColumnHeaderActive9.Location = New System.Drawing.Point(147, 698)
        Me.ColumnHeaderActive9.Name = "ColumnHeaderActive9"
        Me.ColumnHeaderActive9.Size = New System.Drawing.Size(15, 15)
        Me.ColumnHeaderActive9.TabIndex = 656
        '
        'FormPivotHelper
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoScroll = True
        Me.ClientSize = New System.Drawing.Size(1042, 762)
        Me.Controls.Add(Me.ColumnHeaderActive9)
        Me.Controls.Add(Me.ColumnHeaderActive8)
        Me.Controls.Add(Me.ColumnHeaderActive7)
        Me.Controls.Add(Me.ColumnHeaderActive6)
        Me.Controls.Add(Me.ColumnHeaderActive5)
        Me.Controls.Add(Me.ColumnHeaderActive4)
        Me.Controls.Add(Me.ColumnHeaderActive3)
        Me.Controls.Add(Me.ColumnHeaderActive2)
        Me.Controls.Add(Me.ColumnHeaderActive1)
        Me.Controls.Add(Me.ColumnHeaderActive0)
        Me.Controls.Add(Me.RowHeaderActive14)
        Me.Controls.Add(Me.RowHeaderActive13)
        Me.Controls.Add(Me.RowHeaderActive12)
        Me.Controls.Add(Me.RowHeaderActive11)
        Me.Controls.Add(Me.RowHeaderActive10)
        Me.Controls.Add(Me.RowHeaderActive9)
        Me.Controls.Add(Me.RowHeaderActive8)
        Me.Controls.Add(Me.RowHeaderActive7)
        Me.Controls.Add(Me.RowHeaderActive6)
        Me.Controls.Add(Me.RowHeaderActive5)
        Me.Controls.Add(Me.RowHeaderActive4)
        Me.Controls.Add(Me.RowHeaderActive3)
        Me.Controls.Add(Me.RowHeaderActive2)
        Me.Controls.Add(Me.RowHeaderActive1)
        Me.Controls.Add(Me.RowHeaderActive0)
        Me.Controls.Add(Me.bColumnHeaderMaskClear9)
        Me.Controls.Add(Me.bColumnHeaderMaskClear8)
        Me.Controls.Add(Me.bColumnHeaderMaskClear7)
        Me.Controls.Add(Me.bColumnHeaderMaskClear6)
        Me.Controls.Add(Me.bColumnHeaderMaskClear5)
        Me.Controls.Add(Me.bColumnHeaderMaskClear4)
        Me.Controls.Add(Me.bColumnHeaderMaskClear3)
        Me.Controls.Add(Me.bColumnHeaderMaskClear2)
        Me.Controls.Add(Me.bColumnHeaderMaskClear1)
        Me.Controls.Add(Me.bColumnHeaderMaskClear0)
        Me.Controls.Add(Me.ColumnHeaderMask9)
        Me.Controls.Add(Me.ColumnHeaderMask8)
        Me.Controls.Add(Me.ColumnHeaderMask7)
        Me.Controls.Add(Me.ColumnHeaderMask6)
        Me.Controls.Add(Me.ColumnHeaderMask5)
        Me.Controls.Add(Me.ColumnHeaderMask4)
        Me.Controls.Add(Me.ColumnHeaderMask3)
        Me.Controls.Add(Me.ColumnHeaderMask2)
        Me.Controls.Add(Me.ColumnHeaderMask1)
        Me.Controls.Add(Me.ColumnHeaderMask0)
        Me.Controls.Add(Me.bValueMaskClear)
        Me.Controls.Add(Me.bRowHeaderMaskClear14)
        Me.Controls.Add(Me.bRowHeaderMaskClear13)
        Me.Controls.Add(Me.bRowHeaderMaskClear12)
        Me.Controls.Add(Me.bRowHeaderMaskClear11)
        Me.Controls.Add(Me.bRowHeaderMaskClear10)
        Me.Controls.Add(Me.bRowHeaderMaskClear9)
        Me.Controls.Add(Me.bRowHeaderMaskClear8)
        Me.Controls.Add(Me.bRowHeaderMaskClear7)
        Me.Controls.Add(Me.bRowHeaderMaskClear6)
        Me.Controls.Add(Me.bRowHeaderMaskClear5)
        Me.Controls.Add(Me.bRowHeaderMaskClear4)
        Me.Controls.Add(Me.bRowHeaderMaskClear3)
        Me.Controls.Add(Me.bRowHeaderMaskClear2)
        Me.Controls.Add(Me.bRowHeaderMaskClear1)
        Me.Controls.Add(Me.bRowHeaderMaskClear0)
        Me.Controls.Add(Me.RowHeaderMask14)
        Me.Controls.Add(Me.RowHeaderMask13)
        Me.Controls.Add(Me.RowHeaderMask12)
        Me.Controls.Add(Me.RowHeaderMask11)
        Me.Controls.Add(Me.RowHeaderMask10)
        Me.Controls.Add(Me.RadLabel31)
        Me.Controls.Add(Me.RowHeaderMask9)
        Me.Controls.Add(Me.RowHeaderMask8)
        Me.Controls.Add(Me.RowHeaderMask7)
        Me.Controls.Add(Me.RowHeaderMask6)
        Me.Controls.Add(Me.RowHeaderMask5)
        Me.Controls.Add(Me.RowHeaderMask4)
        Me.Controls.Add(Me.RowHeaderMask3)
        Me.Controls.Add(Me.RowHeaderMask2)
        Me.Controls.Add(Me.RowHeaderMask1)
        Me.Controls.Add(Me.RowHeaderMask0)
        Me.Controls.Add(Me.RowHeaderSort14)
        Me.Controls.Add(Me.RowHeaderWidth14)
        Me.Controls.Add(Me.RadLabel29)
        Me.Controls.Add(Me.RowHeader14)
        Me.Controls.Add(Me.RowHeaderSort13)
        Me.Controls.Add(Me.RowHeaderWidth13)
        Me.Controls.Add(Me.RadLabel30)
        Me.Controls.Add(Me.RowHeader13)
        Me.Controls.Add(Me.LblDefFile)
        Me.Controls.Add(Me.bDefFile)
        Me.Controls.Add(Me.DefFile)
        Me.Controls.Add(Me.bSaveToFile)
        Me.Controls.Add(Me.RowHeaderSort12)
        Me.Controls.Add(Me.RowHeaderWidth12)
        Me.Controls.Add(Me.RadLabel27)
        Me.Controls.Add(Me.RowHeader12)
        Me.Controls.Add(Me.RowHeaderSort11)
        Me.Controls.Add(Me.RowHeaderWidth11)
        Me.Controls.Add(Me.RadLabel28)
        Me.Controls.Add(Me.RowHeader11)
        Me.Controls.Add(Me.bExit)
        Me.Controls.Add(Me.RowHeaderSort10)
        Me.Controls.Add(Me.RowHeaderWidth10)
        Me.Controls.Add(Me.RadLabel26)
        Me.Controls.Add(Me.RowHeader10)
        Me.Controls.Add(Me.RadLabel25)
        Me.Controls.Add(Me.RadLabel24)
        Me.Controls.Add(Me.RadLabel23)
        Me.Controls.Add(Me.bSave)
        Me.Controls.Add(Me.bApply)
        Me.Controls.Add(Me.ValueAggregateFunction)
        Me.Controls.Add(Me.RadLabel22)
        Me.Controls.Add(Me.RadLabel21)
        Me.Controls.Add(Me.RadLabel20)
        Me.Controls.Add(Me.ValueMask)
        Me.Controls.Add(Me.ValueFormat)
        Me.Controls.Add(Me.ValueColumn)
        Me.Controls.Add(Me.RadLabel19)
        Me.Controls.Add(Me.RowHeaderSort8)
        Me.Controls.Add(Me.RowHeaderSort9)
        Me.Controls.Add(Me.RowHeaderSort6)
        Me.Controls.Add(Me.RowHeaderSort7)
        Me.Controls.Add(Me.RowHeaderSort4)
        Me.Controls.Add(Me.RowHeaderSort5)
        Me.Controls.Add(Me.RowHeaderSort2)
        Me.Controls.Add(Me.RowHeaderSort3)
        Me.Controls.Add(Me.RowHeaderSort0)
        Me.Controls.Add(Me.RowHeaderSort1)
        Me.Controls.Add(Me.RowHeaderWidth9)
        Me.Controls.Add(Me.RowHeaderWidth8)
        Me.Controls.Add(Me.RowHeaderWidth7)
        Me.Controls.Add(Me.RowHeaderWidth6)
        Me.Controls.Add(Me.RowHeaderWidth5)
        Me.Controls.Add(Me.RowHeaderWidth4)
        Me.Controls.Add(Me.RowHeaderWidth3)
        Me.Controls.Add(Me.RowHeaderWidth2)
        Me.Controls.Add(Me.RowHeaderWidth1)
        Me.Controls.Add(Me.RowHeaderWidth0)
        Me.Controls.Add(Me.RadLabel9)
        Me.Controls.Add(Me.ColumnHeader8)
        Me.Controls.Add(Me.RadLabel10)
        Me.Controls.Add(Me.ColumnHeader9)
        Me.Controls.Add(Me.RadLabel11)
        Me.Controls.Add(Me.ColumnHeader6)
        Me.Controls.Add(Me.RadLabel12)
        Me.Controls.Add(Me.ColumnHeader7)
        Me.Controls.Add(Me.RadLabel13)
        Me.Controls.Add(Me.ColumnHeader4)
        Me.Controls.Add(Me.RadLabel14)
        Me.Controls.Add(Me.ColumnHeader5)
        Me.Controls.Add(Me.RadLabel15)
        Me.Controls.Add(Me.ColumnHeader2)
        Me.Controls.Add(Me.RadLabel16)
        Me.Controls.Add(Me.ColumnHeader3)
        Me.Controls.Add(Me.RadLabel17)
        Me.Controls.Add(Me.ColumnHeader0)
        Me.Controls.Add(Me.RadLabel18)
        Me.Controls.Add(Me.ColumnHeader1)
        Me.Controls.Add(Me.RadLabel7)
        Me.Controls.Add(Me.RowHeader8)
        Me.Controls.Add(Me.RadLabel8)
        Me.Controls.Add(Me.RowHeader9)
        Me.Controls.Add(Me.RadLabel5)
        Me.Controls.Add(Me.RowHeader6)
        Me.Controls.Add(Me.RadLabel6)
        Me.Controls.Add(Me.RowHeader7)
        Me.Controls.Add(Me.RadLabel3)
        Me.Controls.Add(Me.RowHeader4)
        Me.Controls.Add(Me.RadLabel4)
        Me.Controls.Add(Me.RowHeader5)
        Me.Controls.Add(Me.RadLabel1)
        Me.Controls.Add(Me.RowHeader2)
        Me.Controls.Add(Me.RadLabel2)
        Me.Controls.Add(Me.RowHeader3)
        Me.Controls.Add(Me.lblExport)
        Me.Controls.Add(Me.RowHeader0)
        Me.Controls.Add(Me.lblDB)
        Me.Controls.Add(Me.RowHeader1)
        Me.Name = "FormPivotHelper"
        Me.Text = "FormPivotHelper"
        CType(Me.lblExport, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RowHeader0, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblDB, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RowHeader1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RadLabel1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RowHeader2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RadLabel2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RowHeader3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RadLabel3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RowHeader4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RadLabel4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RowHeader5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RadLabel5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RowHeader6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RadLabel6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RowHeader7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RadLabel7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RowHeader8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RadLabel8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RowHeader9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RadLabel9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ColumnHeader8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RadLabel10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ColumnHeader9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RadLabel11, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ColumnHeader6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RadLabel12, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ColumnHeader7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RadLabel13, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ColumnHeader4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RadLabel14, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ColumnHeader5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RadLabel15, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ColumnHeader2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RadLabel16, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ColumnHeader3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RadLabel17, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ColumnHeader0, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RadLabel18, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ColumnHeader1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RowHeaderWidth0, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RowHeaderWidth1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RowHeaderWidth2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RowHeaderWidth3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RowHeaderWidth4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RowHeaderWidth5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RowHeaderWidth6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RowHeaderWidth7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RowHeaderWidth8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RowHeaderWidth9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RowHeaderSort8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RowHeaderSort9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RowHeaderSort6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RowHeaderSort7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RowHeaderSort4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RowHeaderSort5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RowHeaderSort2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RowHeaderSort3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RowHeaderSort0, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RowHeaderSort1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ValueColumn, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RadLabel19, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ValueFormat, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ValueMask, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RadLabel20, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RadLabel21, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ValueAggregateFunction, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RadLabel22, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.bSave, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.bApply, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RadLabel23, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RadLabel24, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RadLabel25, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RowHeaderSort10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RowHeaderWidth10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RadLabel26, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RowHeader10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.bExit, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RowHeaderSort12, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RowHeaderWidth12, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RadLabel27, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RowHeader12, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RowHeaderSort11, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RowHeaderWidth11, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RadLabel28, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RowHeader11, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.bSaveToFile, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LblDefFile, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.bDefFile, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DefFile, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RowHeaderSort14, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RowHeaderWidth14, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RadLabel29, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RowHeader14, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RowHeaderSort13, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RowHeaderWidth13, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RadLabel30, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RowHeader13, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RowHeaderMask14, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RowHeaderMask13, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RowHeaderMask12, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RowHeaderMask11, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RowHeaderMask10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RadLabel31, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RowHeaderMask9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RowHeaderMask8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RowHeaderMask7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RowHeaderMask6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RowHeaderMask5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RowHeaderMask4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RowHeaderMask3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RowHeaderMask2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RowHeaderMask1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RowHeaderMask0, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.bRowHeaderMaskClear0, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.bRowHeaderMaskClear1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.bRowHeaderMaskClear2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.bRowHeaderMaskClear3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.bRowHeaderMaskClear4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.bRowHeaderMaskClear5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.bRowHeaderMaskClear6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.bRowHeaderMaskClear7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.bRowHeaderMaskClear8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.bRowHeaderMaskClear9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.bRowHeaderMaskClear10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.bRowHeaderMaskClear11, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.bRowHeaderMaskClear12, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.bRowHeaderMaskClear13, System.ComponentModel.ISupportInitialize).EndInit()
        Me.bRowHeaderMaskClear13.ResumeLayout(False)
        CType(Me.RadButton14, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.bRowHeaderMaskClear14, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.bValueMaskClear, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.bColumnHeaderMaskClear9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.bColumnHeaderMaskClear8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.bColumnHeaderMaskClear7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.bColumnHeaderMaskClear6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.bColumnHeaderMaskClear5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.bColumnHeaderMaskClear4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.bColumnHeaderMaskClear3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.bColumnHeaderMaskClear2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.bColumnHeaderMaskClear1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.bColumnHeaderMaskClear0, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ColumnHeaderMask9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ColumnHeaderMask8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ColumnHeaderMask7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ColumnHeaderMask6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ColumnHeaderMask5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ColumnHeaderMask4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ColumnHeaderMask3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ColumnHeaderMask2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ColumnHeaderMask1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ColumnHeaderMask0, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RowHeaderActive0, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RowHeaderActive1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RowHeaderActive2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RowHeaderActive5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RowHeaderActive4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RowHeaderActive3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RowHeaderActive8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RowHeaderActive7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RowHeaderActive6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RowHeaderActive11, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RowHeaderActive10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RowHeaderActive9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RowHeaderActive14, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RowHeaderActive13, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RowHeaderActive12, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ColumnHeaderActive2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ColumnHeaderActive1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ColumnHeaderActive0, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ColumnHeaderActive5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ColumnHeaderActive4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ColumnHeaderActive3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ColumnHeaderActive8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ColumnHeaderActive7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ColumnHeaderActive6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ColumnHeaderActive9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
