<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormJupiterSounding2
    Inherits Telerik.WinControls.UI.RadForm

    'Formen overskriver Dispose for at rense komponentlisten.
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

    'Påkrævet af Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: Den følgende procedure er påkrævet af Windows Form Designer
    'Den kan modificeres ved hjælp af Windows Form Designer.  
    'Undlad at modificere den ved hjælp af kodeeditoren.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.LblZDVR90 = New Telerik.WinControls.UI.RadLabel()
        Me.ZDVR90 = New Telerik.WinControls.UI.RadMaskedEditBox()
        Me.lblWATLEVMPNO = New Telerik.WinControls.UI.RadLabel()
        Me.WATLEVMPList = New Telerik.WinControls.UI.RadListControl()
        Me.WatLevelList = New Telerik.WinControls.UI.RadDropDownList()
        Me.LblWatLevel = New Telerik.WinControls.UI.RadLabel()
        Me.lblWATLEVMSL = New Telerik.WinControls.UI.RadLabel()
        Me.WATLEVMSL = New Telerik.WinControls.UI.RadMaskedEditBox()
        Me.lblWATLEVMP = New Telerik.WinControls.UI.RadLabel()
        Me.WATLEVMP = New Telerik.WinControls.UI.RadMaskedEditBox()
        Me.lblWATLEVGRSU = New Telerik.WinControls.UI.RadLabel()
        Me.WATLEVGRSU = New Telerik.WinControls.UI.RadMaskedEditBox()
        Me.lblWATERLEVEL = New Telerik.WinControls.UI.RadLabel()
        Me.WATERLEVEL = New Telerik.WinControls.UI.RadMaskedEditBox()
        Me.lblSITUATION = New Telerik.WinControls.UI.RadLabel()
        Me.SITUATION = New Telerik.WinControls.UI.RadDropDownList()
        Me.lblEXTREMES = New Telerik.WinControls.UI.RadLabel()
        Me.EXTREMES = New Telerik.WinControls.UI.RadDropDownList()
        Me.lblQUALITY = New Telerik.WinControls.UI.RadLabel()
        Me.QUALITY = New Telerik.WinControls.UI.RadDropDownList()
        Me.lblREMARK = New Telerik.WinControls.UI.RadLabel()
        Me.lblMETHOD = New Telerik.WinControls.UI.RadLabel()
        Me.METHOD = New Telerik.WinControls.UI.RadDropDownList()
        Me.VERTICAREF = New Telerik.WinControls.UI.RadDropDownList()
        Me.lblVERTICAREF = New Telerik.WinControls.UI.RadLabel()
        Me.IntakeList = New Telerik.WinControls.UI.RadDropDownList()
        Me.Lblntake = New Telerik.WinControls.UI.RadLabel()
        Me.bNew = New Telerik.WinControls.UI.RadButton()
        Me.bList = New Telerik.WinControls.UI.RadButton()
        Me.bUpdate = New Telerik.WinControls.UI.RadButton()
        Me.bExit = New Telerik.WinControls.UI.RadButton()
        Me.REFPOINT = New Telerik.WinControls.UI.RadDropDownList()
        Me.LblREFPOINT = New Telerik.WinControls.UI.RadLabel()
        Me.PROJECT = New Telerik.WinControls.UI.RadDropDownList()
        Me.lblCATEGORY = New Telerik.WinControls.UI.RadLabel()
        Me.lblPROJECT = New Telerik.WinControls.UI.RadLabel()
        Me.CATEGORY = New Telerik.WinControls.UI.RadDropDownList()
        Me.TimeOfMeas = New Telerik.WinControls.UI.RadDateTimePicker()
        Me.LblTimeOfMeas = New Telerik.WinControls.UI.RadLabel()
        Me.LblBorehole = New Telerik.WinControls.UI.RadLabel()
        Me.BoreholeList = New Telerik.WinControls.UI.RadDropDownList()
        Me.REMARK = New Telerik.WinControls.UI.RadTextBox()
        Me.bDelete = New Telerik.WinControls.UI.RadButton()
        Me.bUpdateAll = New Telerik.WinControls.UI.RadButton()
        CType(Me.LblZDVR90, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ZDVR90, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblWATLEVMPNO, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.WATLEVMPList, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.WatLevelList, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LblWatLevel, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblWATLEVMSL, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.WATLEVMSL, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblWATLEVMP, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.WATLEVMP, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblWATLEVGRSU, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.WATLEVGRSU, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblWATERLEVEL, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.WATERLEVEL, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblSITUATION, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SITUATION, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblEXTREMES, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.EXTREMES, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblQUALITY, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.QUALITY, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblREMARK, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblMETHOD, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.METHOD, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.VERTICAREF, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblVERTICAREF, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IntakeList, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Lblntake, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.bNew, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.bList, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.bUpdate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.bExit, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.REFPOINT, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LblREFPOINT, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PROJECT, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblCATEGORY, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblPROJECT, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CATEGORY, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TimeOfMeas, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LblTimeOfMeas, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LblBorehole, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.BoreholeList, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.REMARK, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.bDelete, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.bUpdateAll, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'LblZDVR90
        '
        Me.LblZDVR90.Location = New System.Drawing.Point(10, 41)
        Me.LblZDVR90.Name = "LblZDVR90"
        Me.LblZDVR90.Size = New System.Drawing.Size(102, 18)
        Me.LblZDVR90.TabIndex = 405
        Me.LblZDVR90.Text = "Kote (ZDVR90) [m]:"
        '
        'ZDVR90
        '
        Me.ZDVR90.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ZDVR90.Location = New System.Drawing.Point(176, 38)
        Me.ZDVR90.Mask = "f"
        Me.ZDVR90.MaskType = Telerik.WinControls.UI.MaskType.Numeric
        Me.ZDVR90.Name = "ZDVR90"
        Me.ZDVR90.Size = New System.Drawing.Size(243, 20)
        Me.ZDVR90.TabIndex = 404
        Me.ZDVR90.TabStop = False
        Me.ZDVR90.Text = "0,00"
        '
        'lblWATLEVMPNO
        '
        Me.lblWATLEVMPNO.Location = New System.Drawing.Point(10, 173)
        Me.lblWATLEVMPNO.Name = "lblWATLEVMPNO"
        Me.lblWATLEVMPNO.Size = New System.Drawing.Size(84, 18)
        Me.lblWATLEVMPNO.TabIndex = 403
        Me.lblWATLEVMPNO.Text = "Referencekoter:"
        '
        'WATLEVMPList
        '
        Me.WATLEVMPList.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.WATLEVMPList.Location = New System.Drawing.Point(176, 173)
        Me.WATLEVMPList.Name = "WATLEVMPList"
        Me.WATLEVMPList.SelectionMode = System.Windows.Forms.SelectionMode.MultiExtended
        Me.WATLEVMPList.Size = New System.Drawing.Size(243, 43)
        Me.WATLEVMPList.TabIndex = 402
        '
        'WatLevelList
        '
        Me.WatLevelList.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.WatLevelList.DefaultItemsCountInDropDown = 12
        Me.WatLevelList.DropDownAnimationEnabled = True
        Me.WatLevelList.DropDownSizingMode = Telerik.WinControls.UI.SizingMode.UpDownAndRightBottom
        Me.WatLevelList.Location = New System.Drawing.Point(176, 92)
        Me.WatLevelList.MaxDropDownItems = 24
        Me.WatLevelList.Name = "WatLevelList"
        Me.WatLevelList.Size = New System.Drawing.Size(243, 20)
        Me.WatLevelList.TabIndex = 400
        '
        'LblWatLevel
        '
        Me.LblWatLevel.Location = New System.Drawing.Point(10, 95)
        Me.LblWatLevel.Name = "LblWatLevel"
        Me.LblWatLevel.Size = New System.Drawing.Size(42, 18)
        Me.LblWatLevel.TabIndex = 401
        Me.LblWatLevel.Text = "Pejling:"
        '
        'lblWATLEVMSL
        '
        Me.lblWATLEVMSL.Location = New System.Drawing.Point(10, 465)
        Me.lblWATLEVMSL.Name = "lblWATLEVMSL"
        Me.lblWATLEVMSL.Size = New System.Drawing.Size(83, 18)
        Me.lblWATLEVMSL.TabIndex = 399
        Me.lblWATLEVMSL.Text = "GVS - Kote [m]:"
        '
        'WATLEVMSL
        '
        Me.WATLEVMSL.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.WATLEVMSL.Location = New System.Drawing.Point(176, 462)
        Me.WATLEVMSL.Mask = "f"
        Me.WATLEVMSL.MaskType = Telerik.WinControls.UI.MaskType.Numeric
        Me.WATLEVMSL.Name = "WATLEVMSL"
        Me.WATLEVMSL.Size = New System.Drawing.Size(243, 20)
        Me.WATLEVMSL.TabIndex = 398
        Me.WATLEVMSL.TabStop = False
        Me.WATLEVMSL.Text = "0,00"
        '
        'lblWATLEVMP
        '
        Me.lblWATLEVMP.Location = New System.Drawing.Point(10, 439)
        Me.lblWATLEVMP.Name = "lblWATLEVMP"
        Me.lblWATLEVMP.Size = New System.Drawing.Size(147, 18)
        Me.lblWATLEVMP.TabIndex = 397
        Me.lblWATLEVMP.Text = "GVS - Under målepunkt [m]:"
        '
        'WATLEVMP
        '
        Me.WATLEVMP.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.WATLEVMP.Location = New System.Drawing.Point(176, 436)
        Me.WATLEVMP.Mask = "f"
        Me.WATLEVMP.MaskType = Telerik.WinControls.UI.MaskType.Numeric
        Me.WATLEVMP.Name = "WATLEVMP"
        Me.WATLEVMP.Size = New System.Drawing.Size(243, 20)
        Me.WATLEVMP.TabIndex = 396
        Me.WATLEVMP.TabStop = False
        Me.WATLEVMP.Text = "0,00"
        '
        'lblWATLEVGRSU
        '
        Me.lblWATLEVGRSU.Location = New System.Drawing.Point(10, 413)
        Me.lblWATLEVGRSU.Name = "lblWATLEVGRSU"
        Me.lblWATLEVGRSU.Size = New System.Drawing.Size(127, 18)
        Me.lblWATLEVGRSU.TabIndex = 395
        Me.lblWATLEVGRSU.Text = "GVS - Under terræn [m]:"
        '
        'WATLEVGRSU
        '
        Me.WATLEVGRSU.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.WATLEVGRSU.Location = New System.Drawing.Point(176, 410)
        Me.WATLEVGRSU.Mask = "f"
        Me.WATLEVGRSU.MaskType = Telerik.WinControls.UI.MaskType.Numeric
        Me.WATLEVGRSU.Name = "WATLEVGRSU"
        Me.WATLEVGRSU.Size = New System.Drawing.Size(243, 20)
        Me.WATLEVGRSU.TabIndex = 394
        Me.WATLEVGRSU.TabStop = False
        Me.WATLEVGRSU.Text = "0,00"
        '
        'lblWATERLEVEL
        '
        Me.lblWATERLEVEL.Location = New System.Drawing.Point(10, 387)
        Me.lblWATERLEVEL.Name = "lblWATERLEVEL"
        Me.lblWATERLEVEL.Size = New System.Drawing.Size(82, 18)
        Me.lblWATERLEVEL.TabIndex = 393
        Me.lblWATERLEVEL.Text = "GVS - Målt [m]:"
        '
        'WATERLEVEL
        '
        Me.WATERLEVEL.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.WATERLEVEL.Location = New System.Drawing.Point(176, 384)
        Me.WATERLEVEL.Mask = "f"
        Me.WATERLEVEL.MaskType = Telerik.WinControls.UI.MaskType.Numeric
        Me.WATERLEVEL.Name = "WATERLEVEL"
        Me.WATERLEVEL.Size = New System.Drawing.Size(243, 20)
        Me.WATERLEVEL.TabIndex = 392
        Me.WATERLEVEL.TabStop = False
        Me.WATERLEVEL.Text = "0,00"
        '
        'lblSITUATION
        '
        Me.lblSITUATION.Location = New System.Drawing.Point(10, 360)
        Me.lblSITUATION.Name = "lblSITUATION"
        Me.lblSITUATION.Size = New System.Drawing.Size(53, 18)
        Me.lblSITUATION.TabIndex = 391
        Me.lblSITUATION.Text = "Situation:"
        '
        'SITUATION
        '
        Me.SITUATION.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SITUATION.DefaultItemsCountInDropDown = 12
        Me.SITUATION.DropDownAnimationEnabled = True
        Me.SITUATION.DropDownSizingMode = Telerik.WinControls.UI.SizingMode.UpDownAndRightBottom
        Me.SITUATION.Location = New System.Drawing.Point(176, 357)
        Me.SITUATION.MaxDropDownItems = 24
        Me.SITUATION.Name = "SITUATION"
        Me.SITUATION.Size = New System.Drawing.Size(243, 20)
        Me.SITUATION.TabIndex = 390
        '
        'lblEXTREMES
        '
        Me.lblEXTREMES.Location = New System.Drawing.Point(10, 333)
        Me.lblEXTREMES.Name = "lblEXTREMES"
        Me.lblEXTREMES.Size = New System.Drawing.Size(72, 18)
        Me.lblEXTREMES.TabIndex = 389
        Me.lblEXTREMES.Text = "Pejleekstrem:"
        '
        'EXTREMES
        '
        Me.EXTREMES.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.EXTREMES.DefaultItemsCountInDropDown = 12
        Me.EXTREMES.DropDownAnimationEnabled = True
        Me.EXTREMES.DropDownSizingMode = Telerik.WinControls.UI.SizingMode.UpDownAndRightBottom
        Me.EXTREMES.Location = New System.Drawing.Point(176, 330)
        Me.EXTREMES.MaxDropDownItems = 24
        Me.EXTREMES.Name = "EXTREMES"
        Me.EXTREMES.Size = New System.Drawing.Size(243, 20)
        Me.EXTREMES.TabIndex = 388
        '
        'lblQUALITY
        '
        Me.lblQUALITY.Location = New System.Drawing.Point(10, 306)
        Me.lblQUALITY.Name = "lblQUALITY"
        Me.lblQUALITY.Size = New System.Drawing.Size(45, 18)
        Me.lblQUALITY.TabIndex = 387
        Me.lblQUALITY.Text = "Kvalitet:"
        '
        'QUALITY
        '
        Me.QUALITY.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.QUALITY.DefaultItemsCountInDropDown = 12
        Me.QUALITY.DropDownAnimationEnabled = True
        Me.QUALITY.DropDownSizingMode = Telerik.WinControls.UI.SizingMode.UpDownAndRightBottom
        Me.QUALITY.Location = New System.Drawing.Point(176, 303)
        Me.QUALITY.MaxDropDownItems = 24
        Me.QUALITY.Name = "QUALITY"
        Me.QUALITY.Size = New System.Drawing.Size(243, 20)
        Me.QUALITY.TabIndex = 386
        '
        'lblREMARK
        '
        Me.lblREMARK.Location = New System.Drawing.Point(10, 518)
        Me.lblREMARK.Name = "lblREMARK"
        Me.lblREMARK.Size = New System.Drawing.Size(72, 18)
        Me.lblREMARK.TabIndex = 385
        Me.lblREMARK.Text = "Bemærkning:"
        '
        'lblMETHOD
        '
        Me.lblMETHOD.Location = New System.Drawing.Point(10, 279)
        Me.lblMETHOD.Name = "lblMETHOD"
        Me.lblMETHOD.Size = New System.Drawing.Size(48, 18)
        Me.lblMETHOD.TabIndex = 383
        Me.lblMETHOD.Text = "Metode:"
        '
        'METHOD
        '
        Me.METHOD.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.METHOD.DefaultItemsCountInDropDown = 12
        Me.METHOD.DropDownAnimationEnabled = True
        Me.METHOD.DropDownSizingMode = Telerik.WinControls.UI.SizingMode.UpDownAndRightBottom
        Me.METHOD.Location = New System.Drawing.Point(176, 276)
        Me.METHOD.MaxDropDownItems = 24
        Me.METHOD.Name = "METHOD"
        Me.METHOD.Size = New System.Drawing.Size(243, 20)
        Me.METHOD.TabIndex = 382
        '
        'VERTICAREF
        '
        Me.VERTICAREF.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.VERTICAREF.DefaultItemsCountInDropDown = 12
        Me.VERTICAREF.DropDownAnimationEnabled = True
        Me.VERTICAREF.DropDownSizingMode = Telerik.WinControls.UI.SizingMode.UpDownAndRightBottom
        Me.VERTICAREF.Location = New System.Drawing.Point(176, 488)
        Me.VERTICAREF.MaxDropDownItems = 24
        Me.VERTICAREF.Name = "VERTICAREF"
        Me.VERTICAREF.Size = New System.Drawing.Size(243, 20)
        Me.VERTICAREF.TabIndex = 380
        '
        'lblVERTICAREF
        '
        Me.lblVERTICAREF.Location = New System.Drawing.Point(10, 491)
        Me.lblVERTICAREF.Name = "lblVERTICAREF"
        Me.lblVERTICAREF.Size = New System.Drawing.Size(66, 18)
        Me.lblVERTICAREF.TabIndex = 381
        Me.lblVERTICAREF.Text = "Kotesystem:"
        '
        'IntakeList
        '
        Me.IntakeList.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.IntakeList.DefaultItemsCountInDropDown = 12
        Me.IntakeList.DropDownAnimationEnabled = True
        Me.IntakeList.DropDownSizingMode = Telerik.WinControls.UI.SizingMode.UpDownAndRightBottom
        Me.IntakeList.Location = New System.Drawing.Point(176, 65)
        Me.IntakeList.MaxDropDownItems = 24
        Me.IntakeList.Name = "IntakeList"
        Me.IntakeList.Size = New System.Drawing.Size(243, 20)
        Me.IntakeList.TabIndex = 378
        '
        'Lblntake
        '
        Me.Lblntake.Location = New System.Drawing.Point(10, 68)
        Me.Lblntake.Name = "Lblntake"
        Me.Lblntake.Size = New System.Drawing.Size(41, 18)
        Me.Lblntake.TabIndex = 379
        Me.Lblntake.Text = "Indtag:"
        '
        'bNew
        '
        Me.bNew.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.bNew.Location = New System.Drawing.Point(176, 555)
        Me.bNew.Name = "bNew"
        Me.bNew.Size = New System.Drawing.Size(100, 24)
        Me.bNew.TabIndex = 374
        Me.bNew.Text = "Ny"
        '
        'bList
        '
        Me.bList.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.bList.Location = New System.Drawing.Point(176, 612)
        Me.bList.Name = "bList"
        Me.bList.Size = New System.Drawing.Size(100, 24)
        Me.bList.TabIndex = 376
        Me.bList.Text = "List"
        '
        'bUpdate
        '
        Me.bUpdate.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.bUpdate.Location = New System.Drawing.Point(176, 582)
        Me.bUpdate.Name = "bUpdate"
        Me.bUpdate.Size = New System.Drawing.Size(100, 24)
        Me.bUpdate.TabIndex = 375
        Me.bUpdate.Text = "Opdater"
        '
        'bExit
        '
        Me.bExit.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.bExit.Location = New System.Drawing.Point(319, 612)
        Me.bExit.Name = "bExit"
        Me.bExit.Size = New System.Drawing.Size(100, 24)
        Me.bExit.TabIndex = 377
        Me.bExit.Text = "Exit"
        '
        'REFPOINT
        '
        Me.REFPOINT.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.REFPOINT.DefaultItemsCountInDropDown = 12
        Me.REFPOINT.DropDownAnimationEnabled = True
        Me.REFPOINT.DropDownSizingMode = Telerik.WinControls.UI.SizingMode.UpDownAndRightBottom
        Me.REFPOINT.Location = New System.Drawing.Point(176, 145)
        Me.REFPOINT.MaxDropDownItems = 24
        Me.REFPOINT.Name = "REFPOINT"
        Me.REFPOINT.Size = New System.Drawing.Size(243, 20)
        Me.REFPOINT.TabIndex = 368
        '
        'LblREFPOINT
        '
        Me.LblREFPOINT.Location = New System.Drawing.Point(10, 148)
        Me.LblREFPOINT.Name = "LblREFPOINT"
        Me.LblREFPOINT.Size = New System.Drawing.Size(87, 18)
        Me.LblREFPOINT.TabIndex = 371
        Me.LblREFPOINT.Text = "Referencepunkt:"
        '
        'PROJECT
        '
        Me.PROJECT.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PROJECT.DefaultItemsCountInDropDown = 12
        Me.PROJECT.DropDownAnimationEnabled = True
        Me.PROJECT.DropDownSizingMode = Telerik.WinControls.UI.SizingMode.UpDownAndRightBottom
        Me.PROJECT.Location = New System.Drawing.Point(176, 222)
        Me.PROJECT.MaxDropDownItems = 24
        Me.PROJECT.Name = "PROJECT"
        Me.PROJECT.Size = New System.Drawing.Size(243, 20)
        Me.PROJECT.TabIndex = 369
        '
        'lblCATEGORY
        '
        Me.lblCATEGORY.Location = New System.Drawing.Point(10, 252)
        Me.lblCATEGORY.Name = "lblCATEGORY"
        Me.lblCATEGORY.Size = New System.Drawing.Size(51, 18)
        Me.lblCATEGORY.TabIndex = 373
        Me.lblCATEGORY.Text = "Kategori:"
        '
        'lblPROJECT
        '
        Me.lblPROJECT.Location = New System.Drawing.Point(10, 225)
        Me.lblPROJECT.Name = "lblPROJECT"
        Me.lblPROJECT.Size = New System.Drawing.Size(68, 18)
        Me.lblPROJECT.TabIndex = 372
        Me.lblPROJECT.Text = "Pejleprojekt:"
        '
        'CATEGORY
        '
        Me.CATEGORY.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CATEGORY.DefaultItemsCountInDropDown = 12
        Me.CATEGORY.DropDownAnimationEnabled = True
        Me.CATEGORY.DropDownSizingMode = Telerik.WinControls.UI.SizingMode.UpDownAndRightBottom
        Me.CATEGORY.Location = New System.Drawing.Point(176, 249)
        Me.CATEGORY.MaxDropDownItems = 24
        Me.CATEGORY.Name = "CATEGORY"
        Me.CATEGORY.Size = New System.Drawing.Size(243, 20)
        Me.CATEGORY.TabIndex = 370
        '
        'TimeOfMeas
        '
        Me.TimeOfMeas.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TimeOfMeas.CustomFormat = "yyyy.MM.dd HH:mm"
        Me.TimeOfMeas.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.TimeOfMeas.Location = New System.Drawing.Point(176, 119)
        Me.TimeOfMeas.Name = "TimeOfMeas"
        Me.TimeOfMeas.Size = New System.Drawing.Size(243, 20)
        Me.TimeOfMeas.TabIndex = 366
        Me.TimeOfMeas.TabStop = False
        Me.TimeOfMeas.Text = "2017.09.19 11:56"
        Me.TimeOfMeas.Value = New Date(2017, 9, 19, 11, 56, 42, 291)
        '
        'LblTimeOfMeas
        '
        Me.LblTimeOfMeas.Location = New System.Drawing.Point(10, 123)
        Me.LblTimeOfMeas.Name = "LblTimeOfMeas"
        Me.LblTimeOfMeas.Size = New System.Drawing.Size(55, 18)
        Me.LblTimeOfMeas.TabIndex = 367
        Me.LblTimeOfMeas.Text = "Pejledato:"
        '
        'LblBorehole
        '
        Me.LblBorehole.Location = New System.Drawing.Point(10, 15)
        Me.LblBorehole.Name = "LblBorehole"
        Me.LblBorehole.Size = New System.Drawing.Size(42, 18)
        Me.LblBorehole.TabIndex = 365
        Me.LblBorehole.Text = "Boring:"
        '
        'BoreholeList
        '
        Me.BoreholeList.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BoreholeList.BackColor = System.Drawing.SystemColors.Window
        Me.BoreholeList.DefaultItemsCountInDropDown = 12
        Me.BoreholeList.DropDownAnimationEnabled = True
        Me.BoreholeList.DropDownSizingMode = Telerik.WinControls.UI.SizingMode.UpDownAndRightBottom
        Me.BoreholeList.Location = New System.Drawing.Point(176, 12)
        Me.BoreholeList.MaxDropDownItems = 24
        Me.BoreholeList.Name = "BoreholeList"
        Me.BoreholeList.Size = New System.Drawing.Size(243, 20)
        Me.BoreholeList.TabIndex = 364
        '
        'REMARK
        '
        Me.REMARK.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.REMARK.Location = New System.Drawing.Point(176, 517)
        Me.REMARK.Name = "REMARK"
        Me.REMARK.RootElement.UseDefaultDisabledPaint = True
        Me.REMARK.Size = New System.Drawing.Size(243, 20)
        Me.REMARK.TabIndex = 620
        '
        'bDelete
        '
        Me.bDelete.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.bDelete.Location = New System.Drawing.Point(319, 555)
        Me.bDelete.Name = "bDelete"
        Me.bDelete.Size = New System.Drawing.Size(100, 24)
        Me.bDelete.TabIndex = 623
        Me.bDelete.Text = "Slet"
        '
        'bUpdateAll
        '
        Me.bUpdateAll.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.bUpdateAll.Location = New System.Drawing.Point(319, 582)
        Me.bUpdateAll.Name = "bUpdateAll"
        Me.bUpdateAll.Size = New System.Drawing.Size(100, 24)
        Me.bUpdateAll.TabIndex = 624
        Me.bUpdateAll.Text = "Opdater - Alle"
        '
        'FormJupiterSounding2
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(431, 659)
        Me.Controls.Add(Me.bUpdateAll)
        Me.Controls.Add(Me.bDelete)
        Me.Controls.Add(Me.REMARK)
        Me.Controls.Add(Me.LblZDVR90)
        Me.Controls.Add(Me.ZDVR90)
        Me.Controls.Add(Me.lblWATLEVMPNO)
        Me.Controls.Add(Me.WATLEVMPList)
        Me.Controls.Add(Me.WatLevelList)
        Me.Controls.Add(Me.LblWatLevel)
        Me.Controls.Add(Me.lblWATLEVMSL)
        Me.Controls.Add(Me.WATLEVMSL)
        Me.Controls.Add(Me.lblWATLEVMP)
        Me.Controls.Add(Me.WATLEVMP)
        Me.Controls.Add(Me.lblWATLEVGRSU)
        Me.Controls.Add(Me.WATLEVGRSU)
        Me.Controls.Add(Me.lblWATERLEVEL)
        Me.Controls.Add(Me.WATERLEVEL)
        Me.Controls.Add(Me.lblSITUATION)
        Me.Controls.Add(Me.SITUATION)
        Me.Controls.Add(Me.lblEXTREMES)
        Me.Controls.Add(Me.EXTREMES)
        Me.Controls.Add(Me.lblQUALITY)
        Me.Controls.Add(Me.QUALITY)
        Me.Controls.Add(Me.lblREMARK)
        Me.Controls.Add(Me.lblMETHOD)
        Me.Controls.Add(Me.METHOD)
        Me.Controls.Add(Me.VERTICAREF)
        Me.Controls.Add(Me.lblVERTICAREF)
        Me.Controls.Add(Me.IntakeList)
        Me.Controls.Add(Me.Lblntake)
        Me.Controls.Add(Me.bNew)
        Me.Controls.Add(Me.bList)
        Me.Controls.Add(Me.bUpdate)
        Me.Controls.Add(Me.bExit)
        Me.Controls.Add(Me.REFPOINT)
        Me.Controls.Add(Me.LblREFPOINT)
        Me.Controls.Add(Me.PROJECT)
        Me.Controls.Add(Me.lblCATEGORY)
        Me.Controls.Add(Me.lblPROJECT)
        Me.Controls.Add(Me.CATEGORY)
        Me.Controls.Add(Me.TimeOfMeas)
        Me.Controls.Add(Me.LblTimeOfMeas)
        Me.Controls.Add(Me.LblBorehole)
        Me.Controls.Add(Me.BoreholeList)
        Me.Name = "FormJupiterSounding2"
        Me.RootElement.ApplyShapeToControl = True
        Me.Text = "FormJupiterSounding2"
        CType(Me.LblZDVR90, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ZDVR90, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblWATLEVMPNO, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.WATLEVMPList, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.WatLevelList, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LblWatLevel, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblWATLEVMSL, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.WATLEVMSL, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblWATLEVMP, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.WATLEVMP, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblWATLEVGRSU, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.WATLEVGRSU, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblWATERLEVEL, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.WATERLEVEL, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblSITUATION, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SITUATION, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblEXTREMES, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.EXTREMES, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblQUALITY, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.QUALITY, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblREMARK, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblMETHOD, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.METHOD, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.VERTICAREF, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblVERTICAREF, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.IntakeList, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Lblntake, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.bNew, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.bList, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.bUpdate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.bExit, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.REFPOINT, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LblREFPOINT, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PROJECT, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblCATEGORY, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblPROJECT, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CATEGORY, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TimeOfMeas, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LblTimeOfMeas, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LblBorehole, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.BoreholeList, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.REMARK, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.bDelete, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.bUpdateAll, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents LblZDVR90 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents ZDVR90 As Telerik.WinControls.UI.RadMaskedEditBox
    Friend WithEvents lblWATLEVMPNO As Telerik.WinControls.UI.RadLabel
    Friend WithEvents WATLEVMPList As Telerik.WinControls.UI.RadListControl
    Friend WithEvents WatLevelList As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents LblWatLevel As Telerik.WinControls.UI.RadLabel
    Friend WithEvents lblWATLEVMSL As Telerik.WinControls.UI.RadLabel
    Friend WithEvents WATLEVMSL As Telerik.WinControls.UI.RadMaskedEditBox
    Friend WithEvents lblWATLEVMP As Telerik.WinControls.UI.RadLabel
    Friend WithEvents WATLEVMP As Telerik.WinControls.UI.RadMaskedEditBox
    Friend WithEvents lblWATLEVGRSU As Telerik.WinControls.UI.RadLabel
    Friend WithEvents WATLEVGRSU As Telerik.WinControls.UI.RadMaskedEditBox
    Friend WithEvents lblWATERLEVEL As Telerik.WinControls.UI.RadLabel
    Friend WithEvents WATERLEVEL As Telerik.WinControls.UI.RadMaskedEditBox
    Friend WithEvents lblSITUATION As Telerik.WinControls.UI.RadLabel
    Friend WithEvents SITUATION As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents lblEXTREMES As Telerik.WinControls.UI.RadLabel
    Friend WithEvents EXTREMES As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents lblQUALITY As Telerik.WinControls.UI.RadLabel
    Friend WithEvents QUALITY As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents lblREMARK As Telerik.WinControls.UI.RadLabel
    Friend WithEvents lblMETHOD As Telerik.WinControls.UI.RadLabel
    Friend WithEvents METHOD As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents VERTICAREF As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents lblVERTICAREF As Telerik.WinControls.UI.RadLabel
    Friend WithEvents IntakeList As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents Lblntake As Telerik.WinControls.UI.RadLabel
    Friend WithEvents bNew As Telerik.WinControls.UI.RadButton
    Friend WithEvents bList As Telerik.WinControls.UI.RadButton
    Friend WithEvents bUpdate As Telerik.WinControls.UI.RadButton
    Friend WithEvents bExit As Telerik.WinControls.UI.RadButton
    Friend WithEvents REFPOINT As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents LblREFPOINT As Telerik.WinControls.UI.RadLabel
    Friend WithEvents PROJECT As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents lblCATEGORY As Telerik.WinControls.UI.RadLabel
    Friend WithEvents lblPROJECT As Telerik.WinControls.UI.RadLabel
    Friend WithEvents CATEGORY As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents TimeOfMeas As Telerik.WinControls.UI.RadDateTimePicker
    Friend WithEvents LblTimeOfMeas As Telerik.WinControls.UI.RadLabel
    Friend WithEvents LblBorehole As Telerik.WinControls.UI.RadLabel
    Friend WithEvents BoreholeList As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents REMARK As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents bDelete As Telerik.WinControls.UI.RadButton
    Friend WithEvents bUpdateAll As Telerik.WinControls.UI.RadButton
End Class
