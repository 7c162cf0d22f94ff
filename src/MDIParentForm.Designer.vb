Partial Class MDIParentForm
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(MDIParentForm))
        Me.ToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.FileMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.NewToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.OpenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SaveToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SaveAsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator13 = New System.Windows.Forms.ToolStripSeparator()
        Me.PrintToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PrintPreviewToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PageSetupToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator11 = New System.Windows.Forms.ToolStripSeparator()
        Me.ExitToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuStrip = New System.Windows.Forms.MenuStrip()
        Me.ActionToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ConnectToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SendCommandsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.WaveformMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.SineToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SquareToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PulseToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RampToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.NoiseToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ARBToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.HelpMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.ContentsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator8 = New System.Windows.Forms.ToolStripSeparator()
        Me.AboutToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.Pic2 = New System.Windows.Forms.PictureBox()
        Me.Pic1 = New System.Windows.Forms.PictureBox()
        Me.NewToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.OpenToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.SaveToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator9 = New System.Windows.Forms.ToolStripSeparator()
        Me.PrintToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.SineToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.SquareToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.RampToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.FileToolStrip = New System.Windows.Forms.ToolStrip()
        Me.SetupToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.AutoToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.NoiseToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.PulseToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.ARBToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.OUTPToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.TabControl2 = New System.Windows.Forms.TabControl()
        Me.MODOFF = New System.Windows.Forms.TabPage()
        Me.Modulation = New System.Windows.Forms.TabPage()
        Me.ModcobDev = New System.Windows.Forms.ComboBox()
        Me.ModcobShape = New System.Windows.Forms.ComboBox()
        Me.ModnumFreq = New System.Windows.Forms.NumericUpDown()
        Me.ModcobFreq = New System.Windows.Forms.ComboBox()
        Me.ModnumDepth = New System.Windows.Forms.NumericUpDown()
        Me.ModrbEXT = New System.Windows.Forms.RadioButton()
        Me.ModrbINT = New System.Windows.Forms.RadioButton()
        Me.ModlabFreq = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.ModlabDepth = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.ModcobType = New System.Windows.Forms.ComboBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Sweep = New System.Windows.Forms.TabPage()
        Me.SweeprbMarker = New System.Windows.Forms.RadioButton()
        Me.SweepcobMarker = New System.Windows.Forms.ComboBox()
        Me.SweepnumMarker = New System.Windows.Forms.NumericUpDown()
        Me.SweepcobSWPTime = New System.Windows.Forms.ComboBox()
        Me.SweepnumSWPTime = New System.Windows.Forms.NumericUpDown()
        Me.SweepcobStop = New System.Windows.Forms.ComboBox()
        Me.SweepnumStop = New System.Windows.Forms.NumericUpDown()
        Me.SweepcobStart = New System.Windows.Forms.ComboBox()
        Me.SweepnumStart = New System.Windows.Forms.NumericUpDown()
        Me.SweepcobType = New System.Windows.Forms.ComboBox()
        Me.SweepcobSource = New System.Windows.Forms.ComboBox()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.Burst = New System.Windows.Forms.TabPage()
        Me.CheckBox1 = New System.Windows.Forms.CheckBox()
        Me.BurstcobPeriod = New System.Windows.Forms.ComboBox()
        Me.BurstcobDelay = New System.Windows.Forms.ComboBox()
        Me.BurstnumDelay = New System.Windows.Forms.NumericUpDown()
        Me.BurstnumPeriod = New System.Windows.Forms.NumericUpDown()
        Me.BurstnumCycle = New System.Windows.Forms.NumericUpDown()
        Me.BurstnumPhase = New System.Windows.Forms.NumericUpDown()
        Me.BurstcobTrigOUT = New System.Windows.Forms.ComboBox()
        Me.BurstrbTrigOUT = New System.Windows.Forms.RadioButton()
        Me.BurstcobEXT = New System.Windows.Forms.ComboBox()
        Me.BurstcobSource = New System.Windows.Forms.ComboBox()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.ARB = New System.Windows.Forms.TabPage()
        Me.ARBcobFreq = New System.Windows.Forms.ComboBox()
        Me.ARBnumFREQ = New System.Windows.Forms.NumericUpDown()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.buttOUTP = New System.Windows.Forms.Button()
        Me.ARBcobRate = New System.Windows.Forms.ComboBox()
        Me.ARBnumRate = New System.Windows.Forms.NumericUpDown()
        Me.ARBnumLength = New System.Windows.Forms.NumericUpDown()
        Me.ARBnumStart = New System.Windows.Forms.NumericUpDown()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.Channel1 = New System.Windows.Forms.TabPage()
        Me.CH1cobWidth = New System.Windows.Forms.ComboBox()
        Me.ch1LabDutySymm = New System.Windows.Forms.Label()
        Me.ch1DutySymmNum = New System.Windows.Forms.NumericUpDown()
        Me.Ch1cobLoad = New System.Windows.Forms.ComboBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.CH1cobWaveform = New System.Windows.Forms.ComboBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Ch1PhaseNum = New System.Windows.Forms.NumericUpDown()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Ch1DCNum = New System.Windows.Forms.NumericUpDown()
        Me.Ch1cobAmpl = New System.Windows.Forms.ComboBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Ch1AmplNum = New System.Windows.Forms.NumericUpDown()
        Me.Ch1cobFreq = New System.Windows.Forms.ComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Ch1FreqNum = New System.Windows.Forms.NumericUpDown()
        Me.Channel2 = New System.Windows.Forms.TabPage()
        Me.CH2cobWidth = New System.Windows.Forms.ComboBox()
        Me.ch2LabDutySymm = New System.Windows.Forms.Label()
        Me.ch2DutySymmNum = New System.Windows.Forms.NumericUpDown()
        Me.Ch2cobLoad = New System.Windows.Forms.ComboBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.CH2cobWaveform = New System.Windows.Forms.ComboBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Ch2PhaseNum = New System.Windows.Forms.NumericUpDown()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Ch2DCNum = New System.Windows.Forms.NumericUpDown()
        Me.Ch2cobAmpl = New System.Windows.Forms.ComboBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Ch2AmplNum = New System.Windows.Forms.NumericUpDown()
        Me.Ch2cobFreq = New System.Windows.Forms.ComboBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Ch2FreqNum = New System.Windows.Forms.NumericUpDown()
        Me.MenuStrip.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        CType(Me.Pic2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Pic1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.FileToolStrip.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.TabControl2.SuspendLayout()
        Me.Modulation.SuspendLayout()
        CType(Me.ModnumFreq, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ModnumDepth, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Sweep.SuspendLayout()
        CType(Me.SweepnumMarker, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SweepnumSWPTime, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SweepnumStop, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SweepnumStart, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Burst.SuspendLayout()
        CType(Me.BurstnumDelay, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.BurstnumPeriod, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.BurstnumCycle, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.BurstnumPhase, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ARB.SuspendLayout()
        CType(Me.ARBnumFREQ, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ARBnumRate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ARBnumLength, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ARBnumStart, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabControl1.SuspendLayout()
        Me.Channel1.SuspendLayout()
        CType(Me.ch1DutySymmNum, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Ch1PhaseNum, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Ch1DCNum, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Ch1AmplNum, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Ch1FreqNum, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Channel2.SuspendLayout()
        CType(Me.ch2DutySymmNum, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Ch2PhaseNum, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Ch2DCNum, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Ch2AmplNum, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Ch2FreqNum, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'FileMenu
        '
        Me.FileMenu.BackColor = System.Drawing.SystemColors.GradientInactiveCaption
        Me.FileMenu.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.NewToolStripMenuItem, Me.OpenToolStripMenuItem, Me.SaveToolStripMenuItem, Me.SaveAsToolStripMenuItem, Me.ToolStripSeparator13, Me.PrintToolStripMenuItem, Me.PrintPreviewToolStripMenuItem, Me.PageSetupToolStripMenuItem, Me.ToolStripSeparator11, Me.ExitToolStripMenuItem})
        Me.FileMenu.ForeColor = System.Drawing.Color.Black
        Me.FileMenu.ImageTransparentColor = System.Drawing.SystemColors.ActiveBorder
        Me.FileMenu.Name = "FileMenu"
        Me.FileMenu.Size = New System.Drawing.Size(59, 20)
        Me.FileMenu.Text = "File(&F)"
        '
        'NewToolStripMenuItem
        '
        Me.NewToolStripMenuItem.ImageTransparentColor = System.Drawing.Color.Black
        Me.NewToolStripMenuItem.Name = "NewToolStripMenuItem"
        Me.NewToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.N), System.Windows.Forms.Keys)
        Me.NewToolStripMenuItem.Size = New System.Drawing.Size(171, 22)
        Me.NewToolStripMenuItem.Text = "New(&N)"
        '
        'OpenToolStripMenuItem
        '
        Me.OpenToolStripMenuItem.ImageTransparentColor = System.Drawing.Color.Black
        Me.OpenToolStripMenuItem.Name = "OpenToolStripMenuItem"
        Me.OpenToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.O), System.Windows.Forms.Keys)
        Me.OpenToolStripMenuItem.Size = New System.Drawing.Size(171, 22)
        Me.OpenToolStripMenuItem.Text = "Open(&O)..."
        '
        'SaveToolStripMenuItem
        '
        Me.SaveToolStripMenuItem.ImageTransparentColor = System.Drawing.Color.Black
        Me.SaveToolStripMenuItem.Name = "SaveToolStripMenuItem"
        Me.SaveToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.S), System.Windows.Forms.Keys)
        Me.SaveToolStripMenuItem.Size = New System.Drawing.Size(171, 22)
        Me.SaveToolStripMenuItem.Text = "Save(&S)"
        Me.SaveToolStripMenuItem.Visible = False
        '
        'SaveAsToolStripMenuItem
        '
        Me.SaveAsToolStripMenuItem.Name = "SaveAsToolStripMenuItem"
        Me.SaveAsToolStripMenuItem.Size = New System.Drawing.Size(171, 22)
        Me.SaveAsToolStripMenuItem.Text = "Save as(&A)..."
        '
        'ToolStripSeparator13
        '
        Me.ToolStripSeparator13.Name = "ToolStripSeparator13"
        Me.ToolStripSeparator13.Size = New System.Drawing.Size(168, 6)
        '
        'PrintToolStripMenuItem
        '
        Me.PrintToolStripMenuItem.ImageTransparentColor = System.Drawing.Color.Black
        Me.PrintToolStripMenuItem.Name = "PrintToolStripMenuItem"
        Me.PrintToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.P), System.Windows.Forms.Keys)
        Me.PrintToolStripMenuItem.Size = New System.Drawing.Size(171, 22)
        Me.PrintToolStripMenuItem.Text = "Print(&P)"
        '
        'PrintPreviewToolStripMenuItem
        '
        Me.PrintPreviewToolStripMenuItem.ImageTransparentColor = System.Drawing.Color.Black
        Me.PrintPreviewToolStripMenuItem.Name = "PrintPreviewToolStripMenuItem"
        Me.PrintPreviewToolStripMenuItem.Size = New System.Drawing.Size(171, 22)
        Me.PrintPreviewToolStripMenuItem.Text = "Print Preview(&V)"
        '
        'PageSetupToolStripMenuItem
        '
        Me.PageSetupToolStripMenuItem.Name = "PageSetupToolStripMenuItem"
        Me.PageSetupToolStripMenuItem.Size = New System.Drawing.Size(171, 22)
        Me.PageSetupToolStripMenuItem.Text = "Page Setup..."
        '
        'ToolStripSeparator11
        '
        Me.ToolStripSeparator11.Name = "ToolStripSeparator11"
        Me.ToolStripSeparator11.Size = New System.Drawing.Size(168, 6)
        '
        'ExitToolStripMenuItem
        '
        Me.ExitToolStripMenuItem.Name = "ExitToolStripMenuItem"
        Me.ExitToolStripMenuItem.Size = New System.Drawing.Size(171, 22)
        Me.ExitToolStripMenuItem.Text = "Exit(&X)"
        '
        'MenuStrip
        '
        Me.MenuStrip.BackColor = System.Drawing.SystemColors.GradientInactiveCaption
        Me.MenuStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FileMenu, Me.ActionToolStripMenuItem, Me.WaveformMenu, Me.HelpMenu})
        Me.MenuStrip.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip.Name = "MenuStrip"
        Me.MenuStrip.Size = New System.Drawing.Size(797, 24)
        Me.MenuStrip.TabIndex = 5
        Me.MenuStrip.Text = "MenuStrip"
        '
        'ActionToolStripMenuItem
        '
        Me.ActionToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ConnectToolStripMenuItem, Me.SendCommandsToolStripMenuItem})
        Me.ActionToolStripMenuItem.Name = "ActionToolStripMenuItem"
        Me.ActionToolStripMenuItem.Size = New System.Drawing.Size(71, 20)
        Me.ActionToolStripMenuItem.Text = "Action(&A)"
        '
        'ConnectToolStripMenuItem
        '
        Me.ConnectToolStripMenuItem.Name = "ConnectToolStripMenuItem"
        Me.ConnectToolStripMenuItem.Size = New System.Drawing.Size(148, 22)
        Me.ConnectToolStripMenuItem.Text = "Connect"
        '
        'SendCommandsToolStripMenuItem
        '
        Me.SendCommandsToolStripMenuItem.Name = "SendCommandsToolStripMenuItem"
        Me.SendCommandsToolStripMenuItem.Size = New System.Drawing.Size(148, 22)
        Me.SendCommandsToolStripMenuItem.Text = "Send Commands"
        '
        'WaveformMenu
        '
        Me.WaveformMenu.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SineToolStripMenuItem, Me.SquareToolStripMenuItem, Me.PulseToolStripMenuItem, Me.RampToolStripMenuItem, Me.NoiseToolStripMenuItem, Me.ARBToolStripMenuItem})
        Me.WaveformMenu.ForeColor = System.Drawing.Color.Black
        Me.WaveformMenu.Name = "WaveformMenu"
        Me.WaveformMenu.Size = New System.Drawing.Size(89, 20)
        Me.WaveformMenu.Text = "Waveforms(&R)"
        '
        'SineToolStripMenuItem
        '
        Me.SineToolStripMenuItem.Name = "SineToolStripMenuItem"
        Me.SineToolStripMenuItem.Size = New System.Drawing.Size(124, 22)
        Me.SineToolStripMenuItem.Text = "Sine"
        '
        'SquareToolStripMenuItem
        '
        Me.SquareToolStripMenuItem.Name = "SquareToolStripMenuItem"
        Me.SquareToolStripMenuItem.Size = New System.Drawing.Size(124, 22)
        Me.SquareToolStripMenuItem.Text = "Square"
        '
        'PulseToolStripMenuItem
        '
        Me.PulseToolStripMenuItem.Name = "PulseToolStripMenuItem"
        Me.PulseToolStripMenuItem.Size = New System.Drawing.Size(124, 22)
        Me.PulseToolStripMenuItem.Text = "Pulse"
        '
        'RampToolStripMenuItem
        '
        Me.RampToolStripMenuItem.Name = "RampToolStripMenuItem"
        Me.RampToolStripMenuItem.Size = New System.Drawing.Size(124, 22)
        Me.RampToolStripMenuItem.Text = "Ramp"
        '
        'NoiseToolStripMenuItem
        '
        Me.NoiseToolStripMenuItem.Name = "NoiseToolStripMenuItem"
        Me.NoiseToolStripMenuItem.Size = New System.Drawing.Size(124, 22)
        Me.NoiseToolStripMenuItem.Text = "Noise ..."
        '
        'ARBToolStripMenuItem
        '
        Me.ARBToolStripMenuItem.Name = "ARBToolStripMenuItem"
        Me.ARBToolStripMenuItem.Size = New System.Drawing.Size(124, 22)
        Me.ARBToolStripMenuItem.Text = "ARB"
        '
        'HelpMenu
        '
        Me.HelpMenu.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ContentsToolStripMenuItem, Me.ToolStripSeparator8, Me.AboutToolStripMenuItem})
        Me.HelpMenu.ForeColor = System.Drawing.Color.Black
        Me.HelpMenu.Name = "HelpMenu"
        Me.HelpMenu.Size = New System.Drawing.Size(59, 20)
        Me.HelpMenu.Text = "Help(&H)"
        '
        'ContentsToolStripMenuItem
        '
        Me.ContentsToolStripMenuItem.Name = "ContentsToolStripMenuItem"
        Me.ContentsToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.F1), System.Windows.Forms.Keys)
        Me.ContentsToolStripMenuItem.Size = New System.Drawing.Size(165, 22)
        Me.ContentsToolStripMenuItem.Text = "&Contents"
        '
        'ToolStripSeparator8
        '
        Me.ToolStripSeparator8.Name = "ToolStripSeparator8"
        Me.ToolStripSeparator8.Size = New System.Drawing.Size(162, 6)
        Me.ToolStripSeparator8.Visible = False
        '
        'AboutToolStripMenuItem
        '
        Me.AboutToolStripMenuItem.Name = "AboutToolStripMenuItem"
        Me.AboutToolStripMenuItem.Size = New System.Drawing.Size(165, 22)
        Me.AboutToolStripMenuItem.Text = "About(&A)..."
        Me.AboutToolStripMenuItem.Visible = False
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.BackColor = System.Drawing.Color.White
        Me.TableLayoutPanel1.ColumnCount = 1
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.Pic2, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.Pic1, 0, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 64)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 2
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 231.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(568, 461)
        Me.TableLayoutPanel1.TabIndex = 17
        '
        'Pic2
        '
        Me.Pic2.BackColor = System.Drawing.Color.Black
        Me.Pic2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Pic2.Location = New System.Drawing.Point(3, 233)
        Me.Pic2.Name = "Pic2"
        Me.Pic2.Size = New System.Drawing.Size(562, 225)
        Me.Pic2.TabIndex = 1
        Me.Pic2.TabStop = False
        '
        'Pic1
        '
        Me.Pic1.BackColor = System.Drawing.Color.Black
        Me.Pic1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Pic1.Location = New System.Drawing.Point(3, 3)
        Me.Pic1.Name = "Pic1"
        Me.Pic1.Size = New System.Drawing.Size(562, 224)
        Me.Pic1.TabIndex = 0
        Me.Pic1.TabStop = False
        '
        'NewToolStripButton
        '
        Me.NewToolStripButton.BackColor = System.Drawing.Color.White
        Me.NewToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.NewToolStripButton.Image = CType(resources.GetObject("NewToolStripButton.Image"), System.Drawing.Image)
        Me.NewToolStripButton.ImageTransparentColor = System.Drawing.Color.Violet
        Me.NewToolStripButton.Name = "NewToolStripButton"
        Me.NewToolStripButton.Size = New System.Drawing.Size(36, 36)
        Me.NewToolStripButton.Text = "New"
        Me.NewToolStripButton.TextDirection = System.Windows.Forms.ToolStripTextDirection.Horizontal
        Me.NewToolStripButton.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'OpenToolStripButton
        '
        Me.OpenToolStripButton.BackColor = System.Drawing.Color.White
        Me.OpenToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.OpenToolStripButton.Image = CType(resources.GetObject("OpenToolStripButton.Image"), System.Drawing.Image)
        Me.OpenToolStripButton.ImageTransparentColor = System.Drawing.Color.Violet
        Me.OpenToolStripButton.Name = "OpenToolStripButton"
        Me.OpenToolStripButton.Size = New System.Drawing.Size(36, 36)
        Me.OpenToolStripButton.Text = "Open"
        Me.OpenToolStripButton.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'SaveToolStripButton
        '
        Me.SaveToolStripButton.BackColor = System.Drawing.Color.White
        Me.SaveToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.SaveToolStripButton.Image = CType(resources.GetObject("SaveToolStripButton.Image"), System.Drawing.Image)
        Me.SaveToolStripButton.ImageTransparentColor = System.Drawing.Color.Violet
        Me.SaveToolStripButton.Name = "SaveToolStripButton"
        Me.SaveToolStripButton.Size = New System.Drawing.Size(36, 36)
        Me.SaveToolStripButton.Text = "Save As..."
        Me.SaveToolStripButton.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'ToolStripSeparator9
        '
        Me.ToolStripSeparator9.BackColor = System.Drawing.Color.White
        Me.ToolStripSeparator9.Name = "ToolStripSeparator9"
        Me.ToolStripSeparator9.Size = New System.Drawing.Size(6, 39)
        '
        'PrintToolStripButton
        '
        Me.PrintToolStripButton.BackColor = System.Drawing.Color.White
        Me.PrintToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.PrintToolStripButton.Image = CType(resources.GetObject("PrintToolStripButton.Image"), System.Drawing.Image)
        Me.PrintToolStripButton.ImageTransparentColor = System.Drawing.Color.Violet
        Me.PrintToolStripButton.Name = "PrintToolStripButton"
        Me.PrintToolStripButton.Size = New System.Drawing.Size(36, 36)
        Me.PrintToolStripButton.Text = "Print"
        Me.PrintToolStripButton.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.PrintToolStripButton.Visible = False
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.BackColor = System.Drawing.Color.White
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 39)
        '
        'SineToolStripButton
        '
        Me.SineToolStripButton.BackColor = System.Drawing.Color.White
        Me.SineToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.SineToolStripButton.Image = CType(resources.GetObject("SineToolStripButton.Image"), System.Drawing.Image)
        Me.SineToolStripButton.ImageTransparentColor = System.Drawing.Color.Violet
        Me.SineToolStripButton.Name = "SineToolStripButton"
        Me.SineToolStripButton.Size = New System.Drawing.Size(36, 36)
        Me.SineToolStripButton.Text = "Sine"
        Me.SineToolStripButton.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'SquareToolStripButton
        '
        Me.SquareToolStripButton.BackColor = System.Drawing.Color.White
        Me.SquareToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.SquareToolStripButton.Image = CType(resources.GetObject("SquareToolStripButton.Image"), System.Drawing.Image)
        Me.SquareToolStripButton.ImageTransparentColor = System.Drawing.Color.Violet
        Me.SquareToolStripButton.Name = "SquareToolStripButton"
        Me.SquareToolStripButton.Size = New System.Drawing.Size(36, 36)
        Me.SquareToolStripButton.Text = "Square"
        Me.SquareToolStripButton.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'RampToolStripButton
        '
        Me.RampToolStripButton.BackColor = System.Drawing.Color.White
        Me.RampToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.RampToolStripButton.Image = CType(resources.GetObject("RampToolStripButton.Image"), System.Drawing.Image)
        Me.RampToolStripButton.ImageTransparentColor = System.Drawing.Color.Violet
        Me.RampToolStripButton.Name = "RampToolStripButton"
        Me.RampToolStripButton.Size = New System.Drawing.Size(36, 36)
        Me.RampToolStripButton.Text = "Ramp"
        Me.RampToolStripButton.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'FileToolStrip
        '
        Me.FileToolStrip.BackColor = System.Drawing.Color.White
        Me.FileToolStrip.ImageScalingSize = New System.Drawing.Size(32, 32)
        Me.FileToolStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SetupToolStripButton, Me.AutoToolStripButton, Me.NewToolStripButton, Me.OpenToolStripButton, Me.SaveToolStripButton, Me.ToolStripSeparator9, Me.PrintToolStripButton, Me.ToolStripSeparator1, Me.SineToolStripButton, Me.SquareToolStripButton, Me.RampToolStripButton, Me.NoiseToolStripButton, Me.PulseToolStripButton, Me.ARBToolStripButton, Me.ToolStripSeparator2, Me.OUTPToolStripButton})
        Me.FileToolStrip.Location = New System.Drawing.Point(0, 24)
        Me.FileToolStrip.Name = "FileToolStrip"
        Me.FileToolStrip.RenderMode = System.Windows.Forms.ToolStripRenderMode.System
        Me.FileToolStrip.Size = New System.Drawing.Size(797, 39)
        Me.FileToolStrip.TabIndex = 14
        Me.FileToolStrip.Text = "ToolStrip2"
        '
        'SetupToolStripButton
        '
        Me.SetupToolStripButton.BackColor = System.Drawing.Color.White
        Me.SetupToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.SetupToolStripButton.Image = CType(resources.GetObject("SetupToolStripButton.Image"), System.Drawing.Image)
        Me.SetupToolStripButton.ImageTransparentColor = System.Drawing.Color.Violet
        Me.SetupToolStripButton.Name = "SetupToolStripButton"
        Me.SetupToolStripButton.Size = New System.Drawing.Size(36, 36)
        Me.SetupToolStripButton.Text = "Setup"
        '
        'AutoToolStripButton
        '
        Me.AutoToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.AutoToolStripButton.Image = CType(resources.GetObject("AutoToolStripButton.Image"), System.Drawing.Image)
        Me.AutoToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.AutoToolStripButton.Name = "AutoToolStripButton"
        Me.AutoToolStripButton.Size = New System.Drawing.Size(36, 36)
        Me.AutoToolStripButton.Text = "AUTO"
        Me.AutoToolStripButton.Visible = False
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.BackColor = System.Drawing.Color.White
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 39)
        '
        'NoiseToolStripButton
        '
        Me.NoiseToolStripButton.BackColor = System.Drawing.Color.White
        Me.NoiseToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.NoiseToolStripButton.Image = CType(resources.GetObject("NoiseToolStripButton.Image"), System.Drawing.Image)
        Me.NoiseToolStripButton.ImageTransparentColor = System.Drawing.Color.Violet
        Me.NoiseToolStripButton.Name = "NoiseToolStripButton"
        Me.NoiseToolStripButton.Size = New System.Drawing.Size(36, 36)
        Me.NoiseToolStripButton.Text = "Noise"
        '
        'PulseToolStripButton
        '
        Me.PulseToolStripButton.BackColor = System.Drawing.Color.White
        Me.PulseToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.PulseToolStripButton.Image = CType(resources.GetObject("PulseToolStripButton.Image"), System.Drawing.Image)
        Me.PulseToolStripButton.ImageTransparentColor = System.Drawing.Color.Violet
        Me.PulseToolStripButton.Name = "PulseToolStripButton"
        Me.PulseToolStripButton.Size = New System.Drawing.Size(36, 36)
        Me.PulseToolStripButton.Text = "Pulse"
        '
        'ARBToolStripButton
        '
        Me.ARBToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ARBToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ARBToolStripButton.Name = "ARBToolStripButton"
        Me.ARBToolStripButton.Size = New System.Drawing.Size(23, 36)
        Me.ARBToolStripButton.Text = "ARB"
        Me.ARBToolStripButton.Visible = False
        '
        'OUTPToolStripButton
        '
        Me.OUTPToolStripButton.AutoSize = False
        Me.OUTPToolStripButton.BackColor = System.Drawing.Color.Red
        Me.OUTPToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.OUTPToolStripButton.Font = New System.Drawing.Font("宋体", 8.0!)
        Me.OUTPToolStripButton.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OUTPToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.OUTPToolStripButton.Name = "OUTPToolStripButton"
        Me.OUTPToolStripButton.Size = New System.Drawing.Size(36, 36)
        Me.OUTPToolStripButton.Text = "Output"
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.BackColor = System.Drawing.SystemColors.ControlDark
        Me.TableLayoutPanel2.ColumnCount = 1
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel2.Controls.Add(Me.TabControl2, 0, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.TabControl1, 0, 0)
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(568, 64)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 2
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(227, 461)
        Me.TableLayoutPanel2.TabIndex = 20
        '
        'TabControl2
        '
        Me.TabControl2.Controls.Add(Me.MODOFF)
        Me.TabControl2.Controls.Add(Me.Modulation)
        Me.TabControl2.Controls.Add(Me.Sweep)
        Me.TabControl2.Controls.Add(Me.Burst)
        Me.TabControl2.Controls.Add(Me.ARB)
        Me.TabControl2.Location = New System.Drawing.Point(3, 233)
        Me.TabControl2.Name = "TabControl2"
        Me.TabControl2.SelectedIndex = 0
        Me.TabControl2.Size = New System.Drawing.Size(221, 225)
        Me.TabControl2.TabIndex = 1
        '
        'MODOFF
        '
        Me.MODOFF.BackgroundImage = CType(resources.GetObject("MODOFF.BackgroundImage"), System.Drawing.Image)
        Me.MODOFF.Location = New System.Drawing.Point(4, 22)
        Me.MODOFF.Name = "MODOFF"
        Me.MODOFF.Padding = New System.Windows.Forms.Padding(3)
        Me.MODOFF.Size = New System.Drawing.Size(213, 199)
        Me.MODOFF.TabIndex = 3
        Me.MODOFF.Text = "OFF"
        Me.MODOFF.UseVisualStyleBackColor = True
        '
        'Modulation
        '
        Me.Modulation.BackColor = System.Drawing.SystemColors.ControlDark
        Me.Modulation.BackgroundImage = CType(resources.GetObject("Modulation.BackgroundImage"), System.Drawing.Image)
        Me.Modulation.Controls.Add(Me.ModcobDev)
        Me.Modulation.Controls.Add(Me.ModcobShape)
        Me.Modulation.Controls.Add(Me.ModnumFreq)
        Me.Modulation.Controls.Add(Me.ModcobFreq)
        Me.Modulation.Controls.Add(Me.ModnumDepth)
        Me.Modulation.Controls.Add(Me.ModrbEXT)
        Me.Modulation.Controls.Add(Me.ModrbINT)
        Me.Modulation.Controls.Add(Me.ModlabFreq)
        Me.Modulation.Controls.Add(Me.Label16)
        Me.Modulation.Controls.Add(Me.ModlabDepth)
        Me.Modulation.Controls.Add(Me.Label14)
        Me.Modulation.Controls.Add(Me.ModcobType)
        Me.Modulation.Controls.Add(Me.Label13)
        Me.Modulation.Location = New System.Drawing.Point(4, 22)
        Me.Modulation.Name = "Modulation"
        Me.Modulation.Padding = New System.Windows.Forms.Padding(3)
        Me.Modulation.Size = New System.Drawing.Size(213, 199)
        Me.Modulation.TabIndex = 0
        Me.Modulation.Text = "MOD"
        Me.Modulation.UseVisualStyleBackColor = True
        '
        'ModcobDev
        '
        Me.ModcobDev.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ModcobDev.FormattingEnabled = True
        Me.ModcobDev.Items.AddRange(New Object() {"uHz", "mHz", "Hz", "kHz", "MHz"})
        Me.ModcobDev.Location = New System.Drawing.Point(158, 88)
        Me.ModcobDev.Name = "ModcobDev"
        Me.ModcobDev.Size = New System.Drawing.Size(48, 21)
        Me.ModcobDev.TabIndex = 12
        '
        'ModcobShape
        '
        Me.ModcobShape.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ModcobShape.FormattingEnabled = True
        Me.ModcobShape.Items.AddRange(New Object() {"SIN", "SQU", "TRI", "UPRAMP", "DNRAMP"})
        Me.ModcobShape.Location = New System.Drawing.Point(75, 157)
        Me.ModcobShape.Name = "ModcobShape"
        Me.ModcobShape.Size = New System.Drawing.Size(77, 21)
        Me.ModcobShape.TabIndex = 11
        '
        'ModnumFreq
        '
        Me.ModnumFreq.DecimalPlaces = 3
        Me.ModnumFreq.Increment = New Decimal(New Integer() {0, 0, 0, 0})
        Me.ModnumFreq.InterceptArrowKeys = False
        Me.ModnumFreq.Location = New System.Drawing.Point(75, 124)
        Me.ModnumFreq.Maximum = New Decimal(New Integer() {-259084288, 27, 0, 0})
        Me.ModnumFreq.Name = "ModnumFreq"
        Me.ModnumFreq.Size = New System.Drawing.Size(97, 20)
        Me.ModnumFreq.TabIndex = 10
        Me.ModnumFreq.ThousandsSeparator = True
        '
        'ModcobFreq
        '
        Me.ModcobFreq.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ModcobFreq.FormattingEnabled = True
        Me.ModcobFreq.Items.AddRange(New Object() {"mHz", "Hz", "kHz"})
        Me.ModcobFreq.Location = New System.Drawing.Point(158, 123)
        Me.ModcobFreq.Name = "ModcobFreq"
        Me.ModcobFreq.Size = New System.Drawing.Size(48, 21)
        Me.ModcobFreq.TabIndex = 9
        '
        'ModnumDepth
        '
        Me.ModnumDepth.DecimalPlaces = 1
        Me.ModnumDepth.Increment = New Decimal(New Integer() {0, 0, 0, 0})
        Me.ModnumDepth.InterceptArrowKeys = False
        Me.ModnumDepth.Location = New System.Drawing.Point(75, 89)
        Me.ModnumDepth.Maximum = New Decimal(New Integer() {-884901888, 2, 0, 0})
        Me.ModnumDepth.Name = "ModnumDepth"
        Me.ModnumDepth.Size = New System.Drawing.Size(97, 20)
        Me.ModnumDepth.TabIndex = 8
        '
        'ModrbEXT
        '
        Me.ModrbEXT.AutoSize = True
        Me.ModrbEXT.BackColor = System.Drawing.Color.Transparent
        Me.ModrbEXT.Location = New System.Drawing.Point(139, 57)
        Me.ModrbEXT.Name = "ModrbEXT"
        Me.ModrbEXT.Size = New System.Drawing.Size(46, 17)
        Me.ModrbEXT.TabIndex = 7
        Me.ModrbEXT.TabStop = True
        Me.ModrbEXT.Text = "EXT"
        Me.ModrbEXT.UseVisualStyleBackColor = False
        '
        'ModrbINT
        '
        Me.ModrbINT.AutoSize = True
        Me.ModrbINT.BackColor = System.Drawing.Color.Transparent
        Me.ModrbINT.Location = New System.Drawing.Point(75, 57)
        Me.ModrbINT.Name = "ModrbINT"
        Me.ModrbINT.Size = New System.Drawing.Size(43, 17)
        Me.ModrbINT.TabIndex = 6
        Me.ModrbINT.TabStop = True
        Me.ModrbINT.Text = "INT"
        Me.ModrbINT.UseVisualStyleBackColor = False
        '
        'ModlabFreq
        '
        Me.ModlabFreq.AutoSize = True
        Me.ModlabFreq.BackColor = System.Drawing.Color.Transparent
        Me.ModlabFreq.Location = New System.Drawing.Point(12, 123)
        Me.ModlabFreq.Name = "ModlabFreq"
        Me.ModlabFreq.Size = New System.Drawing.Size(47, 13)
        Me.ModlabFreq.TabIndex = 5
        Me.ModlabFreq.Text = "AM Freq"
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.BackColor = System.Drawing.Color.Transparent
        Me.Label16.Location = New System.Drawing.Point(12, 157)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(38, 13)
        Me.Label16.TabIndex = 4
        Me.Label16.Text = "Shape"
        '
        'ModlabDepth
        '
        Me.ModlabDepth.AutoSize = True
        Me.ModlabDepth.BackColor = System.Drawing.Color.Transparent
        Me.ModlabDepth.Location = New System.Drawing.Point(12, 91)
        Me.ModlabDepth.Name = "ModlabDepth"
        Me.ModlabDepth.Size = New System.Drawing.Size(60, 13)
        Me.ModlabDepth.TabIndex = 3
        Me.ModlabDepth.Text = "Phase Dev"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.BackColor = System.Drawing.Color.Transparent
        Me.Label14.Location = New System.Drawing.Point(12, 59)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(41, 13)
        Me.Label14.TabIndex = 2
        Me.Label14.Text = "Source"
        '
        'ModcobType
        '
        Me.ModcobType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ModcobType.FormattingEnabled = True
        Me.ModcobType.Items.AddRange(New Object() {"AM", "FM", "FSK", "PM", "SUM"})
        Me.ModcobType.Location = New System.Drawing.Point(75, 16)
        Me.ModcobType.Name = "ModcobType"
        Me.ModcobType.Size = New System.Drawing.Size(80, 21)
        Me.ModcobType.TabIndex = 1
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.BackColor = System.Drawing.Color.Transparent
        Me.Label13.Location = New System.Drawing.Point(13, 19)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(31, 13)
        Me.Label13.TabIndex = 0
        Me.Label13.Text = "Type"
        '
        'Sweep
        '
        Me.Sweep.BackColor = System.Drawing.SystemColors.ControlDark
        Me.Sweep.BackgroundImage = CType(resources.GetObject("Sweep.BackgroundImage"), System.Drawing.Image)
        Me.Sweep.Controls.Add(Me.SweeprbMarker)
        Me.Sweep.Controls.Add(Me.SweepcobMarker)
        Me.Sweep.Controls.Add(Me.SweepnumMarker)
        Me.Sweep.Controls.Add(Me.SweepcobSWPTime)
        Me.Sweep.Controls.Add(Me.SweepnumSWPTime)
        Me.Sweep.Controls.Add(Me.SweepcobStop)
        Me.Sweep.Controls.Add(Me.SweepnumStop)
        Me.Sweep.Controls.Add(Me.SweepcobStart)
        Me.Sweep.Controls.Add(Me.SweepnumStart)
        Me.Sweep.Controls.Add(Me.SweepcobType)
        Me.Sweep.Controls.Add(Me.SweepcobSource)
        Me.Sweep.Controls.Add(Me.Label27)
        Me.Sweep.Controls.Add(Me.Label22)
        Me.Sweep.Controls.Add(Me.Label23)
        Me.Sweep.Controls.Add(Me.Label24)
        Me.Sweep.Controls.Add(Me.Label25)
        Me.Sweep.Controls.Add(Me.Label26)
        Me.Sweep.Location = New System.Drawing.Point(4, 22)
        Me.Sweep.Name = "Sweep"
        Me.Sweep.Padding = New System.Windows.Forms.Padding(3)
        Me.Sweep.Size = New System.Drawing.Size(213, 199)
        Me.Sweep.TabIndex = 1
        Me.Sweep.Text = "Sweep"
        Me.Sweep.UseVisualStyleBackColor = True
        '
        'SweeprbMarker
        '
        Me.SweeprbMarker.AutoSize = True
        Me.SweeprbMarker.BackColor = System.Drawing.Color.Transparent
        Me.SweeprbMarker.ForeColor = System.Drawing.Color.Red
        Me.SweeprbMarker.Location = New System.Drawing.Point(77, 149)
        Me.SweeprbMarker.Name = "SweeprbMarker"
        Me.SweeprbMarker.Size = New System.Drawing.Size(45, 17)
        Me.SweeprbMarker.TabIndex = 22
        Me.SweeprbMarker.TabStop = True
        Me.SweeprbMarker.Text = "OFF"
        Me.SweeprbMarker.UseVisualStyleBackColor = False
        '
        'SweepcobMarker
        '
        Me.SweepcobMarker.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.SweepcobMarker.FormattingEnabled = True
        Me.SweepcobMarker.Items.AddRange(New Object() {"uHz", "mHz", "Hz", "kHz", "MHz"})
        Me.SweepcobMarker.Location = New System.Drawing.Point(161, 166)
        Me.SweepcobMarker.Name = "SweepcobMarker"
        Me.SweepcobMarker.Size = New System.Drawing.Size(48, 21)
        Me.SweepcobMarker.TabIndex = 21
        '
        'SweepnumMarker
        '
        Me.SweepnumMarker.DecimalPlaces = 6
        Me.SweepnumMarker.Increment = New Decimal(New Integer() {0, 0, 0, 0})
        Me.SweepnumMarker.InterceptArrowKeys = False
        Me.SweepnumMarker.Location = New System.Drawing.Point(77, 167)
        Me.SweepnumMarker.Maximum = New Decimal(New Integer() {-1004630016, 5820, 0, 0})
        Me.SweepnumMarker.Name = "SweepnumMarker"
        Me.SweepnumMarker.Size = New System.Drawing.Size(97, 20)
        Me.SweepnumMarker.TabIndex = 20
        Me.SweepnumMarker.ThousandsSeparator = True
        '
        'SweepcobSWPTime
        '
        Me.SweepcobSWPTime.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.SweepcobSWPTime.FormattingEnabled = True
        Me.SweepcobSWPTime.Items.AddRange(New Object() {"mSEC", "SEC"})
        Me.SweepcobSWPTime.Location = New System.Drawing.Point(161, 122)
        Me.SweepcobSWPTime.Name = "SweepcobSWPTime"
        Me.SweepcobSWPTime.Size = New System.Drawing.Size(48, 21)
        Me.SweepcobSWPTime.TabIndex = 19
        '
        'SweepnumSWPTime
        '
        Me.SweepnumSWPTime.DecimalPlaces = 3
        Me.SweepnumSWPTime.Increment = New Decimal(New Integer() {0, 0, 0, 0})
        Me.SweepnumSWPTime.InterceptArrowKeys = False
        Me.SweepnumSWPTime.Location = New System.Drawing.Point(77, 123)
        Me.SweepnumSWPTime.Maximum = New Decimal(New Integer() {500000, 0, 0, 0})
        Me.SweepnumSWPTime.Name = "SweepnumSWPTime"
        Me.SweepnumSWPTime.Size = New System.Drawing.Size(97, 20)
        Me.SweepnumSWPTime.TabIndex = 18
        '
        'SweepcobStop
        '
        Me.SweepcobStop.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.SweepcobStop.FormattingEnabled = True
        Me.SweepcobStop.Items.AddRange(New Object() {"uHz", "mHz", "Hz", "kHz", "MHz"})
        Me.SweepcobStop.Location = New System.Drawing.Point(161, 96)
        Me.SweepcobStop.Name = "SweepcobStop"
        Me.SweepcobStop.Size = New System.Drawing.Size(48, 21)
        Me.SweepcobStop.TabIndex = 17
        '
        'SweepnumStop
        '
        Me.SweepnumStop.DecimalPlaces = 6
        Me.SweepnumStop.Increment = New Decimal(New Integer() {0, 0, 0, 0})
        Me.SweepnumStop.InterceptArrowKeys = False
        Me.SweepnumStop.Location = New System.Drawing.Point(77, 97)
        Me.SweepnumStop.Maximum = New Decimal(New Integer() {-1004630016, 5820, 0, 0})
        Me.SweepnumStop.Name = "SweepnumStop"
        Me.SweepnumStop.Size = New System.Drawing.Size(97, 20)
        Me.SweepnumStop.TabIndex = 16
        Me.SweepnumStop.ThousandsSeparator = True
        '
        'SweepcobStart
        '
        Me.SweepcobStart.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.SweepcobStart.FormattingEnabled = True
        Me.SweepcobStart.Items.AddRange(New Object() {"uHz", "mHz", "Hz", "kHz", "MHz"})
        Me.SweepcobStart.Location = New System.Drawing.Point(161, 67)
        Me.SweepcobStart.Name = "SweepcobStart"
        Me.SweepcobStart.Size = New System.Drawing.Size(48, 21)
        Me.SweepcobStart.TabIndex = 15
        '
        'SweepnumStart
        '
        Me.SweepnumStart.DecimalPlaces = 6
        Me.SweepnumStart.Increment = New Decimal(New Integer() {0, 0, 0, 0})
        Me.SweepnumStart.InterceptArrowKeys = False
        Me.SweepnumStart.Location = New System.Drawing.Point(77, 68)
        Me.SweepnumStart.Maximum = New Decimal(New Integer() {-1004630016, 5820, 0, 0})
        Me.SweepnumStart.Name = "SweepnumStart"
        Me.SweepnumStart.Size = New System.Drawing.Size(97, 20)
        Me.SweepnumStart.TabIndex = 14
        Me.SweepnumStart.ThousandsSeparator = True
        '
        'SweepcobType
        '
        Me.SweepcobType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.SweepcobType.FormattingEnabled = True
        Me.SweepcobType.Items.AddRange(New Object() {"Linear", "Log"})
        Me.SweepcobType.Location = New System.Drawing.Point(77, 38)
        Me.SweepcobType.Name = "SweepcobType"
        Me.SweepcobType.Size = New System.Drawing.Size(78, 21)
        Me.SweepcobType.TabIndex = 13
        '
        'SweepcobSource
        '
        Me.SweepcobSource.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.SweepcobSource.FormattingEnabled = True
        Me.SweepcobSource.Items.AddRange(New Object() {"INT", "EXT", "Manual"})
        Me.SweepcobSource.Location = New System.Drawing.Point(77, 11)
        Me.SweepcobSource.Name = "SweepcobSource"
        Me.SweepcobSource.Size = New System.Drawing.Size(78, 21)
        Me.SweepcobSource.TabIndex = 12
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.BackColor = System.Drawing.Color.Transparent
        Me.Label27.Location = New System.Drawing.Point(17, 154)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(40, 13)
        Me.Label27.TabIndex = 11
        Me.Label27.Text = "Marker"
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.BackColor = System.Drawing.Color.Transparent
        Me.Label22.Location = New System.Drawing.Point(17, 99)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(29, 13)
        Me.Label22.TabIndex = 10
        Me.Label22.Text = "Stop"
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.BackColor = System.Drawing.Color.Transparent
        Me.Label23.Location = New System.Drawing.Point(17, 125)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(58, 13)
        Me.Label23.TabIndex = 9
        Me.Label23.Text = "SWP Time"
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.BackColor = System.Drawing.Color.Transparent
        Me.Label24.Location = New System.Drawing.Point(17, 70)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(29, 13)
        Me.Label24.TabIndex = 8
        Me.Label24.Text = "Start"
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.BackColor = System.Drawing.Color.Transparent
        Me.Label25.Location = New System.Drawing.Point(17, 11)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(41, 13)
        Me.Label25.TabIndex = 7
        Me.Label25.Text = "Source"
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.BackColor = System.Drawing.Color.Transparent
        Me.Label26.Location = New System.Drawing.Point(17, 41)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(31, 13)
        Me.Label26.TabIndex = 6
        Me.Label26.Text = "Type"
        '
        'Burst
        '
        Me.Burst.BackColor = System.Drawing.SystemColors.ControlDark
        Me.Burst.BackgroundImage = CType(resources.GetObject("Burst.BackgroundImage"), System.Drawing.Image)
        Me.Burst.Controls.Add(Me.CheckBox1)
        Me.Burst.Controls.Add(Me.BurstcobPeriod)
        Me.Burst.Controls.Add(Me.BurstcobDelay)
        Me.Burst.Controls.Add(Me.BurstnumDelay)
        Me.Burst.Controls.Add(Me.BurstnumPeriod)
        Me.Burst.Controls.Add(Me.BurstnumCycle)
        Me.Burst.Controls.Add(Me.BurstnumPhase)
        Me.Burst.Controls.Add(Me.BurstcobTrigOUT)
        Me.Burst.Controls.Add(Me.BurstrbTrigOUT)
        Me.Burst.Controls.Add(Me.BurstcobEXT)
        Me.Burst.Controls.Add(Me.BurstcobSource)
        Me.Burst.Controls.Add(Me.Label21)
        Me.Burst.Controls.Add(Me.Label15)
        Me.Burst.Controls.Add(Me.Label17)
        Me.Burst.Controls.Add(Me.Label18)
        Me.Burst.Controls.Add(Me.Label19)
        Me.Burst.Controls.Add(Me.Label20)
        Me.Burst.Location = New System.Drawing.Point(4, 22)
        Me.Burst.Name = "Burst"
        Me.Burst.Padding = New System.Windows.Forms.Padding(3)
        Me.Burst.Size = New System.Drawing.Size(213, 199)
        Me.Burst.TabIndex = 2
        Me.Burst.Text = "Burst"
        Me.Burst.UseVisualStyleBackColor = True
        '
        'CheckBox1
        '
        Me.CheckBox1.AutoSize = True
        Me.CheckBox1.BackColor = System.Drawing.Color.Transparent
        Me.CheckBox1.Location = New System.Drawing.Point(77, 108)
        Me.CheckBox1.Name = "CheckBox1"
        Me.CheckBox1.Size = New System.Drawing.Size(57, 17)
        Me.CheckBox1.TabIndex = 22
        Me.CheckBox1.Text = "Infinite"
        Me.CheckBox1.UseVisualStyleBackColor = False
        '
        'BurstcobPeriod
        '
        Me.BurstcobPeriod.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.BurstcobPeriod.FormattingEnabled = True
        Me.BurstcobPeriod.Items.AddRange(New Object() {"uSEC", "mSEC", "SEC"})
        Me.BurstcobPeriod.Location = New System.Drawing.Point(160, 136)
        Me.BurstcobPeriod.Name = "BurstcobPeriod"
        Me.BurstcobPeriod.Size = New System.Drawing.Size(49, 21)
        Me.BurstcobPeriod.TabIndex = 21
        '
        'BurstcobDelay
        '
        Me.BurstcobDelay.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.BurstcobDelay.FormattingEnabled = True
        Me.BurstcobDelay.Items.AddRange(New Object() {"nSEC", "uSEC", "mSEC", "SEC"})
        Me.BurstcobDelay.Location = New System.Drawing.Point(159, 164)
        Me.BurstcobDelay.Name = "BurstcobDelay"
        Me.BurstcobDelay.Size = New System.Drawing.Size(49, 21)
        Me.BurstcobDelay.TabIndex = 20
        '
        'BurstnumDelay
        '
        Me.BurstnumDelay.DecimalPlaces = 9
        Me.BurstnumDelay.Increment = New Decimal(New Integer() {0, 0, 0, 0})
        Me.BurstnumDelay.InterceptArrowKeys = False
        Me.BurstnumDelay.Location = New System.Drawing.Point(76, 165)
        Me.BurstnumDelay.Maximum = New Decimal(New Integer() {1783793664, 116, 0, 0})
        Me.BurstnumDelay.Minimum = New Decimal(New Integer() {0, 0, 0, 0})
        Me.BurstnumDelay.Name = "BurstnumDelay"
        Me.BurstnumDelay.Size = New System.Drawing.Size(97, 20)
        Me.BurstnumDelay.TabIndex = 19
        '
        'BurstnumPeriod
        '
        Me.BurstnumPeriod.DecimalPlaces = 6
        Me.BurstnumPeriod.Increment = New Decimal(New Integer() {0, 0, 0, 0})
        Me.BurstnumPeriod.InterceptArrowKeys = False
        Me.BurstnumPeriod.Location = New System.Drawing.Point(76, 137)
        Me.BurstnumPeriod.Maximum = New Decimal(New Integer() {500000000, 0, 0, 0})
        Me.BurstnumPeriod.Minimum = New Decimal(New Integer() {0, 0, 0, 0})
        Me.BurstnumPeriod.Name = "BurstnumPeriod"
        Me.BurstnumPeriod.Size = New System.Drawing.Size(97, 20)
        Me.BurstnumPeriod.TabIndex = 18
        '
        'BurstnumCycle
        '
        Me.BurstnumCycle.Increment = New Decimal(New Integer() {0, 0, 0, 0})
        Me.BurstnumCycle.InterceptArrowKeys = False
        Me.BurstnumCycle.Location = New System.Drawing.Point(160, 107)
        Me.BurstnumCycle.Maximum = New Decimal(New Integer() {9, 0, 0, 0})
        Me.BurstnumCycle.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.BurstnumCycle.Name = "BurstnumCycle"
        Me.BurstnumCycle.Size = New System.Drawing.Size(50, 20)
        Me.BurstnumCycle.TabIndex = 17
        Me.BurstnumCycle.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'BurstnumPhase
        '
        Me.BurstnumPhase.DecimalPlaces = 1
        Me.BurstnumPhase.Increment = New Decimal(New Integer() {0, 0, 0, 0})
        Me.BurstnumPhase.InterceptArrowKeys = False
        Me.BurstnumPhase.Location = New System.Drawing.Point(76, 79)
        Me.BurstnumPhase.Maximum = New Decimal(New Integer() {360, 0, 0, 0})
        Me.BurstnumPhase.Minimum = New Decimal(New Integer() {360, 0, 0, -2147483648})
        Me.BurstnumPhase.Name = "BurstnumPhase"
        Me.BurstnumPhase.Size = New System.Drawing.Size(97, 20)
        Me.BurstnumPhase.TabIndex = 16
        '
        'BurstcobTrigOUT
        '
        Me.BurstcobTrigOUT.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.BurstcobTrigOUT.FormattingEnabled = True
        Me.BurstcobTrigOUT.Items.AddRange(New Object() {"Rise", "Fall"})
        Me.BurstcobTrigOUT.Location = New System.Drawing.Point(160, 50)
        Me.BurstcobTrigOUT.Name = "BurstcobTrigOUT"
        Me.BurstcobTrigOUT.Size = New System.Drawing.Size(49, 21)
        Me.BurstcobTrigOUT.TabIndex = 15
        '
        'BurstrbTrigOUT
        '
        Me.BurstrbTrigOUT.AutoSize = True
        Me.BurstrbTrigOUT.BackColor = System.Drawing.Color.Transparent
        Me.BurstrbTrigOUT.Checked = True
        Me.BurstrbTrigOUT.ForeColor = System.Drawing.Color.Green
        Me.BurstrbTrigOUT.Location = New System.Drawing.Point(77, 51)
        Me.BurstrbTrigOUT.Name = "BurstrbTrigOUT"
        Me.BurstrbTrigOUT.Size = New System.Drawing.Size(41, 17)
        Me.BurstrbTrigOUT.TabIndex = 14
        Me.BurstrbTrigOUT.TabStop = True
        Me.BurstrbTrigOUT.Text = "ON"
        Me.BurstrbTrigOUT.UseVisualStyleBackColor = False
        '
        'BurstcobEXT
        '
        Me.BurstcobEXT.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.BurstcobEXT.FormattingEnabled = True
        Me.BurstcobEXT.Items.AddRange(New Object() {"Rise", "Fall"})
        Me.BurstcobEXT.Location = New System.Drawing.Point(160, 20)
        Me.BurstcobEXT.Name = "BurstcobEXT"
        Me.BurstcobEXT.Size = New System.Drawing.Size(49, 21)
        Me.BurstcobEXT.TabIndex = 13
        Me.BurstcobEXT.Visible = False
        '
        'BurstcobSource
        '
        Me.BurstcobSource.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.BurstcobSource.FormattingEnabled = True
        Me.BurstcobSource.Items.AddRange(New Object() {"INT", "EXT", "MAN"})
        Me.BurstcobSource.Location = New System.Drawing.Point(76, 20)
        Me.BurstcobSource.Name = "BurstcobSource"
        Me.BurstcobSource.Size = New System.Drawing.Size(78, 21)
        Me.BurstcobSource.TabIndex = 12
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.BackColor = System.Drawing.Color.Transparent
        Me.Label21.Location = New System.Drawing.Point(12, 53)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(60, 13)
        Me.Label21.TabIndex = 11
        Me.Label21.Text = "Trigger Out"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.BackColor = System.Drawing.Color.Transparent
        Me.Label15.Location = New System.Drawing.Point(12, 139)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(37, 13)
        Me.Label15.TabIndex = 10
        Me.Label15.Text = "Period"
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.BackColor = System.Drawing.Color.Transparent
        Me.Label17.Location = New System.Drawing.Point(12, 167)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(34, 13)
        Me.Label17.TabIndex = 9
        Me.Label17.Text = "Delay"
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.BackColor = System.Drawing.Color.Transparent
        Me.Label18.Location = New System.Drawing.Point(12, 109)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(38, 13)
        Me.Label18.TabIndex = 8
        Me.Label18.Text = "Cycles"
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.BackColor = System.Drawing.Color.Transparent
        Me.Label19.Location = New System.Drawing.Point(12, 81)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(37, 13)
        Me.Label19.TabIndex = 7
        Me.Label19.Text = "Phase"
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.BackColor = System.Drawing.Color.Transparent
        Me.Label20.Location = New System.Drawing.Point(12, 23)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(41, 13)
        Me.Label20.TabIndex = 6
        Me.Label20.Text = "Source"
        '
        'ARB
        '
        Me.ARB.BackgroundImage = CType(resources.GetObject("ARB.BackgroundImage"), System.Drawing.Image)
        Me.ARB.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.ARB.Controls.Add(Me.ARBcobFreq)
        Me.ARB.Controls.Add(Me.ARBnumFREQ)
        Me.ARB.Controls.Add(Me.Label31)
        Me.ARB.Controls.Add(Me.buttOUTP)
        Me.ARB.Controls.Add(Me.ARBcobRate)
        Me.ARB.Controls.Add(Me.ARBnumRate)
        Me.ARB.Controls.Add(Me.ARBnumLength)
        Me.ARB.Controls.Add(Me.ARBnumStart)
        Me.ARB.Controls.Add(Me.Label28)
        Me.ARB.Controls.Add(Me.Label29)
        Me.ARB.Controls.Add(Me.Label30)
        Me.ARB.Controls.Add(Me.Button1)
        Me.ARB.Location = New System.Drawing.Point(4, 22)
        Me.ARB.Name = "ARB"
        Me.ARB.Size = New System.Drawing.Size(213, 199)
        Me.ARB.TabIndex = 4
        Me.ARB.Text = "ARB"
        Me.ARB.UseVisualStyleBackColor = True
        '
        'ARBcobFreq
        '
        Me.ARBcobFreq.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ARBcobFreq.FormattingEnabled = True
        Me.ARBcobFreq.Items.AddRange(New Object() {"uHz", "mHz", "Hz", "kHz", "MHz"})
        Me.ARBcobFreq.Location = New System.Drawing.Point(163, 49)
        Me.ARBcobFreq.Name = "ARBcobFreq"
        Me.ARBcobFreq.Size = New System.Drawing.Size(48, 21)
        Me.ARBcobFreq.TabIndex = 29
        '
        'ARBnumFREQ
        '
        Me.ARBnumFREQ.DecimalPlaces = 6
        Me.ARBnumFREQ.Increment = New Decimal(New Integer() {0, 0, 0, 0})
        Me.ARBnumFREQ.InterceptArrowKeys = False
        Me.ARBnumFREQ.Location = New System.Drawing.Point(81, 50)
        Me.ARBnumFREQ.Maximum = New Decimal(New Integer() {-1004630016, 5820, 0, 0})
        Me.ARBnumFREQ.Name = "ARBnumFREQ"
        Me.ARBnumFREQ.Size = New System.Drawing.Size(97, 20)
        Me.ARBnumFREQ.TabIndex = 28
        Me.ARBnumFREQ.ThousandsSeparator = True
        '
        'Label31
        '
        Me.Label31.AutoSize = True
        Me.Label31.BackColor = System.Drawing.Color.Transparent
        Me.Label31.Location = New System.Drawing.Point(18, 52)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(57, 13)
        Me.Label31.TabIndex = 27
        Me.Label31.Text = "Frequency"
        '
        'buttOUTP
        '
        Me.buttOUTP.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.buttOUTP.Location = New System.Drawing.Point(74, 163)
        Me.buttOUTP.Name = "buttOUTP"
        Me.buttOUTP.Size = New System.Drawing.Size(85, 24)
        Me.buttOUTP.TabIndex = 26
        Me.buttOUTP.Text = "ARB OUTPUT"
        Me.buttOUTP.UseVisualStyleBackColor = True
        '
        'ARBcobRate
        '
        Me.ARBcobRate.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ARBcobRate.FormattingEnabled = True
        Me.ARBcobRate.Items.AddRange(New Object() {"uHz", "mHz", "Hz", "kHz", "MHz"})
        Me.ARBcobRate.Location = New System.Drawing.Point(162, 130)
        Me.ARBcobRate.Name = "ARBcobRate"
        Me.ARBcobRate.Size = New System.Drawing.Size(48, 21)
        Me.ARBcobRate.TabIndex = 25
        '
        'ARBnumRate
        '
        Me.ARBnumRate.DecimalPlaces = 6
        Me.ARBnumRate.Increment = New Decimal(New Integer() {0, 0, 0, 0})
        Me.ARBnumRate.InterceptArrowKeys = False
        Me.ARBnumRate.Location = New System.Drawing.Point(81, 131)
        Me.ARBnumRate.Maximum = New Decimal(New Integer() {-1004630016, 5820, 0, 0})
        Me.ARBnumRate.Name = "ARBnumRate"
        Me.ARBnumRate.Size = New System.Drawing.Size(97, 20)
        Me.ARBnumRate.TabIndex = 24
        Me.ARBnumRate.ThousandsSeparator = True
        '
        'ARBnumLength
        '
        Me.ARBnumLength.Increment = New Decimal(New Integer() {0, 0, 0, 0})
        Me.ARBnumLength.InterceptArrowKeys = False
        Me.ARBnumLength.Location = New System.Drawing.Point(81, 105)
        Me.ARBnumLength.Maximum = New Decimal(New Integer() {-1004630016, 5820, 0, 0})
        Me.ARBnumLength.Minimum = New Decimal(New Integer() {2, 0, 0, 0})
        Me.ARBnumLength.Name = "ARBnumLength"
        Me.ARBnumLength.Size = New System.Drawing.Size(97, 20)
        Me.ARBnumLength.TabIndex = 23
        Me.ARBnumLength.Value = New Decimal(New Integer() {2, 0, 0, 0})
        '
        'ARBnumStart
        '
        Me.ARBnumStart.Increment = New Decimal(New Integer() {0, 0, 0, 0})
        Me.ARBnumStart.InterceptArrowKeys = False
        Me.ARBnumStart.Location = New System.Drawing.Point(81, 76)
        Me.ARBnumStart.Maximum = New Decimal(New Integer() {-1004630016, 5820, 0, 0})
        Me.ARBnumStart.Name = "ARBnumStart"
        Me.ARBnumStart.Size = New System.Drawing.Size(97, 20)
        Me.ARBnumStart.TabIndex = 22
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.BackColor = System.Drawing.Color.Transparent
        Me.Label28.Location = New System.Drawing.Point(2, 107)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(75, 13)
        Me.Label28.TabIndex = 21
        Me.Label28.Text = "Output Length"
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.BackColor = System.Drawing.Color.Transparent
        Me.Label29.Location = New System.Drawing.Point(7, 133)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(68, 13)
        Me.Label29.TabIndex = 20
        Me.Label29.Text = "Sample Rate"
        '
        'Label30
        '
        Me.Label30.AutoSize = True
        Me.Label30.BackColor = System.Drawing.Color.Transparent
        Me.Label30.Location = New System.Drawing.Point(11, 78)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(64, 13)
        Me.Label30.TabIndex = 19
        Me.Label30.Text = "Output Start"
        '
        'Button1
        '
        Me.Button1.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.Button1.Location = New System.Drawing.Point(33, 12)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(154, 31)
        Me.Button1.TabIndex = 0
        Me.Button1.Text = "Arbitrary Waveform Editing "
        Me.Button1.UseVisualStyleBackColor = True
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.Channel1)
        Me.TabControl1.Controls.Add(Me.Channel2)
        Me.TabControl1.Location = New System.Drawing.Point(3, 3)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(221, 224)
        Me.TabControl1.TabIndex = 0
        '
        'Channel1
        '
        Me.Channel1.BackColor = System.Drawing.SystemColors.ControlDark
        Me.Channel1.BackgroundImage = CType(resources.GetObject("Channel1.BackgroundImage"), System.Drawing.Image)
        Me.Channel1.Controls.Add(Me.CH1cobWidth)
        Me.Channel1.Controls.Add(Me.ch1LabDutySymm)
        Me.Channel1.Controls.Add(Me.ch1DutySymmNum)
        Me.Channel1.Controls.Add(Me.Ch1cobLoad)
        Me.Channel1.Controls.Add(Me.Label11)
        Me.Channel1.Controls.Add(Me.CH1cobWaveform)
        Me.Channel1.Controls.Add(Me.Label6)
        Me.Channel1.Controls.Add(Me.Label4)
        Me.Channel1.Controls.Add(Me.Ch1PhaseNum)
        Me.Channel1.Controls.Add(Me.Label3)
        Me.Channel1.Controls.Add(Me.Ch1DCNum)
        Me.Channel1.Controls.Add(Me.Ch1cobAmpl)
        Me.Channel1.Controls.Add(Me.Label2)
        Me.Channel1.Controls.Add(Me.Ch1AmplNum)
        Me.Channel1.Controls.Add(Me.Ch1cobFreq)
        Me.Channel1.Controls.Add(Me.Label1)
        Me.Channel1.Controls.Add(Me.Ch1FreqNum)
        Me.Channel1.Location = New System.Drawing.Point(4, 22)
        Me.Channel1.Name = "Channel1"
        Me.Channel1.Padding = New System.Windows.Forms.Padding(3)
        Me.Channel1.Size = New System.Drawing.Size(213, 198)
        Me.Channel1.TabIndex = 0
        Me.Channel1.Text = "Channel 1"
        '
        'CH1cobWidth
        '
        Me.CH1cobWidth.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CH1cobWidth.FormattingEnabled = True
        Me.CH1cobWidth.Items.AddRange(New Object() {"nSEC", "uSEC", "mSEC", "SEC"})
        Me.CH1cobWidth.Location = New System.Drawing.Point(161, 168)
        Me.CH1cobWidth.Name = "CH1cobWidth"
        Me.CH1cobWidth.Size = New System.Drawing.Size(48, 21)
        Me.CH1cobWidth.TabIndex = 39
        Me.CH1cobWidth.Visible = False
        '
        'ch1LabDutySymm
        '
        Me.ch1LabDutySymm.AutoSize = True
        Me.ch1LabDutySymm.BackColor = System.Drawing.Color.Transparent
        Me.ch1LabDutySymm.Location = New System.Drawing.Point(32, 171)
        Me.ch1LabDutySymm.Name = "ch1LabDutySymm"
        Me.ch1LabDutySymm.Size = New System.Drawing.Size(37, 13)
        Me.ch1LabDutySymm.TabIndex = 35
        Me.ch1LabDutySymm.Text = "DUTY"
        Me.ch1LabDutySymm.Visible = False
        '
        'ch1DutySymmNum
        '
        Me.ch1DutySymmNum.DecimalPlaces = 1
        Me.ch1DutySymmNum.Increment = New Decimal(New Integer() {0, 0, 0, 0})
        Me.ch1DutySymmNum.Location = New System.Drawing.Point(77, 169)
        Me.ch1DutySymmNum.Name = "ch1DutySymmNum"
        Me.ch1DutySymmNum.Size = New System.Drawing.Size(97, 20)
        Me.ch1DutySymmNum.TabIndex = 34
        Me.ch1DutySymmNum.Value = New Decimal(New Integer() {50, 0, 0, 0})
        Me.ch1DutySymmNum.Visible = False
        '
        'Ch1cobLoad
        '
        Me.Ch1cobLoad.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Ch1cobLoad.FormattingEnabled = True
        Me.Ch1cobLoad.Items.AddRange(New Object() {"50 OHM", "High Z"})
        Me.Ch1cobLoad.Location = New System.Drawing.Point(77, 142)
        Me.Ch1cobLoad.Name = "Ch1cobLoad"
        Me.Ch1cobLoad.Size = New System.Drawing.Size(78, 21)
        Me.Ch1cobLoad.TabIndex = 33
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.BackColor = System.Drawing.Color.Transparent
        Me.Label11.Location = New System.Drawing.Point(38, 145)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(31, 13)
        Me.Label11.TabIndex = 32
        Me.Label11.Text = "Load"
        '
        'CH1cobWaveform
        '
        Me.CH1cobWaveform.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CH1cobWaveform.FormattingEnabled = True
        Me.CH1cobWaveform.Items.AddRange(New Object() {"Sin", "Square", "Ramp", "Pulse", "Noise"})
        Me.CH1cobWaveform.Location = New System.Drawing.Point(77, 9)
        Me.CH1cobWaveform.Name = "CH1cobWaveform"
        Me.CH1cobWaveform.Size = New System.Drawing.Size(97, 21)
        Me.CH1cobWaveform.TabIndex = 30
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.BackColor = System.Drawing.Color.Transparent
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label6.Location = New System.Drawing.Point(10, 12)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(56, 13)
        Me.Label6.TabIndex = 29
        Me.Label6.Text = "Waveform"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.Location = New System.Drawing.Point(32, 119)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(37, 13)
        Me.Label4.TabIndex = 10
        Me.Label4.Text = "Phase"
        '
        'Ch1PhaseNum
        '
        Me.Ch1PhaseNum.DecimalPlaces = 1
        Me.Ch1PhaseNum.Increment = New Decimal(New Integer() {0, 0, 0, 0})
        Me.Ch1PhaseNum.InterceptArrowKeys = False
        Me.Ch1PhaseNum.Location = New System.Drawing.Point(77, 117)
        Me.Ch1PhaseNum.Maximum = New Decimal(New Integer() {180, 0, 0, 0})
        Me.Ch1PhaseNum.Minimum = New Decimal(New Integer() {180, 0, 0, -2147483648})
        Me.Ch1PhaseNum.Name = "Ch1PhaseNum"
        Me.Ch1PhaseNum.Size = New System.Drawing.Size(97, 20)
        Me.Ch1PhaseNum.TabIndex = 9
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Location = New System.Drawing.Point(16, 93)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(53, 13)
        Me.Label3.TabIndex = 8
        Me.Label3.Text = "DC Offset"
        '
        'Ch1DCNum
        '
        Me.Ch1DCNum.DecimalPlaces = 2
        Me.Ch1DCNum.Increment = New Decimal(New Integer() {0, 0, 0, 0})
        Me.Ch1DCNum.InterceptArrowKeys = False
        Me.Ch1DCNum.Location = New System.Drawing.Point(77, 91)
        Me.Ch1DCNum.Maximum = New Decimal(New Integer() {4, 0, 0, 0})
        Me.Ch1DCNum.Minimum = New Decimal(New Integer() {4, 0, 0, -2147483648})
        Me.Ch1DCNum.Name = "Ch1DCNum"
        Me.Ch1DCNum.Size = New System.Drawing.Size(97, 20)
        Me.Ch1DCNum.TabIndex = 7
        '
        'Ch1cobAmpl
        '
        Me.Ch1cobAmpl.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Ch1cobAmpl.FormattingEnabled = True
        Me.Ch1cobAmpl.Items.AddRange(New Object() {"dBm", "mVRMS", "VRMS", "mVPP", "VPP"})
        Me.Ch1cobAmpl.Location = New System.Drawing.Point(161, 64)
        Me.Ch1cobAmpl.Name = "Ch1cobAmpl"
        Me.Ch1cobAmpl.Size = New System.Drawing.Size(48, 21)
        Me.Ch1cobAmpl.TabIndex = 6
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Location = New System.Drawing.Point(16, 67)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(53, 13)
        Me.Label2.TabIndex = 5
        Me.Label2.Text = "Amplitude"
        '
        'Ch1AmplNum
        '
        Me.Ch1AmplNum.DecimalPlaces = 3
        Me.Ch1AmplNum.Increment = New Decimal(New Integer() {0, 0, 0, 0})
        Me.Ch1AmplNum.InterceptArrowKeys = False
        Me.Ch1AmplNum.Location = New System.Drawing.Point(77, 65)
        Me.Ch1AmplNum.Minimum = New Decimal(New Integer() {100, 0, 0, -2147483648})
        Me.Ch1AmplNum.Name = "Ch1AmplNum"
        Me.Ch1AmplNum.Size = New System.Drawing.Size(97, 20)
        Me.Ch1AmplNum.TabIndex = 4
        '
        'Ch1cobFreq
        '
        Me.Ch1cobFreq.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Ch1cobFreq.FormattingEnabled = True
        Me.Ch1cobFreq.Items.AddRange(New Object() {"uHz", "mHz", "Hz", "kHz", "MHz"})
        Me.Ch1cobFreq.Location = New System.Drawing.Point(161, 38)
        Me.Ch1cobFreq.Name = "Ch1cobFreq"
        Me.Ch1cobFreq.Size = New System.Drawing.Size(48, 21)
        Me.Ch1cobFreq.TabIndex = 3
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Location = New System.Drawing.Point(12, 41)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(57, 13)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Frequency"
        '
        'Ch1FreqNum
        '
        Me.Ch1FreqNum.DecimalPlaces = 6
        Me.Ch1FreqNum.Increment = New Decimal(New Integer() {0, 0, 0, 0})
        Me.Ch1FreqNum.InterceptArrowKeys = False
        Me.Ch1FreqNum.Location = New System.Drawing.Point(77, 39)
        Me.Ch1FreqNum.Maximum = New Decimal(New Integer() {-1004630016, 5820, 0, 0})
        Me.Ch1FreqNum.Name = "Ch1FreqNum"
        Me.Ch1FreqNum.Size = New System.Drawing.Size(97, 20)
        Me.Ch1FreqNum.TabIndex = 0
        Me.Ch1FreqNum.ThousandsSeparator = True
        '
        'Channel2
        '
        Me.Channel2.BackColor = System.Drawing.SystemColors.ControlDark
        Me.Channel2.BackgroundImage = CType(resources.GetObject("Channel2.BackgroundImage"), System.Drawing.Image)
        Me.Channel2.Controls.Add(Me.CH2cobWidth)
        Me.Channel2.Controls.Add(Me.ch2LabDutySymm)
        Me.Channel2.Controls.Add(Me.ch2DutySymmNum)
        Me.Channel2.Controls.Add(Me.Ch2cobLoad)
        Me.Channel2.Controls.Add(Me.Label12)
        Me.Channel2.Controls.Add(Me.CH2cobWaveform)
        Me.Channel2.Controls.Add(Me.Label5)
        Me.Channel2.Controls.Add(Me.Label7)
        Me.Channel2.Controls.Add(Me.Ch2PhaseNum)
        Me.Channel2.Controls.Add(Me.Label8)
        Me.Channel2.Controls.Add(Me.Ch2DCNum)
        Me.Channel2.Controls.Add(Me.Ch2cobAmpl)
        Me.Channel2.Controls.Add(Me.Label9)
        Me.Channel2.Controls.Add(Me.Ch2AmplNum)
        Me.Channel2.Controls.Add(Me.Ch2cobFreq)
        Me.Channel2.Controls.Add(Me.Label10)
        Me.Channel2.Controls.Add(Me.Ch2FreqNum)
        Me.Channel2.Location = New System.Drawing.Point(4, 22)
        Me.Channel2.Name = "Channel2"
        Me.Channel2.Padding = New System.Windows.Forms.Padding(3)
        Me.Channel2.Size = New System.Drawing.Size(213, 198)
        Me.Channel2.TabIndex = 1
        Me.Channel2.Text = "Channel 2"
        '
        'CH2cobWidth
        '
        Me.CH2cobWidth.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CH2cobWidth.FormattingEnabled = True
        Me.CH2cobWidth.Items.AddRange(New Object() {"nSEC", "uSEC", "mSEC", "SEC"})
        Me.CH2cobWidth.Location = New System.Drawing.Point(161, 168)
        Me.CH2cobWidth.Name = "CH2cobWidth"
        Me.CH2cobWidth.Size = New System.Drawing.Size(48, 21)
        Me.CH2cobWidth.TabIndex = 38
        Me.CH2cobWidth.Visible = False
        '
        'ch2LabDutySymm
        '
        Me.ch2LabDutySymm.AutoSize = True
        Me.ch2LabDutySymm.BackColor = System.Drawing.Color.Transparent
        Me.ch2LabDutySymm.Location = New System.Drawing.Point(32, 171)
        Me.ch2LabDutySymm.Name = "ch2LabDutySymm"
        Me.ch2LabDutySymm.Size = New System.Drawing.Size(37, 13)
        Me.ch2LabDutySymm.TabIndex = 37
        Me.ch2LabDutySymm.Text = "DUTY"
        Me.ch2LabDutySymm.Visible = False
        '
        'ch2DutySymmNum
        '
        Me.ch2DutySymmNum.DecimalPlaces = 1
        Me.ch2DutySymmNum.Increment = New Decimal(New Integer() {0, 0, 0, 0})
        Me.ch2DutySymmNum.InterceptArrowKeys = False
        Me.ch2DutySymmNum.Location = New System.Drawing.Point(77, 169)
        Me.ch2DutySymmNum.Name = "ch2DutySymmNum"
        Me.ch2DutySymmNum.Size = New System.Drawing.Size(97, 20)
        Me.ch2DutySymmNum.TabIndex = 36
        Me.ch2DutySymmNum.Value = New Decimal(New Integer() {50, 0, 0, 0})
        Me.ch2DutySymmNum.Visible = False
        '
        'Ch2cobLoad
        '
        Me.Ch2cobLoad.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Ch2cobLoad.FormattingEnabled = True
        Me.Ch2cobLoad.Items.AddRange(New Object() {"50 OHM", "High Z"})
        Me.Ch2cobLoad.Location = New System.Drawing.Point(77, 142)
        Me.Ch2cobLoad.Name = "Ch2cobLoad"
        Me.Ch2cobLoad.Size = New System.Drawing.Size(78, 21)
        Me.Ch2cobLoad.TabIndex = 35
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.BackColor = System.Drawing.Color.Transparent
        Me.Label12.Location = New System.Drawing.Point(38, 145)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(31, 13)
        Me.Label12.TabIndex = 34
        Me.Label12.Text = "Load"
        '
        'CH2cobWaveform
        '
        Me.CH2cobWaveform.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CH2cobWaveform.FormattingEnabled = True
        Me.CH2cobWaveform.Items.AddRange(New Object() {"Sin", "Square", "Ramp", "Pulse", "Noise"})
        Me.CH2cobWaveform.Location = New System.Drawing.Point(77, 9)
        Me.CH2cobWaveform.Name = "CH2cobWaveform"
        Me.CH2cobWaveform.Size = New System.Drawing.Size(97, 21)
        Me.CH2cobWaveform.TabIndex = 28
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.BackColor = System.Drawing.Color.Transparent
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label5.Location = New System.Drawing.Point(12, 12)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(56, 13)
        Me.Label5.TabIndex = 27
        Me.Label5.Text = "Waveform"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.BackColor = System.Drawing.Color.Transparent
        Me.Label7.Location = New System.Drawing.Point(32, 119)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(37, 13)
        Me.Label7.TabIndex = 22
        Me.Label7.Text = "Phase"
        '
        'Ch2PhaseNum
        '
        Me.Ch2PhaseNum.DecimalPlaces = 1
        Me.Ch2PhaseNum.Increment = New Decimal(New Integer() {0, 0, 0, 0})
        Me.Ch2PhaseNum.InterceptArrowKeys = False
        Me.Ch2PhaseNum.Location = New System.Drawing.Point(77, 117)
        Me.Ch2PhaseNum.Maximum = New Decimal(New Integer() {180, 0, 0, 0})
        Me.Ch2PhaseNum.Minimum = New Decimal(New Integer() {180, 0, 0, -2147483648})
        Me.Ch2PhaseNum.Name = "Ch2PhaseNum"
        Me.Ch2PhaseNum.Size = New System.Drawing.Size(97, 20)
        Me.Ch2PhaseNum.TabIndex = 21
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.BackColor = System.Drawing.Color.Transparent
        Me.Label8.Location = New System.Drawing.Point(16, 93)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(53, 13)
        Me.Label8.TabIndex = 20
        Me.Label8.Text = "DC Offset"
        '
        'Ch2DCNum
        '
        Me.Ch2DCNum.DecimalPlaces = 2
        Me.Ch2DCNum.Increment = New Decimal(New Integer() {0, 0, 0, 0})
        Me.Ch2DCNum.InterceptArrowKeys = False
        Me.Ch2DCNum.Location = New System.Drawing.Point(77, 91)
        Me.Ch2DCNum.Maximum = New Decimal(New Integer() {4, 0, 0, 0})
        Me.Ch2DCNum.Minimum = New Decimal(New Integer() {4, 0, 0, -2147483648})
        Me.Ch2DCNum.Name = "Ch2DCNum"
        Me.Ch2DCNum.Size = New System.Drawing.Size(97, 20)
        Me.Ch2DCNum.TabIndex = 19
        '
        'Ch2cobAmpl
        '
        Me.Ch2cobAmpl.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Ch2cobAmpl.FormattingEnabled = True
        Me.Ch2cobAmpl.Items.AddRange(New Object() {"dBm", "mVRMS", "VRMS", "mVPP", "VPP"})
        Me.Ch2cobAmpl.Location = New System.Drawing.Point(161, 64)
        Me.Ch2cobAmpl.Name = "Ch2cobAmpl"
        Me.Ch2cobAmpl.Size = New System.Drawing.Size(48, 21)
        Me.Ch2cobAmpl.TabIndex = 18
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.BackColor = System.Drawing.Color.Transparent
        Me.Label9.Location = New System.Drawing.Point(16, 67)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(53, 13)
        Me.Label9.TabIndex = 17
        Me.Label9.Text = "Amplitude"
        '
        'Ch2AmplNum
        '
        Me.Ch2AmplNum.DecimalPlaces = 3
        Me.Ch2AmplNum.Increment = New Decimal(New Integer() {0, 0, 0, 0})
        Me.Ch2AmplNum.InterceptArrowKeys = False
        Me.Ch2AmplNum.Location = New System.Drawing.Point(77, 65)
        Me.Ch2AmplNum.Minimum = New Decimal(New Integer() {100, 0, 0, -2147483648})
        Me.Ch2AmplNum.Name = "Ch2AmplNum"
        Me.Ch2AmplNum.Size = New System.Drawing.Size(97, 20)
        Me.Ch2AmplNum.TabIndex = 16
        '
        'Ch2cobFreq
        '
        Me.Ch2cobFreq.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Ch2cobFreq.FormattingEnabled = True
        Me.Ch2cobFreq.Items.AddRange(New Object() {"uHz", "mHz", "Hz", "kHz", "MHz"})
        Me.Ch2cobFreq.Location = New System.Drawing.Point(161, 38)
        Me.Ch2cobFreq.Name = "Ch2cobFreq"
        Me.Ch2cobFreq.Size = New System.Drawing.Size(48, 21)
        Me.Ch2cobFreq.TabIndex = 15
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.BackColor = System.Drawing.Color.Transparent
        Me.Label10.Location = New System.Drawing.Point(12, 41)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(57, 13)
        Me.Label10.TabIndex = 14
        Me.Label10.Text = "Frequency"
        '
        'Ch2FreqNum
        '
        Me.Ch2FreqNum.DecimalPlaces = 6
        Me.Ch2FreqNum.Increment = New Decimal(New Integer() {0, 0, 0, 0})
        Me.Ch2FreqNum.InterceptArrowKeys = False
        Me.Ch2FreqNum.Location = New System.Drawing.Point(77, 39)
        Me.Ch2FreqNum.Maximum = New Decimal(New Integer() {-1004630016, 5820, 0, 0})
        Me.Ch2FreqNum.Name = "Ch2FreqNum"
        Me.Ch2FreqNum.Size = New System.Drawing.Size(97, 20)
        Me.Ch2FreqNum.TabIndex = 13
        Me.Ch2FreqNum.ThousandsSeparator = True
        '
        'MDIParentForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoSize = True
        Me.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.ClientSize = New System.Drawing.Size(797, 528)
        Me.Controls.Add(Me.TableLayoutPanel2)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Controls.Add(Me.FileToolStrip)
        Me.Controls.Add(Me.MenuStrip)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.IsMdiContainer = True
        Me.MainMenuStrip = Me.MenuStrip
        Me.MaximizeBox = False
        Me.Name = "MDIParentForm"
        Me.Text = "AFG225"
        Me.MenuStrip.ResumeLayout(False)
        Me.MenuStrip.PerformLayout()
        Me.TableLayoutPanel1.ResumeLayout(False)
        CType(Me.Pic2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Pic1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.FileToolStrip.ResumeLayout(False)
        Me.FileToolStrip.PerformLayout()
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TabControl2.ResumeLayout(False)
        Me.Modulation.ResumeLayout(False)
        Me.Modulation.PerformLayout()
        CType(Me.ModnumFreq, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ModnumDepth, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Sweep.ResumeLayout(False)
        Me.Sweep.PerformLayout()
        CType(Me.SweepnumMarker, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SweepnumSWPTime, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SweepnumStop, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SweepnumStart, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Burst.ResumeLayout(False)
        Me.Burst.PerformLayout()
        CType(Me.BurstnumDelay, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.BurstnumPeriod, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.BurstnumCycle, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.BurstnumPhase, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ARB.ResumeLayout(False)
        Me.ARB.PerformLayout()
        CType(Me.ARBnumFREQ, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ARBnumRate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ARBnumLength, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ARBnumStart, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabControl1.ResumeLayout(False)
        Me.Channel1.ResumeLayout(False)
        Me.Channel1.PerformLayout()
        CType(Me.ch1DutySymmNum, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Ch1PhaseNum, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Ch1DCNum, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Ch1AmplNum, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Ch1FreqNum, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Channel2.ResumeLayout(False)
        Me.Channel2.PerformLayout()
        CType(Me.ch2DutySymmNum, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Ch2PhaseNum, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Ch2DCNum, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Ch2AmplNum, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Ch2FreqNum, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
