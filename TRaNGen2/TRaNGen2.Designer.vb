Partial Class TRaNGen2
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(TRaNGen2))
        Me.comboboxGenType = New System.Windows.Forms.ComboBox()
        Me.labelTitle = New System.Windows.Forms.Label()
        Me.comboboxFileType = New System.Windows.Forms.ComboBox()
        Me.labelGenerator = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.comboboxNumType = New System.Windows.Forms.ComboBox()
        Me.labelLowRange = New System.Windows.Forms.Label()
        Me.comboboxLowerRange = New System.Windows.Forms.ComboBox()
        Me.labelHighRange = New System.Windows.Forms.Label()
        Me.comboboxUpperRange = New System.Windows.Forms.ComboBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.textboxNumOfNums = New System.Windows.Forms.TextBox()
        Me.labelRows = New System.Windows.Forms.Label()
        Me.comboboxCSVrows = New System.Windows.Forms.ComboBox()
        Me.labelColumns = New System.Windows.Forms.Label()
        Me.comboboxCSVcolumns = New System.Windows.Forms.ComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.FileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RegisterToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ExitToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.toolstripOptions = New System.Windows.Forms.ToolStripMenuItem()
        Me.CryptraOTPFileSetupToolStripMenuItemAlea = New System.Windows.Forms.ToolStripMenuItem()
        Me.CryptraOTPFileSetupToolStripMenuItemTrueRNG = New System.Windows.Forms.ToolStripMenuItem()
        Me.HelpToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.HelpMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ViewChangeLogToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.UpdatesMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.AboutToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.textboxNumOfFiles = New System.Windows.Forms.TextBox()
        Me.checkboxSaveSeq = New System.Windows.Forms.CheckBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.textboxOutputFilename = New System.Windows.Forms.TextBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.textboxFileSequenceNum = New System.Windows.Forms.TextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.textboxBaseFileName = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.buttonBrowseDirectories = New System.Windows.Forms.Button()
        Me.textboxOutputDirectory = New System.Windows.Forms.TextBox()
        Me.StatusStrip = New System.Windows.Forms.StatusStrip()
        Me.statuslabelRegistration = New System.Windows.Forms.ToolStripStatusLabel()
        Me.statuslabelComPort = New System.Windows.Forms.ToolStripStatusLabel()
        Me.statuslabelET = New System.Windows.Forms.ToolStripStatusLabel()
        Me.buttonExit = New System.Windows.Forms.Button()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.buttonStart = New System.Windows.Forms.Button()
        Me.FolderBrowserDialog1 = New System.Windows.Forms.FolderBrowserDialog()
        Me.buttonStop = New System.Windows.Forms.Button()
        Me.progressbarFile = New System.Windows.Forms.ProgressBar()
        Me.progressbarJob = New System.Windows.Forms.ProgressBar()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.buttonFindComPor = New System.Windows.Forms.Button()
        Me.comboboxPorts = New System.Windows.Forms.ComboBox()
        Me.Timer = New System.Windows.Forms.Timer(Me.components)
        Me.buttonFindPorts = New System.Windows.Forms.Button()
        Me.TrueRNGport = New System.IO.Ports.SerialPort(Me.components)
        Me.GroupBox1.SuspendLayout()
        Me.MenuStrip1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.StatusStrip.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'comboboxGenType
        '
        Me.comboboxGenType.BackColor = System.Drawing.Color.Yellow
        Me.comboboxGenType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.comboboxGenType.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.comboboxGenType.ForeColor = System.Drawing.SystemColors.ControlText
        Me.comboboxGenType.FormattingEnabled = True
        Me.comboboxGenType.Location = New System.Drawing.Point(16, 24)
        Me.comboboxGenType.Name = "comboboxGenType"
        Me.comboboxGenType.Size = New System.Drawing.Size(152, 21)
        Me.comboboxGenType.TabIndex = 0
        '
        'labelTitle
        '
        Me.labelTitle.AutoSize = True
        Me.labelTitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 24.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.labelTitle.ForeColor = System.Drawing.Color.Green
        Me.labelTitle.Location = New System.Drawing.Point(219, 48)
        Me.labelTitle.Name = "labelTitle"
        Me.labelTitle.Size = New System.Drawing.Size(209, 37)
        Me.labelTitle.TabIndex = 1
        Me.labelTitle.Text = "TRaNGen2™"
        Me.labelTitle.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'comboboxFileType
        '
        Me.comboboxFileType.BackColor = System.Drawing.Color.Yellow
        Me.comboboxFileType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.comboboxFileType.FormattingEnabled = True
        Me.comboboxFileType.Location = New System.Drawing.Point(16, 64)
        Me.comboboxFileType.Name = "comboboxFileType"
        Me.comboboxFileType.Size = New System.Drawing.Size(152, 21)
        Me.comboboxFileType.TabIndex = 2
        '
        'labelGenerator
        '
        Me.labelGenerator.AutoSize = True
        Me.labelGenerator.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.labelGenerator.Location = New System.Drawing.Point(176, 28)
        Me.labelGenerator.Name = "labelGenerator"
        Me.labelGenerator.Size = New System.Drawing.Size(63, 13)
        Me.labelGenerator.TabIndex = 3
        Me.labelGenerator.Text = "Generator"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(176, 68)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(59, 13)
        Me.Label2.TabIndex = 4
        Me.Label2.Text = "File Type"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(176, 108)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(82, 13)
        Me.Label3.TabIndex = 6
        Me.Label3.Text = "Number Type"
        '
        'comboboxNumType
        '
        Me.comboboxNumType.BackColor = System.Drawing.Color.Yellow
        Me.comboboxNumType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.comboboxNumType.FormattingEnabled = True
        Me.comboboxNumType.Location = New System.Drawing.Point(16, 104)
        Me.comboboxNumType.Name = "comboboxNumType"
        Me.comboboxNumType.Size = New System.Drawing.Size(152, 21)
        Me.comboboxNumType.TabIndex = 5
        '
        'labelLowRange
        '
        Me.labelLowRange.AutoSize = True
        Me.labelLowRange.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.labelLowRange.Location = New System.Drawing.Point(176, 141)
        Me.labelLowRange.Name = "labelLowRange"
        Me.labelLowRange.Size = New System.Drawing.Size(82, 26)
        Me.labelLowRange.TabIndex = 8
        Me.labelLowRange.Text = "Lower Range" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "(Inclusive)"
        '
        'comboboxLowerRange
        '
        Me.comboboxLowerRange.FormattingEnabled = True
        Me.comboboxLowerRange.Location = New System.Drawing.Point(16, 144)
        Me.comboboxLowerRange.MaxLength = 11
        Me.comboboxLowerRange.Name = "comboboxLowerRange"
        Me.comboboxLowerRange.Size = New System.Drawing.Size(152, 21)
        Me.comboboxLowerRange.TabIndex = 7
        Me.comboboxLowerRange.Text = "0"
        '
        'labelHighRange
        '
        Me.labelHighRange.AutoSize = True
        Me.labelHighRange.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.labelHighRange.Location = New System.Drawing.Point(176, 181)
        Me.labelHighRange.Name = "labelHighRange"
        Me.labelHighRange.Size = New System.Drawing.Size(82, 26)
        Me.labelHighRange.TabIndex = 10
        Me.labelHighRange.Text = "Upper Range" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "(Inclusive)"
        '
        'comboboxUpperRange
        '
        Me.comboboxUpperRange.FormatString = "N0"
        Me.comboboxUpperRange.FormattingEnabled = True
        Me.comboboxUpperRange.Location = New System.Drawing.Point(16, 184)
        Me.comboboxUpperRange.MaxLength = 11
        Me.comboboxUpperRange.Name = "comboboxUpperRange"
        Me.comboboxUpperRange.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.comboboxUpperRange.Size = New System.Drawing.Size(152, 21)
        Me.comboboxUpperRange.TabIndex = 9
        Me.comboboxUpperRange.Text = "2555"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.textboxNumOfNums)
        Me.GroupBox1.Controls.Add(Me.labelRows)
        Me.GroupBox1.Controls.Add(Me.comboboxCSVrows)
        Me.GroupBox1.Controls.Add(Me.labelColumns)
        Me.GroupBox1.Controls.Add(Me.comboboxCSVcolumns)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.comboboxNumType)
        Me.GroupBox1.Controls.Add(Me.labelHighRange)
        Me.GroupBox1.Controls.Add(Me.comboboxGenType)
        Me.GroupBox1.Controls.Add(Me.comboboxUpperRange)
        Me.GroupBox1.Controls.Add(Me.comboboxFileType)
        Me.GroupBox1.Controls.Add(Me.labelLowRange)
        Me.GroupBox1.Controls.Add(Me.labelGenerator)
        Me.GroupBox1.Controls.Add(Me.comboboxLowerRange)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Location = New System.Drawing.Point(16, 104)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(272, 344)
        Me.GroupBox1.TabIndex = 11
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Numbers Specifications"
        '
        'textboxNumOfNums
        '
        Me.textboxNumOfNums.Location = New System.Drawing.Point(16, 224)
        Me.textboxNumOfNums.MaxLength = 10
        Me.textboxNumOfNums.Name = "textboxNumOfNums"
        Me.textboxNumOfNums.Size = New System.Drawing.Size(152, 20)
        Me.textboxNumOfNums.TabIndex = 17
        '
        'labelRows
        '
        Me.labelRows.AutoSize = True
        Me.labelRows.Enabled = False
        Me.labelRows.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.labelRows.Location = New System.Drawing.Point(176, 308)
        Me.labelRows.Name = "labelRows"
        Me.labelRows.Size = New System.Drawing.Size(38, 13)
        Me.labelRows.TabIndex = 16
        Me.labelRows.Text = "Rows"
        '
        'comboboxCSVrows
        '
        Me.comboboxCSVrows.BackColor = System.Drawing.Color.Yellow
        Me.comboboxCSVrows.FormattingEnabled = True
        Me.comboboxCSVrows.Location = New System.Drawing.Point(16, 304)
        Me.comboboxCSVrows.Name = "comboboxCSVrows"
        Me.comboboxCSVrows.Size = New System.Drawing.Size(152, 21)
        Me.comboboxCSVrows.TabIndex = 15
        Me.comboboxCSVrows.Text = "1"
        '
        'labelColumns
        '
        Me.labelColumns.AutoSize = True
        Me.labelColumns.Enabled = False
        Me.labelColumns.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.labelColumns.Location = New System.Drawing.Point(176, 268)
        Me.labelColumns.Name = "labelColumns"
        Me.labelColumns.Size = New System.Drawing.Size(54, 13)
        Me.labelColumns.TabIndex = 14
        Me.labelColumns.Text = "Columns"
        '
        'comboboxCSVcolumns
        '
        Me.comboboxCSVcolumns.BackColor = System.Drawing.Color.Yellow
        Me.comboboxCSVcolumns.FormattingEnabled = True
        Me.comboboxCSVcolumns.Location = New System.Drawing.Point(16, 264)
        Me.comboboxCSVcolumns.Name = "comboboxCSVcolumns"
        Me.comboboxCSVcolumns.Size = New System.Drawing.Size(152, 21)
        Me.comboboxCSVcolumns.TabIndex = 13
        Me.comboboxCSVcolumns.Text = "2"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(176, 228)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(54, 13)
        Me.Label1.TabIndex = 12
        Me.Label1.Text = "Quantity"
        '
        'MenuStrip1
        '
        Me.MenuStrip1.BackColor = System.Drawing.SystemColors.GradientInactiveCaption
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FileToolStripMenuItem, Me.toolstripOptions, Me.HelpToolStripMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(646, 24)
        Me.MenuStrip1.TabIndex = 13
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'FileToolStripMenuItem
        '
        Me.FileToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.RegisterToolStripMenuItem, Me.ExitToolStripMenuItem})
        Me.FileToolStripMenuItem.Name = "FileToolStripMenuItem"
        Me.FileToolStripMenuItem.Size = New System.Drawing.Size(35, 20)
        Me.FileToolStripMenuItem.Text = "&File"
        '
        'RegisterToolStripMenuItem
        '
        Me.RegisterToolStripMenuItem.Name = "RegisterToolStripMenuItem"
        Me.RegisterToolStripMenuItem.Size = New System.Drawing.Size(125, 22)
        Me.RegisterToolStripMenuItem.Text = "&Register"
        '
        'ExitToolStripMenuItem
        '
        Me.ExitToolStripMenuItem.Name = "ExitToolStripMenuItem"
        Me.ExitToolStripMenuItem.Size = New System.Drawing.Size(125, 22)
        Me.ExitToolStripMenuItem.Text = "E&xit"
        '
        'toolstripOptions
        '
        Me.toolstripOptions.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CryptraOTPFileSetupToolStripMenuItemAlea, Me.CryptraOTPFileSetupToolStripMenuItemTrueRNG})
        Me.toolstripOptions.Name = "toolstripOptions"
        Me.toolstripOptions.Size = New System.Drawing.Size(56, 20)
        Me.toolstripOptions.Text = "&Options"
        '
        'CryptraOTPFileSetupToolStripMenuItemAlea
        '
        Me.CryptraOTPFileSetupToolStripMenuItemAlea.Name = "CryptraOTPFileSetupToolStripMenuItemAlea"
        Me.CryptraOTPFileSetupToolStripMenuItemAlea.Size = New System.Drawing.Size(260, 22)
        Me.CryptraOTPFileSetupToolStripMenuItemAlea.Text = "Cryptra OTP File Settings (Alea I)"
        '
        'CryptraOTPFileSetupToolStripMenuItemTrueRNG
        '
        Me.CryptraOTPFileSetupToolStripMenuItemTrueRNG.Name = "CryptraOTPFileSetupToolStripMenuItemTrueRNG"
        Me.CryptraOTPFileSetupToolStripMenuItemTrueRNG.Size = New System.Drawing.Size(260, 22)
        Me.CryptraOTPFileSetupToolStripMenuItemTrueRNG.Text = "Cryptra OTP File Settings (TrueRNG)"
        '
        'HelpToolStripMenuItem
        '
        Me.HelpToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.HelpMenuItem, Me.ViewChangeLogToolStripMenuItem, Me.ToolStripSeparator1, Me.UpdatesMenuItem, Me.ToolStripSeparator2, Me.AboutToolStripMenuItem})
        Me.HelpToolStripMenuItem.Name = "HelpToolStripMenuItem"
        Me.HelpToolStripMenuItem.Size = New System.Drawing.Size(40, 20)
        Me.HelpToolStripMenuItem.Text = "&Help"
        '
        'HelpMenuItem
        '
        Me.HelpMenuItem.Name = "HelpMenuItem"
        Me.HelpMenuItem.Size = New System.Drawing.Size(174, 22)
        Me.HelpMenuItem.Text = "View Help"
        '
        'ViewChangeLogToolStripMenuItem
        '
        Me.ViewChangeLogToolStripMenuItem.Name = "ViewChangeLogToolStripMenuItem"
        Me.ViewChangeLogToolStripMenuItem.Size = New System.Drawing.Size(174, 22)
        Me.ViewChangeLogToolStripMenuItem.Text = "View Change Log"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(171, 6)
        '
        'UpdatesMenuItem
        '
        Me.UpdatesMenuItem.Name = "UpdatesMenuItem"
        Me.UpdatesMenuItem.Size = New System.Drawing.Size(174, 22)
        Me.UpdatesMenuItem.Text = "Check for Updates"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(171, 6)
        '
        'AboutToolStripMenuItem
        '
        Me.AboutToolStripMenuItem.Name = "AboutToolStripMenuItem"
        Me.AboutToolStripMenuItem.Size = New System.Drawing.Size(174, 22)
        Me.AboutToolStripMenuItem.Text = "&About"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Label14)
        Me.GroupBox2.Controls.Add(Me.textboxNumOfFiles)
        Me.GroupBox2.Controls.Add(Me.checkboxSaveSeq)
        Me.GroupBox2.Controls.Add(Me.Label11)
        Me.GroupBox2.Controls.Add(Me.textboxOutputFilename)
        Me.GroupBox2.Controls.Add(Me.Label10)
        Me.GroupBox2.Controls.Add(Me.textboxFileSequenceNum)
        Me.GroupBox2.Controls.Add(Me.Label9)
        Me.GroupBox2.Controls.Add(Me.textboxBaseFileName)
        Me.GroupBox2.Controls.Add(Me.Label8)
        Me.GroupBox2.Controls.Add(Me.buttonBrowseDirectories)
        Me.GroupBox2.Controls.Add(Me.textboxOutputDirectory)
        Me.GroupBox2.Location = New System.Drawing.Point(304, 104)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(328, 176)
        Me.GroupBox2.TabIndex = 14
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Output File Specifications"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.Location = New System.Drawing.Point(264, 120)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(49, 13)
        Me.Label14.TabIndex = 11
        Me.Label14.Text = "# Files:"
        Me.Label14.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'textboxNumOfFiles
        '
        Me.textboxNumOfFiles.Location = New System.Drawing.Point(272, 136)
        Me.textboxNumOfFiles.MaxLength = 4
        Me.textboxNumOfFiles.Name = "textboxNumOfFiles"
        Me.textboxNumOfFiles.Size = New System.Drawing.Size(40, 20)
        Me.textboxNumOfFiles.TabIndex = 10
        Me.textboxNumOfFiles.Text = "1"
        Me.textboxNumOfFiles.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'checkboxSaveSeq
        '
        Me.checkboxSaveSeq.AutoSize = True
        Me.checkboxSaveSeq.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.checkboxSaveSeq.Location = New System.Drawing.Point(256, 90)
        Me.checkboxSaveSeq.Name = "checkboxSaveSeq"
        Me.checkboxSaveSeq.Size = New System.Drawing.Size(55, 17)
        Me.checkboxSaveSeq.TabIndex = 9
        Me.checkboxSaveSeq.Text = "Save"
        Me.checkboxSaveSeq.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.checkboxSaveSeq.UseVisualStyleBackColor = True
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.Location = New System.Drawing.Point(16, 120)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(103, 13)
        Me.Label11.TabIndex = 8
        Me.Label11.Text = "Output Filename:"
        '
        'textboxOutputFilename
        '
        Me.textboxOutputFilename.BackColor = System.Drawing.Color.Yellow
        Me.textboxOutputFilename.Location = New System.Drawing.Point(16, 136)
        Me.textboxOutputFilename.Name = "textboxOutputFilename"
        Me.textboxOutputFilename.ReadOnly = True
        Me.textboxOutputFilename.Size = New System.Drawing.Size(248, 20)
        Me.textboxOutputFilename.TabIndex = 7
        Me.textboxOutputFilename.Text = "RAND0001"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(208, 72)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(68, 13)
        Me.Label10.TabIndex = 6
        Me.Label10.Text = "Sequence:"
        '
        'textboxFileSequenceNum
        '
        Me.textboxFileSequenceNum.Location = New System.Drawing.Point(208, 88)
        Me.textboxFileSequenceNum.MaxLength = 4
        Me.textboxFileSequenceNum.Name = "textboxFileSequenceNum"
        Me.textboxFileSequenceNum.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.textboxFileSequenceNum.Size = New System.Drawing.Size(40, 20)
        Me.textboxFileSequenceNum.TabIndex = 5
        Me.textboxFileSequenceNum.Text = "0001"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(16, 72)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(99, 13)
        Me.Label9.TabIndex = 4
        Me.Label9.Text = "Base File Name:"
        '
        'textboxBaseFileName
        '
        Me.textboxBaseFileName.Location = New System.Drawing.Point(16, 88)
        Me.textboxBaseFileName.MaxLength = 256
        Me.textboxBaseFileName.Name = "textboxBaseFileName"
        Me.textboxBaseFileName.Size = New System.Drawing.Size(184, 20)
        Me.textboxBaseFileName.TabIndex = 3
        Me.textboxBaseFileName.Text = "RAND"
        Me.textboxBaseFileName.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(16, 24)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(130, 13)
        Me.Label8.TabIndex = 2
        Me.Label8.Text = "Destination Directory:"
        '
        'buttonBrowseDirectories
        '
        Me.buttonBrowseDirectories.BackColor = System.Drawing.SystemColors.Info
        Me.buttonBrowseDirectories.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.buttonBrowseDirectories.Location = New System.Drawing.Point(288, 38)
        Me.buttonBrowseDirectories.Name = "buttonBrowseDirectories"
        Me.buttonBrowseDirectories.Size = New System.Drawing.Size(27, 24)
        Me.buttonBrowseDirectories.TabIndex = 1
        Me.buttonBrowseDirectories.Text = "..."
        Me.buttonBrowseDirectories.UseVisualStyleBackColor = False
        '
        'textboxOutputDirectory
        '
        Me.textboxOutputDirectory.BackColor = System.Drawing.Color.Yellow
        Me.textboxOutputDirectory.Location = New System.Drawing.Point(16, 40)
        Me.textboxOutputDirectory.Name = "textboxOutputDirectory"
        Me.textboxOutputDirectory.ReadOnly = True
        Me.textboxOutputDirectory.Size = New System.Drawing.Size(272, 20)
        Me.textboxOutputDirectory.TabIndex = 0
        Me.textboxOutputDirectory.Text = "C:\"
        '
        'StatusStrip
        '
        Me.StatusStrip.BackColor = System.Drawing.SystemColors.GradientInactiveCaption
        Me.StatusStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.statuslabelRegistration, Me.statuslabelComPort, Me.statuslabelET})
        Me.StatusStrip.Location = New System.Drawing.Point(0, 462)
        Me.StatusStrip.Name = "StatusStrip"
        Me.StatusStrip.Size = New System.Drawing.Size(646, 22)
        Me.StatusStrip.TabIndex = 15
        '
        'statuslabelRegistration
        '
        Me.statuslabelRegistration.AutoSize = False
        Me.statuslabelRegistration.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.statuslabelRegistration.Name = "statuslabelRegistration"
        Me.statuslabelRegistration.Size = New System.Drawing.Size(300, 17)
        Me.statuslabelRegistration.Text = "Unregistered"
        Me.statuslabelRegistration.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'statuslabelComPort
        '
        Me.statuslabelComPort.AutoSize = False
        Me.statuslabelComPort.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.statuslabelComPort.Name = "statuslabelComPort"
        Me.statuslabelComPort.Size = New System.Drawing.Size(150, 17)
        Me.statuslabelComPort.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'statuslabelET
        '
        Me.statuslabelET.AutoSize = False
        Me.statuslabelET.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.statuslabelET.Name = "statuslabelET"
        Me.statuslabelET.Size = New System.Drawing.Size(150, 17)
        Me.statuslabelET.Text = "ET: 00:00:00:00"
        Me.statuslabelET.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'buttonExit
        '
        Me.buttonExit.BackColor = System.Drawing.SystemColors.Info
        Me.buttonExit.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.buttonExit.Location = New System.Drawing.Point(552, 408)
        Me.buttonExit.Name = "buttonExit"
        Me.buttonExit.Size = New System.Drawing.Size(80, 39)
        Me.buttonExit.TabIndex = 18
        Me.buttonExit.Text = "Exit"
        Me.buttonExit.UseVisualStyleBackColor = False
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.Location = New System.Drawing.Point(304, 296)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(84, 13)
        Me.Label12.TabIndex = 19
        Me.Label12.Text = "File Progress:"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.Location = New System.Drawing.Point(304, 344)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(84, 13)
        Me.Label13.TabIndex = 20
        Me.Label13.Text = "Job Progress:"
        '
        'buttonStart
        '
        Me.buttonStart.BackColor = System.Drawing.SystemColors.Info
        Me.buttonStart.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.buttonStart.Location = New System.Drawing.Point(304, 408)
        Me.buttonStart.Name = "buttonStart"
        Me.buttonStart.Size = New System.Drawing.Size(80, 39)
        Me.buttonStart.TabIndex = 21
        Me.buttonStart.Text = "Start"
        Me.buttonStart.UseVisualStyleBackColor = False
        '
        'buttonStop
        '
        Me.buttonStop.BackColor = System.Drawing.SystemColors.Info
        Me.buttonStop.Enabled = False
        Me.buttonStop.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.buttonStop.Location = New System.Drawing.Point(424, 408)
        Me.buttonStop.Name = "buttonStop"
        Me.buttonStop.Size = New System.Drawing.Size(80, 39)
        Me.buttonStop.TabIndex = 22
        Me.buttonStop.Text = "Stop"
        Me.buttonStop.UseVisualStyleBackColor = False
        '
        'progressbarFile
        '
        Me.progressbarFile.BackColor = System.Drawing.Color.Yellow
        Me.progressbarFile.ForeColor = System.Drawing.Color.Green
        Me.progressbarFile.Location = New System.Drawing.Point(304, 312)
        Me.progressbarFile.Name = "progressbarFile"
        Me.progressbarFile.Size = New System.Drawing.Size(328, 16)
        Me.progressbarFile.TabIndex = 25
        '
        'progressbarJob
        '
        Me.progressbarJob.BackColor = System.Drawing.Color.Yellow
        Me.progressbarJob.ForeColor = System.Drawing.Color.Green
        Me.progressbarJob.Location = New System.Drawing.Point(304, 360)
        Me.progressbarJob.Name = "progressbarJob"
        Me.progressbarJob.Size = New System.Drawing.Size(328, 23)
        Me.progressbarJob.TabIndex = 26
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(16, 40)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(48, 48)
        Me.PictureBox1.TabIndex = 12
        Me.PictureBox1.TabStop = False
        '
        'PictureBox2
        '
        Me.PictureBox2.Image = CType(resources.GetObject("PictureBox2.Image"), System.Drawing.Image)
        Me.PictureBox2.Location = New System.Drawing.Point(584, 40)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(48, 48)
        Me.PictureBox2.TabIndex = 31
        Me.PictureBox2.TabStop = False
        '
        'buttonFindComPor
        '
        Me.buttonFindComPor.Enabled = False
        Me.buttonFindComPor.Location = New System.Drawing.Point(304, 381)
        Me.buttonFindComPor.Name = "buttonFindComPor"
        Me.buttonFindComPor.Size = New System.Drawing.Size(54, 23)
        Me.buttonFindComPor.TabIndex = 32
        Me.buttonFindComPor.Text = "Ports"
        Me.buttonFindComPor.UseVisualStyleBackColor = True
        Me.buttonFindComPor.Visible = False
        '
        'comboboxPorts
        '
        Me.comboboxPorts.Enabled = False
        Me.comboboxPorts.FormattingEnabled = True
        Me.comboboxPorts.Location = New System.Drawing.Point(360, 381)
        Me.comboboxPorts.Name = "comboboxPorts"
        Me.comboboxPorts.Size = New System.Drawing.Size(272, 21)
        Me.comboboxPorts.TabIndex = 33
        Me.comboboxPorts.Visible = False
        '
        'buttonFindPorts
        '
        Me.buttonFindPorts.Location = New System.Drawing.Point(448, 88)
        Me.buttonFindPorts.Name = "buttonFindPorts"
        Me.buttonFindPorts.Size = New System.Drawing.Size(136, 23)
        Me.buttonFindPorts.TabIndex = 32
        Me.buttonFindPorts.Text = "Find COM Ports"
        Me.buttonFindPorts.UseVisualStyleBackColor = True
        '
        'TrueRNGport
        '
        Me.TrueRNGport.DtrEnable = True
        Me.TrueRNGport.PortName = "COM4"
        Me.TrueRNGport.RtsEnable = True
        '
        'TRaNGen2
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Honeydew
        Me.ClientSize = New System.Drawing.Size(646, 484)
        Me.Controls.Add(Me.comboboxPorts)
        Me.Controls.Add(Me.buttonFindComPor)
        Me.Controls.Add(Me.PictureBox2)
        Me.Controls.Add(Me.progressbarJob)
        Me.Controls.Add(Me.progressbarFile)
        Me.Controls.Add(Me.buttonStop)
        Me.Controls.Add(Me.buttonStart)
        Me.Controls.Add(Me.Label13)
        Me.Controls.Add(Me.Label12)
        Me.Controls.Add(Me.buttonExit)
        Me.Controls.Add(Me.StatusStrip)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.labelTitle)
        Me.Controls.Add(Me.MenuStrip1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MainMenuStrip = Me.MenuStrip1
        Me.MaximizeBox = False
        Me.MaximumSize = New System.Drawing.Size(656, 520)
        Me.MinimumSize = New System.Drawing.Size(656, 520)
        Me.Name = "TRaNGen2"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.RightToLeftLayout = True
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "TRaNGen2"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.StatusStrip.ResumeLayout(False)
        Me.StatusStrip.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
