Partial Class frmMain
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMain))
        Me.MenuStripMain = New System.Windows.Forms.MenuStrip()
        Me.FileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.LanguageToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DanishToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.EnglishToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DeutschToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SystemToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ComPortToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ComPortToolStripComboBox = New System.Windows.Forms.ToolStripComboBox()
        Me.AutomaticComPortDetectionToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.OpdaterComportListeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.OpenFileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SaveFileAsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ExitToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ConnectToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SendDataToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.grpMainSettings = New System.Windows.Forms.GroupBox()
        Me.chkMaxKmh2 = New System.Windows.Forms.CheckBox()
        Me.txtMaxKmh2 = New System.Windows.Forms.TextBox()
        Me.chkJ1939 = New System.Windows.Forms.CheckBox()
        Me.txtDelay = New System.Windows.Forms.TextBox()
        Me.chkDelay = New System.Windows.Forms.CheckBox()
        Me.chkAutGear = New System.Windows.Forms.CheckBox()
        Me.cmb_0xDE = New System.Windows.Forms.ComboBox()
        Me.lbl_0xDE = New System.Windows.Forms.Label()
        Me.cmb_0xB0 = New System.Windows.Forms.ComboBox()
        Me.lbl_0xB0 = New System.Windows.Forms.Label()
        Me.chkMaxKmh1 = New System.Windows.Forms.CheckBox()
        Me.txtMaxKmh1 = New System.Windows.Forms.TextBox()
        Me.lblMaxSpeederOutputProcent = New System.Windows.Forms.Label()
        Me.lblMaxOutputProcent = New System.Windows.Forms.Label()
        Me.lblCutOffSpeed = New System.Windows.Forms.Label()
        Me.txtCutOffSpeed = New System.Windows.Forms.TextBox()
        Me.txtEngineLoadMax = New System.Windows.Forms.TextBox()
        Me.txtEngineLoadMin = New System.Windows.Forms.TextBox()
        Me.txtECOSpeeder = New System.Windows.Forms.TextBox()
        Me.txtMaxOutput = New System.Windows.Forms.TextBox()
        Me.txtRpm = New System.Windows.Forms.TextBox()
        Me.lblEngineLoad = New System.Windows.Forms.Label()
        Me.lblECOSpeeder = New System.Windows.Forms.Label()
        Me.lblMaxOutput = New System.Windows.Forms.Label()
        Me.lblRpm = New System.Windows.Forms.Label()
        Me.StatusStripMain = New System.Windows.Forms.StatusStrip()
        Me.VersionToolStripStatusLabel = New System.Windows.Forms.ToolStripStatusLabel()
        Me.SpaceToolStripStatusLabel = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripProgressBar = New System.Windows.Forms.ToolStripProgressBar()
        Me.lblPartnumberTxt = New System.Windows.Forms.Label()
        Me.grpInfo = New System.Windows.Forms.GroupBox()
        Me.lblUnits = New System.Windows.Forms.Label()
        Me.chkUnits = New System.Windows.Forms.CheckBox()
        Me.chkPCBVersion = New System.Windows.Forms.CheckBox()
        Me.lblPCBVersion = New System.Windows.Forms.Label()
        Me.lblSoftwareVersionResult = New System.Windows.Forms.Label()
        Me.lblUnitIDResult = New System.Windows.Forms.Label()
        Me.lblPartnumberResult = New System.Windows.Forms.Label()
        Me.lblSoftwareVersionTxt = New System.Windows.Forms.Label()
        Me.lblUnitIDTxt = New System.Windows.Forms.Label()
        Me.SerialPort = New System.IO.Ports.SerialPort(Me.components)
        Me.TimerRX = New System.Windows.Forms.Timer(Me.components)
        Me.TimerRXTX = New System.Windows.Forms.Timer(Me.components)
        Me.TimerClose = New System.Windows.Forms.Timer(Me.components)
        Me.ErrorProvider1 = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.grpAux1 = New System.Windows.Forms.GroupBox()
        Me.lblMaxSpeederOutputProcentAux1 = New System.Windows.Forms.Label()
        Me.lblMaxOutputProcentAux1 = New System.Windows.Forms.Label()
        Me.txtECOSpeederAux1 = New System.Windows.Forms.TextBox()
        Me.txtMaxOutputAux1 = New System.Windows.Forms.TextBox()
        Me.txtRpmAux1 = New System.Windows.Forms.TextBox()
        Me.lblECOSpeederAux1 = New System.Windows.Forms.Label()
        Me.lblMaxOutputAux1 = New System.Windows.Forms.Label()
        Me.lblRpmAux1 = New System.Windows.Forms.Label()
        Me.chkActivateAux1 = New System.Windows.Forms.CheckBox()
        Me.grpAux2 = New System.Windows.Forms.GroupBox()
        Me.lblMaxSpeederOutputProcentAux2 = New System.Windows.Forms.Label()
        Me.lblMaxOutputProcentAux2 = New System.Windows.Forms.Label()
        Me.txtECOSpeederAux2 = New System.Windows.Forms.TextBox()
        Me.txtMaxOutputAux2 = New System.Windows.Forms.TextBox()
        Me.txtRpmAux2 = New System.Windows.Forms.TextBox()
        Me.lblECOSpeederAux2 = New System.Windows.Forms.Label()
        Me.lblMaxOutputAux2 = New System.Windows.Forms.Label()
        Me.lblRpmAux2 = New System.Windows.Forms.Label()
        Me.chkActivateAux2 = New System.Windows.Forms.CheckBox()
        Me.grpStartup = New System.Windows.Forms.GroupBox()
        Me.txtStartupAcc = New System.Windows.Forms.TextBox()
        Me.txtStartupCancel = New System.Windows.Forms.TextBox()
        Me.txtRPMOffset = New System.Windows.Forms.TextBox()
        Me.lblStartupAcc = New System.Windows.Forms.Label()
        Me.lblStartupCancel = New System.Windows.Forms.Label()
        Me.lblRPMOffset = New System.Windows.Forms.Label()
        Me.chkStartup = New System.Windows.Forms.CheckBox()
        Me.chkECOActivateForm = New System.Windows.Forms.CheckBox()
        Me.txtPtoRpm = New System.Windows.Forms.TextBox()
        Me.lblPtoRpm = New System.Windows.Forms.Label()
        Me.txtPto1 = New System.Windows.Forms.TextBox()
        Me.lblPto1 = New System.Windows.Forms.Label()
        Me.txtPto2 = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtPto4 = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtPto3 = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtPto8 = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtPto7 = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txtPto6 = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.txtPto5 = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.txtTPto4 = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.txtTPto3 = New System.Windows.Forms.TextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.txtTPto2 = New System.Windows.Forms.TextBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.txtTPto1 = New System.Windows.Forms.TextBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.chkPTOActivateForm = New System.Windows.Forms.CheckBox()
        Me.tbMain = New System.Windows.Forms.TabControl()
        Me.tbPageEco = New System.Windows.Forms.TabPage()
        Me.tbPagePto = New System.Windows.Forms.TabPage()
        Me.grpPTO = New System.Windows.Forms.GroupBox()
        Me.chkPto8 = New System.Windows.Forms.CheckBox()
        Me.chkPto7 = New System.Windows.Forms.CheckBox()
        Me.chkPto6 = New System.Windows.Forms.CheckBox()
        Me.chkPto5 = New System.Windows.Forms.CheckBox()
        Me.chkPto4 = New System.Windows.Forms.CheckBox()
        Me.chkPto3 = New System.Windows.Forms.CheckBox()
        Me.chkPto2 = New System.Windows.Forms.CheckBox()
        Me.chkPto1 = New System.Windows.Forms.CheckBox()
        Me.BindingSource1 = New System.Windows.Forms.BindingSource(Me.components)
        Me.MenuStripMain.SuspendLayout()
        Me.grpMainSettings.SuspendLayout()
        Me.StatusStripMain.SuspendLayout()
        Me.grpInfo.SuspendLayout()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpAux1.SuspendLayout()
        Me.grpAux2.SuspendLayout()
        Me.grpStartup.SuspendLayout()
        Me.tbMain.SuspendLayout()
        Me.tbPageEco.SuspendLayout()
        Me.tbPagePto.SuspendLayout()
        Me.grpPTO.SuspendLayout()
        CType(Me.BindingSource1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'MenuStripMain
        '
        Me.ErrorProvider1.SetIconAlignment(Me.MenuStripMain, CType(resources.GetObject("MenuStripMain.IconAlignment"), System.Windows.Forms.ErrorIconAlignment))
        Me.MenuStripMain.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FileToolStripMenuItem, Me.ConnectToolStripMenuItem, Me.SendDataToolStripMenuItem})
        Me.MenuStripMain.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.HorizontalStackWithOverflow
        resources.ApplyResources(Me.MenuStripMain, "MenuStripMain")
        Me.MenuStripMain.Name = "MenuStripMain"
        Me.MenuStripMain.RenderMode = System.Windows.Forms.ToolStripRenderMode.Professional
        '
        'FileToolStripMenuItem
        '
        Me.FileToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.LanguageToolStripMenuItem, Me.ComPortToolStripMenuItem, Me.ToolStripSeparator1, Me.OpenFileToolStripMenuItem, Me.SaveFileAsToolStripMenuItem, Me.ExitToolStripMenuItem})
        resources.ApplyResources(Me.FileToolStripMenuItem, "FileToolStripMenuItem")
        Me.FileToolStripMenuItem.Name = "FileToolStripMenuItem"
        '
        'LanguageToolStripMenuItem
        '
        Me.LanguageToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.DanishToolStripMenuItem, Me.EnglishToolStripMenuItem, Me.DeutschToolStripMenuItem, Me.SystemToolStripMenuItem})
        Me.LanguageToolStripMenuItem.Name = "LanguageToolStripMenuItem"
        resources.ApplyResources(Me.LanguageToolStripMenuItem, "LanguageToolStripMenuItem")
        '
        'DanishToolStripMenuItem
        '
        Me.DanishToolStripMenuItem.Name = "DanishToolStripMenuItem"
        resources.ApplyResources(Me.DanishToolStripMenuItem, "DanishToolStripMenuItem")
        '
        'EnglishToolStripMenuItem
        '
        Me.EnglishToolStripMenuItem.Checked = True
        Me.EnglishToolStripMenuItem.CheckState = System.Windows.Forms.CheckState.Checked
        Me.EnglishToolStripMenuItem.Name = "EnglishToolStripMenuItem"
        resources.ApplyResources(Me.EnglishToolStripMenuItem, "EnglishToolStripMenuItem")
        '
        'DeutschToolStripMenuItem
        '
        Me.DeutschToolStripMenuItem.Name = "DeutschToolStripMenuItem"
        resources.ApplyResources(Me.DeutschToolStripMenuItem, "DeutschToolStripMenuItem")
        '
        'SystemToolStripMenuItem
        '
        Me.SystemToolStripMenuItem.Name = "SystemToolStripMenuItem"
        resources.ApplyResources(Me.SystemToolStripMenuItem, "SystemToolStripMenuItem")
        '
        'ComPortToolStripMenuItem
        '
        Me.ComPortToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ComPortToolStripComboBox, Me.AutomaticComPortDetectionToolStripMenuItem, Me.OpdaterComportListeToolStripMenuItem})
        Me.ComPortToolStripMenuItem.Name = "ComPortToolStripMenuItem"
        resources.ApplyResources(Me.ComPortToolStripMenuItem, "ComPortToolStripMenuItem")
        '
        'ComPortToolStripComboBox
        '
        Me.ComPortToolStripComboBox.Name = "ComPortToolStripComboBox"
        resources.ApplyResources(Me.ComPortToolStripComboBox, "ComPortToolStripComboBox")
        Me.ComPortToolStripComboBox.Sorted = True
        '
        'AutomaticComPortDetectionToolStripMenuItem
        '
        Me.AutomaticComPortDetectionToolStripMenuItem.Checked = True
        Me.AutomaticComPortDetectionToolStripMenuItem.CheckOnClick = True
        Me.AutomaticComPortDetectionToolStripMenuItem.CheckState = System.Windows.Forms.CheckState.Checked
        Me.AutomaticComPortDetectionToolStripMenuItem.Name = "AutomaticComPortDetectionToolStripMenuItem"
        resources.ApplyResources(Me.AutomaticComPortDetectionToolStripMenuItem, "AutomaticComPortDetectionToolStripMenuItem")
        '
        'OpdaterComportListeToolStripMenuItem
        '
        Me.OpdaterComportListeToolStripMenuItem.Name = "OpdaterComportListeToolStripMenuItem"
        resources.ApplyResources(Me.OpdaterComportListeToolStripMenuItem, "OpdaterComportListeToolStripMenuItem")
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Padding = New System.Windows.Forms.Padding(0, 1, 0, 0)
        resources.ApplyResources(Me.ToolStripSeparator1, "ToolStripSeparator1")
        '
        'OpenFileToolStripMenuItem
        '
        Me.OpenFileToolStripMenuItem.Name = "OpenFileToolStripMenuItem"
        resources.ApplyResources(Me.OpenFileToolStripMenuItem, "OpenFileToolStripMenuItem")
        '
        'SaveFileAsToolStripMenuItem
        '
        resources.ApplyResources(Me.SaveFileAsToolStripMenuItem, "SaveFileAsToolStripMenuItem")
        Me.SaveFileAsToolStripMenuItem.Name = "SaveFileAsToolStripMenuItem"
        '
        'ExitToolStripMenuItem
        '
        Me.ExitToolStripMenuItem.Name = "ExitToolStripMenuItem"
        resources.ApplyResources(Me.ExitToolStripMenuItem, "ExitToolStripMenuItem")
        '
        'ConnectToolStripMenuItem
        '
        Me.ConnectToolStripMenuItem.Name = "ConnectToolStripMenuItem"
        resources.ApplyResources(Me.ConnectToolStripMenuItem, "ConnectToolStripMenuItem")
        '
        'SendDataToolStripMenuItem
        '
        resources.ApplyResources(Me.SendDataToolStripMenuItem, "SendDataToolStripMenuItem")
        Me.SendDataToolStripMenuItem.Name = "SendDataToolStripMenuItem"
        '
        'grpMainSettings
        '
        Me.grpMainSettings.Controls.Add(Me.chkMaxKmh2)
        Me.grpMainSettings.Controls.Add(Me.txtMaxKmh2)
        Me.grpMainSettings.Controls.Add(Me.chkJ1939)
        Me.grpMainSettings.Controls.Add(Me.txtDelay)
        Me.grpMainSettings.Controls.Add(Me.chkDelay)
        Me.grpMainSettings.Controls.Add(Me.chkAutGear)
        Me.grpMainSettings.Controls.Add(Me.cmb_0xDE)
        Me.grpMainSettings.Controls.Add(Me.lbl_0xDE)
        Me.grpMainSettings.Controls.Add(Me.cmb_0xB0)
        Me.grpMainSettings.Controls.Add(Me.lbl_0xB0)
        Me.grpMainSettings.Controls.Add(Me.chkMaxKmh1)
        Me.grpMainSettings.Controls.Add(Me.txtMaxKmh1)
        Me.grpMainSettings.Controls.Add(Me.lblMaxSpeederOutputProcent)
        Me.grpMainSettings.Controls.Add(Me.lblMaxOutputProcent)
        Me.grpMainSettings.Controls.Add(Me.lblCutOffSpeed)
        Me.grpMainSettings.Controls.Add(Me.txtCutOffSpeed)
        Me.grpMainSettings.Controls.Add(Me.txtEngineLoadMax)
        Me.grpMainSettings.Controls.Add(Me.txtEngineLoadMin)
        Me.grpMainSettings.Controls.Add(Me.txtECOSpeeder)
        Me.grpMainSettings.Controls.Add(Me.txtMaxOutput)
        Me.grpMainSettings.Controls.Add(Me.txtRpm)
        Me.grpMainSettings.Controls.Add(Me.lblEngineLoad)
        Me.grpMainSettings.Controls.Add(Me.lblECOSpeeder)
        Me.grpMainSettings.Controls.Add(Me.lblMaxOutput)
        Me.grpMainSettings.Controls.Add(Me.lblRpm)
        resources.ApplyResources(Me.grpMainSettings, "grpMainSettings")
        Me.ErrorProvider1.SetIconAlignment(Me.grpMainSettings, CType(resources.GetObject("grpMainSettings.IconAlignment"), System.Windows.Forms.ErrorIconAlignment))
        Me.grpMainSettings.Name = "grpMainSettings"
        Me.grpMainSettings.TabStop = False
        '
        'chkMaxKmh2
        '
        resources.ApplyResources(Me.chkMaxKmh2, "chkMaxKmh2")
        Me.ErrorProvider1.SetIconAlignment(Me.chkMaxKmh2, CType(resources.GetObject("chkMaxKmh2.IconAlignment"), System.Windows.Forms.ErrorIconAlignment))
        Me.chkMaxKmh2.Name = "chkMaxKmh2"
        Me.chkMaxKmh2.UseVisualStyleBackColor = True
        '
        'txtMaxKmh2
        '
        resources.ApplyResources(Me.txtMaxKmh2, "txtMaxKmh2")
        Me.ErrorProvider1.SetIconAlignment(Me.txtMaxKmh2, CType(resources.GetObject("txtMaxKmh2.IconAlignment"), System.Windows.Forms.ErrorIconAlignment))
        Me.txtMaxKmh2.Name = "txtMaxKmh2"
        '
        'chkJ1939
        '
        resources.ApplyResources(Me.chkJ1939, "chkJ1939")
        Me.ErrorProvider1.SetIconAlignment(Me.chkJ1939, CType(resources.GetObject("chkJ1939.IconAlignment"), System.Windows.Forms.ErrorIconAlignment))
        Me.chkJ1939.Name = "chkJ1939"
        Me.chkJ1939.UseVisualStyleBackColor = True
        '
        'txtDelay
        '
        Me.ErrorProvider1.SetIconAlignment(Me.txtDelay, CType(resources.GetObject("txtDelay.IconAlignment"), System.Windows.Forms.ErrorIconAlignment))
        resources.ApplyResources(Me.txtDelay, "txtDelay")
        Me.txtDelay.Name = "txtDelay"
        '
        'chkDelay
        '
        resources.ApplyResources(Me.chkDelay, "chkDelay")
        Me.ErrorProvider1.SetIconAlignment(Me.chkDelay, CType(resources.GetObject("chkDelay.IconAlignment"), System.Windows.Forms.ErrorIconAlignment))
        Me.chkDelay.Name = "chkDelay"
        Me.chkDelay.UseVisualStyleBackColor = True
        '
        'chkAutGear
        '
        resources.ApplyResources(Me.chkAutGear, "chkAutGear")
        Me.ErrorProvider1.SetIconAlignment(Me.chkAutGear, CType(resources.GetObject("chkAutGear.IconAlignment"), System.Windows.Forms.ErrorIconAlignment))
        Me.chkAutGear.Name = "chkAutGear"
        Me.chkAutGear.UseVisualStyleBackColor = True
        '
        'cmb_0xDE
        '
        Me.cmb_0xDE.FormattingEnabled = True
        Me.ErrorProvider1.SetIconAlignment(Me.cmb_0xDE, CType(resources.GetObject("cmb_0xDE.IconAlignment"), System.Windows.Forms.ErrorIconAlignment))
        Me.cmb_0xDE.Items.AddRange(New Object() {resources.GetString("cmb_0xDE.Items"), resources.GetString("cmb_0xDE.Items1"), resources.GetString("cmb_0xDE.Items2"), resources.GetString("cmb_0xDE.Items3"), resources.GetString("cmb_0xDE.Items4"), resources.GetString("cmb_0xDE.Items5"), resources.GetString("cmb_0xDE.Items6"), resources.GetString("cmb_0xDE.Items7"), resources.GetString("cmb_0xDE.Items8")})
        resources.ApplyResources(Me.cmb_0xDE, "cmb_0xDE")
        Me.cmb_0xDE.Name = "cmb_0xDE"
        '
        'lbl_0xDE
        '
        resources.ApplyResources(Me.lbl_0xDE, "lbl_0xDE")
        Me.ErrorProvider1.SetIconAlignment(Me.lbl_0xDE, CType(resources.GetObject("lbl_0xDE.IconAlignment"), System.Windows.Forms.ErrorIconAlignment))
        Me.lbl_0xDE.Name = "lbl_0xDE"
        '
        'cmb_0xB0
        '
        Me.cmb_0xB0.FormattingEnabled = True
        Me.ErrorProvider1.SetIconAlignment(Me.cmb_0xB0, CType(resources.GetObject("cmb_0xB0.IconAlignment"), System.Windows.Forms.ErrorIconAlignment))
        Me.cmb_0xB0.Items.AddRange(New Object() {resources.GetString("cmb_0xB0.Items"), resources.GetString("cmb_0xB0.Items1"), resources.GetString("cmb_0xB0.Items2"), resources.GetString("cmb_0xB0.Items3"), resources.GetString("cmb_0xB0.Items4"), resources.GetString("cmb_0xB0.Items5"), resources.GetString("cmb_0xB0.Items6"), resources.GetString("cmb_0xB0.Items7")})
        resources.ApplyResources(Me.cmb_0xB0, "cmb_0xB0")
        Me.cmb_0xB0.Name = "cmb_0xB0"
        '
        'lbl_0xB0
        '
        resources.ApplyResources(Me.lbl_0xB0, "lbl_0xB0")
        Me.ErrorProvider1.SetIconAlignment(Me.lbl_0xB0, CType(resources.GetObject("lbl_0xB0.IconAlignment"), System.Windows.Forms.ErrorIconAlignment))
        Me.lbl_0xB0.Name = "lbl_0xB0"
        '
        'chkMaxKmh1
        '
        resources.ApplyResources(Me.chkMaxKmh1, "chkMaxKmh1")
        Me.ErrorProvider1.SetIconAlignment(Me.chkMaxKmh1, CType(resources.GetObject("chkMaxKmh1.IconAlignment"), System.Windows.Forms.ErrorIconAlignment))
        Me.chkMaxKmh1.Name = "chkMaxKmh1"
        Me.chkMaxKmh1.UseVisualStyleBackColor = True
        '
        'txtMaxKmh1
        '
        resources.ApplyResources(Me.txtMaxKmh1, "txtMaxKmh1")
        Me.ErrorProvider1.SetIconAlignment(Me.txtMaxKmh1, CType(resources.GetObject("txtMaxKmh1.IconAlignment"), System.Windows.Forms.ErrorIconAlignment))
        Me.txtMaxKmh1.Name = "txtMaxKmh1"
        '
        'lblMaxSpeederOutputProcent
        '
        resources.ApplyResources(Me.lblMaxSpeederOutputProcent, "lblMaxSpeederOutputProcent")
        Me.ErrorProvider1.SetIconAlignment(Me.lblMaxSpeederOutputProcent, CType(resources.GetObject("lblMaxSpeederOutputProcent.IconAlignment"), System.Windows.Forms.ErrorIconAlignment))
        Me.lblMaxSpeederOutputProcent.Name = "lblMaxSpeederOutputProcent"
        '
        'lblMaxOutputProcent
        '
        resources.ApplyResources(Me.lblMaxOutputProcent, "lblMaxOutputProcent")
        Me.ErrorProvider1.SetIconAlignment(Me.lblMaxOutputProcent, CType(resources.GetObject("lblMaxOutputProcent.IconAlignment"), System.Windows.Forms.ErrorIconAlignment))
        Me.lblMaxOutputProcent.Name = "lblMaxOutputProcent"
        '
        'lblCutOffSpeed
        '
        resources.ApplyResources(Me.lblCutOffSpeed, "lblCutOffSpeed")
        Me.ErrorProvider1.SetIconAlignment(Me.lblCutOffSpeed, CType(resources.GetObject("lblCutOffSpeed.IconAlignment"), System.Windows.Forms.ErrorIconAlignment))
        Me.lblCutOffSpeed.Name = "lblCutOffSpeed"
        '
        'txtCutOffSpeed
        '
        Me.ErrorProvider1.SetIconAlignment(Me.txtCutOffSpeed, CType(resources.GetObject("txtCutOffSpeed.IconAlignment"), System.Windows.Forms.ErrorIconAlignment))
        resources.ApplyResources(Me.txtCutOffSpeed, "txtCutOffSpeed")
        Me.txtCutOffSpeed.Name = "txtCutOffSpeed"
        '
        'txtEngineLoadMax
        '
        Me.ErrorProvider1.SetIconAlignment(Me.txtEngineLoadMax, CType(resources.GetObject("txtEngineLoadMax.IconAlignment"), System.Windows.Forms.ErrorIconAlignment))
        resources.ApplyResources(Me.txtEngineLoadMax, "txtEngineLoadMax")
        Me.txtEngineLoadMax.Name = "txtEngineLoadMax"
        '
        'txtEngineLoadMin
        '
        Me.ErrorProvider1.SetIconAlignment(Me.txtEngineLoadMin, CType(resources.GetObject("txtEngineLoadMin.IconAlignment"), System.Windows.Forms.ErrorIconAlignment))
        resources.ApplyResources(Me.txtEngineLoadMin, "txtEngineLoadMin")
        Me.txtEngineLoadMin.Name = "txtEngineLoadMin"
        '
        'txtECOSpeeder
        '
        Me.ErrorProvider1.SetIconAlignment(Me.txtECOSpeeder, CType(resources.GetObject("txtECOSpeeder.IconAlignment"), System.Windows.Forms.ErrorIconAlignment))
        resources.ApplyResources(Me.txtECOSpeeder, "txtECOSpeeder")
        Me.txtECOSpeeder.Name = "txtECOSpeeder"
        '
        'txtMaxOutput
        '
        Me.ErrorProvider1.SetIconAlignment(Me.txtMaxOutput, CType(resources.GetObject("txtMaxOutput.IconAlignment"), System.Windows.Forms.ErrorIconAlignment))
        resources.ApplyResources(Me.txtMaxOutput, "txtMaxOutput")
        Me.txtMaxOutput.Name = "txtMaxOutput"
        '
        'txtRpm
        '
        Me.ErrorProvider1.SetIconAlignment(Me.txtRpm, CType(resources.GetObject("txtRpm.IconAlignment"), System.Windows.Forms.ErrorIconAlignment))
        resources.ApplyResources(Me.txtRpm, "txtRpm")
        Me.txtRpm.Name = "txtRpm"
        '
        'lblEngineLoad
        '
        resources.ApplyResources(Me.lblEngineLoad, "lblEngineLoad")
        Me.ErrorProvider1.SetIconAlignment(Me.lblEngineLoad, CType(resources.GetObject("lblEngineLoad.IconAlignment"), System.Windows.Forms.ErrorIconAlignment))
        Me.lblEngineLoad.Name = "lblEngineLoad"
        '
        'lblECOSpeeder
        '
        resources.ApplyResources(Me.lblECOSpeeder, "lblECOSpeeder")
        Me.ErrorProvider1.SetIconAlignment(Me.lblECOSpeeder, CType(resources.GetObject("lblECOSpeeder.IconAlignment"), System.Windows.Forms.ErrorIconAlignment))
        Me.lblECOSpeeder.Name = "lblECOSpeeder"
        '
        'lblMaxOutput
        '
        resources.ApplyResources(Me.lblMaxOutput, "lblMaxOutput")
        Me.ErrorProvider1.SetIconAlignment(Me.lblMaxOutput, CType(resources.GetObject("lblMaxOutput.IconAlignment"), System.Windows.Forms.ErrorIconAlignment))
        Me.lblMaxOutput.Name = "lblMaxOutput"
        '
        'lblRpm
        '
        resources.ApplyResources(Me.lblRpm, "lblRpm")
        Me.ErrorProvider1.SetIconAlignment(Me.lblRpm, CType(resources.GetObject("lblRpm.IconAlignment"), System.Windows.Forms.ErrorIconAlignment))
        Me.lblRpm.Name = "lblRpm"
        '
        'StatusStripMain
        '
        resources.ApplyResources(Me.StatusStripMain, "StatusStripMain")
        Me.ErrorProvider1.SetIconAlignment(Me.StatusStripMain, CType(resources.GetObject("StatusStripMain.IconAlignment"), System.Windows.Forms.ErrorIconAlignment))
        Me.StatusStripMain.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.VersionToolStripStatusLabel, Me.SpaceToolStripStatusLabel, Me.ToolStripProgressBar})
        Me.StatusStripMain.Name = "StatusStripMain"
        Me.StatusStripMain.RenderMode = System.Windows.Forms.ToolStripRenderMode.Professional
        '
        'VersionToolStripStatusLabel
        '
        Me.VersionToolStripStatusLabel.Name = "VersionToolStripStatusLabel"
        Me.VersionToolStripStatusLabel.Padding = New System.Windows.Forms.Padding(30, 0, 0, 0)
        resources.ApplyResources(Me.VersionToolStripStatusLabel, "VersionToolStripStatusLabel")
        '
        'SpaceToolStripStatusLabel
        '
        Me.SpaceToolStripStatusLabel.Name = "SpaceToolStripStatusLabel"
        resources.ApplyResources(Me.SpaceToolStripStatusLabel, "SpaceToolStripStatusLabel")
        '
        'ToolStripProgressBar
        '
        resources.ApplyResources(Me.ToolStripProgressBar, "ToolStripProgressBar")
        Me.ToolStripProgressBar.Name = "ToolStripProgressBar"
        Me.ToolStripProgressBar.Value = 50
        '
        'lblPartnumberTxt
        '
        resources.ApplyResources(Me.lblPartnumberTxt, "lblPartnumberTxt")
        Me.ErrorProvider1.SetIconAlignment(Me.lblPartnumberTxt, CType(resources.GetObject("lblPartnumberTxt.IconAlignment"), System.Windows.Forms.ErrorIconAlignment))
        Me.lblPartnumberTxt.Name = "lblPartnumberTxt"
        '
        'grpInfo
        '
        Me.grpInfo.Controls.Add(Me.lblUnits)
        Me.grpInfo.Controls.Add(Me.chkUnits)
        Me.grpInfo.Controls.Add(Me.chkPCBVersion)
        Me.grpInfo.Controls.Add(Me.lblPCBVersion)
        Me.grpInfo.Controls.Add(Me.lblSoftwareVersionResult)
        Me.grpInfo.Controls.Add(Me.lblUnitIDResult)
        Me.grpInfo.Controls.Add(Me.lblPartnumberResult)
        Me.grpInfo.Controls.Add(Me.lblSoftwareVersionTxt)
        Me.grpInfo.Controls.Add(Me.lblUnitIDTxt)
        Me.grpInfo.Controls.Add(Me.lblPartnumberTxt)
        resources.ApplyResources(Me.grpInfo, "grpInfo")
        Me.ErrorProvider1.SetIconAlignment(Me.grpInfo, CType(resources.GetObject("grpInfo.IconAlignment"), System.Windows.Forms.ErrorIconAlignment))
        Me.grpInfo.Name = "grpInfo"
        Me.grpInfo.TabStop = False
        '
        'lblUnits
        '
        resources.ApplyResources(Me.lblUnits, "lblUnits")
        Me.ErrorProvider1.SetIconAlignment(Me.lblUnits, CType(resources.GetObject("lblUnits.IconAlignment"), System.Windows.Forms.ErrorIconAlignment))
        Me.lblUnits.Name = "lblUnits"
        '
        'chkUnits
        '
        resources.ApplyResources(Me.chkUnits, "chkUnits")
        Me.ErrorProvider1.SetIconAlignment(Me.chkUnits, CType(resources.GetObject("chkUnits.IconAlignment"), System.Windows.Forms.ErrorIconAlignment))
        Me.chkUnits.Name = "chkUnits"
        Me.chkUnits.TabStop = False
        Me.chkUnits.UseVisualStyleBackColor = True
        '
        'chkPCBVersion
        '
        resources.ApplyResources(Me.chkPCBVersion, "chkPCBVersion")
        Me.ErrorProvider1.SetIconAlignment(Me.chkPCBVersion, CType(resources.GetObject("chkPCBVersion.IconAlignment"), System.Windows.Forms.ErrorIconAlignment))
        Me.chkPCBVersion.Name = "chkPCBVersion"
        Me.chkPCBVersion.UseVisualStyleBackColor = True
        '
        'lblPCBVersion
        '
        resources.ApplyResources(Me.lblPCBVersion, "lblPCBVersion")
        Me.ErrorProvider1.SetIconAlignment(Me.lblPCBVersion, CType(resources.GetObject("lblPCBVersion.IconAlignment"), System.Windows.Forms.ErrorIconAlignment))
        Me.lblPCBVersion.Name = "lblPCBVersion"
        '
        'lblSoftwareVersionResult
        '
        resources.ApplyResources(Me.lblSoftwareVersionResult, "lblSoftwareVersionResult")
        Me.ErrorProvider1.SetIconAlignment(Me.lblSoftwareVersionResult, CType(resources.GetObject("lblSoftwareVersionResult.IconAlignment"), System.Windows.Forms.ErrorIconAlignment))
        Me.lblSoftwareVersionResult.Name = "lblSoftwareVersionResult"
        '
        'lblUnitIDResult
        '
        resources.ApplyResources(Me.lblUnitIDResult, "lblUnitIDResult")
        Me.ErrorProvider1.SetIconAlignment(Me.lblUnitIDResult, CType(resources.GetObject("lblUnitIDResult.IconAlignment"), System.Windows.Forms.ErrorIconAlignment))
        Me.lblUnitIDResult.Name = "lblUnitIDResult"
        '
        'lblPartnumberResult
        '
        resources.ApplyResources(Me.lblPartnumberResult, "lblPartnumberResult")
        Me.ErrorProvider1.SetIconAlignment(Me.lblPartnumberResult, CType(resources.GetObject("lblPartnumberResult.IconAlignment"), System.Windows.Forms.ErrorIconAlignment))
        Me.lblPartnumberResult.Name = "lblPartnumberResult"
        '
        'lblSoftwareVersionTxt
        '
        resources.ApplyResources(Me.lblSoftwareVersionTxt, "lblSoftwareVersionTxt")
        Me.ErrorProvider1.SetIconAlignment(Me.lblSoftwareVersionTxt, CType(resources.GetObject("lblSoftwareVersionTxt.IconAlignment"), System.Windows.Forms.ErrorIconAlignment))
        Me.lblSoftwareVersionTxt.Name = "lblSoftwareVersionTxt"
        '
        'lblUnitIDTxt
        '
        resources.ApplyResources(Me.lblUnitIDTxt, "lblUnitIDTxt")
        Me.ErrorProvider1.SetIconAlignment(Me.lblUnitIDTxt, CType(resources.GetObject("lblUnitIDTxt.IconAlignment"), System.Windows.Forms.ErrorIconAlignment))
        Me.lblUnitIDTxt.Name = "lblUnitIDTxt"
        '
        'SerialPort
        '
        Me.SerialPort.ReadBufferSize = 1024
        '
        'TimerRX
        '
        Me.TimerRX.Interval = 1000
        '
        'TimerRXTX
        '
        Me.TimerRXTX.Interval = 1000
        '
        'TimerClose
        '
        Me.TimerClose.Interval = 1000
        '
        'ErrorProvider1
        '
        Me.ErrorProvider1.ContainerControl = Me
        '
        'grpAux1
        '
        Me.grpAux1.Controls.Add(Me.lblMaxSpeederOutputProcentAux1)
        Me.grpAux1.Controls.Add(Me.lblMaxOutputProcentAux1)
        Me.grpAux1.Controls.Add(Me.txtECOSpeederAux1)
        Me.grpAux1.Controls.Add(Me.txtMaxOutputAux1)
        Me.grpAux1.Controls.Add(Me.txtRpmAux1)
        Me.grpAux1.Controls.Add(Me.lblECOSpeederAux1)
        Me.grpAux1.Controls.Add(Me.lblMaxOutputAux1)
        Me.grpAux1.Controls.Add(Me.lblRpmAux1)
        Me.grpAux1.Controls.Add(Me.chkActivateAux1)
        resources.ApplyResources(Me.grpAux1, "grpAux1")
        Me.ErrorProvider1.SetIconAlignment(Me.grpAux1, CType(resources.GetObject("grpAux1.IconAlignment"), System.Windows.Forms.ErrorIconAlignment))
        Me.grpAux1.Name = "grpAux1"
        Me.grpAux1.TabStop = False
        '
        'lblMaxSpeederOutputProcentAux1
        '
        resources.ApplyResources(Me.lblMaxSpeederOutputProcentAux1, "lblMaxSpeederOutputProcentAux1")
        Me.ErrorProvider1.SetIconAlignment(Me.lblMaxSpeederOutputProcentAux1, CType(resources.GetObject("lblMaxSpeederOutputProcentAux1.IconAlignment"), System.Windows.Forms.ErrorIconAlignment))
        Me.lblMaxSpeederOutputProcentAux1.Name = "lblMaxSpeederOutputProcentAux1"
        '
        'lblMaxOutputProcentAux1
        '
        resources.ApplyResources(Me.lblMaxOutputProcentAux1, "lblMaxOutputProcentAux1")
        Me.ErrorProvider1.SetIconAlignment(Me.lblMaxOutputProcentAux1, CType(resources.GetObject("lblMaxOutputProcentAux1.IconAlignment"), System.Windows.Forms.ErrorIconAlignment))
        Me.lblMaxOutputProcentAux1.Name = "lblMaxOutputProcentAux1"
        '
        'txtECOSpeederAux1
        '
        resources.ApplyResources(Me.txtECOSpeederAux1, "txtECOSpeederAux1")
        Me.ErrorProvider1.SetIconAlignment(Me.txtECOSpeederAux1, CType(resources.GetObject("txtECOSpeederAux1.IconAlignment"), System.Windows.Forms.ErrorIconAlignment))
        Me.txtECOSpeederAux1.Name = "txtECOSpeederAux1"
        '
        'txtMaxOutputAux1
        '
        resources.ApplyResources(Me.txtMaxOutputAux1, "txtMaxOutputAux1")
        Me.ErrorProvider1.SetIconAlignment(Me.txtMaxOutputAux1, CType(resources.GetObject("txtMaxOutputAux1.IconAlignment"), System.Windows.Forms.ErrorIconAlignment))
        Me.txtMaxOutputAux1.Name = "txtMaxOutputAux1"
        '
        'txtRpmAux1
        '
        resources.ApplyResources(Me.txtRpmAux1, "txtRpmAux1")
        Me.ErrorProvider1.SetIconAlignment(Me.txtRpmAux1, CType(resources.GetObject("txtRpmAux1.IconAlignment"), System.Windows.Forms.ErrorIconAlignment))
        Me.txtRpmAux1.Name = "txtRpmAux1"
        '
        'lblECOSpeederAux1
        '
        resources.ApplyResources(Me.lblECOSpeederAux1, "lblECOSpeederAux1")
        Me.ErrorProvider1.SetIconAlignment(Me.lblECOSpeederAux1, CType(resources.GetObject("lblECOSpeederAux1.IconAlignment"), System.Windows.Forms.ErrorIconAlignment))
        Me.lblECOSpeederAux1.Name = "lblECOSpeederAux1"
        '
        'lblMaxOutputAux1
        '
        resources.ApplyResources(Me.lblMaxOutputAux1, "lblMaxOutputAux1")
        Me.ErrorProvider1.SetIconAlignment(Me.lblMaxOutputAux1, CType(resources.GetObject("lblMaxOutputAux1.IconAlignment"), System.Windows.Forms.ErrorIconAlignment))
        Me.lblMaxOutputAux1.Name = "lblMaxOutputAux1"
        '
        'lblRpmAux1
        '
        resources.ApplyResources(Me.lblRpmAux1, "lblRpmAux1")
        Me.ErrorProvider1.SetIconAlignment(Me.lblRpmAux1, CType(resources.GetObject("lblRpmAux1.IconAlignment"), System.Windows.Forms.ErrorIconAlignment))
        Me.lblRpmAux1.Name = "lblRpmAux1"
        '
        'chkActivateAux1
        '
        resources.ApplyResources(Me.chkActivateAux1, "chkActivateAux1")
        Me.ErrorProvider1.SetIconAlignment(Me.chkActivateAux1, CType(resources.GetObject("chkActivateAux1.IconAlignment"), System.Windows.Forms.ErrorIconAlignment))
        Me.chkActivateAux1.Name = "chkActivateAux1"
        Me.chkActivateAux1.UseVisualStyleBackColor = True
        '
        'grpAux2
        '
        Me.grpAux2.Controls.Add(Me.lblMaxSpeederOutputProcentAux2)
        Me.grpAux2.Controls.Add(Me.lblMaxOutputProcentAux2)
        Me.grpAux2.Controls.Add(Me.txtECOSpeederAux2)
        Me.grpAux2.Controls.Add(Me.txtMaxOutputAux2)
        Me.grpAux2.Controls.Add(Me.txtRpmAux2)
        Me.grpAux2.Controls.Add(Me.lblECOSpeederAux2)
        Me.grpAux2.Controls.Add(Me.lblMaxOutputAux2)
        Me.grpAux2.Controls.Add(Me.lblRpmAux2)
        Me.grpAux2.Controls.Add(Me.chkActivateAux2)
        resources.ApplyResources(Me.grpAux2, "grpAux2")
        Me.ErrorProvider1.SetIconAlignment(Me.grpAux2, CType(resources.GetObject("grpAux2.IconAlignment"), System.Windows.Forms.ErrorIconAlignment))
        Me.grpAux2.Name = "grpAux2"
        Me.grpAux2.TabStop = False
        '
        'lblMaxSpeederOutputProcentAux2
        '
        resources.ApplyResources(Me.lblMaxSpeederOutputProcentAux2, "lblMaxSpeederOutputProcentAux2")
        Me.ErrorProvider1.SetIconAlignment(Me.lblMaxSpeederOutputProcentAux2, CType(resources.GetObject("lblMaxSpeederOutputProcentAux2.IconAlignment"), System.Windows.Forms.ErrorIconAlignment))
        Me.lblMaxSpeederOutputProcentAux2.Name = "lblMaxSpeederOutputProcentAux2"
        '
        'lblMaxOutputProcentAux2
        '
        resources.ApplyResources(Me.lblMaxOutputProcentAux2, "lblMaxOutputProcentAux2")
        Me.ErrorProvider1.SetIconAlignment(Me.lblMaxOutputProcentAux2, CType(resources.GetObject("lblMaxOutputProcentAux2.IconAlignment"), System.Windows.Forms.ErrorIconAlignment))
        Me.lblMaxOutputProcentAux2.Name = "lblMaxOutputProcentAux2"
        '
        'txtECOSpeederAux2
        '
        resources.ApplyResources(Me.txtECOSpeederAux2, "txtECOSpeederAux2")
        Me.ErrorProvider1.SetIconAlignment(Me.txtECOSpeederAux2, CType(resources.GetObject("txtECOSpeederAux2.IconAlignment"), System.Windows.Forms.ErrorIconAlignment))
        Me.txtECOSpeederAux2.Name = "txtECOSpeederAux2"
        '
        'txtMaxOutputAux2
        '
        resources.ApplyResources(Me.txtMaxOutputAux2, "txtMaxOutputAux2")
        Me.ErrorProvider1.SetIconAlignment(Me.txtMaxOutputAux2, CType(resources.GetObject("txtMaxOutputAux2.IconAlignment"), System.Windows.Forms.ErrorIconAlignment))
        Me.txtMaxOutputAux2.Name = "txtMaxOutputAux2"
        '
        'txtRpmAux2
        '
        resources.ApplyResources(Me.txtRpmAux2, "txtRpmAux2")
        Me.ErrorProvider1.SetIconAlignment(Me.txtRpmAux2, CType(resources.GetObject("txtRpmAux2.IconAlignment"), System.Windows.Forms.ErrorIconAlignment))
        Me.txtRpmAux2.Name = "txtRpmAux2"
        '
        'lblECOSpeederAux2
        '
        resources.ApplyResources(Me.lblECOSpeederAux2, "lblECOSpeederAux2")
        Me.ErrorProvider1.SetIconAlignment(Me.lblECOSpeederAux2, CType(resources.GetObject("lblECOSpeederAux2.IconAlignment"), System.Windows.Forms.ErrorIconAlignment))
        Me.lblECOSpeederAux2.Name = "lblECOSpeederAux2"
        '
        'lblMaxOutputAux2
        '
        resources.ApplyResources(Me.lblMaxOutputAux2, "lblMaxOutputAux2")
        Me.ErrorProvider1.SetIconAlignment(Me.lblMaxOutputAux2, CType(resources.GetObject("lblMaxOutputAux2.IconAlignment"), System.Windows.Forms.ErrorIconAlignment))
        Me.lblMaxOutputAux2.Name = "lblMaxOutputAux2"
        '
        'lblRpmAux2
        '
        resources.ApplyResources(Me.lblRpmAux2, "lblRpmAux2")
        Me.ErrorProvider1.SetIconAlignment(Me.lblRpmAux2, CType(resources.GetObject("lblRpmAux2.IconAlignment"), System.Windows.Forms.ErrorIconAlignment))
        Me.lblRpmAux2.Name = "lblRpmAux2"
        '
        'chkActivateAux2
        '
        resources.ApplyResources(Me.chkActivateAux2, "chkActivateAux2")
        Me.ErrorProvider1.SetIconAlignment(Me.chkActivateAux2, CType(resources.GetObject("chkActivateAux2.IconAlignment"), System.Windows.Forms.ErrorIconAlignment))
        Me.chkActivateAux2.Name = "chkActivateAux2"
        Me.chkActivateAux2.UseVisualStyleBackColor = True
        '
        'grpStartup
        '
        Me.grpStartup.Controls.Add(Me.txtStartupAcc)
        Me.grpStartup.Controls.Add(Me.txtStartupCancel)
        Me.grpStartup.Controls.Add(Me.txtRPMOffset)
        Me.grpStartup.Controls.Add(Me.lblStartupAcc)
        Me.grpStartup.Controls.Add(Me.lblStartupCancel)
        Me.grpStartup.Controls.Add(Me.lblRPMOffset)
        Me.grpStartup.Controls.Add(Me.chkStartup)
        resources.ApplyResources(Me.grpStartup, "grpStartup")
        Me.ErrorProvider1.SetIconAlignment(Me.grpStartup, CType(resources.GetObject("grpStartup.IconAlignment"), System.Windows.Forms.ErrorIconAlignment))
        Me.grpStartup.Name = "grpStartup"
        Me.grpStartup.TabStop = False
        '
        'txtStartupAcc
        '
        resources.ApplyResources(Me.txtStartupAcc, "txtStartupAcc")
        Me.ErrorProvider1.SetIconAlignment(Me.txtStartupAcc, CType(resources.GetObject("txtStartupAcc.IconAlignment"), System.Windows.Forms.ErrorIconAlignment))
        Me.txtStartupAcc.Name = "txtStartupAcc"
        '
        'txtStartupCancel
        '
        resources.ApplyResources(Me.txtStartupCancel, "txtStartupCancel")
        Me.ErrorProvider1.SetIconAlignment(Me.txtStartupCancel, CType(resources.GetObject("txtStartupCancel.IconAlignment"), System.Windows.Forms.ErrorIconAlignment))
        Me.txtStartupCancel.Name = "txtStartupCancel"
        '
        'txtRPMOffset
        '
        resources.ApplyResources(Me.txtRPMOffset, "txtRPMOffset")
        Me.ErrorProvider1.SetIconAlignment(Me.txtRPMOffset, CType(resources.GetObject("txtRPMOffset.IconAlignment"), System.Windows.Forms.ErrorIconAlignment))
        Me.txtRPMOffset.Name = "txtRPMOffset"
        '
        'lblStartupAcc
        '
        resources.ApplyResources(Me.lblStartupAcc, "lblStartupAcc")
        Me.ErrorProvider1.SetIconAlignment(Me.lblStartupAcc, CType(resources.GetObject("lblStartupAcc.IconAlignment"), System.Windows.Forms.ErrorIconAlignment))
        Me.lblStartupAcc.Name = "lblStartupAcc"
        '
        'lblStartupCancel
        '
        resources.ApplyResources(Me.lblStartupCancel, "lblStartupCancel")
        Me.ErrorProvider1.SetIconAlignment(Me.lblStartupCancel, CType(resources.GetObject("lblStartupCancel.IconAlignment"), System.Windows.Forms.ErrorIconAlignment))
        Me.lblStartupCancel.Name = "lblStartupCancel"
        '
        'lblRPMOffset
        '
        resources.ApplyResources(Me.lblRPMOffset, "lblRPMOffset")
        Me.ErrorProvider1.SetIconAlignment(Me.lblRPMOffset, CType(resources.GetObject("lblRPMOffset.IconAlignment"), System.Windows.Forms.ErrorIconAlignment))
        Me.lblRPMOffset.Name = "lblRPMOffset"
        '
        'chkStartup
        '
        resources.ApplyResources(Me.chkStartup, "chkStartup")
        Me.ErrorProvider1.SetIconAlignment(Me.chkStartup, CType(resources.GetObject("chkStartup.IconAlignment"), System.Windows.Forms.ErrorIconAlignment))
        Me.chkStartup.Name = "chkStartup"
        Me.chkStartup.UseVisualStyleBackColor = True
        '
        'chkECOActivateForm
        '
        resources.ApplyResources(Me.chkECOActivateForm, "chkECOActivateForm")
        Me.ErrorProvider1.SetIconAlignment(Me.chkECOActivateForm, CType(resources.GetObject("chkECOActivateForm.IconAlignment"), System.Windows.Forms.ErrorIconAlignment))
        Me.chkECOActivateForm.Name = "chkECOActivateForm"
        Me.chkECOActivateForm.UseVisualStyleBackColor = True
        '
        'txtPtoRpm
        '
        Me.ErrorProvider1.SetIconAlignment(Me.txtPtoRpm, CType(resources.GetObject("txtPtoRpm.IconAlignment"), System.Windows.Forms.ErrorIconAlignment))
        resources.ApplyResources(Me.txtPtoRpm, "txtPtoRpm")
        Me.txtPtoRpm.Name = "txtPtoRpm"
        '
        'lblPtoRpm
        '
        resources.ApplyResources(Me.lblPtoRpm, "lblPtoRpm")
        Me.ErrorProvider1.SetIconAlignment(Me.lblPtoRpm, CType(resources.GetObject("lblPtoRpm.IconAlignment"), System.Windows.Forms.ErrorIconAlignment))
        Me.lblPtoRpm.Name = "lblPtoRpm"
        '
        'txtPto1
        '
        Me.ErrorProvider1.SetIconAlignment(Me.txtPto1, CType(resources.GetObject("txtPto1.IconAlignment"), System.Windows.Forms.ErrorIconAlignment))
        resources.ApplyResources(Me.txtPto1, "txtPto1")
        Me.txtPto1.Name = "txtPto1"
        '
        'lblPto1
        '
        resources.ApplyResources(Me.lblPto1, "lblPto1")
        Me.ErrorProvider1.SetIconAlignment(Me.lblPto1, CType(resources.GetObject("lblPto1.IconAlignment"), System.Windows.Forms.ErrorIconAlignment))
        Me.lblPto1.Name = "lblPto1"
        '
        'txtPto2
        '
        Me.ErrorProvider1.SetIconAlignment(Me.txtPto2, CType(resources.GetObject("txtPto2.IconAlignment"), System.Windows.Forms.ErrorIconAlignment))
        resources.ApplyResources(Me.txtPto2, "txtPto2")
        Me.txtPto2.Name = "txtPto2"
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.ErrorProvider1.SetIconAlignment(Me.Label1, CType(resources.GetObject("Label1.IconAlignment"), System.Windows.Forms.ErrorIconAlignment))
        Me.Label1.Name = "Label1"
        '
        'txtPto4
        '
        Me.ErrorProvider1.SetIconAlignment(Me.txtPto4, CType(resources.GetObject("txtPto4.IconAlignment"), System.Windows.Forms.ErrorIconAlignment))
        resources.ApplyResources(Me.txtPto4, "txtPto4")
        Me.txtPto4.Name = "txtPto4"
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.ErrorProvider1.SetIconAlignment(Me.Label2, CType(resources.GetObject("Label2.IconAlignment"), System.Windows.Forms.ErrorIconAlignment))
        Me.Label2.Name = "Label2"
        '
        'txtPto3
        '
        Me.ErrorProvider1.SetIconAlignment(Me.txtPto3, CType(resources.GetObject("txtPto3.IconAlignment"), System.Windows.Forms.ErrorIconAlignment))
        resources.ApplyResources(Me.txtPto3, "txtPto3")
        Me.txtPto3.Name = "txtPto3"
        '
        'Label3
        '
        resources.ApplyResources(Me.Label3, "Label3")
        Me.ErrorProvider1.SetIconAlignment(Me.Label3, CType(resources.GetObject("Label3.IconAlignment"), System.Windows.Forms.ErrorIconAlignment))
        Me.Label3.Name = "Label3"
        '
        'txtPto8
        '
        Me.ErrorProvider1.SetIconAlignment(Me.txtPto8, CType(resources.GetObject("txtPto8.IconAlignment"), System.Windows.Forms.ErrorIconAlignment))
        resources.ApplyResources(Me.txtPto8, "txtPto8")
        Me.txtPto8.Name = "txtPto8"
        '
        'Label4
        '
        resources.ApplyResources(Me.Label4, "Label4")
        Me.ErrorProvider1.SetIconAlignment(Me.Label4, CType(resources.GetObject("Label4.IconAlignment"), System.Windows.Forms.ErrorIconAlignment))
        Me.Label4.Name = "Label4"
        '
        'txtPto7
        '
        Me.ErrorProvider1.SetIconAlignment(Me.txtPto7, CType(resources.GetObject("txtPto7.IconAlignment"), System.Windows.Forms.ErrorIconAlignment))
        resources.ApplyResources(Me.txtPto7, "txtPto7")
        Me.txtPto7.Name = "txtPto7"
        '
        'Label5
        '
        resources.ApplyResources(Me.Label5, "Label5")
        Me.ErrorProvider1.SetIconAlignment(Me.Label5, CType(resources.GetObject("Label5.IconAlignment"), System.Windows.Forms.ErrorIconAlignment))
        Me.Label5.Name = "Label5"
        '
        'txtPto6
        '
        Me.ErrorProvider1.SetIconAlignment(Me.txtPto6, CType(resources.GetObject("txtPto6.IconAlignment"), System.Windows.Forms.ErrorIconAlignment))
        resources.ApplyResources(Me.txtPto6, "txtPto6")
        Me.txtPto6.Name = "txtPto6"
        '
        'Label6
        '
        resources.ApplyResources(Me.Label6, "Label6")
        Me.ErrorProvider1.SetIconAlignment(Me.Label6, CType(resources.GetObject("Label6.IconAlignment"), System.Windows.Forms.ErrorIconAlignment))
        Me.Label6.Name = "Label6"
        '
        'txtPto5
        '
        Me.ErrorProvider1.SetIconAlignment(Me.txtPto5, CType(resources.GetObject("txtPto5.IconAlignment"), System.Windows.Forms.ErrorIconAlignment))
        resources.ApplyResources(Me.txtPto5, "txtPto5")
        Me.txtPto5.Name = "txtPto5"
        '
        'Label7
        '
        resources.ApplyResources(Me.Label7, "Label7")
        Me.ErrorProvider1.SetIconAlignment(Me.Label7, CType(resources.GetObject("Label7.IconAlignment"), System.Windows.Forms.ErrorIconAlignment))
        Me.Label7.Name = "Label7"
        '
        'txtTPto4
        '
        Me.ErrorProvider1.SetIconAlignment(Me.txtTPto4, CType(resources.GetObject("txtTPto4.IconAlignment"), System.Windows.Forms.ErrorIconAlignment))
        resources.ApplyResources(Me.txtTPto4, "txtTPto4")
        Me.txtTPto4.Name = "txtTPto4"
        '
        'Label8
        '
        resources.ApplyResources(Me.Label8, "Label8")
        Me.ErrorProvider1.SetIconAlignment(Me.Label8, CType(resources.GetObject("Label8.IconAlignment"), System.Windows.Forms.ErrorIconAlignment))
        Me.Label8.Name = "Label8"
        '
        'txtTPto3
        '
        Me.ErrorProvider1.SetIconAlignment(Me.txtTPto3, CType(resources.GetObject("txtTPto3.IconAlignment"), System.Windows.Forms.ErrorIconAlignment))
        resources.ApplyResources(Me.txtTPto3, "txtTPto3")
        Me.txtTPto3.Name = "txtTPto3"
        '
        'Label9
        '
        resources.ApplyResources(Me.Label9, "Label9")
        Me.ErrorProvider1.SetIconAlignment(Me.Label9, CType(resources.GetObject("Label9.IconAlignment"), System.Windows.Forms.ErrorIconAlignment))
        Me.Label9.Name = "Label9"
        '
        'txtTPto2
        '
        Me.ErrorProvider1.SetIconAlignment(Me.txtTPto2, CType(resources.GetObject("txtTPto2.IconAlignment"), System.Windows.Forms.ErrorIconAlignment))
        resources.ApplyResources(Me.txtTPto2, "txtTPto2")
        Me.txtTPto2.Name = "txtTPto2"
        '
        'Label10
        '
        resources.ApplyResources(Me.Label10, "Label10")
        Me.ErrorProvider1.SetIconAlignment(Me.Label10, CType(resources.GetObject("Label10.IconAlignment"), System.Windows.Forms.ErrorIconAlignment))
        Me.Label10.Name = "Label10"
        '
        'txtTPto1
        '
        Me.ErrorProvider1.SetIconAlignment(Me.txtTPto1, CType(resources.GetObject("txtTPto1.IconAlignment"), System.Windows.Forms.ErrorIconAlignment))
        resources.ApplyResources(Me.txtTPto1, "txtTPto1")
        Me.txtTPto1.Name = "txtTPto1"
        '
        'Label11
        '
        resources.ApplyResources(Me.Label11, "Label11")
        Me.ErrorProvider1.SetIconAlignment(Me.Label11, CType(resources.GetObject("Label11.IconAlignment"), System.Windows.Forms.ErrorIconAlignment))
        Me.Label11.Name = "Label11"
        '
        'chkPTOActivateForm
        '
        resources.ApplyResources(Me.chkPTOActivateForm, "chkPTOActivateForm")
        Me.ErrorProvider1.SetIconAlignment(Me.chkPTOActivateForm, CType(resources.GetObject("chkPTOActivateForm.IconAlignment"), System.Windows.Forms.ErrorIconAlignment))
        Me.chkPTOActivateForm.Name = "chkPTOActivateForm"
        Me.chkPTOActivateForm.UseVisualStyleBackColor = True
        '
        'tbMain
        '
        Me.tbMain.Controls.Add(Me.tbPageEco)
        Me.tbMain.Controls.Add(Me.tbPagePto)
        resources.ApplyResources(Me.tbMain, "tbMain")
        Me.tbMain.Name = "tbMain"
        Me.tbMain.SelectedIndex = 0
        Me.tbMain.SizeMode = System.Windows.Forms.TabSizeMode.Fixed
        '
        'tbPageEco
        '
        Me.tbPageEco.Controls.Add(Me.chkECOActivateForm)
        Me.tbPageEco.Controls.Add(Me.grpMainSettings)
        Me.tbPageEco.Controls.Add(Me.grpStartup)
        Me.tbPageEco.Controls.Add(Me.grpInfo)
        Me.tbPageEco.Controls.Add(Me.grpAux2)
        Me.tbPageEco.Controls.Add(Me.grpAux1)
        resources.ApplyResources(Me.tbPageEco, "tbPageEco")
        Me.tbPageEco.Name = "tbPageEco"
        Me.tbPageEco.UseVisualStyleBackColor = True
        '
        'tbPagePto
        '
        Me.tbPagePto.Controls.Add(Me.chkPTOActivateForm)
        Me.tbPagePto.Controls.Add(Me.grpPTO)
        Me.tbPagePto.ForeColor = System.Drawing.SystemColors.ControlText
        resources.ApplyResources(Me.tbPagePto, "tbPagePto")
        Me.tbPagePto.Name = "tbPagePto"
        Me.tbPagePto.UseVisualStyleBackColor = True
        '
        'grpPTO
        '
        Me.grpPTO.Controls.Add(Me.txtTPto4)
        Me.grpPTO.Controls.Add(Me.Label8)
        Me.grpPTO.Controls.Add(Me.txtTPto3)
        Me.grpPTO.Controls.Add(Me.Label9)
        Me.grpPTO.Controls.Add(Me.txtTPto2)
        Me.grpPTO.Controls.Add(Me.Label10)
        Me.grpPTO.Controls.Add(Me.txtTPto1)
        Me.grpPTO.Controls.Add(Me.Label11)
        Me.grpPTO.Controls.Add(Me.chkPto8)
        Me.grpPTO.Controls.Add(Me.chkPto7)
        Me.grpPTO.Controls.Add(Me.chkPto6)
        Me.grpPTO.Controls.Add(Me.chkPto5)
        Me.grpPTO.Controls.Add(Me.chkPto4)
        Me.grpPTO.Controls.Add(Me.chkPto3)
        Me.grpPTO.Controls.Add(Me.chkPto2)
        Me.grpPTO.Controls.Add(Me.chkPto1)
        Me.grpPTO.Controls.Add(Me.txtPto8)
        Me.grpPTO.Controls.Add(Me.Label4)
        Me.grpPTO.Controls.Add(Me.txtPto7)
        Me.grpPTO.Controls.Add(Me.Label5)
        Me.grpPTO.Controls.Add(Me.txtPto6)
        Me.grpPTO.Controls.Add(Me.Label6)
        Me.grpPTO.Controls.Add(Me.txtPto5)
        Me.grpPTO.Controls.Add(Me.Label7)
        Me.grpPTO.Controls.Add(Me.txtPto4)
        Me.grpPTO.Controls.Add(Me.Label2)
        Me.grpPTO.Controls.Add(Me.txtPto3)
        Me.grpPTO.Controls.Add(Me.Label3)
        Me.grpPTO.Controls.Add(Me.txtPto2)
        Me.grpPTO.Controls.Add(Me.Label1)
        Me.grpPTO.Controls.Add(Me.txtPto1)
        Me.grpPTO.Controls.Add(Me.lblPto1)
        Me.grpPTO.Controls.Add(Me.txtPtoRpm)
        Me.grpPTO.Controls.Add(Me.lblPtoRpm)
        resources.ApplyResources(Me.grpPTO, "grpPTO")
        Me.grpPTO.Name = "grpPTO"
        Me.grpPTO.TabStop = False
        '
        'chkPto8
        '
        resources.ApplyResources(Me.chkPto8, "chkPto8")
        Me.chkPto8.Name = "chkPto8"
        Me.chkPto8.UseVisualStyleBackColor = True
        '
        'chkPto7
        '
        resources.ApplyResources(Me.chkPto7, "chkPto7")
        Me.chkPto7.Name = "chkPto7"
        Me.chkPto7.UseVisualStyleBackColor = True
        '
        'chkPto6
        '
        resources.ApplyResources(Me.chkPto6, "chkPto6")
        Me.chkPto6.Name = "chkPto6"
        Me.chkPto6.UseVisualStyleBackColor = True
        '
        'chkPto5
        '
        resources.ApplyResources(Me.chkPto5, "chkPto5")
        Me.chkPto5.Name = "chkPto5"
        Me.chkPto5.UseVisualStyleBackColor = True
        '
        'chkPto4
        '
        resources.ApplyResources(Me.chkPto4, "chkPto4")
        Me.chkPto4.Name = "chkPto4"
        Me.chkPto4.UseVisualStyleBackColor = True
        '
        'chkPto3
        '
        resources.ApplyResources(Me.chkPto3, "chkPto3")
        Me.chkPto3.Name = "chkPto3"
        Me.chkPto3.UseVisualStyleBackColor = True
        '
        'chkPto2
        '
        resources.ApplyResources(Me.chkPto2, "chkPto2")
        Me.chkPto2.Name = "chkPto2"
        Me.chkPto2.UseVisualStyleBackColor = True
        '
        'chkPto1
        '
        resources.ApplyResources(Me.chkPto1, "chkPto1")
        Me.chkPto1.Name = "chkPto1"
        Me.chkPto1.UseVisualStyleBackColor = True
        '
        'BindingSource1
        '
        '
        'frmMain
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.DarkGray
        Me.Controls.Add(Me.tbMain)
        Me.Controls.Add(Me.StatusStripMain)
        Me.Controls.Add(Me.MenuStripMain)
        Me.MainMenuStrip = Me.MenuStripMain
        Me.Name = "frmMain"
        Me.MenuStripMain.ResumeLayout(False)
        Me.MenuStripMain.PerformLayout()
        Me.grpMainSettings.ResumeLayout(False)
        Me.grpMainSettings.PerformLayout()
        Me.StatusStripMain.ResumeLayout(False)
        Me.StatusStripMain.PerformLayout()
        Me.grpInfo.ResumeLayout(False)
        Me.grpInfo.PerformLayout()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpAux1.ResumeLayout(False)
        Me.grpAux1.PerformLayout()
        Me.grpAux2.ResumeLayout(False)
        Me.grpAux2.PerformLayout()
        Me.grpStartup.ResumeLayout(False)
        Me.grpStartup.PerformLayout()
        Me.tbMain.ResumeLayout(False)
        Me.tbPageEco.ResumeLayout(False)
        Me.tbPageEco.PerformLayout()
        Me.tbPagePto.ResumeLayout(False)
        Me.tbPagePto.PerformLayout()
        Me.grpPTO.ResumeLayout(False)
        Me.grpPTO.PerformLayout()
        CType(Me.BindingSource1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
