<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class TimeHistoryFunctionCosineForm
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
      Me.components = New System.ComponentModel.Container()
      Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
      Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(TimeHistoryFunctionCosineForm))
      Me.GroupBox2 = New System.Windows.Forms.GroupBox()
      Me.Label7 = New System.Windows.Forms.Label()
      Me.Label6 = New System.Windows.Forms.Label()
      Me.TextBox2 = New System.Windows.Forms.TextBox()
      Me.Label2 = New System.Windows.Forms.Label()
      Me.TextBox5 = New System.Windows.Forms.TextBox()
      Me.Label5 = New System.Windows.Forms.Label()
      Me.TextBox4 = New System.Windows.Forms.TextBox()
      Me.Label4 = New System.Windows.Forms.Label()
      Me.TextBox3 = New System.Windows.Forms.TextBox()
      Me.Label3 = New System.Windows.Forms.Label()
      Me.GroupBox1 = New System.Windows.Forms.GroupBox()
      Me.DataGridView1 = New System.Windows.Forms.DataGridView()
      Me.TextBox1 = New System.Windows.Forms.TextBox()
      Me.Label1 = New System.Windows.Forms.Label()
      Me.Button2 = New System.Windows.Forms.Button()
      Me.Button3 = New System.Windows.Forms.Button()
      Me.ErrorProvider1 = New GeneralTools.MyErrorProvider()
      Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
      Me.GroupBox3 = New System.Windows.Forms.GroupBox()
      Me.ZedGraphControl1 = New ZedGraph.ZedGraphControl()
      Me.GroupBox2.SuspendLayout()
      Me.GroupBox1.SuspendLayout()
      CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
      CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).BeginInit()
      Me.GroupBox3.SuspendLayout()
      Me.SuspendLayout()
      '
      'GroupBox2
      '
      Me.GroupBox2.Controls.Add(Me.Label7)
      Me.GroupBox2.Controls.Add(Me.Label6)
      Me.GroupBox2.Controls.Add(Me.TextBox2)
      Me.GroupBox2.Controls.Add(Me.Label2)
      Me.GroupBox2.Controls.Add(Me.TextBox5)
      Me.GroupBox2.Controls.Add(Me.Label5)
      Me.GroupBox2.Controls.Add(Me.TextBox4)
      Me.GroupBox2.Controls.Add(Me.Label4)
      Me.GroupBox2.Controls.Add(Me.TextBox3)
      Me.GroupBox2.Controls.Add(Me.Label3)
      Me.GroupBox2.Controls.Add(Me.GroupBox1)
      Me.GroupBox2.Controls.Add(Me.TextBox1)
      Me.GroupBox2.Controls.Add(Me.Label1)
      Me.GroupBox2.Location = New System.Drawing.Point(8, 8)
      Me.GroupBox2.Name = "GroupBox2"
      Me.GroupBox2.Size = New System.Drawing.Size(480, 218)
      Me.GroupBox2.TabIndex = 1
      Me.GroupBox2.TabStop = False
      Me.GroupBox2.Text = "Data"
      '
      'Label7
      '
      Me.Label7.AutoSize = True
      Me.Label7.Location = New System.Drawing.Point(167, 82)
      Me.Label7.Name = "Label7"
      Me.Label7.Size = New System.Drawing.Size(24, 13)
      Me.Label7.TabIndex = 23
      Me.Label7.Text = "sec"
      '
      'Label6
      '
      Me.Label6.AutoSize = True
      Me.Label6.Location = New System.Drawing.Point(167, 52)
      Me.Label6.Name = "Label6"
      Me.Label6.Size = New System.Drawing.Size(24, 13)
      Me.Label6.TabIndex = 22
      Me.Label6.Text = "sec"
      '
      'TextBox2
      '
      Me.TextBox2.Location = New System.Drawing.Point(103, 139)
      Me.TextBox2.Name = "TextBox2"
      Me.TextBox2.Size = New System.Drawing.Size(58, 20)
      Me.TextBox2.TabIndex = 6
      '
      'Label2
      '
      Me.Label2.AutoSize = True
      Me.Label2.Location = New System.Drawing.Point(8, 142)
      Me.Label2.Name = "Label2"
      Me.Label2.Size = New System.Drawing.Size(80, 13)
      Me.Label2.TabIndex = 12
      Me.Label2.Text = "Steps per cycle"
      '
      'TextBox5
      '
      Me.TextBox5.Location = New System.Drawing.Point(103, 109)
      Me.TextBox5.Name = "TextBox5"
      Me.TextBox5.Size = New System.Drawing.Size(58, 20)
      Me.TextBox5.TabIndex = 5
      '
      'Label5
      '
      Me.Label5.AutoSize = True
      Me.Label5.Location = New System.Drawing.Point(8, 112)
      Me.Label5.Name = "Label5"
      Me.Label5.Size = New System.Drawing.Size(89, 13)
      Me.Label5.TabIndex = 10
      Me.Label5.Text = "Number of cycles"
      '
      'TextBox4
      '
      Me.TextBox4.Location = New System.Drawing.Point(103, 79)
      Me.TextBox4.Name = "TextBox4"
      Me.TextBox4.Size = New System.Drawing.Size(58, 20)
      Me.TextBox4.TabIndex = 4
      '
      'Label4
      '
      Me.Label4.AutoSize = True
      Me.Label4.Location = New System.Drawing.Point(8, 82)
      Me.Label4.Name = "Label4"
      Me.Label4.Size = New System.Drawing.Size(37, 13)
      Me.Label4.TabIndex = 8
      Me.Label4.Text = "Period"
      '
      'TextBox3
      '
      Me.TextBox3.Location = New System.Drawing.Point(103, 49)
      Me.TextBox3.Name = "TextBox3"
      Me.TextBox3.Size = New System.Drawing.Size(58, 20)
      Me.TextBox3.TabIndex = 3
      '
      'Label3
      '
      Me.Label3.AutoSize = True
      Me.Label3.Location = New System.Drawing.Point(8, 52)
      Me.Label3.Name = "Label3"
      Me.Label3.Size = New System.Drawing.Size(53, 13)
      Me.Label3.TabIndex = 6
      Me.Label3.Text = "Amplitude"
      '
      'GroupBox1
      '
      Me.GroupBox1.Controls.Add(Me.DataGridView1)
      Me.GroupBox1.Location = New System.Drawing.Point(219, 16)
      Me.GroupBox1.Name = "GroupBox1"
      Me.GroupBox1.Size = New System.Drawing.Size(251, 193)
      Me.GroupBox1.TabIndex = 2
      Me.GroupBox1.TabStop = False
      Me.GroupBox1.Text = "Time history function"
      '
      'DataGridView1
      '
      Me.DataGridView1.AllowUserToAddRows = False
      Me.DataGridView1.AllowUserToDeleteRows = False
      Me.DataGridView1.AllowUserToResizeRows = False
      Me.DataGridView1.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.AllCells
      Me.DataGridView1.BackgroundColor = System.Drawing.SystemColors.Control
      DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
      DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Control
      DataGridViewCellStyle1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
      DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
      DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
      DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
      Me.DataGridView1.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
      Me.DataGridView1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
      Me.DataGridView1.Dock = System.Windows.Forms.DockStyle.Fill
      Me.DataGridView1.Location = New System.Drawing.Point(3, 16)
      Me.DataGridView1.MultiSelect = False
      Me.DataGridView1.Name = "DataGridView1"
      Me.DataGridView1.ReadOnly = True
      Me.DataGridView1.RowHeadersVisible = False
      Me.DataGridView1.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
      Me.DataGridView1.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
      Me.DataGridView1.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
      Me.DataGridView1.Size = New System.Drawing.Size(245, 174)
      Me.DataGridView1.TabIndex = 7
      '
      'TextBox1
      '
      Me.TextBox1.Location = New System.Drawing.Point(61, 19)
      Me.TextBox1.Name = "TextBox1"
      Me.TextBox1.Size = New System.Drawing.Size(100, 20)
      Me.TextBox1.TabIndex = 2
      '
      'Label1
      '
      Me.Label1.AutoSize = True
      Me.Label1.Location = New System.Drawing.Point(8, 22)
      Me.Label1.Name = "Label1"
      Me.Label1.Size = New System.Drawing.Size(35, 13)
      Me.Label1.TabIndex = 0
      Me.Label1.Text = "Name"
      '
      'Button2
      '
      Me.Button2.DialogResult = System.Windows.Forms.DialogResult.Cancel
      Me.Button2.Location = New System.Drawing.Point(251, 243)
      Me.Button2.Name = "Button2"
      Me.Button2.Size = New System.Drawing.Size(88, 23)
      Me.Button2.TabIndex = 1
      Me.Button2.Text = "Close"
      Me.Button2.UseVisualStyleBackColor = True
      '
      'Button3
      '
      Me.Button3.Location = New System.Drawing.Point(127, 243)
      Me.Button3.Name = "Button3"
      Me.Button3.Size = New System.Drawing.Size(88, 23)
      Me.Button3.TabIndex = 0
      Me.Button3.Text = "OK"
      Me.Button3.UseVisualStyleBackColor = True
      '
      'ErrorProvider1
      '
      Me.ErrorProvider1.BlinkStyle = System.Windows.Forms.ErrorBlinkStyle.NeverBlink
      Me.ErrorProvider1.ContainerControl = Me
      '
      'OpenFileDialog1
      '
      Me.OpenFileDialog1.FileName = "OpenFileDialog1"
      '
      'GroupBox3
      '
      Me.GroupBox3.Controls.Add(Me.ZedGraphControl1)
      Me.GroupBox3.Location = New System.Drawing.Point(496, 8)
      Me.GroupBox3.Name = "GroupBox3"
      Me.GroupBox3.Size = New System.Drawing.Size(414, 265)
      Me.GroupBox3.TabIndex = 5
      Me.GroupBox3.TabStop = False
      Me.GroupBox3.Text = "Time history graph"
      '
      'ZedGraphControl1
      '
      Me.ZedGraphControl1.Dock = System.Windows.Forms.DockStyle.Fill
      Me.ZedGraphControl1.Location = New System.Drawing.Point(3, 16)
      Me.ZedGraphControl1.Name = "ZedGraphControl1"
      Me.ZedGraphControl1.ScrollGrace = 0.0R
      Me.ZedGraphControl1.ScrollMaxX = 0.0R
      Me.ZedGraphControl1.ScrollMaxY = 0.0R
      Me.ZedGraphControl1.ScrollMaxY2 = 0.0R
      Me.ZedGraphControl1.ScrollMinX = 0.0R
      Me.ZedGraphControl1.ScrollMinY = 0.0R
      Me.ZedGraphControl1.ScrollMinY2 = 0.0R
      Me.ZedGraphControl1.Size = New System.Drawing.Size(408, 246)
      Me.ZedGraphControl1.TabIndex = 12
      Me.ZedGraphControl1.TabStop = False
      '
      'TimeHistoryFunctionCosineForm
      '
      Me.AcceptButton = Me.Button3
      Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
      Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
      Me.ClientSize = New System.Drawing.Size(915, 277)
      Me.Controls.Add(Me.GroupBox3)
      Me.Controls.Add(Me.Button3)
      Me.Controls.Add(Me.Button2)
      Me.Controls.Add(Me.GroupBox2)
      Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
      Me.HelpButton = True
      Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
      Me.MaximizeBox = False
      Me.MinimizeBox = False
      Me.Name = "TimeHistoryFunctionCosineForm"
      Me.ShowInTaskbar = False
      Me.Text = "Cosine time history function"
      Me.GroupBox2.ResumeLayout(False)
      Me.GroupBox2.PerformLayout()
      Me.GroupBox1.ResumeLayout(False)
      CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
      CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).EndInit()
      Me.GroupBox3.ResumeLayout(False)
      Me.ResumeLayout(False)

  End Sub
  Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
  Friend WithEvents Button2 As System.Windows.Forms.Button
  Friend WithEvents Button3 As System.Windows.Forms.Button
  Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
  Friend WithEvents Label1 As System.Windows.Forms.Label
  Friend WithEvents ErrorProvider1 As GeneralTools.MyErrorProvider
  Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
  Friend WithEvents TextBox3 As System.Windows.Forms.TextBox
  Friend WithEvents Label3 As System.Windows.Forms.Label
  Friend WithEvents DataGridView1 As System.Windows.Forms.DataGridView
  Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
  Friend WithEvents TextBox4 As System.Windows.Forms.TextBox
  Friend WithEvents Label4 As System.Windows.Forms.Label
  Friend WithEvents TextBox5 As System.Windows.Forms.TextBox
  Friend WithEvents Label5 As System.Windows.Forms.Label
  Friend WithEvents TextBox2 As System.Windows.Forms.TextBox
  Friend WithEvents Label2 As System.Windows.Forms.Label
  Friend WithEvents GroupBox3 As GroupBox
  Friend WithEvents ZedGraphControl1 As ZedGraph.ZedGraphControl
  Friend WithEvents Label7 As Label
  Friend WithEvents Label6 As Label
End Class
