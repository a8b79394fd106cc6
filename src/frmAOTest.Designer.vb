<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAOTest
    Inherits System.Windows.Forms.Form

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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmAOTest))
        Me.cmbAOCH = New System.Windows.Forms.ComboBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.txtAOType = New System.Windows.Forms.TextBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.Label10 = New System.Windows.Forms.Label
        Me.Label11 = New System.Windows.Forms.Label
        Me.txtMaxScaleOut = New System.Windows.Forms.TextBox
        Me.txtMaxScaleIn = New System.Windows.Forms.TextBox
        Me.txtMinScaleOut = New System.Windows.Forms.TextBox
        Me.txtMinScaleIn = New System.Windows.Forms.TextBox
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.btnSet = New System.Windows.Forms.Button
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.txtOutValue = New System.Windows.Forms.TextBox
        Me.txtInValue = New System.Windows.Forms.TextBox
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'cmbAOCH
        '
        Me.cmbAOCH.FormattingEnabled = True
        Me.cmbAOCH.Items.AddRange(New Object() {"1", "2", "3", "4"})
        Me.cmbAOCH.Location = New System.Drawing.Point(104, 6)
        Me.cmbAOCH.Name = "cmbAOCH"
        Me.cmbAOCH.Size = New System.Drawing.Size(43, 24)
        Me.cmbAOCH.TabIndex = 0
        Me.cmbAOCH.TabStop = False
        Me.cmbAOCH.Text = "1"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(14, 10)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(82, 16)
        Me.Label1.TabIndex = 7
        Me.Label1.Text = "AO Channel:"
        '
        'txtAOType
        '
        Me.txtAOType.BackColor = System.Drawing.SystemColors.Control
        Me.txtAOType.Location = New System.Drawing.Point(104, 36)
        Me.txtAOType.Name = "txtAOType"
        Me.txtAOType.ReadOnly = True
        Me.txtAOType.Size = New System.Drawing.Size(43, 22)
        Me.txtAOType.TabIndex = 13
        Me.txtAOType.TabStop = False
        Me.txtAOType.Text = "Volt"
        Me.txtAOType.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(14, 41)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(43, 16)
        Me.Label7.TabIndex = 14
        Me.Label7.Text = "Type:"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Label8)
        Me.GroupBox1.Controls.Add(Me.Label9)
        Me.GroupBox1.Controls.Add(Me.Label10)
        Me.GroupBox1.Controls.Add(Me.Label11)
        Me.GroupBox1.Controls.Add(Me.txtMaxScaleOut)
        Me.GroupBox1.Controls.Add(Me.txtMaxScaleIn)
        Me.GroupBox1.Controls.Add(Me.txtMinScaleOut)
        Me.GroupBox1.Controls.Add(Me.txtMinScaleIn)
        Me.GroupBox1.Location = New System.Drawing.Point(17, 68)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(258, 99)
        Me.GroupBox1.TabIndex = 15
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Scaling Information"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(7, 66)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(36, 16)
        Me.Label8.TabIndex = 19
        Me.Label8.Text = "Max:"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(7, 41)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(32, 16)
        Me.Label9.TabIndex = 18
        Me.Label9.Text = "Min:"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(149, 18)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(84, 16)
        Me.Label10.TabIndex = 17
        Me.Label10.Text = "Scale Output"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(56, 18)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(74, 16)
        Me.Label11.TabIndex = 16
        Me.Label11.Text = "Scale Input"
        '
        'txtMaxScaleOut
        '
        Me.txtMaxScaleOut.BackColor = System.Drawing.SystemColors.Control
        Me.txtMaxScaleOut.Location = New System.Drawing.Point(153, 66)
        Me.txtMaxScaleOut.Name = "txtMaxScaleOut"
        Me.txtMaxScaleOut.ReadOnly = True
        Me.txtMaxScaleOut.Size = New System.Drawing.Size(82, 22)
        Me.txtMaxScaleOut.TabIndex = 15
        Me.txtMaxScaleOut.TabStop = False
        Me.txtMaxScaleOut.Text = "0.0000"
        Me.txtMaxScaleOut.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtMaxScaleIn
        '
        Me.txtMaxScaleIn.BackColor = System.Drawing.SystemColors.Control
        Me.txtMaxScaleIn.Location = New System.Drawing.Point(51, 66)
        Me.txtMaxScaleIn.Name = "txtMaxScaleIn"
        Me.txtMaxScaleIn.ReadOnly = True
        Me.txtMaxScaleIn.Size = New System.Drawing.Size(82, 22)
        Me.txtMaxScaleIn.TabIndex = 14
        Me.txtMaxScaleIn.TabStop = False
        Me.txtMaxScaleIn.Text = "0.0000"
        Me.txtMaxScaleIn.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtMinScaleOut
        '
        Me.txtMinScaleOut.BackColor = System.Drawing.SystemColors.Control
        Me.txtMinScaleOut.Location = New System.Drawing.Point(153, 37)
        Me.txtMinScaleOut.Name = "txtMinScaleOut"
        Me.txtMinScaleOut.ReadOnly = True
        Me.txtMinScaleOut.Size = New System.Drawing.Size(82, 22)
        Me.txtMinScaleOut.TabIndex = 13
        Me.txtMinScaleOut.TabStop = False
        Me.txtMinScaleOut.Text = "0.0000"
        Me.txtMinScaleOut.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtMinScaleIn
        '
        Me.txtMinScaleIn.BackColor = System.Drawing.SystemColors.Control
        Me.txtMinScaleIn.Location = New System.Drawing.Point(51, 37)
        Me.txtMinScaleIn.Name = "txtMinScaleIn"
        Me.txtMinScaleIn.ReadOnly = True
        Me.txtMinScaleIn.Size = New System.Drawing.Size(82, 22)
        Me.txtMinScaleIn.TabIndex = 12
        Me.txtMinScaleIn.TabStop = False
        Me.txtMinScaleIn.Text = "0.0000"
        Me.txtMinScaleIn.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.btnSet)
        Me.GroupBox2.Controls.Add(Me.Label3)
        Me.GroupBox2.Controls.Add(Me.Label2)
        Me.GroupBox2.Controls.Add(Me.txtOutValue)
        Me.GroupBox2.Controls.Add(Me.txtInValue)
        Me.GroupBox2.Location = New System.Drawing.Point(17, 174)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(258, 106)
        Me.GroupBox2.TabIndex = 16
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Test Analog Output"
        '
        'btnSet
        '
        Me.btnSet.Location = New System.Drawing.Point(22, 66)
        Me.btnSet.Name = "btnSet"
        Me.btnSet.Size = New System.Drawing.Size(82, 25)
        Me.btnSet.TabIndex = 17
        Me.btnSet.Text = "&Set"
        Me.btnSet.UseVisualStyleBackColor = True
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(170, 18)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(46, 16)
        Me.Label3.TabIndex = 16
        Me.Label3.Text = "Output"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(38, 18)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(43, 16)
        Me.Label2.TabIndex = 15
        Me.Label2.Text = "Value"
        '
        'txtOutValue
        '
        Me.txtOutValue.BackColor = System.Drawing.SystemColors.Control
        Me.txtOutValue.Location = New System.Drawing.Point(154, 37)
        Me.txtOutValue.Name = "txtOutValue"
        Me.txtOutValue.ReadOnly = True
        Me.txtOutValue.Size = New System.Drawing.Size(82, 22)
        Me.txtOutValue.TabIndex = 14
        Me.txtOutValue.TabStop = False
        Me.txtOutValue.Text = "0.0000"
        Me.txtOutValue.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtInValue
        '
        Me.txtInValue.BackColor = System.Drawing.SystemColors.Window
        Me.txtInValue.Location = New System.Drawing.Point(22, 37)
        Me.txtInValue.MaxLength = 8
        Me.txtInValue.Name = "txtInValue"
        Me.txtInValue.ReadOnly = True
        Me.txtInValue.Size = New System.Drawing.Size(82, 22)
        Me.txtInValue.TabIndex = 13
        Me.txtInValue.TabStop = False
        Me.txtInValue.Text = "0.0000"
        Me.txtInValue.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'frmAOTest
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.ClientSize = New System.Drawing.Size(291, 288)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.txtAOType)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.cmbAOCH)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmAOTest"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "AO Testing"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents cmbAOCH As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtAOType As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents txtMaxScaleOut As System.Windows.Forms.TextBox
    Friend WithEvents txtMaxScaleIn As System.Windows.Forms.TextBox
    Friend WithEvents txtMinScaleOut As System.Windows.Forms.TextBox
    Friend WithEvents txtMinScaleIn As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtOutValue As System.Windows.Forms.TextBox
    Friend WithEvents txtInValue As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents btnSet As System.Windows.Forms.Button
End Class
