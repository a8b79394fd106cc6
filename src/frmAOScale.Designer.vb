<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAOScale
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmAOScale))
        Me.cmbAOCH = New System.Windows.Forms.ComboBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtMaxScaleOut = New System.Windows.Forms.TextBox()
        Me.txtMinScaleOut = New System.Windows.Forms.TextBox()
        Me.txtMaxScaleIn = New System.Windows.Forms.TextBox()
        Me.txtMinScaleIn = New System.Windows.Forms.TextBox()
        Me.txtAOType = New System.Windows.Forms.TextBox()
        Me.btnSet = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'cmbAOCH
        '
        Me.cmbAOCH.FormattingEnabled = True
        Me.cmbAOCH.Items.AddRange(New Object() {"1", "2", "3", "4"})
        Me.cmbAOCH.Location = New System.Drawing.Point(107, 15)
        Me.cmbAOCH.Margin = New System.Windows.Forms.Padding(4)
        Me.cmbAOCH.Name = "cmbAOCH"
        Me.cmbAOCH.Size = New System.Drawing.Size(43, 24)
        Me.cmbAOCH.TabIndex = 0
        Me.cmbAOCH.TabStop = False
        Me.cmbAOCH.Text = "1"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Label6)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.txtMaxScaleOut)
        Me.GroupBox1.Controls.Add(Me.txtMinScaleOut)
        Me.GroupBox1.Controls.Add(Me.txtMaxScaleIn)
        Me.GroupBox1.Controls.Add(Me.txtMinScaleIn)
        Me.GroupBox1.Location = New System.Drawing.Point(15, 80)
        Me.GroupBox1.Margin = New System.Windows.Forms.Padding(4)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Padding = New System.Windows.Forms.Padding(4)
        Me.GroupBox1.Size = New System.Drawing.Size(239, 101)
        Me.GroupBox1.TabIndex = 6
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Scaling"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(13, 38)
        Me.Label6.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(32, 16)
        Me.Label6.TabIndex = 13
        Me.Label6.Text = "Min:"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(164, 14)
        Me.Label5.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(46, 16)
        Me.Label5.TabIndex = 14
        Me.Label5.Text = "Output"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(75, 14)
        Me.Label4.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(39, 16)
        Me.Label4.TabIndex = 13
        Me.Label4.Text = "Input "
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(13, 66)
        Me.Label3.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(36, 16)
        Me.Label3.TabIndex = 12
        Me.Label3.Text = "Max:"
        '
        'txtMaxScaleOut
        '
        Me.txtMaxScaleOut.BackColor = System.Drawing.SystemColors.Window
        Me.txtMaxScaleOut.Location = New System.Drawing.Point(150, 66)
        Me.txtMaxScaleOut.Margin = New System.Windows.Forms.Padding(4)
        Me.txtMaxScaleOut.MaxLength = 7
        Me.txtMaxScaleOut.Name = "txtMaxScaleOut"
        Me.txtMaxScaleOut.ReadOnly = True
        Me.txtMaxScaleOut.Size = New System.Drawing.Size(71, 22)
        Me.txtMaxScaleOut.TabIndex = 8
        Me.txtMaxScaleOut.TabStop = False
        Me.txtMaxScaleOut.Text = "10.000"
        Me.txtMaxScaleOut.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtMinScaleOut
        '
        Me.txtMinScaleOut.BackColor = System.Drawing.SystemColors.Window
        Me.txtMinScaleOut.Location = New System.Drawing.Point(150, 34)
        Me.txtMinScaleOut.Margin = New System.Windows.Forms.Padding(4)
        Me.txtMinScaleOut.MaxLength = 7
        Me.txtMinScaleOut.Name = "txtMinScaleOut"
        Me.txtMinScaleOut.ReadOnly = True
        Me.txtMinScaleOut.Size = New System.Drawing.Size(71, 22)
        Me.txtMinScaleOut.TabIndex = 7
        Me.txtMinScaleOut.TabStop = False
        Me.txtMinScaleOut.Text = "0.000"
        Me.txtMinScaleOut.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtMaxScaleIn
        '
        Me.txtMaxScaleIn.BackColor = System.Drawing.SystemColors.Window
        Me.txtMaxScaleIn.Location = New System.Drawing.Point(52, 66)
        Me.txtMaxScaleIn.Margin = New System.Windows.Forms.Padding(4)
        Me.txtMaxScaleIn.MaxLength = 7
        Me.txtMaxScaleIn.Name = "txtMaxScaleIn"
        Me.txtMaxScaleIn.ReadOnly = True
        Me.txtMaxScaleIn.Size = New System.Drawing.Size(71, 22)
        Me.txtMaxScaleIn.TabIndex = 6
        Me.txtMaxScaleIn.TabStop = False
        Me.txtMaxScaleIn.Text = "100.000"
        Me.txtMaxScaleIn.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtMinScaleIn
        '
        Me.txtMinScaleIn.BackColor = System.Drawing.SystemColors.Window
        Me.txtMinScaleIn.Location = New System.Drawing.Point(52, 34)
        Me.txtMinScaleIn.Margin = New System.Windows.Forms.Padding(4)
        Me.txtMinScaleIn.MaxLength = 7
        Me.txtMinScaleIn.Name = "txtMinScaleIn"
        Me.txtMinScaleIn.ReadOnly = True
        Me.txtMinScaleIn.Size = New System.Drawing.Size(71, 22)
        Me.txtMinScaleIn.TabIndex = 5
        Me.txtMinScaleIn.TabStop = False
        Me.txtMinScaleIn.Text = "0.000"
        Me.txtMinScaleIn.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtAOType
        '
        Me.txtAOType.AutoCompleteCustomSource.AddRange(New String() {"Volt", "mA"})
        Me.txtAOType.BackColor = System.Drawing.SystemColors.Control
        Me.txtAOType.Location = New System.Drawing.Point(107, 50)
        Me.txtAOType.Margin = New System.Windows.Forms.Padding(4)
        Me.txtAOType.Name = "txtAOType"
        Me.txtAOType.ReadOnly = True
        Me.txtAOType.Size = New System.Drawing.Size(43, 22)
        Me.txtAOType.TabIndex = 7
        Me.txtAOType.TabStop = False
        Me.txtAOType.Text = "Volt"
        Me.txtAOType.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'btnSet
        '
        Me.btnSet.Location = New System.Drawing.Point(15, 189)
        Me.btnSet.Margin = New System.Windows.Forms.Padding(4)
        Me.btnSet.Name = "btnSet"
        Me.btnSet.Size = New System.Drawing.Size(100, 28)
        Me.btnSet.TabIndex = 8
        Me.btnSet.Text = "&Set"
        Me.btnSet.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(16, 18)
        Me.Label1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(82, 16)
        Me.Label1.TabIndex = 10
        Me.Label1.Text = "AO Channel:"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(16, 50)
        Me.Label2.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(43, 16)
        Me.Label2.TabIndex = 11
        Me.Label2.Text = "Type:"
        '
        'frmAOScale
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.ClientSize = New System.Drawing.Size(268, 233)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.btnSet)
        Me.Controls.Add(Me.txtAOType)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.cmbAOCH)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmAOScale"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "AO Scaling"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents cmbAOCH As System.Windows.Forms.ComboBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents txtMaxScaleOut As System.Windows.Forms.TextBox
    Friend WithEvents txtMinScaleOut As System.Windows.Forms.TextBox
    Friend WithEvents txtMaxScaleIn As System.Windows.Forms.TextBox
    Friend WithEvents txtMinScaleIn As System.Windows.Forms.TextBox
    Friend WithEvents txtAOType As System.Windows.Forms.TextBox
    Friend WithEvents btnSet As System.Windows.Forms.Button
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
End Class
