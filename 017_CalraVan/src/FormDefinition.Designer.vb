<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormDefinition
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
        Me.FolderDataGroup = New System.Windows.Forms.GroupBox()
        Me.sFormRelationIdValue = New System.Windows.Forms.MaskedTextBox()
        Me.FormRelationIdValue = New System.Windows.Forms.MaskedTextBox()
        Me.lExpand = New System.Windows.Forms.Label()
        Me.Expand = New System.Windows.Forms.CheckBox()
        Me.bColor = New Telerik.WinControls.UI.RadColorBox()
        Me.lColor = New System.Windows.Forms.Label()
        Me.Sequence = New System.Windows.Forms.MaskedTextBox()
        Me.lSequence = New System.Windows.Forms.Label()
        Me.lItalic = New System.Windows.Forms.Label()
        Me.Italic = New System.Windows.Forms.CheckBox()
        Me.lBold = New System.Windows.Forms.Label()
        Me.Bold = New System.Windows.Forms.CheckBox()
        Me.lActive = New System.Windows.Forms.Label()
        Me.Active = New System.Windows.Forms.CheckBox()
        Me.lExprId = New System.Windows.Forms.Label()
        Me.ExprId = New System.Windows.Forms.ComboBox()
        Me.lsFormRelationId = New System.Windows.Forms.Label()
        Me.sFormRelationId = New System.Windows.Forms.ComboBox()
        Me.lFormRelationId = New System.Windows.Forms.Label()
        Me.FormRelationId = New System.Windows.Forms.ComboBox()
        Me.lDBFormat = New System.Windows.Forms.Label()
        Me.DBFormat = New System.Windows.Forms.ComboBox()
        Me.FormDataGroup = New System.Windows.Forms.GroupBox()
        Me.lChartId = New System.Windows.Forms.Label()
        Me.ChartIdList = New System.Windows.Forms.ComboBox()
        Me.FormName = New System.Windows.Forms.MaskedTextBox()
        Me.lFormName = New System.Windows.Forms.Label()
        Me.FormTitle = New System.Windows.Forms.MaskedTextBox()
        Me.lFormTitle = New System.Windows.Forms.Label()
        Me.FormTable = New System.Windows.Forms.ComboBox()
        Me.lFormId = New System.Windows.Forms.Label()
        Me.FormIdList = New System.Windows.Forms.ComboBox()
        Me.bSQLManager = New System.Windows.Forms.Button()
        Me.SQLSelect = New Telerik.WinControls.UI.RadTextBox()
        Me.lSQLSelect = New System.Windows.Forms.Label()
        Me.lFormTable = New System.Windows.Forms.Label()
        Me.Name1 = New System.Windows.Forms.MaskedTextBox()
        Me.lName = New System.Windows.Forms.Label()
        Me.Title = New System.Windows.Forms.MaskedTextBox()
        Me.lTitle = New System.Windows.Forms.Label()
        Me.bNew = New System.Windows.Forms.Button()
        Me.bDelete = New System.Windows.Forms.Button()
        Me.bUpdate = New System.Windows.Forms.Button()
        Me.bUpdateTableDef = New System.Windows.Forms.Button()
        Me.FormId = New System.Windows.Forms.MaskedTextBox()
        Me.ChartId = New System.Windows.Forms.MaskedTextBox()
        Me.FolderDataGroup.SuspendLayout()
        CType(Me.bColor, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.FormDataGroup.SuspendLayout()
        CType(Me.SQLSelect, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'FolderDataGroup
        '
        Me.FolderDataGroup.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.FolderDataGroup.Controls.Add(Me.sFormRelationIdValue)
        Me.FolderDataGroup.Controls.Add(Me.FormRelationIdValue)
        Me.FolderDataGroup.Controls.Add(Me.lExpand)
        Me.FolderDataGroup.Controls.Add(Me.Expand)
        Me.FolderDataGroup.Controls.Add(Me.bColor)
        Me.FolderDataGroup.Controls.Add(Me.lColor)
        Me.FolderDataGroup.Controls.Add(Me.Sequence)
        Me.FolderDataGroup.Controls.Add(Me.lSequence)
        Me.FolderDataGroup.Controls.Add(Me.lItalic)
        Me.FolderDataGroup.Controls.Add(Me.Italic)
        Me.FolderDataGroup.Controls.Add(Me.lBold)
        Me.FolderDataGroup.Controls.Add(Me.Bold)
        Me.FolderDataGroup.Controls.Add(Me.lActive)
        Me.FolderDataGroup.Controls.Add(Me.Active)
        Me.FolderDataGroup.Controls.Add(Me.lExprId)
        Me.FolderDataGroup.Controls.Add(Me.ExprId)
        Me.FolderDataGroup.Controls.Add(Me.lsFormRelationId)
        Me.FolderDataGroup.Controls.Add(Me.sFormRelationId)
        Me.FolderDataGroup.Controls.Add(Me.lFormRelationId)
        Me.FolderDataGroup.Controls.Add(Me.FormRelationId)
        Me.FolderDataGroup.Controls.Add(Me.lDBFormat)
        Me.FolderDataGroup.Controls.Add(Me.DBFormat)
        Me.FolderDataGroup.Location = New System.Drawing.Point(12, 12)
        Me.FolderDataGroup.Name = "FolderDataGroup"
        Me.FolderDataGroup.Size = New System.Drawing.Size(778, 238)
        Me.FolderDataGroup.TabIndex = 287
        Me.FolderDataGroup.TabStop = False
        Me.FolderDataGroup.Text = "Folder Data"
        '
        'sFormRelationIdValue
        '
        Me.sFormRelationIdValue.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.sFormRelationIdValue.Location = New System.Drawing.Point(134, 130)
        Me.sFormRelationIdValue.Name = "sFormRelationIdValue"
        Me.sFormRelationIdValue.Size = New System.Drawing.Size(608, 20)
        Me.sFormRelationIdValue.TabIndex = 312
        '
        'FormRelationIdValue
        '
        Me.FormRelationIdValue.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.FormRelationIdValue.Location = New System.Drawing.Point(134, 75)
        Me.FormRelationIdValue.Name = "FormRelationIdValue"
        Me.FormRelationIdValue.Size = New System.Drawing.Size(608, 20)
        Me.FormRelationIdValue.TabIndex = 311
        '
        'lExpand
        '
        Me.lExpand.Location = New System.Drawing.Point(500, 211)
        Me.lExpand.Name = "lExpand"
        Me.lExpand.Size = New System.Drawing.Size(54, 14)
        Me.lExpand.TabIndex = 310
        Me.lExpand.Text = "Expand?"
        '
        'Expand
        '
        Me.Expand.AutoSize = True
        Me.Expand.Location = New System.Drawing.Point(560, 211)
        Me.Expand.Name = "Expand"
        Me.Expand.Size = New System.Drawing.Size(15, 14)
        Me.Expand.TabIndex = 309
        Me.Expand.UseVisualStyleBackColor = True
        '
        'bColor
        '
        Me.bColor.Location = New System.Drawing.Point(344, 208)
        Me.bColor.Name = "bColor"
        Me.bColor.Size = New System.Drawing.Size(121, 20)
        Me.bColor.TabIndex = 308
        '
        'lColor
        '
        Me.lColor.Location = New System.Drawing.Point(299, 209)
        Me.lColor.Name = "lColor"
        Me.lColor.Size = New System.Drawing.Size(44, 16)
        Me.lColor.TabIndex = 294
        Me.lColor.Text = "Color:"
        '
        'Sequence
        '
        Me.Sequence.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Sequence.Location = New System.Drawing.Point(134, 183)
        Me.Sequence.Name = "Sequence"
        Me.Sequence.Size = New System.Drawing.Size(608, 20)
        Me.Sequence.TabIndex = 292
        '
        'lSequence
        '
        Me.lSequence.Location = New System.Drawing.Point(8, 185)
        Me.lSequence.Name = "lSequence"
        Me.lSequence.Size = New System.Drawing.Size(120, 16)
        Me.lSequence.TabIndex = 291
        Me.lSequence.Text = "Sequence:"
        '
        'lItalic
        '
        Me.lItalic.Location = New System.Drawing.Point(184, 209)
        Me.lItalic.Name = "lItalic"
        Me.lItalic.Size = New System.Drawing.Size(54, 14)
        Me.lItalic.TabIndex = 230
        Me.lItalic.Text = "Italic?"
        '
        'Italic
        '
        Me.Italic.AutoSize = True
        Me.Italic.Location = New System.Drawing.Point(244, 209)
        Me.Italic.Name = "Italic"
        Me.Italic.Size = New System.Drawing.Size(15, 14)
        Me.Italic.TabIndex = 229
        Me.Italic.UseVisualStyleBackColor = True
        '
        'lBold
        '
        Me.lBold.Location = New System.Drawing.Point(7, 209)
        Me.lBold.Name = "lBold"
        Me.lBold.Size = New System.Drawing.Size(120, 16)
        Me.lBold.TabIndex = 228
        Me.lBold.Text = "Bold?"
        '
        'Bold
        '
        Me.Bold.AutoSize = True
        Me.Bold.Location = New System.Drawing.Point(133, 209)
        Me.Bold.Name = "Bold"
        Me.Bold.Size = New System.Drawing.Size(15, 14)
        Me.Bold.TabIndex = 227
        Me.Bold.UseVisualStyleBackColor = True
        '
        'lActive
        '
        Me.lActive.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lActive.Location = New System.Drawing.Point(662, 209)
        Me.lActive.Name = "lActive"
        Me.lActive.Size = New System.Drawing.Size(50, 16)
        Me.lActive.TabIndex = 226
        Me.lActive.Text = "Active?"
        '
        'Active
        '
        Me.Active.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Active.AutoSize = True
        Me.Active.Location = New System.Drawing.Point(727, 209)
        Me.Active.Name = "Active"
        Me.Active.Size = New System.Drawing.Size(15, 14)
        Me.Active.TabIndex = 225
        Me.Active.UseVisualStyleBackColor = True
        '
        'lExprId
        '
        Me.lExprId.Location = New System.Drawing.Point(8, 159)
        Me.lExprId.Name = "lExprId"
        Me.lExprId.Size = New System.Drawing.Size(120, 16)
        Me.lExprId.TabIndex = 222
        Me.lExprId.Text = "Reference Folder:"
        '
        'ExprId
        '
        Me.ExprId.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ExprId.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.ExprId.FormattingEnabled = True
        Me.ExprId.ItemHeight = 13
        Me.ExprId.Location = New System.Drawing.Point(134, 156)
        Me.ExprId.MaxDropDownItems = 24
        Me.ExprId.Name = "ExprId"
        Me.ExprId.Size = New System.Drawing.Size(608, 21)
        Me.ExprId.TabIndex = 221
        '
        'lsFormRelationId
        '
        Me.lsFormRelationId.Location = New System.Drawing.Point(8, 106)
        Me.lsFormRelationId.Name = "lsFormRelationId"
        Me.lsFormRelationId.Size = New System.Drawing.Size(120, 16)
        Me.lsFormRelationId.TabIndex = 220
        Me.lsFormRelationId.Text = "Superior Folder:"
        '
        'sFormRelationId
        '
        Me.sFormRelationId.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.sFormRelationId.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.sFormRelationId.FormattingEnabled = True
        Me.sFormRelationId.ItemHeight = 13
        Me.sFormRelationId.Location = New System.Drawing.Point(134, 103)
        Me.sFormRelationId.MaxDropDownItems = 24
        Me.sFormRelationId.Name = "sFormRelationId"
        Me.sFormRelationId.Size = New System.Drawing.Size(608, 21)
        Me.sFormRelationId.TabIndex = 219
        '
        'lFormRelationId
        '
        Me.lFormRelationId.Location = New System.Drawing.Point(8, 51)
        Me.lFormRelationId.Name = "lFormRelationId"
        Me.lFormRelationId.Size = New System.Drawing.Size(120, 16)
        Me.lFormRelationId.TabIndex = 218
        Me.lFormRelationId.Text = "Folder:"
        '
        'FormRelationId
        '
        Me.FormRelationId.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.FormRelationId.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.FormRelationId.FormattingEnabled = True
        Me.FormRelationId.ItemHeight = 13
        Me.FormRelationId.Location = New System.Drawing.Point(134, 48)
        Me.FormRelationId.MaxDropDownItems = 24
        Me.FormRelationId.Name = "FormRelationId"
        Me.FormRelationId.Size = New System.Drawing.Size(608, 21)
        Me.FormRelationId.TabIndex = 217
        '
        'lDBFormat
        '
        Me.lDBFormat.Location = New System.Drawing.Point(8, 24)
        Me.lDBFormat.Name = "lDBFormat"
        Me.lDBFormat.Size = New System.Drawing.Size(120, 16)
        Me.lDBFormat.TabIndex = 216
        Me.lDBFormat.Text = "Database Format:"
        '
        'DBFormat
        '
        Me.DBFormat.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DBFormat.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.DBFormat.FormattingEnabled = True
        Me.DBFormat.ItemHeight = 13
        Me.DBFormat.Location = New System.Drawing.Point(134, 21)
        Me.DBFormat.MaxDropDownItems = 24
        Me.DBFormat.Name = "DBFormat"
        Me.DBFormat.Size = New System.Drawing.Size(608, 21)
        Me.DBFormat.TabIndex = 215
        '
        'FormDataGroup
        '
        Me.FormDataGroup.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.FormDataGroup.Controls.Add(Me.ChartId)
        Me.FormDataGroup.Controls.Add(Me.FormId)
        Me.FormDataGroup.Controls.Add(Me.lChartId)
        Me.FormDataGroup.Controls.Add(Me.ChartIdList)
        Me.FormDataGroup.Controls.Add(Me.FormName)
        Me.FormDataGroup.Controls.Add(Me.lFormName)
        Me.FormDataGroup.Controls.Add(Me.FormTitle)
        Me.FormDataGroup.Controls.Add(Me.lFormTitle)
        Me.FormDataGroup.Controls.Add(Me.FormTable)
        Me.FormDataGroup.Controls.Add(Me.lFormId)
        Me.FormDataGroup.Controls.Add(Me.FormIdList)
        Me.FormDataGroup.Controls.Add(Me.bSQLManager)
        Me.FormDataGroup.Controls.Add(Me.SQLSelect)
        Me.FormDataGroup.Controls.Add(Me.lSQLSelect)
        Me.FormDataGroup.Controls.Add(Me.lFormTable)
        Me.FormDataGroup.Controls.Add(Me.Name1)
        Me.FormDataGroup.Controls.Add(Me.lName)
        Me.FormDataGroup.Controls.Add(Me.Title)
        Me.FormDataGroup.Controls.Add(Me.lTitle)
        Me.FormDataGroup.Location = New System.Drawing.Point(12, 256)
        Me.FormDataGroup.Name = "FormDataGroup"
        Me.FormDataGroup.Size = New System.Drawing.Size(778, 544)
        Me.FormDataGroup.TabIndex = 288
        Me.FormDataGroup.TabStop = False
        Me.FormDataGroup.Text = "Form Data"
        '
        'lChartId
        '
        Me.lChartId.Location = New System.Drawing.Point(8, 77)
        Me.lChartId.Name = "lChartId"
        Me.lChartId.Size = New System.Drawing.Size(103, 18)
        Me.lChartId.TabIndex = 309
        Me.lChartId.Text = "Chart:"
        '
        'ChartIdList
        '
        Me.ChartIdList.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ChartIdList.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.ChartIdList.FormattingEnabled = True
        Me.ChartIdList.ItemHeight = 13
        Me.ChartIdList.Location = New System.Drawing.Point(134, 74)
        Me.ChartIdList.MaxDropDownItems = 24
        Me.ChartIdList.Name = "ChartIdList"
        Me.ChartIdList.Size = New System.Drawing.Size(608, 21)
        Me.ChartIdList.TabIndex = 308
        '
        'FormName
        '
        Me.FormName.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.FormName.Location = New System.Drawing.Point(134, 179)
        Me.FormName.Name = "FormName"
        Me.FormName.Size = New System.Drawing.Size(608, 20)
        Me.FormName.TabIndex = 307
        '
        'lFormName
        '
        Me.lFormName.Location = New System.Drawing.Point(8, 181)
        Me.lFormName.Name = "lFormName"
        Me.lFormName.Size = New System.Drawing.Size(120, 16)
        Me.lFormName.TabIndex = 306
        Me.lFormName.Text = "Name - Setup:"
        '
        'FormTitle
        '
        Me.FormTitle.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.FormTitle.Location = New System.Drawing.Point(134, 205)
        Me.FormTitle.Name = "FormTitle"
        Me.FormTitle.Size = New System.Drawing.Size(608, 20)
        Me.FormTitle.TabIndex = 305
        '
        'lFormTitle
        '
        Me.lFormTitle.Location = New System.Drawing.Point(8, 207)
        Me.lFormTitle.Name = "lFormTitle"
        Me.lFormTitle.Size = New System.Drawing.Size(120, 16)
        Me.lFormTitle.TabIndex = 304
        Me.lFormTitle.Text = "Title - Setup:"
        '
        'FormTable
        '
        Me.FormTable.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.FormTable.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.FormTable.FormattingEnabled = True
        Me.FormTable.ItemHeight = 13
        Me.FormTable.Location = New System.Drawing.Point(134, 231)
        Me.FormTable.MaxDropDownItems = 24
        Me.FormTable.Name = "FormTable"
        Me.FormTable.Size = New System.Drawing.Size(608, 21)
        Me.FormTable.TabIndex = 303
        '
        'lFormId
        '
        Me.lFormId.Location = New System.Drawing.Point(8, 24)
        Me.lFormId.Name = "lFormId"
        Me.lFormId.Size = New System.Drawing.Size(120, 16)
        Me.lFormId.TabIndex = 302
        Me.lFormId.Text = "Form:"
        '
        'FormIdList
        '
        Me.FormIdList.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.FormIdList.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.FormIdList.FormattingEnabled = True
        Me.FormIdList.ItemHeight = 13
        Me.FormIdList.Location = New System.Drawing.Point(134, 21)
        Me.FormIdList.MaxDropDownItems = 24
        Me.FormIdList.Name = "FormIdList"
        Me.FormIdList.Size = New System.Drawing.Size(608, 21)
        Me.FormIdList.TabIndex = 301
        '
        'bSQLManager
        '
        Me.bSQLManager.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.bSQLManager.Location = New System.Drawing.Point(748, 258)
        Me.bSQLManager.Name = "bSQLManager"
        Me.bSQLManager.Size = New System.Drawing.Size(23, 20)
        Me.bSQLManager.TabIndex = 300
        Me.bSQLManager.Text = "..."
        '
        'SQLSelect
        '
        Me.SQLSelect.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SQLSelect.AutoSize = False
        Me.SQLSelect.Location = New System.Drawing.Point(134, 258)
        Me.SQLSelect.Multiline = True
        Me.SQLSelect.Name = "SQLSelect"
        Me.SQLSelect.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.SQLSelect.Size = New System.Drawing.Size(608, 280)
        Me.SQLSelect.TabIndex = 296
        Me.SQLSelect.TabStop = False
        '
        'lSQLSelect
        '
        Me.lSQLSelect.Location = New System.Drawing.Point(8, 258)
        Me.lSQLSelect.Name = "lSQLSelect"
        Me.lSQLSelect.Size = New System.Drawing.Size(120, 16)
        Me.lSQLSelect.TabIndex = 295
        Me.lSQLSelect.Text = "SQL Select:"
        '
        'lFormTable
        '
        Me.lFormTable.Location = New System.Drawing.Point(8, 234)
        Me.lFormTable.Name = "lFormTable"
        Me.lFormTable.Size = New System.Drawing.Size(120, 16)
        Me.lFormTable.TabIndex = 291
        Me.lFormTable.Text = "Table:"
        '
        'Name1
        '
        Me.Name1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Name1.Location = New System.Drawing.Point(134, 127)
        Me.Name1.Name = "Name1"
        Me.Name1.Size = New System.Drawing.Size(608, 20)
        Me.Name1.TabIndex = 290
        '
        'lName
        '
        Me.lName.Location = New System.Drawing.Point(8, 129)
        Me.lName.Name = "lName"
        Me.lName.Size = New System.Drawing.Size(120, 16)
        Me.lName.TabIndex = 289
        Me.lName.Text = "Name:"
        '
        'Title
        '
        Me.Title.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Title.Location = New System.Drawing.Point(134, 153)
        Me.Title.Name = "Title"
        Me.Title.Size = New System.Drawing.Size(608, 20)
        Me.Title.TabIndex = 288
        '
        'lTitle
        '
        Me.lTitle.Location = New System.Drawing.Point(8, 155)
        Me.lTitle.Name = "lTitle"
        Me.lTitle.Size = New System.Drawing.Size(120, 16)
        Me.lTitle.TabIndex = 287
        Me.lTitle.Text = "Title:"
        '
        'bNew
        '
        Me.bNew.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.bNew.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.bNew.Location = New System.Drawing.Point(562, 806)
        Me.bNew.Name = "bNew"
        Me.bNew.Size = New System.Drawing.Size(60, 24)
        Me.bNew.TabIndex = 300
        Me.bNew.Text = "New"
        '
        'bDelete
        '
        Me.bDelete.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.bDelete.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.bDelete.Location = New System.Drawing.Point(694, 806)
        Me.bDelete.Name = "bDelete"
        Me.bDelete.Size = New System.Drawing.Size(60, 24)
        Me.bDelete.TabIndex = 302
        Me.bDelete.Text = "Delete"
        '
        'bUpdate
        '
        Me.bUpdate.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.bUpdate.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.bUpdate.Location = New System.Drawing.Point(628, 806)
        Me.bUpdate.Name = "bUpdate"
        Me.bUpdate.Size = New System.Drawing.Size(60, 24)
        Me.bUpdate.TabIndex = 301
        Me.bUpdate.Text = "Update"
        '
        'bUpdateTableDef
        '
        Me.bUpdateTableDef.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.bUpdateTableDef.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.bUpdateTableDef.Location = New System.Drawing.Point(146, 806)
        Me.bUpdateTableDef.Name = "bUpdateTableDef"
        Me.bUpdateTableDef.Size = New System.Drawing.Size(104, 24)
        Me.bUpdateTableDef.TabIndex = 303
        Me.bUpdateTableDef.Text = "Update Table"
        '
        'FormId
        '
        Me.FormId.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.FormId.Location = New System.Drawing.Point(134, 48)
        Me.FormId.Name = "FormId"
        Me.FormId.Size = New System.Drawing.Size(608, 20)
        Me.FormId.TabIndex = 310
        '
        'ChartId
        '
        Me.ChartId.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ChartId.Location = New System.Drawing.Point(133, 101)
        Me.ChartId.Name = "ChartId"
        Me.ChartId.Size = New System.Drawing.Size(608, 20)
        Me.ChartId.TabIndex = 311
        '
        'FormDefinition
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(810, 852)
        Me.Controls.Add(Me.bUpdateTableDef)
        Me.Controls.Add(Me.bNew)
        Me.Controls.Add(Me.bDelete)
        Me.Controls.Add(Me.bUpdate)
        Me.Controls.Add(Me.FormDataGroup)
        Me.Controls.Add(Me.FolderDataGroup)
        Me.Name = "FormDefinition"
        Me.RootElement.ApplyShapeToControl = True
        Me.Text = "FormDefinition"
        Me.FolderDataGroup.ResumeLayout(False)
        Me.FolderDataGroup.PerformLayout()
        CType(Me.bColor, System.ComponentModel.ISupportInitialize).EndInit()
        Me.FormDataGroup.ResumeLayout(False)
        Me.FormDataGroup.PerformLayout()
        CType(Me.SQLSelect, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents FolderDataGroup As System.Windows.Forms.GroupBox
    Friend WithEvents lItalic As System.Windows.Forms.Label
    Friend WithEvents Italic As System.Windows.Forms.CheckBox
    Friend WithEvents lBold As System.Windows.Forms.Label
    Friend WithEvents Bold As System.Windows.Forms.CheckBox
    Friend WithEvents lActive As System.Windows.Forms.Label
    Friend WithEvents Active As System.Windows.Forms.CheckBox
    Friend WithEvents lExprId As System.Windows.Forms.Label
    Friend WithEvents ExprId As System.Windows.Forms.ComboBox
    Friend WithEvents lsFormRelationId As System.Windows.Forms.Label
    Friend WithEvents sFormRelationId As System.Windows.Forms.ComboBox
    Friend WithEvents lFormRelationId As System.Windows.Forms.Label
    Friend WithEvents FormRelationId As System.Windows.Forms.ComboBox
    Friend WithEvents lDBFormat As System.Windows.Forms.Label
    Friend WithEvents DBFormat As System.Windows.Forms.ComboBox
    Friend WithEvents FormDataGroup As System.Windows.Forms.GroupBox
    Friend WithEvents bSQLManager As System.Windows.Forms.Button
    Friend WithEvents SQLSelect As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents lSQLSelect As System.Windows.Forms.Label
    Friend WithEvents lFormTable As System.Windows.Forms.Label
    Public WithEvents Name1 As System.Windows.Forms.MaskedTextBox
    Friend WithEvents lName As System.Windows.Forms.Label
    Public WithEvents Title As System.Windows.Forms.MaskedTextBox
    Friend WithEvents lTitle As System.Windows.Forms.Label
    Friend WithEvents bNew As System.Windows.Forms.Button
    Friend WithEvents bDelete As System.Windows.Forms.Button
    Friend WithEvents bUpdate As System.Windows.Forms.Button
    Friend WithEvents lFormId As System.Windows.Forms.Label
    Friend WithEvents FormIdList As System.Windows.Forms.ComboBox
    Public WithEvents Sequence As System.Windows.Forms.MaskedTextBox
    Friend WithEvents lSequence As System.Windows.Forms.Label
    Friend WithEvents FormTable As System.Windows.Forms.ComboBox
    Friend WithEvents lColor As System.Windows.Forms.Label
    Public WithEvents FormName As System.Windows.Forms.MaskedTextBox
    Friend WithEvents lFormName As System.Windows.Forms.Label
    Public WithEvents FormTitle As System.Windows.Forms.MaskedTextBox
    Friend WithEvents lFormTitle As System.Windows.Forms.Label
    Friend WithEvents bColor As Telerik.WinControls.UI.RadColorBox
    Friend WithEvents lExpand As System.Windows.Forms.Label
    Friend WithEvents Expand As System.Windows.Forms.CheckBox
    Friend WithEvents bUpdateTableDef As System.Windows.Forms.Button
    Friend WithEvents lChartId As Label
    Friend WithEvents ChartIdList As ComboBox
    Public WithEvents sFormRelationIdValue As MaskedTextBox
    Public WithEvents FormRelationIdValue As MaskedTextBox
    Public WithEvents ChartId As MaskedTextBox
    Public WithEvents FormId As MaskedTextBox
End Class
