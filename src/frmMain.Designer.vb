<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMain
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMain))
        Me.tmrClr = New System.Windows.Forms.Timer(Me.components)
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.SerialPort1 = New System.IO.Ports.SerialPort(Me.components)
        Me.PnlBase = New System.Windows.Forms.Panel
        Me.tspTool = New System.Windows.Forms.ToolStrip
        Me.tsbWrite = New System.Windows.Forms.ToolStripButton
        Me.tsbRead = New System.Windows.Forms.ToolStripButton
        Me.tsbReboot = New System.Windows.Forms.ToolStripButton
        Me.tsbCon = New System.Windows.Forms.ToolStripButton
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.cmbType4 = New System.Windows.Forms.ComboBox
        Me.cmbType3 = New System.Windows.Forms.ComboBox
        Me.cmbType2 = New System.Windows.Forms.ComboBox
        Me.cmbType1 = New System.Windows.Forms.ComboBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.chkCh4 = New System.Windows.Forms.CheckBox
        Me.chkCh3 = New System.Windows.Forms.CheckBox
        Me.chkCh2 = New System.Windows.Forms.CheckBox
        Me.NumUpdowCh2 = New System.Windows.Forms.NumericUpDown
        Me.NumUpdowCh1 = New System.Windows.Forms.NumericUpDown
        Me.NumUpdowCh3 = New System.Windows.Forms.NumericUpDown
        Me.NumUpdowCh4 = New System.Windows.Forms.NumericUpDown
        Me.chkCh1 = New System.Windows.Forms.CheckBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip
        Me.ToolStripStatusLabel3 = New System.Windows.Forms.ToolStripStatusLabel
        Me.msp1 = New System.Windows.Forms.MenuStrip
        Me.tsmiFile = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmiExit = New System.Windows.Forms.ToolStripMenuItem
        Me.ModuleToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmiRead = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmiWrite = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmiReboot = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmiAOScaling = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmiAOTest = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmiAOMonitoring = New System.Windows.Forms.ToolStripMenuItem
        Me.HelpToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmiViewHelp = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmiAbout = New System.Windows.Forms.ToolStripMenuItem
        Me.PnlBase.SuspendLayout()
        Me.tspTool.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        CType(Me.NumUpdowCh2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumUpdowCh1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumUpdowCh3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumUpdowCh4, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.StatusStrip1.SuspendLayout()
        Me.msp1.SuspendLayout()
        Me.SuspendLayout()
        '
        'tmrClr
        '
        Me.tmrClr.Interval = 2000
        '
        'Timer1
        '
        '
        'SerialPort1
        '
        Me.SerialPort1.BaudRate = 115200
        '
        'PnlBase
        '
        Me.PnlBase.Controls.Add(Me.tspTool)
        Me.PnlBase.Controls.Add(Me.GroupBox2)
        Me.PnlBase.Controls.Add(Me.GroupBox1)
        Me.PnlBase.Controls.Add(Me.StatusStrip1)
        Me.PnlBase.Controls.Add(Me.msp1)
        Me.PnlBase.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PnlBase.Location = New System.Drawing.Point(0, 0)
        Me.PnlBase.Margin = New System.Windows.Forms.Padding(4)
        Me.PnlBase.Name = "PnlBase"
        Me.PnlBase.Size = New System.Drawing.Size(405, 276)
        Me.PnlBase.TabIndex = 0
        '
        'tspTool
        '
        Me.tspTool.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsbWrite, Me.tsbRead, Me.tsbReboot, Me.tsbCon})
        Me.tspTool.Location = New System.Drawing.Point(0, 24)
        Me.tspTool.Name = "tspTool"
        Me.tspTool.Size = New System.Drawing.Size(405, 25)
        Me.tspTool.TabIndex = 271
        Me.tspTool.Text = "ToolStrip1"
        '
        'tsbWrite
        '
        Me.tsbWrite.Enabled = False
        Me.tsbWrite.Image = CType(resources.GetObject("tsbWrite.Image"), System.Drawing.Image)
        Me.tsbWrite.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbWrite.Name = "tsbWrite"
        Me.tsbWrite.Size = New System.Drawing.Size(53, 22)
        Me.tsbWrite.Text = "Write"
        '
        'tsbRead
        '
        Me.tsbRead.Enabled = False
        Me.tsbRead.Image = CType(resources.GetObject("tsbRead.Image"), System.Drawing.Image)
        Me.tsbRead.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbRead.Name = "tsbRead"
        Me.tsbRead.Size = New System.Drawing.Size(52, 22)
        Me.tsbRead.Text = "Read"
        '
        'tsbReboot
        '
        Me.tsbReboot.Enabled = False
        Me.tsbReboot.Image = CType(resources.GetObject("tsbReboot.Image"), System.Drawing.Image)
        Me.tsbReboot.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbReboot.Name = "tsbReboot"
        Me.tsbReboot.Size = New System.Drawing.Size(62, 22)
        Me.tsbReboot.Text = "Reboot"
        '
        'tsbCon
        '
        Me.tsbCon.Image = CType(resources.GetObject("tsbCon.Image"), System.Drawing.Image)
        Me.tsbCon.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbCon.Name = "tsbCon"
        Me.tsbCon.Size = New System.Drawing.Size(67, 22)
        Me.tsbCon.Text = "Connect"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.cmbType4)
        Me.GroupBox2.Controls.Add(Me.cmbType3)
        Me.GroupBox2.Controls.Add(Me.cmbType2)
        Me.GroupBox2.Controls.Add(Me.cmbType1)
        Me.GroupBox2.Controls.Add(Me.Label8)
        Me.GroupBox2.Controls.Add(Me.Label7)
        Me.GroupBox2.Controls.Add(Me.Label6)
        Me.GroupBox2.Controls.Add(Me.Label5)
        Me.GroupBox2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.GroupBox2.Location = New System.Drawing.Point(13, 53)
        Me.GroupBox2.Margin = New System.Windows.Forms.Padding(4)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Padding = New System.Windows.Forms.Padding(4)
        Me.GroupBox2.Size = New System.Drawing.Size(143, 188)
        Me.GroupBox2.TabIndex = 269
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Analog output type"
        '
        'cmbType4
        '
        Me.cmbType4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.cmbType4.FormattingEnabled = True
        Me.cmbType4.Items.AddRange(New Object() {"Volt", "mA"})
        Me.cmbType4.Location = New System.Drawing.Point(75, 151)
        Me.cmbType4.Margin = New System.Windows.Forms.Padding(4)
        Me.cmbType4.Name = "cmbType4"
        Me.cmbType4.Size = New System.Drawing.Size(57, 24)
        Me.cmbType4.TabIndex = 7
        Me.cmbType4.Text = "Volt"
        '
        'cmbType3
        '
        Me.cmbType3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.cmbType3.FormattingEnabled = True
        Me.cmbType3.Items.AddRange(New Object() {"Volt", "mA"})
        Me.cmbType3.Location = New System.Drawing.Point(75, 112)
        Me.cmbType3.Margin = New System.Windows.Forms.Padding(4)
        Me.cmbType3.Name = "cmbType3"
        Me.cmbType3.Size = New System.Drawing.Size(57, 24)
        Me.cmbType3.TabIndex = 6
        Me.cmbType3.Text = "Volt"
        '
        'cmbType2
        '
        Me.cmbType2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.cmbType2.FormattingEnabled = True
        Me.cmbType2.Items.AddRange(New Object() {"Volt", "mA"})
        Me.cmbType2.Location = New System.Drawing.Point(75, 72)
        Me.cmbType2.Margin = New System.Windows.Forms.Padding(4)
        Me.cmbType2.Name = "cmbType2"
        Me.cmbType2.Size = New System.Drawing.Size(57, 24)
        Me.cmbType2.TabIndex = 5
        Me.cmbType2.Text = "Volt"
        '
        'cmbType1
        '
        Me.cmbType1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.cmbType1.FormattingEnabled = True
        Me.cmbType1.Items.AddRange(New Object() {"Volt", "mA"})
        Me.cmbType1.Location = New System.Drawing.Point(75, 30)
        Me.cmbType1.Margin = New System.Windows.Forms.Padding(4)
        Me.cmbType1.Name = "cmbType1"
        Me.cmbType1.Size = New System.Drawing.Size(57, 24)
        Me.cmbType1.TabIndex = 4
        Me.cmbType1.Text = "Volt"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label8.Location = New System.Drawing.Point(8, 156)
        Me.Label8.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(59, 16)
        Me.Label8.TabIndex = 3
        Me.Label8.Text = "AO CH4:"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label7.Location = New System.Drawing.Point(8, 116)
        Me.Label7.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(59, 16)
        Me.Label7.TabIndex = 2
        Me.Label7.Text = "AO CH3:"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label6.Location = New System.Drawing.Point(8, 75)
        Me.Label6.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(59, 16)
        Me.Label6.TabIndex = 1
        Me.Label6.Text = "AO CH2:"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label5.Location = New System.Drawing.Point(8, 34)
        Me.Label5.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(59, 16)
        Me.Label5.TabIndex = 0
        Me.Label5.Text = "AO CH1:"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.chkCh4)
        Me.GroupBox1.Controls.Add(Me.chkCh3)
        Me.GroupBox1.Controls.Add(Me.chkCh2)
        Me.GroupBox1.Controls.Add(Me.NumUpdowCh2)
        Me.GroupBox1.Controls.Add(Me.NumUpdowCh1)
        Me.GroupBox1.Controls.Add(Me.NumUpdowCh3)
        Me.GroupBox1.Controls.Add(Me.NumUpdowCh4)
        Me.GroupBox1.Controls.Add(Me.chkCh1)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.GroupBox1.Location = New System.Drawing.Point(164, 53)
        Me.GroupBox1.Margin = New System.Windows.Forms.Padding(4)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Padding = New System.Windows.Forms.Padding(4)
        Me.GroupBox1.Size = New System.Drawing.Size(229, 188)
        Me.GroupBox1.TabIndex = 268
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Analog output burn out function"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label4.Location = New System.Drawing.Point(144, 154)
        Me.Label4.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(75, 16)
        Me.Label4.TabIndex = 270
        Me.Label4.Text = "% of Output"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label3.Location = New System.Drawing.Point(144, 112)
        Me.Label3.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(75, 16)
        Me.Label3.TabIndex = 269
        Me.Label3.Text = "% of Output"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label1.Location = New System.Drawing.Point(144, 72)
        Me.Label1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(75, 16)
        Me.Label1.TabIndex = 268
        Me.Label1.Text = "% of Output"
        '
        'chkCh4
        '
        Me.chkCh4.AutoSize = True
        Me.chkCh4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.chkCh4.Location = New System.Drawing.Point(8, 152)
        Me.chkCh4.Margin = New System.Windows.Forms.Padding(4)
        Me.chkCh4.Name = "chkCh4"
        Me.chkCh4.Size = New System.Drawing.Size(78, 20)
        Me.chkCh4.TabIndex = 267
        Me.chkCh4.Text = "AO CH4:"
        Me.chkCh4.UseVisualStyleBackColor = True
        '
        'chkCh3
        '
        Me.chkCh3.AutoSize = True
        Me.chkCh3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.chkCh3.Location = New System.Drawing.Point(8, 112)
        Me.chkCh3.Margin = New System.Windows.Forms.Padding(4)
        Me.chkCh3.Name = "chkCh3"
        Me.chkCh3.Size = New System.Drawing.Size(78, 20)
        Me.chkCh3.TabIndex = 266
        Me.chkCh3.Text = "AO CH3:"
        Me.chkCh3.UseVisualStyleBackColor = True
        '
        'chkCh2
        '
        Me.chkCh2.AutoSize = True
        Me.chkCh2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.chkCh2.Location = New System.Drawing.Point(8, 71)
        Me.chkCh2.Margin = New System.Windows.Forms.Padding(4)
        Me.chkCh2.Name = "chkCh2"
        Me.chkCh2.Size = New System.Drawing.Size(78, 20)
        Me.chkCh2.TabIndex = 265
        Me.chkCh2.Text = "AO CH2:"
        Me.chkCh2.UseVisualStyleBackColor = True
        '
        'NumUpdowCh2
        '
        Me.NumUpdowCh2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.NumUpdowCh2.Location = New System.Drawing.Point(91, 70)
        Me.NumUpdowCh2.Margin = New System.Windows.Forms.Padding(4)
        Me.NumUpdowCh2.Name = "NumUpdowCh2"
        Me.NumUpdowCh2.Size = New System.Drawing.Size(45, 22)
        Me.NumUpdowCh2.TabIndex = 257
        Me.NumUpdowCh2.Value = New Decimal(New Integer() {100, 0, 0, 0})
        '
        'NumUpdowCh1
        '
        Me.NumUpdowCh1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.NumUpdowCh1.Location = New System.Drawing.Point(91, 29)
        Me.NumUpdowCh1.Margin = New System.Windows.Forms.Padding(4)
        Me.NumUpdowCh1.Name = "NumUpdowCh1"
        Me.NumUpdowCh1.Size = New System.Drawing.Size(45, 22)
        Me.NumUpdowCh1.TabIndex = 256
        Me.NumUpdowCh1.Value = New Decimal(New Integer() {100, 0, 0, 0})
        '
        'NumUpdowCh3
        '
        Me.NumUpdowCh3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.NumUpdowCh3.Location = New System.Drawing.Point(91, 110)
        Me.NumUpdowCh3.Margin = New System.Windows.Forms.Padding(4)
        Me.NumUpdowCh3.Name = "NumUpdowCh3"
        Me.NumUpdowCh3.Size = New System.Drawing.Size(45, 22)
        Me.NumUpdowCh3.TabIndex = 258
        Me.NumUpdowCh3.Value = New Decimal(New Integer() {100, 0, 0, 0})
        '
        'NumUpdowCh4
        '
        Me.NumUpdowCh4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.NumUpdowCh4.Location = New System.Drawing.Point(91, 152)
        Me.NumUpdowCh4.Margin = New System.Windows.Forms.Padding(4)
        Me.NumUpdowCh4.Name = "NumUpdowCh4"
        Me.NumUpdowCh4.Size = New System.Drawing.Size(45, 22)
        Me.NumUpdowCh4.TabIndex = 259
        Me.NumUpdowCh4.Value = New Decimal(New Integer() {100, 0, 0, 0})
        '
        'chkCh1
        '
        Me.chkCh1.AutoSize = True
        Me.chkCh1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.chkCh1.Location = New System.Drawing.Point(8, 30)
        Me.chkCh1.Margin = New System.Windows.Forms.Padding(4)
        Me.chkCh1.Name = "chkCh1"
        Me.chkCh1.Size = New System.Drawing.Size(78, 20)
        Me.chkCh1.TabIndex = 264
        Me.chkCh1.Text = "AO CH1:"
        Me.chkCh1.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label2.Location = New System.Drawing.Point(144, 31)
        Me.Label2.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(75, 16)
        Me.Label2.TabIndex = 261
        Me.Label2.Text = "% of Output"
        '
        'StatusStrip1
        '
        Me.StatusStrip1.AutoSize = False
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripStatusLabel3})
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 249)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Padding = New System.Windows.Forms.Padding(1, 0, 19, 0)
        Me.StatusStrip1.Size = New System.Drawing.Size(405, 27)
        Me.StatusStrip1.TabIndex = 68
        Me.StatusStrip1.Text = "StatusStrip1"
        '
        'ToolStripStatusLabel3
        '
        Me.ToolStripStatusLabel3.AutoSize = False
        Me.ToolStripStatusLabel3.Name = "ToolStripStatusLabel3"
        Me.ToolStripStatusLabel3.Size = New System.Drawing.Size(220, 22)
        Me.ToolStripStatusLabel3.Text = "TSSL3"
        Me.ToolStripStatusLabel3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'msp1
        '
        Me.msp1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiFile, Me.ModuleToolStripMenuItem, Me.ToolToolStripMenuItem, Me.HelpToolStripMenuItem})
        Me.msp1.Location = New System.Drawing.Point(0, 0)
        Me.msp1.Name = "msp1"
        Me.msp1.Padding = New System.Windows.Forms.Padding(8, 2, 0, 2)
        Me.msp1.Size = New System.Drawing.Size(405, 24)
        Me.msp1.TabIndex = 270
        Me.msp1.Text = "MenuStrip1"
        '
        'tsmiFile
        '
        Me.tsmiFile.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiExit})
        Me.tsmiFile.Name = "tsmiFile"
        Me.tsmiFile.Size = New System.Drawing.Size(35, 20)
        Me.tsmiFile.Text = "&File"
        '
        'tsmiExit
        '
        Me.tsmiExit.Image = CType(resources.GetObject("tsmiExit.Image"), System.Drawing.Image)
        Me.tsmiExit.Name = "tsmiExit"
        Me.tsmiExit.Size = New System.Drawing.Size(92, 22)
        Me.tsmiExit.Text = "&Exit"
        '
        'ModuleToolStripMenuItem
        '
        Me.ModuleToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiRead, Me.tsmiWrite, Me.tsmiReboot})
        Me.ModuleToolStripMenuItem.Name = "ModuleToolStripMenuItem"
        Me.ModuleToolStripMenuItem.Size = New System.Drawing.Size(53, 20)
        Me.ModuleToolStripMenuItem.Text = "&Module"
        '
        'tsmiRead
        '
        Me.tsmiRead.Enabled = False
        Me.tsmiRead.Image = CType(resources.GetObject("tsmiRead.Image"), System.Drawing.Image)
        Me.tsmiRead.Name = "tsmiRead"
        Me.tsmiRead.Size = New System.Drawing.Size(137, 22)
        Me.tsmiRead.Text = "&Read Module"
        '
        'tsmiWrite
        '
        Me.tsmiWrite.Enabled = False
        Me.tsmiWrite.Image = CType(resources.GetObject("tsmiWrite.Image"), System.Drawing.Image)
        Me.tsmiWrite.Name = "tsmiWrite"
        Me.tsmiWrite.Size = New System.Drawing.Size(137, 22)
        Me.tsmiWrite.Text = "&Write Module"
        '
        'tsmiReboot
        '
        Me.tsmiReboot.Enabled = False
        Me.tsmiReboot.Image = CType(resources.GetObject("tsmiReboot.Image"), System.Drawing.Image)
        Me.tsmiReboot.Name = "tsmiReboot"
        Me.tsmiReboot.Size = New System.Drawing.Size(137, 22)
        Me.tsmiReboot.Text = "&Reboot"
        '
        'ToolToolStripMenuItem
        '
        Me.ToolToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiAOScaling, Me.tsmiAOTest, Me.tsmiAOMonitoring})
        Me.ToolToolStripMenuItem.Name = "ToolToolStripMenuItem"
        Me.ToolToolStripMenuItem.Size = New System.Drawing.Size(39, 20)
        Me.ToolToolStripMenuItem.Text = "&Tool"
        '
        'tsmiAOScaling
        '
        Me.tsmiAOScaling.Enabled = False
        Me.tsmiAOScaling.Image = Global.RAO200.My.Resources.Resources.scale
        Me.tsmiAOScaling.Name = "tsmiAOScaling"
        Me.tsmiAOScaling.Size = New System.Drawing.Size(142, 22)
        Me.tsmiAOScaling.Text = "&AO Scaling"
        '
        'tsmiAOTest
        '
        Me.tsmiAOTest.Enabled = False
        Me.tsmiAOTest.Image = Global.RAO200.My.Resources.Resources.Multimeter
        Me.tsmiAOTest.Name = "tsmiAOTest"
        Me.tsmiAOTest.Size = New System.Drawing.Size(142, 22)
        Me.tsmiAOTest.Text = "&AO Testing"
        '
        'tsmiAOMonitoring
        '
        Me.tsmiAOMonitoring.Enabled = False
        Me.tsmiAOMonitoring.Image = Global.RAO200.My.Resources.Resources.monitor
        Me.tsmiAOMonitoring.Name = "tsmiAOMonitoring"
        Me.tsmiAOMonitoring.Size = New System.Drawing.Size(142, 22)
        Me.tsmiAOMonitoring.Text = "&AO Monitoring"
        '
        'HelpToolStripMenuItem
        '
        Me.HelpToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiViewHelp, Me.tsmiAbout})
        Me.HelpToolStripMenuItem.Name = "HelpToolStripMenuItem"
        Me.HelpToolStripMenuItem.Size = New System.Drawing.Size(40, 20)
        Me.HelpToolStripMenuItem.Text = "&Help"
        '
        'tsmiViewHelp
        '
        Me.tsmiViewHelp.Image = Global.RAO200.My.Resources.Resources.Help
        Me.tsmiViewHelp.Name = "tsmiViewHelp"
        Me.tsmiViewHelp.Size = New System.Drawing.Size(120, 22)
        Me.tsmiViewHelp.Text = "&View Help"
        '
        'tsmiAbout
        '
        Me.tsmiAbout.Name = "tsmiAbout"
        Me.tsmiAbout.Size = New System.Drawing.Size(120, 22)
        Me.tsmiAbout.Text = "&About"
        '
        'frmMain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(405, 276)
        Me.Controls.Add(Me.PnlBase)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.MaximizeBox = False
        Me.Name = "frmMain"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "WIRELESS AO"
        Me.PnlBase.ResumeLayout(False)
        Me.PnlBase.PerformLayout()
        Me.tspTool.ResumeLayout(False)
        Me.tspTool.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.NumUpdowCh2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumUpdowCh1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumUpdowCh3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumUpdowCh4, System.ComponentModel.ISupportInitialize).EndInit()
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.msp1.ResumeLayout(False)
        Me.msp1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents tmrClr As System.Windows.Forms.Timer
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents SerialPort1 As System.IO.Ports.SerialPort
    Friend WithEvents PnlBase As System.Windows.Forms.Panel
    Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
    Friend WithEvents ToolStripStatusLabel3 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents chkCh1 As System.Windows.Forms.CheckBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents NumUpdowCh4 As System.Windows.Forms.NumericUpDown
    Friend WithEvents NumUpdowCh3 As System.Windows.Forms.NumericUpDown
    Friend WithEvents NumUpdowCh2 As System.Windows.Forms.NumericUpDown
    Friend WithEvents NumUpdowCh1 As System.Windows.Forms.NumericUpDown
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents chkCh4 As System.Windows.Forms.CheckBox
    Friend WithEvents chkCh3 As System.Windows.Forms.CheckBox
    Friend WithEvents chkCh2 As System.Windows.Forms.CheckBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents cmbType4 As System.Windows.Forms.ComboBox
    Friend WithEvents cmbType3 As System.Windows.Forms.ComboBox
    Friend WithEvents cmbType2 As System.Windows.Forms.ComboBox
    Friend WithEvents cmbType1 As System.Windows.Forms.ComboBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents msp1 As System.Windows.Forms.MenuStrip
    Friend WithEvents tsmiFile As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiExit As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ModuleToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiRead As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiWrite As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiReboot As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents HelpToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiViewHelp As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiAbout As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tspTool As System.Windows.Forms.ToolStrip
    Friend WithEvents tsbWrite As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsbRead As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsbReboot As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsbCon As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiAOTest As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiAOScaling As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiAOMonitoring As System.Windows.Forms.ToolStripMenuItem

End Class
