Imports System.Math
Imports CommonClasses
Imports StructuralModel
Imports ReportCreator
Imports FingerPrint
Imports EncryptionClassLibrary
Imports DrawControl
Imports UIDataCreator
Imports GeometricEntities

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

#Region "Code added to Form1.Designer.vb"

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponentPart3()

        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form1))
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle11 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle12 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim Flags1 As DrawControl.Flags = New DrawControl.Flags()
        TableLayoutPanel11.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        TableLayoutPanel11.Controls.Add(Panel5, 0, 1)
        TableLayoutPanel11.Controls.Add(DataGridView8, 0, 0)
        TableLayoutPanel11.Dock = System.Windows.Forms.DockStyle.Fill
        TableLayoutPanel11.Location = New System.Drawing.Point(6, 30)
        TableLayoutPanel11.Margin = New System.Windows.Forms.Padding(6, 6, 6, 6)
        TableLayoutPanel11.Name = "TableLayoutPanel11"
        TableLayoutPanel11.RowCount = 2
        TableLayoutPanel11.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        TableLayoutPanel11.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 77.0!))
        TableLayoutPanel11.Size = New System.Drawing.Size(624, 337)
        TableLayoutPanel11.TabIndex = 36
        '
        'Panel5
        '
        Panel5.Controls.Add(Button13)
        Panel5.Dock = System.Windows.Forms.DockStyle.Fill
        Panel5.Location = New System.Drawing.Point(6, 266)
        Panel5.Margin = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Panel5.Name = "Panel5"
        Panel5.Size = New System.Drawing.Size(612, 65)
        Panel5.TabIndex = 33
        '
        'Button13
        '
        Button13.Enabled = False
        Button13.Location = New System.Drawing.Point(250, 12)
        Button13.Margin = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Button13.Name = "Button13"
        Button13.Size = New System.Drawing.Size(144, 42)
        Button13.TabIndex = 12
        Button13.Text = "View/Edit"
        Button13.UseVisualStyleBackColor = True
        '
        'DataGridView8
        '
        DataGridView8.AllowUserToAddRows = False
        DataGridView8.AllowUserToDeleteRows = False
        DataGridView8.AllowUserToResizeRows = False
        DataGridView8.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.AllCells
        DataGridView8.BackgroundColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle3.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle3.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        DataGridView8.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle3
        DataGridView8.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridView8.Dock = System.Windows.Forms.DockStyle.Fill
        DataGridView8.Location = New System.Drawing.Point(6, 6)
        DataGridView8.Margin = New System.Windows.Forms.Padding(6, 6, 6, 6)
        DataGridView8.MultiSelect = False
        DataGridView8.Name = "DataGridView8"
        DataGridView8.ReadOnly = True
        DataGridView8.RowHeadersVisible = False
        DataGridView8.RowHeadersWidth = 82
        DataGridView8.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        DataGridView8.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        DataGridView8.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        DataGridView8.Size = New System.Drawing.Size(612, 248)
        DataGridView8.TabIndex = 32
        DataGridView8.TabStop = False
        '
        'GroupBox1
        '
        GroupBox1.Controls.Add(TableLayoutPanel10)
        GroupBox1.Dock = System.Windows.Forms.DockStyle.Fill
        GroupBox1.Location = New System.Drawing.Point(6, 6)
        GroupBox1.Margin = New System.Windows.Forms.Padding(6, 6, 6, 6)
        GroupBox1.Name = "GroupBox1"
        GroupBox1.Padding = New System.Windows.Forms.Padding(6, 6, 6, 6)
        GroupBox1.Size = New System.Drawing.Size(636, 553)
        GroupBox1.TabIndex = 52
        GroupBox1.TabStop = False
        GroupBox1.Text = "Elements"
        '
        'TableLayoutPanel10
        '
        TableLayoutPanel10.ColumnCount = 1
        TableLayoutPanel10.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        TableLayoutPanel10.Controls.Add(Panel4, 0, 1)
        TableLayoutPanel10.Controls.Add(DataGridView2, 0, 0)
        TableLayoutPanel10.Dock = System.Windows.Forms.DockStyle.Fill
        TableLayoutPanel10.Location = New System.Drawing.Point(6, 30)
        TableLayoutPanel10.Margin = New System.Windows.Forms.Padding(6, 6, 6, 6)
        TableLayoutPanel10.Name = "TableLayoutPanel10"
        TableLayoutPanel10.RowCount = 2
        TableLayoutPanel10.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        TableLayoutPanel10.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 77.0!))
        TableLayoutPanel10.Size = New System.Drawing.Size(624, 517)
        TableLayoutPanel10.TabIndex = 35
        '
        'Panel4
        '
        Panel4.Controls.Add(Button5)
        Panel4.Controls.Add(Button11)
        Panel4.Controls.Add(Button12)
        Panel4.Dock = System.Windows.Forms.DockStyle.Fill
        Panel4.Location = New System.Drawing.Point(6, 446)
        Panel4.Margin = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Panel4.Name = "Panel4"
        Panel4.Size = New System.Drawing.Size(612, 65)
        Panel4.TabIndex = 33
        '
        'Button5
        '
        Button5.Enabled = False
        Button5.Location = New System.Drawing.Point(250, 12)
        Button5.Margin = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Button5.Name = "Button5"
        Button5.Size = New System.Drawing.Size(144, 42)
        Button5.TabIndex = 10
        Button5.Text = "View/Edit"
        Button5.UseVisualStyleBackColor = True
        '
        'Button11
        '
        Button11.Enabled = False
        Button11.Location = New System.Drawing.Point(482, 12)
        Button11.Margin = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Button11.Name = "Button11"
        Button11.Size = New System.Drawing.Size(144, 42)
        Button11.TabIndex = 11
        Button11.Text = "Delete"
        Button11.UseVisualStyleBackColor = True
        '
        'Button12
        '
        Button12.Location = New System.Drawing.Point(30, 12)
        Button12.Margin = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Button12.Name = "Button12"
        Button12.Size = New System.Drawing.Size(144, 42)
        Button12.TabIndex = 9
        Button12.Text = "Add new"
        Button12.UseVisualStyleBackColor = True
        '
        'DataGridView2
        '
        DataGridView2.AllowUserToAddRows = False
        DataGridView2.AllowUserToDeleteRows = False
        DataGridView2.AllowUserToResizeRows = False
        DataGridView2.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.AllCells
        DataGridView2.BackgroundColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle4.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle4.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle4.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle4.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle4.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        DataGridView2.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle4
        DataGridView2.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridView2.Dock = System.Windows.Forms.DockStyle.Fill
        DataGridView2.Location = New System.Drawing.Point(6, 6)
        DataGridView2.Margin = New System.Windows.Forms.Padding(6, 6, 6, 6)
        DataGridView2.MultiSelect = False
        DataGridView2.Name = "DataGridView2"
        DataGridView2.ReadOnly = True
        DataGridView2.RowHeadersVisible = False
        DataGridView2.RowHeadersWidth = 82
        DataGridView2.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        DataGridView2.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        DataGridView2.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        DataGridView2.Size = New System.Drawing.Size(612, 428)
        DataGridView2.TabIndex = 34
        DataGridView2.TabStop = False
        '
        'TabPage6
        '
        TabPage6.Controls.Add(TableLayoutPanel13)
        TabPage6.Location = New System.Drawing.Point(8, 39)
        TabPage6.Margin = New System.Windows.Forms.Padding(6, 6, 6, 6)
        TabPage6.Name = "TabPage6"
        TabPage6.Padding = New System.Windows.Forms.Padding(6, 6, 6, 6)
        TabPage6.Size = New System.Drawing.Size(672, 974)
        TabPage6.TabIndex = 3
        TabPage6.Text = "Dynamic Data"
        TabPage6.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel13
        '
        TableLayoutPanel13.ColumnCount = 1
        TableLayoutPanel13.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        TableLayoutPanel13.Controls.Add(GroupBox2, 0, 1)
        TableLayoutPanel13.Controls.Add(GroupBox10, 0, 0)
        TableLayoutPanel13.Dock = System.Windows.Forms.DockStyle.Fill
        TableLayoutPanel13.Location = New System.Drawing.Point(6, 6)
        TableLayoutPanel13.Margin = New System.Windows.Forms.Padding(6, 6, 6, 6)
        TableLayoutPanel13.Name = "TableLayoutPanel13"
        TableLayoutPanel13.RowCount = 2
        TableLayoutPanel13.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        TableLayoutPanel13.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        TableLayoutPanel13.Size = New System.Drawing.Size(660, 962)
        TableLayoutPanel13.TabIndex = 1
        '
        'GroupBox2
        '
        GroupBox2.Controls.Add(TableLayoutPanel14)
        GroupBox2.Dock = System.Windows.Forms.DockStyle.Fill
        GroupBox2.Location = New System.Drawing.Point(6, 487)
        GroupBox2.Margin = New System.Windows.Forms.Padding(6, 6, 6, 6)
        GroupBox2.Name = "GroupBox2"
        GroupBox2.Padding = New System.Windows.Forms.Padding(6, 6, 6, 6)
        GroupBox2.Size = New System.Drawing.Size(648, 469)
        GroupBox2.TabIndex = 48
        GroupBox2.TabStop = False
        GroupBox2.Text = "Time History functions"
        '
        'TableLayoutPanel14
        '
        TableLayoutPanel14.ColumnCount = 1
        TableLayoutPanel14.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        TableLayoutPanel14.Controls.Add(DataGridView4, 0, 0)
        TableLayoutPanel14.Controls.Add(Panel7, 0, 1)
        TableLayoutPanel14.Dock = System.Windows.Forms.DockStyle.Fill
        TableLayoutPanel14.Location = New System.Drawing.Point(6, 30)
        TableLayoutPanel14.Margin = New System.Windows.Forms.Padding(6, 6, 6, 6)
        TableLayoutPanel14.Name = "TableLayoutPanel14"
        TableLayoutPanel14.RowCount = 2
        TableLayoutPanel14.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        TableLayoutPanel14.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 77.0!))
        TableLayoutPanel14.Size = New System.Drawing.Size(636, 433)
        TableLayoutPanel14.TabIndex = 36
        '
        'DataGridView4
        '
        DataGridView4.AllowUserToAddRows = False
        DataGridView4.AllowUserToDeleteRows = False
        DataGridView4.AllowUserToResizeRows = False
        DataGridView4.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.AllCells
        DataGridView4.BackgroundColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle5.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle5.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle5.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle5.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle5.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        DataGridView4.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle5
        DataGridView4.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridView4.Dock = System.Windows.Forms.DockStyle.Fill
        DataGridView4.Location = New System.Drawing.Point(6, 6)
        DataGridView4.Margin = New System.Windows.Forms.Padding(6, 6, 6, 6)
        DataGridView4.MultiSelect = False
        DataGridView4.Name = "DataGridView4"
        DataGridView4.ReadOnly = True
        DataGridView4.RowHeadersVisible = False
        DataGridView4.RowHeadersWidth = 82
        DataGridView4.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        DataGridView4.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        DataGridView4.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        DataGridView4.Size = New System.Drawing.Size(624, 344)
        DataGridView4.TabIndex = 32
        DataGridView4.TabStop = False
        '
        'Panel7
        '
        Panel7.Controls.Add(Button17)
        Panel7.Controls.Add(Button18)
        Panel7.Controls.Add(Button19)
        Panel7.Dock = System.Windows.Forms.DockStyle.Fill
        Panel7.Location = New System.Drawing.Point(6, 362)
        Panel7.Margin = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Panel7.Name = "Panel7"
        Panel7.Size = New System.Drawing.Size(624, 65)
        Panel7.TabIndex = 33
        '
        'Button17
        '
        Button17.Location = New System.Drawing.Point(30, 12)
        Button17.Margin = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Button17.Name = "Button17"
        Button17.Size = New System.Drawing.Size(144, 42)
        Button17.TabIndex = 16
        Button17.Text = "Add new"
        Button17.UseVisualStyleBackColor = True
        '
        'Button18
        '
        Button18.Enabled = False
        Button18.Location = New System.Drawing.Point(482, 12)
        Button18.Margin = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Button18.Name = "Button18"
        Button18.Size = New System.Drawing.Size(144, 42)
        Button18.TabIndex = 18
        Button18.Text = "Delete"
        Button18.UseVisualStyleBackColor = True
        '
        'Button19
        '
        Button19.Enabled = False
        Button19.Location = New System.Drawing.Point(256, 12)
        Button19.Margin = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Button19.Name = "Button19"
        Button19.Size = New System.Drawing.Size(144, 42)
        Button19.TabIndex = 17
        Button19.Text = "Details"
        Button19.UseVisualStyleBackColor = True
        '
        'GroupBox10
        '
        GroupBox10.Controls.Add(TableLayoutPanel15)
        GroupBox10.Dock = System.Windows.Forms.DockStyle.Fill
        GroupBox10.Location = New System.Drawing.Point(6, 6)
        GroupBox10.Margin = New System.Windows.Forms.Padding(6, 6, 6, 6)
        GroupBox10.Name = "GroupBox10"
        GroupBox10.Padding = New System.Windows.Forms.Padding(6, 6, 6, 6)
        GroupBox10.Size = New System.Drawing.Size(648, 469)
        GroupBox10.TabIndex = 47
        GroupBox10.TabStop = False
        GroupBox10.Text = "Response Spectra"
        '
        'TableLayoutPanel15
        '
        TableLayoutPanel15.ColumnCount = 1
        TableLayoutPanel15.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        TableLayoutPanel15.Controls.Add(DataGridView5, 0, 0)
        TableLayoutPanel15.Controls.Add(Panel8, 0, 1)
        TableLayoutPanel15.Dock = System.Windows.Forms.DockStyle.Fill
        TableLayoutPanel15.Location = New System.Drawing.Point(6, 30)
        TableLayoutPanel15.Margin = New System.Windows.Forms.Padding(6, 6, 6, 6)
        TableLayoutPanel15.Name = "TableLayoutPanel15"
        TableLayoutPanel15.RowCount = 2
        TableLayoutPanel15.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        TableLayoutPanel15.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 77.0!))
        TableLayoutPanel15.Size = New System.Drawing.Size(636, 433)
        TableLayoutPanel15.TabIndex = 33
        '
        'DataGridView5
        '
        DataGridView5.AllowUserToAddRows = False
        DataGridView5.AllowUserToDeleteRows = False
        DataGridView5.AllowUserToResizeRows = False
        DataGridView5.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.AllCells
        DataGridView5.BackgroundColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle6.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle6.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle6.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle6.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle6.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        DataGridView5.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle6
        DataGridView5.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridView5.Dock = System.Windows.Forms.DockStyle.Fill
        DataGridView5.Location = New System.Drawing.Point(6, 6)
        DataGridView5.Margin = New System.Windows.Forms.Padding(6, 6, 6, 6)
        DataGridView5.MultiSelect = False
        DataGridView5.Name = "DataGridView5"
        DataGridView5.ReadOnly = True
        DataGridView5.RowHeadersVisible = False
        DataGridView5.RowHeadersWidth = 82
        DataGridView5.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        DataGridView5.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        DataGridView5.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        DataGridView5.Size = New System.Drawing.Size(624, 344)
        DataGridView5.TabIndex = 32
        '
        'Panel8
        '
        Panel8.Controls.Add(Button20)
        Panel8.Controls.Add(Button21)
        Panel8.Controls.Add(Button22)
        Panel8.Dock = System.Windows.Forms.DockStyle.Fill
        Panel8.Location = New System.Drawing.Point(6, 362)
        Panel8.Margin = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Panel8.Name = "Panel8"
        Panel8.Size = New System.Drawing.Size(624, 65)
        Panel8.TabIndex = 33
        '
        'Button20
        '
        Button20.Enabled = False
        Button20.Location = New System.Drawing.Point(256, 12)
        Button20.Margin = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Button20.Name = "Button20"
        Button20.Size = New System.Drawing.Size(144, 42)
        Button20.TabIndex = 14
        Button20.Text = "Details"
        Button20.UseVisualStyleBackColor = True
        '
        'Button21
        '
        Button21.Enabled = False
        Button21.Location = New System.Drawing.Point(482, 12)
        Button21.Margin = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Button21.Name = "Button21"
        Button21.Size = New System.Drawing.Size(144, 42)
        Button21.TabIndex = 15
        Button21.Text = "Delete"
        Button21.UseVisualStyleBackColor = True
        '
        'Button22
        '
        Button22.Location = New System.Drawing.Point(30, 12)
        Button22.Margin = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Button22.Name = "Button22"
        Button22.Size = New System.Drawing.Size(144, 42)
        Button22.TabIndex = 13
        Button22.Text = "Add new"
        Button22.UseVisualStyleBackColor = True
        '
        'TabPage5
        '
        TabPage5.Controls.Add(TableLayoutPanel5)
        TabPage5.Location = New System.Drawing.Point(8, 39)
        TabPage5.Margin = New System.Windows.Forms.Padding(6, 6, 6, 6)
        TabPage5.Name = "TabPage5"
        TabPage5.Padding = New System.Windows.Forms.Padding(6, 6, 6, 6)
        TabPage5.Size = New System.Drawing.Size(672, 974)
        TabPage5.TabIndex = 2
        TabPage5.Text = "Load cases/combos"
        TabPage5.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel5
        '
        TableLayoutPanel5.ColumnCount = 1
        TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        TableLayoutPanel5.Controls.Add(GroupBox4, 0, 1)
        TableLayoutPanel5.Controls.Add(GroupBox3, 0, 0)
        TableLayoutPanel5.Dock = System.Windows.Forms.DockStyle.Fill
        TableLayoutPanel5.Location = New System.Drawing.Point(6, 6)
        TableLayoutPanel5.Margin = New System.Windows.Forms.Padding(6, 6, 6, 6)
        TableLayoutPanel5.Name = "TableLayoutPanel5"
        TableLayoutPanel5.RowCount = 2
        TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        TableLayoutPanel5.Size = New System.Drawing.Size(660, 962)
        TableLayoutPanel5.TabIndex = 0
        '
        'GroupBox4
        '
        GroupBox4.Controls.Add(TableLayoutPanel12)
        GroupBox4.Dock = System.Windows.Forms.DockStyle.Fill
        GroupBox4.Location = New System.Drawing.Point(6, 487)
        GroupBox4.Margin = New System.Windows.Forms.Padding(6, 6, 6, 6)
        GroupBox4.Name = "GroupBox4"
        GroupBox4.Padding = New System.Windows.Forms.Padding(6, 6, 6, 6)
        GroupBox4.Size = New System.Drawing.Size(648, 469)
        GroupBox4.TabIndex = 48
        GroupBox4.TabStop = False
        GroupBox4.Text = "Load combinations"
        '
        'TableLayoutPanel12
        '
        TableLayoutPanel12.ColumnCount = 1
        TableLayoutPanel12.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        TableLayoutPanel12.Controls.Add(DataGridView7, 0, 0)
        TableLayoutPanel12.Controls.Add(Panel6, 0, 1)
        TableLayoutPanel12.Dock = System.Windows.Forms.DockStyle.Fill
        TableLayoutPanel12.Location = New System.Drawing.Point(6, 30)
        TableLayoutPanel12.Margin = New System.Windows.Forms.Padding(6, 6, 6, 6)
        TableLayoutPanel12.Name = "TableLayoutPanel12"
        TableLayoutPanel12.RowCount = 2
        TableLayoutPanel12.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        TableLayoutPanel12.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 77.0!))
        TableLayoutPanel12.Size = New System.Drawing.Size(636, 433)
        TableLayoutPanel12.TabIndex = 36
        '
        'DataGridView7
        '
        DataGridView7.AllowUserToAddRows = False
        DataGridView7.AllowUserToDeleteRows = False
        DataGridView7.AllowUserToResizeRows = False
        DataGridView7.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.AllCells
        DataGridView7.BackgroundColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle11.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle11.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle11.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle11.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle11.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle11.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle11.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        DataGridView7.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle11
        DataGridView7.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridView7.Dock = System.Windows.Forms.DockStyle.Fill
        DataGridView7.Location = New System.Drawing.Point(6, 6)
        DataGridView7.Margin = New System.Windows.Forms.Padding(6, 6, 6, 6)
        DataGridView7.MultiSelect = False
        DataGridView7.Name = "DataGridView7"
        DataGridView7.ReadOnly = True
        DataGridView7.RowHeadersVisible = False
        DataGridView7.RowHeadersWidth = 82
        DataGridView7.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        DataGridView7.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        DataGridView7.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        DataGridView7.Size = New System.Drawing.Size(624, 344)
        DataGridView7.TabIndex = 32
        DataGridView7.TabStop = False
        '
        'Panel6
        '
        Panel6.Controls.Add(Button16)
        Panel6.Controls.Add(Button15)
        Panel6.Controls.Add(Button14)
        Panel6.Dock = System.Windows.Forms.DockStyle.Fill
        Panel6.Location = New System.Drawing.Point(6, 362)
        Panel6.Margin = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Panel6.Name = "Panel6"
        Panel6.Size = New System.Drawing.Size(624, 65)
        Panel6.TabIndex = 33
        '
        'Button16
        '
        Button16.Location = New System.Drawing.Point(30, 12)
        Button16.Margin = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Button16.Name = "Button16"
        Button16.Size = New System.Drawing.Size(144, 42)
        Button16.TabIndex = 22
        Button16.Text = "Add new"
        Button16.UseVisualStyleBackColor = True
        '
        'Button15
        '
        Button15.Enabled = False
        Button15.Location = New System.Drawing.Point(482, 12)
        Button15.Margin = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Button15.Name = "Button15"
        Button15.Size = New System.Drawing.Size(144, 42)
        Button15.TabIndex = 24
        Button15.Text = "Delete"
        Button15.UseVisualStyleBackColor = True
        '
        'Button14
        '
        Button14.Enabled = False
        Button14.Location = New System.Drawing.Point(256, 12)
        Button14.Margin = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Button14.Name = "Button14"
        Button14.Size = New System.Drawing.Size(144, 42)
        Button14.TabIndex = 23
        Button14.Text = "Details"
        Button14.UseVisualStyleBackColor = True
        '
        'GroupBox3
        '
        GroupBox3.Controls.Add(TableLayoutPanel9)
        GroupBox3.Dock = System.Windows.Forms.DockStyle.Fill
        GroupBox3.Location = New System.Drawing.Point(6, 6)
        GroupBox3.Margin = New System.Windows.Forms.Padding(6, 6, 6, 6)
        GroupBox3.Name = "GroupBox3"
        GroupBox3.Padding = New System.Windows.Forms.Padding(6, 6, 6, 6)
        GroupBox3.Size = New System.Drawing.Size(648, 469)
        GroupBox3.TabIndex = 47
        GroupBox3.TabStop = False
        GroupBox3.Text = "Load cases"
        '
        'TableLayoutPanel9
        '
        TableLayoutPanel9.ColumnCount = 1
        TableLayoutPanel9.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        TableLayoutPanel9.Controls.Add(DataGridView6, 0, 0)
        TableLayoutPanel9.Controls.Add(Panel3, 0, 1)
        TableLayoutPanel9.Dock = System.Windows.Forms.DockStyle.Fill
        TableLayoutPanel9.Location = New System.Drawing.Point(6, 30)
        TableLayoutPanel9.Margin = New System.Windows.Forms.Padding(6, 6, 6, 6)
        TableLayoutPanel9.Name = "TableLayoutPanel9"
        TableLayoutPanel9.RowCount = 2
        TableLayoutPanel9.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        TableLayoutPanel9.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 77.0!))
        TableLayoutPanel9.Size = New System.Drawing.Size(636, 433)
        TableLayoutPanel9.TabIndex = 33
        '
        'DataGridView6
        '
        DataGridView6.AllowUserToAddRows = False
        DataGridView6.AllowUserToDeleteRows = False
        DataGridView6.AllowUserToResizeRows = False
        DataGridView6.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.AllCells
        DataGridView6.BackgroundColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle12.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle12.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle12.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle12.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle12.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle12.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle12.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        DataGridView6.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle12
        DataGridView6.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridView6.Dock = System.Windows.Forms.DockStyle.Fill
        DataGridView6.Location = New System.Drawing.Point(6, 6)
        DataGridView6.Margin = New System.Windows.Forms.Padding(6, 6, 6, 6)
        DataGridView6.MultiSelect = False
        DataGridView6.Name = "DataGridView6"
        DataGridView6.ReadOnly = True
        DataGridView6.RowHeadersVisible = False
        DataGridView6.RowHeadersWidth = 82
        DataGridView6.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        DataGridView6.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        DataGridView6.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        DataGridView6.Size = New System.Drawing.Size(624, 344)
        DataGridView6.TabIndex = 32
        '
        'Panel3
        '
        Panel3.Controls.Add(Button8)
        Panel3.Controls.Add(Button9)
        Panel3.Controls.Add(Button10)
        Panel3.Dock = System.Windows.Forms.DockStyle.Fill
        Panel3.Location = New System.Drawing.Point(6, 362)
        Panel3.Margin = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Panel3.Name = "Panel3"
        Panel3.Size = New System.Drawing.Size(624, 65)
        Panel3.TabIndex = 33
        '
        'Button8
        '
        Button8.Location = New System.Drawing.Point(256, 12)
        Button8.Margin = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Button8.Name = "Button8"
        Button8.Size = New System.Drawing.Size(144, 42)
        Button8.TabIndex = 20
        Button8.Text = "Details"
        Button8.UseVisualStyleBackColor = True
        '
        'Button9
        '
        Button9.Location = New System.Drawing.Point(482, 12)
        Button9.Margin = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Button9.Name = "Button9"
        Button9.Size = New System.Drawing.Size(144, 42)
        Button9.TabIndex = 21
        Button9.Text = "Delete"
        Button9.UseVisualStyleBackColor = True
        '
        'Button10
        '
        Button10.Location = New System.Drawing.Point(30, 12)
        Button10.Margin = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Button10.Name = "Button10"
        Button10.Size = New System.Drawing.Size(144, 42)
        Button10.TabIndex = 19
        Button10.Text = "Add new"
        Button10.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel2
        '
        TableLayoutPanel2.ColumnCount = 3
        TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 58.0!))
        TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 58.0!))
        TableLayoutPanel2.Controls.Add(ToolStrip2, 0, 0)
        TableLayoutPanel2.Controls.Add(TabControl2, 1, 0)
        TableLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        TableLayoutPanel2.Location = New System.Drawing.Point(0, 0)
        TableLayoutPanel2.Margin = New System.Windows.Forms.Padding(6, 6, 6, 6)
        TableLayoutPanel2.Name = "TableLayoutPanel2"
        TableLayoutPanel2.Padding = New System.Windows.Forms.Padding(0, 0, 0, 6)
        TableLayoutPanel2.RowCount = 1
        TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 1015.0!))
        TableLayoutPanel2.Size = New System.Drawing.Size(2044, 1154)
        TableLayoutPanel2.TabIndex = 3
        '
        'ToolStrip2
        '
        ToolStrip2.Dock = System.Windows.Forms.DockStyle.Left
        ToolStrip2.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        ToolStrip2.ImageScalingSize = New System.Drawing.Size(24, 24)
        ToolStrip2.Items.AddRange(New System.Windows.Forms.ToolStripItem() {ToolStripButton3, ToolStripButton26, ToolStripSeparator21, ToolStripButton27, ToolStripSeparator22, ToolStripButton28, ToolStripButton29, ToolStripButton30, ToolStripButton34, ToolStripSeparator47, ToolStripButton53, ToolStripButton54})
        ToolStrip2.Location = New System.Drawing.Point(0, 0)
        ToolStrip2.Name = "ToolStrip2"
        ToolStrip2.Padding = New System.Windows.Forms.Padding(0, 0, 4, 0)
        ToolStrip2.Size = New System.Drawing.Size(50, 1148)
        ToolStrip2.TabIndex = 26
        ToolStrip2.Text = "ToolStrip2"
        '
        'ToolStripButton3
        '
        ToolStripButton3.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        ToolStripButton3.Image = CType(resources.GetObject("ToolStripButton3.Image"), System.Drawing.Image)
        ToolStripButton3.ImageTransparentColor = System.Drawing.Color.Magenta
        ToolStripButton3.Name = "ToolStripButton3"
        ToolStripButton3.Size = New System.Drawing.Size(41, 28)
        ToolStripButton3.Tag = "tsbBoxedSelection"
        ToolStripButton3.Text = "ToolStripButton3"
        ToolStripButton3.ToolTipText = "Boxed Selection"
        '
        'ToolStripButton26
        '
        ToolStripButton26.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        ToolStripButton26.Image = CType(resources.GetObject("ToolStripButton26.Image"), System.Drawing.Image)
        ToolStripButton26.ImageTransparentColor = System.Drawing.Color.Magenta
        ToolStripButton26.Name = "ToolStripButton26"
        ToolStripButton26.Size = New System.Drawing.Size(41, 28)
        ToolStripButton26.Tag = "tsbClearSelection"
        ToolStripButton26.Text = "ToolStripButton26"
        ToolStripButton26.ToolTipText = "Clear Selection"
        '
        'ToolStripSeparator21
        '
        ToolStripSeparator21.Name = "ToolStripSeparator21"
        ToolStripSeparator21.Size = New System.Drawing.Size(41, 6)
        '
        'ToolStripButton27
        '
        ToolStripButton27.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        ToolStripButton27.Image = CType(resources.GetObject("ToolStripButton27.Image"), System.Drawing.Image)
        ToolStripButton27.ImageTransparentColor = System.Drawing.Color.Magenta
        ToolStripButton27.Name = "ToolStripButton27"
        ToolStripButton27.Size = New System.Drawing.Size(41, 28)
        ToolStripButton27.Tag = "tsbPan"
        ToolStripButton27.Text = "ToolStripButton27"
        ToolStripButton27.ToolTipText = "Pan"
        '
        'ToolStripSeparator22
        '
        ToolStripSeparator22.Name = "ToolStripSeparator22"
        ToolStripSeparator22.Size = New System.Drawing.Size(41, 6)
        '
        'ToolStripButton28
        '
        ToolStripButton28.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        ToolStripButton28.Image = CType(resources.GetObject("ToolStripButton28.Image"), System.Drawing.Image)
        ToolStripButton28.ImageTransparentColor = System.Drawing.Color.Magenta
        ToolStripButton28.Name = "ToolStripButton28"
        ToolStripButton28.Size = New System.Drawing.Size(41, 28)
        ToolStripButton28.Tag = "tsbZoomIn"
        ToolStripButton28.Text = "ToolStripButton28"
        ToolStripButton28.ToolTipText = "Zoom In"
        '
        'ToolStripButton29
        '
        ToolStripButton29.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        ToolStripButton29.Image = CType(resources.GetObject("ToolStripButton29.Image"), System.Drawing.Image)
        ToolStripButton29.ImageTransparentColor = System.Drawing.Color.Magenta
        ToolStripButton29.Name = "ToolStripButton29"
        ToolStripButton29.Size = New System.Drawing.Size(41, 28)
        ToolStripButton29.Tag = "tsbZoomOut"
        ToolStripButton29.Text = "ToolStripButton29"
        ToolStripButton29.ToolTipText = "Zoom Out"
        '
        'ToolStripButton30
        '
        ToolStripButton30.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        ToolStripButton30.Image = CType(resources.GetObject("ToolStripButton30.Image"), System.Drawing.Image)
        ToolStripButton30.ImageTransparentColor = System.Drawing.Color.Magenta
        ToolStripButton30.Name = "ToolStripButton30"
        ToolStripButton30.Size = New System.Drawing.Size(41, 28)
        ToolStripButton30.Tag = "tsbZoomWindow"
        ToolStripButton30.Text = "ToolStripButton30"
        ToolStripButton30.ToolTipText = "Zoom Window"
        '
        'ToolStripButton34
        '
        ToolStripButton34.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        ToolStripButton34.Image = CType(resources.GetObject("ToolStripButton34.Image"), System.Drawing.Image)
        ToolStripButton34.ImageTransparentColor = System.Drawing.Color.Magenta
        ToolStripButton34.Name = "ToolStripButton34"
        ToolStripButton34.Size = New System.Drawing.Size(41, 28)
        ToolStripButton34.Tag = "tsbZoomFit"
        ToolStripButton34.Text = "ToolStripButton34"
        ToolStripButton34.ToolTipText = "Zoom Extends"
        '
        'ToolStripSeparator47
        '
        ToolStripSeparator47.Name = "ToolStripSeparator47"
        ToolStripSeparator47.Size = New System.Drawing.Size(41, 6)
        '
        'ToolStripButton53
        '
        ToolStripButton53.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        ToolStripButton53.Image = CType(resources.GetObject("ToolStripButton53.Image"), System.Drawing.Image)
        ToolStripButton53.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        ToolStripButton53.ImageTransparentColor = System.Drawing.Color.Magenta
        ToolStripButton53.Margin = New System.Windows.Forms.Padding(0)
        ToolStripButton53.Name = "ToolStripButton53"
        ToolStripButton53.Size = New System.Drawing.Size(41, 28)
        ToolStripButton53.Text = "ToolStripSplitButton2"
        ToolStripButton53.ToolTipText = "Copy/paste node assignments"
        '
        'ToolStripButton54
        '
        ToolStripButton54.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        ToolStripButton54.Image = CType(resources.GetObject("ToolStripButton54.Image"), System.Drawing.Image)
        ToolStripButton54.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        ToolStripButton54.ImageTransparentColor = System.Drawing.Color.Magenta
        ToolStripButton54.Margin = New System.Windows.Forms.Padding(0)
        ToolStripButton54.Name = "ToolStripButton54"
        ToolStripButton54.Size = New System.Drawing.Size(41, 28)
        ToolStripButton54.Text = "ToolStripSplitButton1"
        ToolStripButton54.ToolTipText = "Copy/paste frame assignments"
        '
        'TabControl2
        '
        TabControl2.Controls.Add(TabPage3)
        TabControl2.Controls.Add(TabPage4)
        TabControl2.Dock = System.Windows.Forms.DockStyle.Fill
        TabControl2.Location = New System.Drawing.Point(64, 6)
        TabControl2.Margin = New System.Windows.Forms.Padding(6, 6, 6, 6)
        TabControl2.Name = "TabControl2"
        TabControl2.SelectedIndex = 0
        TabControl2.Size = New System.Drawing.Size(1916, 1136)
        TabControl2.TabIndex = 32
        '
        'TabPage3
        '
        TabPage3.Controls.Add(TableLayoutPanel1)
        TabPage3.Location = New System.Drawing.Point(8, 39)
        TabPage3.Margin = New System.Windows.Forms.Padding(6, 6, 6, 6)
        TabPage3.Name = "TabPage3"
        TabPage3.Padding = New System.Windows.Forms.Padding(6, 6, 6, 6)
        TabPage3.Size = New System.Drawing.Size(1900, 1089)
        TabPage3.TabIndex = 0
        TabPage3.Text = "Model"
        TabPage3.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel1
        '
        TableLayoutPanel1.ColumnCount = 2
        TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 76.0!))
        TableLayoutPanel1.Controls.Add(UserControl11, 0, 1)
        TableLayoutPanel1.Controls.Add(ToolStrip3, 1, 1)
        TableLayoutPanel1.Controls.Add(ToolStrip1, 0, 0)
        TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        TableLayoutPanel1.Location = New System.Drawing.Point(6, 6)
        TableLayoutPanel1.Margin = New System.Windows.Forms.Padding(6, 6, 6, 6)
        TableLayoutPanel1.Name = "TableLayoutPanel1"
        TableLayoutPanel1.RowCount = 2
        TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 56.0!))
        TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        TableLayoutPanel1.Size = New System.Drawing.Size(1888, 1077)
        TableLayoutPanel1.TabIndex = 0
        '
        'UserControl11
        '
        UserControl11.CurrentLoadCase = Nothing
        UserControl11.CurrentResults = Nothing
        UserControl11.Dock = System.Windows.Forms.DockStyle.Fill
        Flags1.bAddingHorizontalNodalLoad = False
        Flags1.bAddingHorizontalSpring = False
        Flags1.bAddingHorizontalUniformCableLoad = False
        Flags1.bAddingHorizontalUniformFrameLoad = False
        Flags1.bAddingNodalMoment = False
        Flags1.bAddingRotationalSpring = False
        Flags1.bAddingVerticalNodalLoad = False
        Flags1.bAddingVerticalSpring = False
        Flags1.bAddingVerticalUniformCableLoad = False
        Flags1.bAddingVerticalUniformFrameLoad = False
        Flags1.bCopyingAssignsFrame = False
        Flags1.bCopyingAssignsNode = False
        Flags1.DrawBoxedSelection = False
        Flags1.FoundSourceFrameCopyAssigns = False
        Flags1.FoundSourceNodeCopyAssigns = False
        Flags1.RubberStarted = False
        UserControl11.Flags = Flags1
        UserControl11.Location = New System.Drawing.Point(0, 56)
        UserControl11.Margin = New System.Windows.Forms.Padding(0)
        UserControl11.Name = "UserControl11"
        UserControl11.ProgramMode = DrawControl.Program_Mode.Truss
        UserControl11.Size = New System.Drawing.Size(1812, 1021)
        UserControl11.TabIndex = 5
        '
        'ToolStrip3
        '
        ToolStrip3.Dock = System.Windows.Forms.DockStyle.Right
        ToolStrip3.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        ToolStrip3.ImageScalingSize = New System.Drawing.Size(24, 24)
        ToolStrip3.Items.AddRange(New System.Windows.Forms.ToolStripItem() {ToolStripButton5, ToolStripSeparator18, ToolStripButton36, ToolStripButton35, ToolStripButton38, ToolStripButton39, ToolStripButton40, ToolStripSeparator19, ToolStripButton64, ToolStripButton49, ToolStripButton66, ToolStripButton67})
        ToolStrip3.Location = New System.Drawing.Point(1838, 56)
        ToolStrip3.Name = "ToolStrip3"
        ToolStrip3.Padding = New System.Windows.Forms.Padding(0, 0, 4, 0)
        ToolStrip3.Size = New System.Drawing.Size(50, 1021)
        ToolStrip3.TabIndex = 27
        ToolStrip3.Text = "ToolStrip3"
        '
        'ToolStripButton5
        '
        ToolStripButton5.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        ToolStripButton5.Image = CType(resources.GetObject("ToolStripButton5.Image"), System.Drawing.Image)
        ToolStripButton5.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        ToolStripButton5.ImageTransparentColor = System.Drawing.Color.Magenta
        ToolStripButton5.Name = "ToolStripButton5"
        ToolStripButton5.Size = New System.Drawing.Size(41, 28)
        ToolStripButton5.Text = "ToolStripButton5"
        ToolStripButton5.ToolTipText = "Delete selected"
        '
        'ToolStripSeparator18
        '
        ToolStripSeparator18.Name = "ToolStripSeparator18"
        ToolStripSeparator18.Size = New System.Drawing.Size(41, 6)
        '
        'ToolStripButton36
        '
        ToolStripButton36.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        ToolStripButton36.Image = CType(resources.GetObject("ToolStripButton36.Image"), System.Drawing.Image)
        ToolStripButton36.ImageTransparentColor = System.Drawing.Color.Magenta
        ToolStripButton36.Name = "ToolStripButton36"
        ToolStripButton36.Size = New System.Drawing.Size(41, 28)
        ToolStripButton36.Tag = "tsbDrawLinearDimLine"
        ToolStripButton36.Text = "ToolStripButton38"
        ToolStripButton36.ToolTipText = "Draw Horizontal Linear Dimension Line"
        '
        'ToolStripButton35
        '
        ToolStripButton35.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        ToolStripButton35.Image = CType(resources.GetObject("ToolStripButton35.Image"), System.Drawing.Image)
        ToolStripButton35.ImageTransparentColor = System.Drawing.Color.Magenta
        ToolStripButton35.Name = "ToolStripButton35"
        ToolStripButton35.Size = New System.Drawing.Size(41, 28)
        ToolStripButton35.Tag = "tsbDrawLinearDimLine"
        ToolStripButton35.Text = "ToolStripButton38"
        ToolStripButton35.ToolTipText = "Draw Vertical Linear Dimension Line"
        '
        'ToolStripButton38
        '
        ToolStripButton38.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        ToolStripButton38.Image = CType(resources.GetObject("ToolStripButton38.Image"), System.Drawing.Image)
        ToolStripButton38.ImageTransparentColor = System.Drawing.Color.Magenta
        ToolStripButton38.Name = "ToolStripButton38"
        ToolStripButton38.Size = New System.Drawing.Size(41, 28)
        ToolStripButton38.Tag = "tsbDrawLinearDimLine"
        ToolStripButton38.Text = "ToolStripButton38"
        ToolStripButton38.ToolTipText = "Draw Linear Dimension Line"
        '
        'ToolStripButton39
        '
        ToolStripButton39.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        ToolStripButton39.Image = CType(resources.GetObject("ToolStripButton39.Image"), System.Drawing.Image)
        ToolStripButton39.ImageTransparentColor = System.Drawing.Color.Magenta
        ToolStripButton39.Name = "ToolStripButton39"
        ToolStripButton39.Size = New System.Drawing.Size(41, 28)
        ToolStripButton39.Tag = "tsbDrawRadialDimLine"
        ToolStripButton39.Text = "ToolStripButton39"
        ToolStripButton39.ToolTipText = "Draw Radial Dimension Line"
        '
        'ToolStripButton40
        '
        ToolStripButton40.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        ToolStripButton40.Image = CType(resources.GetObject("ToolStripButton40.Image"), System.Drawing.Image)
        ToolStripButton40.ImageTransparentColor = System.Drawing.Color.Magenta
        ToolStripButton40.Name = "ToolStripButton40"
        ToolStripButton40.Size = New System.Drawing.Size(41, 28)
        ToolStripButton40.Tag = "tsbModifyDimLine"
        ToolStripButton40.Text = "ToolStripButton40"
        ToolStripButton40.ToolTipText = "Change Dimension Line Location"
        '
        'ToolStripSeparator19
        '
        ToolStripSeparator19.Name = "ToolStripSeparator19"
        ToolStripSeparator19.Size = New System.Drawing.Size(41, 6)
        '
        'ToolStripButton64
        '
        ToolStripButton64.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        ToolStripButton64.Image = CType(resources.GetObject("ToolStripButton64.Image"), System.Drawing.Image)
        ToolStripButton64.ImageTransparentColor = System.Drawing.Color.Magenta
        ToolStripButton64.Name = "ToolStripButton64"
        ToolStripButton64.Size = New System.Drawing.Size(41, 28)
        ToolStripButton64.Tag = "tsbInsertLabel"
        ToolStripButton64.Text = "ToolStripButton64"
        ToolStripButton64.ToolTipText = "Draw Label"
        '
        'ToolStripButton49
        '
        ToolStripButton49.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        ToolStripButton49.Image = CType(resources.GetObject("ToolStripButton49.Image"), System.Drawing.Image)
        ToolStripButton49.ImageTransparentColor = System.Drawing.Color.Magenta
        ToolStripButton49.Name = "ToolStripButton49"
        ToolStripButton49.Size = New System.Drawing.Size(41, 28)
        ToolStripButton49.Text = "ToolStripButton49"
        ToolStripButton49.ToolTipText = "Modify label text"
        '
        'ToolStripButton66
        '
        ToolStripButton66.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        ToolStripButton66.Image = CType(resources.GetObject("ToolStripButton66.Image"), System.Drawing.Image)
        ToolStripButton66.ImageTransparentColor = System.Drawing.Color.Magenta
        ToolStripButton66.Name = "ToolStripButton66"
        ToolStripButton66.Size = New System.Drawing.Size(41, 28)
        ToolStripButton66.Text = "ToolStripButton66"
        ToolStripButton66.ToolTipText = "Modify location of text label"
        '
        'ToolStripButton67
        '
        ToolStripButton67.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        ToolStripButton67.Image = CType(resources.GetObject("ToolStripButton67.Image"), System.Drawing.Image)
        ToolStripButton67.ImageTransparentColor = System.Drawing.Color.Magenta
        ToolStripButton67.Name = "ToolStripButton67"
        ToolStripButton67.Size = New System.Drawing.Size(41, 28)
        ToolStripButton67.Text = "ToolStripButton67"
        ToolStripButton67.ToolTipText = "Modify arrow location of label"
        '
        'ToolStrip1
        '
        ToolStrip1.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        ToolStrip1.ImageScalingSize = New System.Drawing.Size(24, 24)
        ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {ToolStripButton2, ToolStripButton56, ToolStripDropDownButton2, ToolStripButton57, ToolStripButton14, ToolStripSeparator15, ToolStripButton18, ToolStripButton17, ToolStripButton24, ToolStripButton19, ToolStripButton4, ToolStripButton25, ToolStripButton70, ToolStripButton20, ToolStripSeparator12, ToolStripButton21, ToolStripButton22, ToolStripButton23, ToolStripSeparator34, ToolStripButton41, ToolStripButton31, ToolStripButton32, ToolStripSeparator11, ToolStripButton51, ToolStripButton33, ToolStripSeparator35, ToolStripButton45, ToolStripSeparator44, ToolStripComboBox1, ToolStripSeparator45, ToolStripComboBox2, ToolStripSeparator46, ToolStripComboBox3})
        ToolStrip1.Location = New System.Drawing.Point(0, 0)
        ToolStrip1.Name = "ToolStrip1"
        ToolStrip1.Padding = New System.Windows.Forms.Padding(0, 0, 4, 0)
        ToolStrip1.Size = New System.Drawing.Size(1812, 40)
        ToolStrip1.TabIndex = 25
        ToolStrip1.Text = "ToolStrip1"
        '
        'ToolStripButton2
        '
        ToolStripButton2.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        ToolStripButton2.Image = CType(resources.GetObject("ToolStripButton2.Image"), System.Drawing.Image)
        ToolStripButton2.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        ToolStripButton2.ImageTransparentColor = System.Drawing.Color.Magenta
        ToolStripButton2.Margin = New System.Windows.Forms.Padding(0)
        ToolStripButton2.Name = "ToolStripButton2"
        ToolStripButton2.Size = New System.Drawing.Size(46, 40)
        ToolStripButton2.Tag = "tsbInsertRectangle"
        ToolStripButton2.Text = "ToolStripButton2"
        ToolStripButton2.ToolTipText = "Add frame element"
        '
        'ToolStripButton56
        '
        ToolStripButton56.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        ToolStripButton56.Image = CType(resources.GetObject("ToolStripButton56.Image"), System.Drawing.Image)
        ToolStripButton56.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        ToolStripButton56.ImageTransparentColor = System.Drawing.Color.Magenta
        ToolStripButton56.Name = "ToolStripButton56"
        ToolStripButton56.Size = New System.Drawing.Size(46, 34)
        ToolStripButton56.Text = "ToolStripButton56"
        ToolStripButton56.ToolTipText = "Add new Frame Element manually"
        '
        'ToolStripDropDownButton2
        '
        ToolStripDropDownButton2.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        ToolStripDropDownButton2.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {SdfsToolStripMenuItem, DfToolStripMenuItem, GfhToolStripMenuItem})
        ToolStripDropDownButton2.Image = CType(resources.GetObject("ToolStripDropDownButton2.Image"), System.Drawing.Image)
        ToolStripDropDownButton2.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        ToolStripDropDownButton2.ImageTransparentColor = System.Drawing.Color.Magenta
        ToolStripDropDownButton2.Margin = New System.Windows.Forms.Padding(0)
        ToolStripDropDownButton2.Name = "ToolStripDropDownButton2"
        ToolStripDropDownButton2.Size = New System.Drawing.Size(46, 40)
        ToolStripDropDownButton2.Text = "ToolStripDropDownButton2"
        ToolStripDropDownButton2.ToolTipText = "Add pinned frame"
        '
        'SdfsToolStripMenuItem
        '
        SdfsToolStripMenuItem.Image = CType(resources.GetObject("SdfsToolStripMenuItem.Image"), System.Drawing.Image)
        SdfsToolStripMenuItem.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        SdfsToolStripMenuItem.Name = "SdfsToolStripMenuItem"
        SdfsToolStripMenuItem.Size = New System.Drawing.Size(305, 44)
        SdfsToolStripMenuItem.Text = "Fixed-Pinned"
        SdfsToolStripMenuItem.ToolTipText = "Add pinned-fixed frame element"
        '
        'DfToolStripMenuItem
        '
        DfToolStripMenuItem.Image = CType(resources.GetObject("DfToolStripMenuItem.Image"), System.Drawing.Image)
        DfToolStripMenuItem.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        DfToolStripMenuItem.Name = "DfToolStripMenuItem"
        DfToolStripMenuItem.Size = New System.Drawing.Size(305, 44)
        DfToolStripMenuItem.Text = "Pinned-Fixed"
        DfToolStripMenuItem.ToolTipText = "Add fixed-pinned frame element"
        '
        'GfhToolStripMenuItem
        '
        GfhToolStripMenuItem.Image = CType(resources.GetObject("GfhToolStripMenuItem.Image"), System.Drawing.Image)
        GfhToolStripMenuItem.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        GfhToolStripMenuItem.Name = "GfhToolStripMenuItem"
        GfhToolStripMenuItem.Size = New System.Drawing.Size(305, 44)
        GfhToolStripMenuItem.Text = "Pinned-Pinned"
        GfhToolStripMenuItem.ToolTipText = "Add pinned-pinned frame element"
        '
        'ToolStripButton57
        '
        ToolStripButton57.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        ToolStripButton57.Image = CType(resources.GetObject("ToolStripButton57.Image"), System.Drawing.Image)
        ToolStripButton57.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        ToolStripButton57.ImageTransparentColor = System.Drawing.Color.Magenta
        ToolStripButton57.Name = "ToolStripButton57"
        ToolStripButton57.Size = New System.Drawing.Size(46, 34)
        ToolStripButton57.Text = "ToolStripButton57"
        ToolStripButton57.ToolTipText = "Delete frame element"
        '
        'ToolStripButton14
        '
        ToolStripButton14.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        ToolStripButton14.Image = CType(resources.GetObject("ToolStripButton14.Image"), System.Drawing.Image)
        ToolStripButton14.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        ToolStripButton14.ImageTransparentColor = System.Drawing.Color.Magenta
        ToolStripButton14.Margin = New System.Windows.Forms.Padding(0)
        ToolStripButton14.Name = "ToolStripButton14"
        ToolStripButton14.Size = New System.Drawing.Size(46, 40)
        ToolStripButton14.Text = "ToolStripButton14"
        ToolStripButton14.ToolTipText = "Draw cable"
        ToolStripButton14.Visible = False
        '
        'ToolStripSeparator15
        '
        ToolStripSeparator15.Name = "ToolStripSeparator15"
        ToolStripSeparator15.Size = New System.Drawing.Size(6, 40)
        '
        'ToolStripButton18
        '
        ToolStripButton18.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        ToolStripButton18.Image = CType(resources.GetObject("ToolStripButton18.Image"), System.Drawing.Image)
        ToolStripButton18.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        ToolStripButton18.ImageTransparentColor = System.Drawing.Color.Magenta
        ToolStripButton18.Margin = New System.Windows.Forms.Padding(0)
        ToolStripButton18.Name = "ToolStripButton18"
        ToolStripButton18.Size = New System.Drawing.Size(46, 40)
        ToolStripButton18.Tag = "tsbInsertInscribedPolygon"
        ToolStripButton18.Text = "ToolStripButton18"
        ToolStripButton18.ToolTipText = "Add horizontal roller"
        '
        'ToolStripButton17
        '
        ToolStripButton17.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        ToolStripButton17.Image = CType(resources.GetObject("ToolStripButton17.Image"), System.Drawing.Image)
        ToolStripButton17.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None

    End Sub

#End Region


End Class
