<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAIOMonitor
    Inherits System.Windows.Forms.Form

    'Form 覆寫 Dispose 以清除元件清單。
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

    '為 Windows Form 設計工具的必要項
    Private components As System.ComponentModel.IContainer

    '注意: 以下為 Windows Form 設計工具所需的程序
    '可以使用 Windows Form 設計工具進行修改。
    '請不要使用程式碼編輯器進行修改。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmAIOMonitor))
        Me.btnRead = New System.Windows.Forms.Button()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtInput4 = New System.Windows.Forms.TextBox()
        Me.txtInput3 = New System.Windows.Forms.TextBox()
        Me.txtInput2 = New System.Windows.Forms.TextBox()
        Me.txtInput1 = New System.Windows.Forms.TextBox()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.txtOutput4 = New System.Windows.Forms.TextBox()
        Me.txtOutput3 = New System.Windows.Forms.TextBox()
        Me.txtOutput2 = New System.Windows.Forms.TextBox()
        Me.txtOutput1 = New System.Windows.Forms.TextBox()
        Me.txtAutoReadTime = New System.Windows.Forms.TextBox()
        Me.chkAutoRead = New System.Windows.Forms.CheckBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnRead
        '
        Me.btnRead.Location = New System.Drawing.Point(269, 193)
        Me.btnRead.Name = "btnRead"
        Me.btnRead.Size = New System.Drawing.Size(86, 29)
        Me.btnRead.TabIndex = 0
        Me.btnRead.Text = "Read"
        Me.btnRead.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.txtInput4)
        Me.GroupBox1.Controls.Add(Me.txtInput3)
        Me.GroupBox1.Controls.Add(Me.txtInput2)
        Me.GroupBox1.Controls.Add(Me.txtInput1)
        Me.GroupBox1.Location = New System.Drawing.Point(14, 13)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(161, 174)
        Me.GroupBox1.TabIndex = 17
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Input"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(7, 137)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(46, 16)
        Me.Label4.TabIndex = 20
        Me.Label4.Text = "Input4:"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(7, 100)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(46, 16)
        Me.Label3.TabIndex = 19
        Me.Label3.Text = "Input3:"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(7, 65)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(46, 16)
        Me.Label2.TabIndex = 18
        Me.Label2.Text = "Input2:"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(7, 30)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(46, 16)
        Me.Label1.TabIndex = 17
        Me.Label1.Text = "Input1:"
        '
        'txtInput4
        '
        Me.txtInput4.BackColor = System.Drawing.SystemColors.Control
        Me.txtInput4.Location = New System.Drawing.Point(64, 134)
        Me.txtInput4.Name = "txtInput4"
        Me.txtInput4.ReadOnly = True
        Me.txtInput4.Size = New System.Drawing.Size(84, 22)
        Me.txtInput4.TabIndex = 16
        Me.txtInput4.TabStop = False
        Me.txtInput4.Text = "0.00000"
        Me.txtInput4.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtInput3
        '
        Me.txtInput3.BackColor = System.Drawing.SystemColors.Control
        Me.txtInput3.Location = New System.Drawing.Point(64, 98)
        Me.txtInput3.Name = "txtInput3"
        Me.txtInput3.ReadOnly = True
        Me.txtInput3.Size = New System.Drawing.Size(84, 22)
        Me.txtInput3.TabIndex = 15
        Me.txtInput3.TabStop = False
        Me.txtInput3.Text = "0.00000"
        Me.txtInput3.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtInput2
        '
        Me.txtInput2.BackColor = System.Drawing.SystemColors.Control
        Me.txtInput2.Location = New System.Drawing.Point(64, 63)
        Me.txtInput2.Name = "txtInput2"
        Me.txtInput2.ReadOnly = True
        Me.txtInput2.Size = New System.Drawing.Size(84, 22)
        Me.txtInput2.TabIndex = 14
        Me.txtInput2.TabStop = False
        Me.txtInput2.Text = "0.00000"
        Me.txtInput2.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtInput1
        '
        Me.txtInput1.BackColor = System.Drawing.SystemColors.Control
        Me.txtInput1.Location = New System.Drawing.Point(64, 27)
        Me.txtInput1.Name = "txtInput1"
        Me.txtInput1.ReadOnly = True
        Me.txtInput1.Size = New System.Drawing.Size(84, 22)
        Me.txtInput1.TabIndex = 13
        Me.txtInput1.TabStop = False
        Me.txtInput1.Text = "0.00000"
        Me.txtInput1.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Label5)
        Me.GroupBox2.Controls.Add(Me.Label6)
        Me.GroupBox2.Controls.Add(Me.Label7)
        Me.GroupBox2.Controls.Add(Me.Label8)
        Me.GroupBox2.Controls.Add(Me.txtOutput4)
        Me.GroupBox2.Controls.Add(Me.txtOutput3)
        Me.GroupBox2.Controls.Add(Me.txtOutput2)
        Me.GroupBox2.Controls.Add(Me.txtOutput1)
        Me.GroupBox2.Location = New System.Drawing.Point(182, 13)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(173, 174)
        Me.GroupBox2.TabIndex = 18
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Output"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(9, 137)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(59, 16)
        Me.Label5.TabIndex = 24
        Me.Label5.Text = "AO CH4:"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(9, 100)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(59, 16)
        Me.Label6.TabIndex = 23
        Me.Label6.Text = "AO CH3:"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(9, 66)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(59, 16)
        Me.Label7.TabIndex = 22
        Me.Label7.Text = "AO CH2:"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(9, 30)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(59, 16)
        Me.Label8.TabIndex = 21
        Me.Label8.Text = "AO CH1:"
        '
        'txtOutput4
        '
        Me.txtOutput4.BackColor = System.Drawing.SystemColors.Control
        Me.txtOutput4.Location = New System.Drawing.Point(74, 133)
        Me.txtOutput4.Name = "txtOutput4"
        Me.txtOutput4.ReadOnly = True
        Me.txtOutput4.Size = New System.Drawing.Size(84, 22)
        Me.txtOutput4.TabIndex = 20
        Me.txtOutput4.TabStop = False
        Me.txtOutput4.Text = "0.00000"
        Me.txtOutput4.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtOutput3
        '
        Me.txtOutput3.BackColor = System.Drawing.SystemColors.Control
        Me.txtOutput3.Location = New System.Drawing.Point(74, 97)
        Me.txtOutput3.Name = "txtOutput3"
        Me.txtOutput3.ReadOnly = True
        Me.txtOutput3.Size = New System.Drawing.Size(84, 22)
        Me.txtOutput3.TabIndex = 19
        Me.txtOutput3.TabStop = False
        Me.txtOutput3.Text = "0.00000"
        Me.txtOutput3.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtOutput2
        '
        Me.txtOutput2.BackColor = System.Drawing.SystemColors.Control
        Me.txtOutput2.Location = New System.Drawing.Point(74, 62)
        Me.txtOutput2.Name = "txtOutput2"
        Me.txtOutput2.ReadOnly = True
        Me.txtOutput2.Size = New System.Drawing.Size(84, 22)
        Me.txtOutput2.TabIndex = 18
        Me.txtOutput2.TabStop = False
        Me.txtOutput2.Text = "0.00000"
        Me.txtOutput2.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtOutput1
        '
        Me.txtOutput1.BackColor = System.Drawing.SystemColors.Control
        Me.txtOutput1.Location = New System.Drawing.Point(74, 26)
        Me.txtOutput1.Name = "txtOutput1"
        Me.txtOutput1.ReadOnly = True
        Me.txtOutput1.Size = New System.Drawing.Size(84, 22)
        Me.txtOutput1.TabIndex = 17
        Me.txtOutput1.TabStop = False
        Me.txtOutput1.Text = "0.00000"
        Me.txtOutput1.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtAutoReadTime
        '
        Me.txtAutoReadTime.Enabled = False
        Me.txtAutoReadTime.Location = New System.Drawing.Point(105, 198)
        Me.txtAutoReadTime.MaxLength = 3
        Me.txtAutoReadTime.Name = "txtAutoReadTime"
        Me.txtAutoReadTime.ReadOnly = True
        Me.txtAutoReadTime.Size = New System.Drawing.Size(39, 22)
        Me.txtAutoReadTime.TabIndex = 19
        Me.txtAutoReadTime.TabStop = False
        Me.txtAutoReadTime.Text = "3"
        Me.txtAutoReadTime.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'chkAutoRead
        '
        Me.chkAutoRead.AutoSize = True
        Me.chkAutoRead.Location = New System.Drawing.Point(14, 200)
        Me.chkAutoRead.Name = "chkAutoRead"
        Me.chkAutoRead.Size = New System.Drawing.Size(85, 20)
        Me.chkAutoRead.TabIndex = 20
        Me.chkAutoRead.Text = "Auto read"
        Me.chkAutoRead.UseVisualStyleBackColor = True
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(150, 202)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(32, 16)
        Me.Label9.TabIndex = 21
        Me.Label9.Text = "Sec"
        '
        'frmAIOMonitor
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.ClientSize = New System.Drawing.Size(369, 234)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.chkAutoRead)
        Me.Controls.Add(Me.txtAutoReadTime)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.btnRead)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmAIOMonitor"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "AO Monitoring"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btnRead As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtInput4 As System.Windows.Forms.TextBox
    Friend WithEvents txtInput3 As System.Windows.Forms.TextBox
    Friend WithEvents txtInput2 As System.Windows.Forms.TextBox
    Friend WithEvents txtInput1 As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents txtOutput4 As System.Windows.Forms.TextBox
    Friend WithEvents txtOutput3 As System.Windows.Forms.TextBox
    Friend WithEvents txtOutput2 As System.Windows.Forms.TextBox
    Friend WithEvents txtOutput1 As System.Windows.Forms.TextBox
    Friend WithEvents txtAutoReadTime As System.Windows.Forms.TextBox
    Friend WithEvents chkAutoRead As System.Windows.Forms.CheckBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
End Class
