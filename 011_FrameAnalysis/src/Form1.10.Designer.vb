Partial Class Form1
    Inherits System.Windows.Forms.Form

    Friend WithEvents ToolStripMenuItem5 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MaterialsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OptionsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem6 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStrip4 As System.Windows.Forms.ToolStrip
    Friend WithEvents ToolStripStatusLabel1 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ToolStripStatusLabel3 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ToolStripDropDownButton1 As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents DefaultMetricToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem3 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents DetailsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents FileToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents NewToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OpenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator14 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents SaveToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SaveAsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents RecentProjectsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem9 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem10 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem7 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ExitToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents HelpToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ProjectInformationToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem12 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AddFrameToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem13 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents AnalysisToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CalculationParametersToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripContainer1 As System.Windows.Forms.ToolStripContainer
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents ToolStrip2 As System.Windows.Forms.ToolStrip
    Friend WithEvents ToolStripButton3 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton26 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton27 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton28 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton29 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton30 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton34 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStrip3 As System.Windows.Forms.ToolStrip
    Friend WithEvents ToolStripButton38 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton39 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton40 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton64 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents ToolStripButton2 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton18 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton17 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton24 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton19 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton4 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton25 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton20 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator12 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripButton21 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton22 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton23 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton41 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton31 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton32 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator11 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStrip7 As System.Windows.Forms.ToolStrip
    Friend WithEvents ToolStrip6 As System.Windows.Forms.ToolStrip
    Friend WithEvents ToolStripButton55 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton52 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStrip14 As System.Windows.Forms.ToolStrip
    Friend WithEvents ToolStripButton74 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton75 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripButton77 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStrip5 As System.Windows.Forms.ToolStrip
    Friend WithEvents ToolStripButton42 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton43 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton44 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton50 As System.Windows.Forms.ToolStripButton

    'The last part of the Windows Form Designer code, called from InitializeComponent: the rest of
    'the model-tab toolbar, the results tab, the top toolbars, the context menus, the file dialogs
    'and the form itself, then the layout resumed for every control that was suspended.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponentPart4()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form1))
        ToolStripButton17.ImageTransparentColor = System.Drawing.Color.Magenta
        ToolStripButton17.Margin = New System.Windows.Forms.Padding(0)
        ToolStripButton17.Name = "ToolStripButton17"
        ToolStripButton17.Size = New System.Drawing.Size(46, 40)
        ToolStripButton17.Text = "ToolStripButton17"
        ToolStripButton17.ToolTipText = "Add vertical roller"
        '
        'ToolStripButton24
        '
        Me.ToolStripButton24.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton24.Image = CType(resources.GetObject("ToolStripButton24.Image"), System.Drawing.Image)
        Me.ToolStripButton24.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton24.Margin = New System.Windows.Forms.Padding(0)
        Me.ToolStripButton24.Name = "ToolStripButton24"
        Me.ToolStripButton24.Size = New System.Drawing.Size(46, 40)
        Me.ToolStripButton24.Text = "ToolStripButton24"
        Me.ToolStripButton24.ToolTipText = "Add hinged support"
        '
        'ToolStripButton19
        '
        Me.ToolStripButton19.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton19.Image = CType(resources.GetObject("ToolStripButton19.Image"), System.Drawing.Image)
        Me.ToolStripButton19.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton19.Margin = New System.Windows.Forms.Padding(0)
        Me.ToolStripButton19.Name = "ToolStripButton19"
        Me.ToolStripButton19.Size = New System.Drawing.Size(46, 40)
        Me.ToolStripButton19.Text = "ToolStripButton19"
        Me.ToolStripButton19.ToolTipText = "Add fixed support"
        '
        'ToolStripButton4
        '
        Me.ToolStripButton4.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton4.Image = CType(resources.GetObject("ToolStripButton4.Image"), System.Drawing.Image)
        Me.ToolStripButton4.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton4.Margin = New System.Windows.Forms.Padding(0)
        Me.ToolStripButton4.Name = "ToolStripButton4"
        Me.ToolStripButton4.Size = New System.Drawing.Size(46, 40)
        Me.ToolStripButton4.Text = "ToolStripButton4"
        Me.ToolStripButton4.ToolTipText = "Add horizontal fixed roller"
        '
        'ToolStripButton25
        '
        Me.ToolStripButton25.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton25.Image = CType(resources.GetObject("ToolStripButton25.Image"), System.Drawing.Image)
        Me.ToolStripButton25.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton25.Margin = New System.Windows.Forms.Padding(0)
        Me.ToolStripButton25.Name = "ToolStripButton25"
        Me.ToolStripButton25.Size = New System.Drawing.Size(46, 40)
        Me.ToolStripButton25.Text = "ToolStripButton25"
        Me.ToolStripButton25.ToolTipText = "Add vertical fixed roller"
        '
        'ToolStripButton70
        '
        Me.ToolStripButton70.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton70.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.XSpringToolStripMenuItem, Me.YSpringToolStripMenuItem, Me.ZSpringToolStripMenuItem})
        Me.ToolStripButton70.Image = CType(resources.GetObject("ToolStripButton70.Image"), System.Drawing.Image)
        Me.ToolStripButton70.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton70.Margin = New System.Windows.Forms.Padding(0)
        Me.ToolStripButton70.Name = "ToolStripButton70"
        Me.ToolStripButton70.Size = New System.Drawing.Size(58, 40)
        Me.ToolStripButton70.Text = "ToolStripButton70"
        Me.ToolStripButton70.ToolTipText = "Add spring"
        '
        'XSpringToolStripMenuItem
        '
        Me.XSpringToolStripMenuItem.Image = CType(resources.GetObject("XSpringToolStripMenuItem.Image"), System.Drawing.Image)
        Me.XSpringToolStripMenuItem.Name = "XSpringToolStripMenuItem"
        Me.XSpringToolStripMenuItem.Size = New System.Drawing.Size(341, 44)
        Me.XSpringToolStripMenuItem.Text = "Horizontal spring"
        Me.XSpringToolStripMenuItem.ToolTipText = "Add horizontal spring"
        '
        'YSpringToolStripMenuItem
        '
        Me.YSpringToolStripMenuItem.Image = CType(resources.GetObject("YSpringToolStripMenuItem.Image"), System.Drawing.Image)
        Me.YSpringToolStripMenuItem.Name = "YSpringToolStripMenuItem"
        Me.YSpringToolStripMenuItem.Size = New System.Drawing.Size(341, 44)
        Me.YSpringToolStripMenuItem.Text = "Vertical spring"
        Me.YSpringToolStripMenuItem.ToolTipText = "Add vertical spring"
        '
        'ZSpringToolStripMenuItem
        '
        Me.ZSpringToolStripMenuItem.Image = CType(resources.GetObject("ZSpringToolStripMenuItem.Image"), System.Drawing.Image)
        Me.ZSpringToolStripMenuItem.Name = "ZSpringToolStripMenuItem"
        Me.ZSpringToolStripMenuItem.Size = New System.Drawing.Size(341, 44)
        Me.ZSpringToolStripMenuItem.Text = "Rotational spring"
        Me.ZSpringToolStripMenuItem.ToolTipText = "Add rotational spring"
        '
        'ToolStripButton20
        '
        Me.ToolStripButton20.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton20.Image = CType(resources.GetObject("ToolStripButton20.Image"), System.Drawing.Image)
        Me.ToolStripButton20.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton20.Margin = New System.Windows.Forms.Padding(0)
        Me.ToolStripButton20.Name = "ToolStripButton20"
        Me.ToolStripButton20.Size = New System.Drawing.Size(46, 40)
        Me.ToolStripButton20.Text = "ToolStripButton20"
        Me.ToolStripButton20.ToolTipText = "Clear supports"
        '
        'ToolStripSeparator12
        '
        Me.ToolStripSeparator12.Name = "ToolStripSeparator12"
        Me.ToolStripSeparator12.Size = New System.Drawing.Size(6, 40)
        '
        'ToolStripButton21
        '
        Me.ToolStripButton21.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton21.Image = CType(resources.GetObject("ToolStripButton21.Image"), System.Drawing.Image)
        Me.ToolStripButton21.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton21.Margin = New System.Windows.Forms.Padding(0)
        Me.ToolStripButton21.Name = "ToolStripButton21"
        Me.ToolStripButton21.Size = New System.Drawing.Size(46, 40)
        Me.ToolStripButton21.Text = "ToolStripButton21"
        Me.ToolStripButton21.ToolTipText = "Add vertical nodal load"
        '
        'ToolStripButton22
        '
        Me.ToolStripButton22.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton22.Image = CType(resources.GetObject("ToolStripButton22.Image"), System.Drawing.Image)
        Me.ToolStripButton22.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton22.Margin = New System.Windows.Forms.Padding(0)
        Me.ToolStripButton22.Name = "ToolStripButton22"
        Me.ToolStripButton22.Size = New System.Drawing.Size(46, 40)
        Me.ToolStripButton22.Text = "ToolStripButton22"
        Me.ToolStripButton22.ToolTipText = "Add horizontal nodal load"
        '
        'ToolStripButton23
        '
        Me.ToolStripButton23.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton23.Image = CType(resources.GetObject("ToolStripButton23.Image"), System.Drawing.Image)
        Me.ToolStripButton23.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton23.Margin = New System.Windows.Forms.Padding(0)
        Me.ToolStripButton23.Name = "ToolStripButton23"
        Me.ToolStripButton23.Size = New System.Drawing.Size(46, 40)
        Me.ToolStripButton23.Text = "ToolStripButton23"
        Me.ToolStripButton23.ToolTipText = "Add nodal moment"
        '
        'ToolStripSeparator34
        '
        Me.ToolStripSeparator34.Name = "ToolStripSeparator34"
        Me.ToolStripSeparator34.Size = New System.Drawing.Size(6, 40)
        '
        'ToolStripButton41
        '
        Me.ToolStripButton41.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton41.Image = CType(resources.GetObject("ToolStripButton41.Image"), System.Drawing.Image)
        Me.ToolStripButton41.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton41.Margin = New System.Windows.Forms.Padding(0)
        Me.ToolStripButton41.Name = "ToolStripButton41"
        Me.ToolStripButton41.Size = New System.Drawing.Size(46, 40)
        Me.ToolStripButton41.Text = "ToolStripButton41"
        Me.ToolStripButton41.ToolTipText = "Add vertical uniform frame load"
        '
        'ToolStripButton31
        '
        Me.ToolStripButton31.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton31.Image = CType(resources.GetObject("ToolStripButton31.Image"), System.Drawing.Image)
        Me.ToolStripButton31.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton31.Margin = New System.Windows.Forms.Padding(0)
        Me.ToolStripButton31.Name = "ToolStripButton31"
        Me.ToolStripButton31.Size = New System.Drawing.Size(46, 40)
        Me.ToolStripButton31.Text = "ToolStripButton31"
        Me.ToolStripButton31.ToolTipText = "Add horizontal uniform frame load"
        '
        'ToolStripButton32
        '
        Me.ToolStripButton32.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton32.Image = CType(resources.GetObject("ToolStripButton32.Image"), System.Drawing.Image)
        Me.ToolStripButton32.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton32.Margin = New System.Windows.Forms.Padding(0)
        Me.ToolStripButton32.Name = "ToolStripButton32"
        Me.ToolStripButton32.Size = New System.Drawing.Size(46, 40)
        Me.ToolStripButton32.Text = "ToolStripButton32"
        Me.ToolStripButton32.ToolTipText = "Add custom frame load"
        '
        'ToolStripSeparator11
        '
        Me.ToolStripSeparator11.Name = "ToolStripSeparator11"
        Me.ToolStripSeparator11.Size = New System.Drawing.Size(6, 40)
        '
        'ToolStripButton51
        '
        Me.ToolStripButton51.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton51.Image = CType(resources.GetObject("ToolStripButton51.Image"), System.Drawing.Image)
        Me.ToolStripButton51.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton51.Margin = New System.Windows.Forms.Padding(0)
        Me.ToolStripButton51.Name = "ToolStripButton51"
        Me.ToolStripButton51.Size = New System.Drawing.Size(46, 40)
        Me.ToolStripButton51.Text = "ToolStripButton51"
        Me.ToolStripButton51.ToolTipText = "Add vertical uniform cable load"
        '
        'ToolStripButton33
        '
        Me.ToolStripButton33.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton33.Image = CType(resources.GetObject("ToolStripButton33.Image"), System.Drawing.Image)
        Me.ToolStripButton33.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton33.Margin = New System.Windows.Forms.Padding(0)
        Me.ToolStripButton33.Name = "ToolStripButton33"
        Me.ToolStripButton33.Size = New System.Drawing.Size(46, 40)
        Me.ToolStripButton33.Text = "ToolStripButton33"
        Me.ToolStripButton33.ToolTipText = "Add horizontal uniform cable load"
        '
        'ToolStripSeparator35
        '
        Me.ToolStripSeparator35.Name = "ToolStripSeparator35"
        Me.ToolStripSeparator35.Size = New System.Drawing.Size(6, 40)
        '
        'ToolStripButton45
        '
        Me.ToolStripButton45.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton45.Image = CType(resources.GetObject("ToolStripButton45.Image"), System.Drawing.Image)
        Me.ToolStripButton45.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton45.Margin = New System.Windows.Forms.Padding(0)
        Me.ToolStripButton45.Name = "ToolStripButton45"
        Me.ToolStripButton45.Size = New System.Drawing.Size(46, 40)
        Me.ToolStripButton45.Text = "ToolStripButton45"
        Me.ToolStripButton45.ToolTipText = "Clear loads"
        '
        'ToolStripSeparator44
        '
        Me.ToolStripSeparator44.Name = "ToolStripSeparator44"
        Me.ToolStripSeparator44.Size = New System.Drawing.Size(6, 40)
        '
        'ToolStripComboBox1
        '
        Me.ToolStripComboBox1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ToolStripComboBox1.Name = "ToolStripComboBox1"
        Me.ToolStripComboBox1.Size = New System.Drawing.Size(220, 40)
        Me.ToolStripComboBox1.ToolTipText = "Material of new frame elements"
        '
        'ToolStripSeparator45
        '
        Me.ToolStripSeparator45.Name = "ToolStripSeparator45"
        Me.ToolStripSeparator45.Size = New System.Drawing.Size(6, 40)
        '
        'ToolStripComboBox2
        '
        Me.ToolStripComboBox2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ToolStripComboBox2.Name = "ToolStripComboBox2"
        Me.ToolStripComboBox2.Size = New System.Drawing.Size(220, 40)
        Me.ToolStripComboBox2.ToolTipText = "Section of new frame elements"
        '
        'ToolStripSeparator46
        '
        Me.ToolStripSeparator46.Name = "ToolStripSeparator46"
        Me.ToolStripSeparator46.Size = New System.Drawing.Size(6, 40)
        '
        'ToolStripComboBox3
        '
        Me.ToolStripComboBox3.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ToolStripComboBox3.Name = "ToolStripComboBox3"
        Me.ToolStripComboBox3.Size = New System.Drawing.Size(220, 40)
        Me.ToolStripComboBox3.ToolTipText = "Load case of new loads"
        '
        'TabPage4
        '
        Me.TabPage4.Controls.Add(Me.TableLayoutPanel16)
        Me.TabPage4.Location = New System.Drawing.Point(8, 39)
        Me.TabPage4.Margin = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage4.Padding = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Me.TabPage4.Size = New System.Drawing.Size(1900, 1089)
        Me.TabPage4.TabIndex = 1
        Me.TabPage4.Text = "Results"
        Me.TabPage4.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel16
        '
        Me.TableLayoutPanel16.ColumnCount = 1
        Me.TableLayoutPanel16.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel16.Controls.Add(Me.ToolStrip9, 0, 0)
        Me.TableLayoutPanel16.Controls.Add(Me.UserControl12, 0, 1)
        Me.TableLayoutPanel16.Controls.Add(Me.TableLayoutPanel17, 0, 2)
        Me.TableLayoutPanel16.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel16.Location = New System.Drawing.Point(6, 6)
        Me.TableLayoutPanel16.Margin = New System.Windows.Forms.Padding(0)
        Me.TableLayoutPanel16.Name = "TableLayoutPanel16"
        Me.TableLayoutPanel16.RowCount = 3
        Me.TableLayoutPanel16.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 56.0!))
        Me.TableLayoutPanel16.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel16.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 60.0!))
        Me.TableLayoutPanel16.Size = New System.Drawing.Size(1888, 1077)
        Me.TableLayoutPanel16.TabIndex = 0
        '
        'TableLayoutPanel17
        '
        Me.TableLayoutPanel17.ColumnCount = 2
        Me.TableLayoutPanel17.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.AutoSize))
        Me.TableLayoutPanel17.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel17.Controls.Add(Me.TableLayoutPanel19, 0, 0)
        Me.TableLayoutPanel17.Controls.Add(Me.TableLayoutPanel18, 1, 0)
        Me.TableLayoutPanel17.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel17.Location = New System.Drawing.Point(0, 1017)
        Me.TableLayoutPanel17.Margin = New System.Windows.Forms.Padding(0)
        Me.TableLayoutPanel17.Name = "TableLayoutPanel17"
        Me.TableLayoutPanel17.RowCount = 1
        Me.TableLayoutPanel17.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel17.Size = New System.Drawing.Size(1888, 60)
        Me.TableLayoutPanel17.TabIndex = 1
        '
        'TableLayoutPanel19
        '
        Me.TableLayoutPanel19.ColumnCount = 2
        Me.TableLayoutPanel19.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.AutoSize))
        Me.TableLayoutPanel19.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 120.0!))
        Me.TableLayoutPanel19.Controls.Add(Me.Label1, 0, 0)
        Me.TableLayoutPanel19.Controls.Add(Me.NumericUpDown1, 1, 0)
        Me.TableLayoutPanel19.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel19.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel19.Margin = New System.Windows.Forms.Padding(0)
        Me.TableLayoutPanel19.Name = "TableLayoutPanel19"
        Me.TableLayoutPanel19.RowCount = 1
        Me.TableLayoutPanel19.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel19.Size = New System.Drawing.Size(200, 60)
        Me.TableLayoutPanel19.TabIndex = 0
        '
        'Label1
        '
        Me.Label1.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(6, 17)
        Me.Label1.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(60, 25)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Step"
        '
        'NumericUpDown1
        '
        Me.NumericUpDown1.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.NumericUpDown1.Location = New System.Drawing.Point(84, 14)
        Me.NumericUpDown1.Margin = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Me.NumericUpDown1.Maximum = New Decimal(New Integer() {100000, 0, 0, 0})
        Me.NumericUpDown1.Name = "NumericUpDown1"
        Me.NumericUpDown1.Size = New System.Drawing.Size(108, 31)
        Me.NumericUpDown1.TabIndex = 1
        Me.NumericUpDown1.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'TableLayoutPanel18
        '
        Me.TableLayoutPanel18.ColumnCount = 2
        Me.TableLayoutPanel18.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.AutoSize))
        Me.TableLayoutPanel18.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 400.0!))
        Me.TableLayoutPanel18.Controls.Add(Me.Label2, 0, 0)
        Me.TableLayoutPanel18.Controls.Add(Me.TrackBar1, 1, 0)
        Me.TableLayoutPanel18.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel18.Location = New System.Drawing.Point(200, 0)
        Me.TableLayoutPanel18.Margin = New System.Windows.Forms.Padding(0)
        Me.TableLayoutPanel18.Name = "TableLayoutPanel18"
        Me.TableLayoutPanel18.RowCount = 1
        Me.TableLayoutPanel18.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel18.Size = New System.Drawing.Size(1688, 60)
        Me.TableLayoutPanel18.TabIndex = 1
        '
        'Label2
        '
        Me.Label2.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(6, 17)
        Me.Label2.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(60, 25)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "Scale"
        '
        'TrackBar1
        '
        Me.TrackBar1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TrackBar1.Location = New System.Drawing.Point(78, 6)
        Me.TrackBar1.Margin = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Me.TrackBar1.Maximum = 100
        Me.TrackBar1.Name = "TrackBar1"
        Me.TrackBar1.Size = New System.Drawing.Size(388, 48)
        Me.TrackBar1.TabIndex = 1
        Me.TrackBar1.TickFrequency = 10
        Me.TrackBar1.Value = 50
        '
        'UserControl12
        '
        Me.UserControl12.CurrentLoadCase = Nothing
        Me.UserControl12.CurrentResults = Nothing
        Me.UserControl12.Dock = System.Windows.Forms.DockStyle.Fill
        Me.UserControl12.Location = New System.Drawing.Point(0, 56)
        Me.UserControl12.Margin = New System.Windows.Forms.Padding(0)
        Me.UserControl12.Name = "UserControl12"
        Me.UserControl12.ProgramMode = DrawControl.Program_Mode.Truss
        Me.UserControl12.Size = New System.Drawing.Size(1888, 961)
        Me.UserControl12.TabIndex = 1
        '
        'ToolStrip9
        '
        Me.ToolStrip9.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStrip9.ImageScalingSize = New System.Drawing.Size(24, 24)
        Me.ToolStrip9.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripButton106, Me.ToolStripButton105, Me.ToolStripButton104, Me.ToolStripButton103, Me.ToolStripButton102, Me.ToolStripButton12, Me.ToolStripSeparator43, Me.ToolStripLabel3, Me.ToolStripComboBox6, Me.ToolStripSeparator37, Me.ToolStripDropDownButton3, Me.ToolStripSeparator13, Me.ToolStripButton37})
        Me.ToolStrip9.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip9.Name = "ToolStrip9"
        Me.ToolStrip9.Size = New System.Drawing.Size(1888, 40)
        Me.ToolStrip9.TabIndex = 0
        Me.ToolStrip9.Text = "ToolStrip9"
        '
        'ToolStripButton106
        '
        Me.ToolStripButton106.CheckOnClick = True
        Me.ToolStripButton106.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton106.Image = CType(resources.GetObject("ToolStripButton106.Image"), System.Drawing.Image)
        Me.ToolStripButton106.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton106.Margin = New System.Windows.Forms.Padding(0)
        Me.ToolStripButton106.Name = "ToolStripButton106"
        Me.ToolStripButton106.Size = New System.Drawing.Size(46, 40)
        Me.ToolStripButton106.Text = "ToolStripButton106"
        Me.ToolStripButton106.ToolTipText = "Reactions"
        '
        'ToolStripButton105
        '
        Me.ToolStripButton105.Checked = True
        Me.ToolStripButton105.CheckOnClick = True
        Me.ToolStripButton105.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ToolStripButton105.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton105.Image = CType(resources.GetObject("ToolStripButton105.Image"), System.Drawing.Image)
        Me.ToolStripButton105.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton105.Margin = New System.Windows.Forms.Padding(0)
        Me.ToolStripButton105.Name = "ToolStripButton105"
        Me.ToolStripButton105.Size = New System.Drawing.Size(46, 40)
        Me.ToolStripButton105.Text = "ToolStripButton105"
        Me.ToolStripButton105.ToolTipText = "Deformed shape"
        '
        'ToolStripButton104
        '
        Me.ToolStripButton104.CheckOnClick = True
        Me.ToolStripButton104.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton104.Image = CType(resources.GetObject("ToolStripButton104.Image"), System.Drawing.Image)
        Me.ToolStripButton104.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton104.Margin = New System.Windows.Forms.Padding(0)
        Me.ToolStripButton104.Name = "ToolStripButton104"
        Me.ToolStripButton104.Size = New System.Drawing.Size(46, 40)
        Me.ToolStripButton104.Text = "ToolStripButton104"
        Me.ToolStripButton104.ToolTipText = "Axial force diagram"
        '
        'ToolStripButton103
        '
        Me.ToolStripButton103.CheckOnClick = True
        Me.ToolStripButton103.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton103.Image = CType(resources.GetObject("ToolStripButton103.Image"), System.Drawing.Image)
        Me.ToolStripButton103.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton103.Margin = New System.Windows.Forms.Padding(0)
        Me.ToolStripButton103.Name = "ToolStripButton103"
        Me.ToolStripButton103.Size = New System.Drawing.Size(46, 40)
        Me.ToolStripButton103.Text = "ToolStripButton103"
        Me.ToolStripButton103.ToolTipText = "Shear force diagram"
        '
        'ToolStripButton102
        '
        Me.ToolStripButton102.CheckOnClick = True
        Me.ToolStripButton102.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton102.Image = CType(resources.GetObject("ToolStripButton102.Image"), System.Drawing.Image)
        Me.ToolStripButton102.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton102.Margin = New System.Windows.Forms.Padding(0)
        Me.ToolStripButton102.Name = "ToolStripButton102"
        Me.ToolStripButton102.Size = New System.Drawing.Size(46, 40)
        Me.ToolStripButton102.Text = "ToolStripButton102"
        Me.ToolStripButton102.ToolTipText = "Moment diagram"
        '
        'ToolStripButton12
        '
        Me.ToolStripButton12.CheckOnClick = True
        Me.ToolStripButton12.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton12.Image = CType(resources.GetObject("ToolStripButton12.Image"), System.Drawing.Image)
        Me.ToolStripButton12.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton12.Margin = New System.Windows.Forms.Padding(0)
        Me.ToolStripButton12.Name = "ToolStripButton12"
        Me.ToolStripButton12.Size = New System.Drawing.Size(46, 40)
        Me.ToolStripButton12.Text = "ToolStripButton12"
        Me.ToolStripButton12.ToolTipText = "Modes"
        Me.ToolStripButton12.Visible = False
        '
        'ToolStripSeparator43
        '
        Me.ToolStripSeparator43.Name = "ToolStripSeparator43"
        Me.ToolStripSeparator43.Size = New System.Drawing.Size(6, 40)
        '
        'ToolStripLabel3
        '
        Me.ToolStripLabel3.Name = "ToolStripLabel3"
        Me.ToolStripLabel3.Size = New System.Drawing.Size(250, 37)
        Me.ToolStripLabel3.Text = "Load case/combination:"
        '
        'ToolStripComboBox6
        '
        Me.ToolStripComboBox6.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ToolStripComboBox6.Name = "ToolStripComboBox6"
        Me.ToolStripComboBox6.Size = New System.Drawing.Size(300, 40)
        Me.ToolStripComboBox6.ToolTipText = "Load case or combination whose results are shown"
        '
        'ToolStripSeparator37
        '
        Me.ToolStripSeparator37.Name = "ToolStripSeparator37"
        Me.ToolStripSeparator37.Size = New System.Drawing.Size(6, 40)
        '
        'ToolStripDropDownButton3
        '
        Me.ToolStripDropDownButton3.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripDropDownButton3.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ShowMinimumValuesToolStripMenuItem, Me.ShowMaximumValuesToolStripMenuItem, Me.ShowBothMinAndMaxValuesToolStripMenuItem})
        Me.ToolStripDropDownButton3.Name = "ToolStripDropDownButton3"
        Me.ToolStripDropDownButton3.Size = New System.Drawing.Size(230, 37)
        Me.ToolStripDropDownButton3.Text = "Show min/max values"
        Me.ToolStripDropDownButton3.Visible = False
        '
        'ShowMinimumValuesToolStripMenuItem
        '
        Me.ShowMinimumValuesToolStripMenuItem.CheckOnClick = True
        Me.ShowMinimumValuesToolStripMenuItem.Name = "ShowMinimumValuesToolStripMenuItem"
        Me.ShowMinimumValuesToolStripMenuItem.Size = New System.Drawing.Size(400, 44)
        Me.ShowMinimumValuesToolStripMenuItem.Text = "Show minimum values"
        '
        'ShowMaximumValuesToolStripMenuItem
        '
        Me.ShowMaximumValuesToolStripMenuItem.CheckOnClick = True
        Me.ShowMaximumValuesToolStripMenuItem.Name = "ShowMaximumValuesToolStripMenuItem"
        Me.ShowMaximumValuesToolStripMenuItem.Size = New System.Drawing.Size(400, 44)
        Me.ShowMaximumValuesToolStripMenuItem.Text = "Show maximum values"
        '
        'ShowBothMinAndMaxValuesToolStripMenuItem
        '
        Me.ShowBothMinAndMaxValuesToolStripMenuItem.Checked = True
        Me.ShowBothMinAndMaxValuesToolStripMenuItem.CheckOnClick = True
        Me.ShowBothMinAndMaxValuesToolStripMenuItem.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ShowBothMinAndMaxValuesToolStripMenuItem.Name = "ShowBothMinAndMaxValuesToolStripMenuItem"
        Me.ShowBothMinAndMaxValuesToolStripMenuItem.Size = New System.Drawing.Size(400, 44)
        Me.ShowBothMinAndMaxValuesToolStripMenuItem.Text = "Show both min and max values"
        '
        'ToolStripSeparator13
        '
        Me.ToolStripSeparator13.Name = "ToolStripSeparator13"
        Me.ToolStripSeparator13.Size = New System.Drawing.Size(6, 40)
        '
        'ToolStripButton37
        '
        Me.ToolStripButton37.CheckOnClick = True
        Me.ToolStripButton37.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton37.Image = CType(resources.GetObject("ToolStripButton37.Image"), System.Drawing.Image)
        Me.ToolStripButton37.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton37.Margin = New System.Windows.Forms.Padding(0)
        Me.ToolStripButton37.Name = "ToolStripButton37"
        Me.ToolStripButton37.Size = New System.Drawing.Size(46, 40)
        Me.ToolStripButton37.Text = "ToolStripButton37"
        Me.ToolStripButton37.ToolTipText = "Values on the diagrams visible"
        '
        'ToolStrip7
        '
        Me.ToolStrip7.ImageScalingSize = New System.Drawing.Size(32, 32)
        Me.ToolStrip7.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripButton68, Me.ToolStripSeparator9, Me.ToolStripButton48, Me.ToolStripSeparator31, Me.ToolStripButton6, Me.ToolStripSeparator38, Me.ToolStripButton7})
        Me.ToolStrip7.Location = New System.Drawing.Point(760, 0)
        Me.ToolStrip7.Name = "ToolStrip7"
        Me.ToolStrip7.Size = New System.Drawing.Size(214, 40)
        Me.ToolStrip7.TabIndex = 2
        Me.ToolStrip7.Text = "Analysis"
        '
        'ToolStripButton68
        '
        Me.ToolStripButton68.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton68.Image = CType(resources.GetObject("ToolStripButton68.Image"), System.Drawing.Image)
        Me.ToolStripButton68.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton68.Name = "ToolStripButton68"
        Me.ToolStripButton68.Size = New System.Drawing.Size(46, 40)
        Me.ToolStripButton68.Text = "ToolStripButton68"
        Me.ToolStripButton68.ToolTipText = "Run Analysis (F5)"
        '
        'ToolStripSeparator9
        '
        Me.ToolStripSeparator9.Name = "ToolStripSeparator9"
        Me.ToolStripSeparator9.Size = New System.Drawing.Size(6, 40)
        '
        'ToolStripButton48
        '
        Me.ToolStripButton48.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton48.Image = CType(resources.GetObject("ToolStripButton48.Image"), System.Drawing.Image)
        Me.ToolStripButton48.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton48.Name = "ToolStripButton48"
        Me.ToolStripButton48.Size = New System.Drawing.Size(46, 40)
        Me.ToolStripButton48.Text = "ToolStripButton48"
        Me.ToolStripButton48.ToolTipText = "Specify Results Locations"
        '
        'ToolStripSeparator31
        '
        Me.ToolStripSeparator31.Name = "ToolStripSeparator31"
        Me.ToolStripSeparator31.Size = New System.Drawing.Size(6, 40)
        '
        'ToolStripButton6
        '
        Me.ToolStripButton6.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton6.Image = CType(resources.GetObject("ToolStripButton6.Image"), System.Drawing.Image)
        Me.ToolStripButton6.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton6.Name = "ToolStripButton6"
        Me.ToolStripButton6.Size = New System.Drawing.Size(46, 40)
        Me.ToolStripButton6.Text = "ToolStripButton6"
        Me.ToolStripButton6.ToolTipText = "Results tables"
        '
        'ToolStripSeparator38
        '
        Me.ToolStripSeparator38.Name = "ToolStripSeparator38"
        Me.ToolStripSeparator38.Size = New System.Drawing.Size(6, 40)
        '
        'ToolStripButton7
        '
        Me.ToolStripButton7.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton7.Image = CType(resources.GetObject("ToolStripButton7.Image"), System.Drawing.Image)
        Me.ToolStripButton7.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton7.Name = "ToolStripButton7"
        Me.ToolStripButton7.Size = New System.Drawing.Size(46, 40)
        Me.ToolStripButton7.Text = "ToolStripButton7"
        Me.ToolStripButton7.ToolTipText = "Calculation report"
        '
        'ToolStrip6
        '
        Me.ToolStrip6.ImageScalingSize = New System.Drawing.Size(32, 32)
        Me.ToolStrip6.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripButton55, Me.ToolStripButton52})
        Me.ToolStrip6.Location = New System.Drawing.Point(672, 0)
        Me.ToolStrip6.Name = "ToolStrip6"
        Me.ToolStrip6.Size = New System.Drawing.Size(88, 40)
        Me.ToolStrip6.TabIndex = 3
        Me.ToolStrip6.Text = "Parameters"
        '
        'ToolStripButton55
        '
        Me.ToolStripButton55.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton55.Image = CType(resources.GetObject("ToolStripButton55.Image"), System.Drawing.Image)
        Me.ToolStripButton55.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton55.Name = "ToolStripButton55"
        Me.ToolStripButton55.Size = New System.Drawing.Size(46, 40)
        Me.ToolStripButton55.Text = "ToolStripButton55"
        Me.ToolStripButton55.ToolTipText = "Set Units"
        '
        'ToolStripButton52
        '
        Me.ToolStripButton52.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton52.Image = CType(resources.GetObject("ToolStripButton52.Image"), System.Drawing.Image)
        Me.ToolStripButton52.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton52.Name = "ToolStripButton52"
        Me.ToolStripButton52.Size = New System.Drawing.Size(46, 40)
        Me.ToolStripButton52.Text = "ToolStripButton52"
        Me.ToolStripButton52.ToolTipText = "Preferences"
        '
        'ToolStrip14
        '
        Me.ToolStrip14.ImageScalingSize = New System.Drawing.Size(32, 32)
        Me.ToolStrip14.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripButton74, Me.ToolStripButton75, Me.ToolStripSeparator2, Me.ToolStripDropDownButton5, Me.ToolStripButton77})
        Me.ToolStrip14.Location = New System.Drawing.Point(530, 0)
        Me.ToolStrip14.Name = "ToolStrip14"
        Me.ToolStrip14.Size = New System.Drawing.Size(142, 40)
        Me.ToolStrip14.TabIndex = 1
        Me.ToolStrip14.Text = "Assignments"
        '
        'ToolStripButton74
        '
        Me.ToolStripButton74.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton74.Image = CType(resources.GetObject("ToolStripButton74.Image"), System.Drawing.Image)
        Me.ToolStripButton74.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton74.Name = "ToolStripButton74"
        Me.ToolStripButton74.Size = New System.Drawing.Size(46, 40)
        Me.ToolStripButton74.Text = "ToolStripButton74"
        Me.ToolStripButton74.ToolTipText = "Add new Material"
        '
        'ToolStripButton75
        '
        Me.ToolStripButton75.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton75.Image = CType(resources.GetObject("ToolStripButton75.Image"), System.Drawing.Image)
        Me.ToolStripButton75.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton75.Name = "ToolStripButton75"
        Me.ToolStripButton75.Size = New System.Drawing.Size(46, 40)
        Me.ToolStripButton75.Text = "ToolStripButton75"
        Me.ToolStripButton75.ToolTipText = "Add new Cross section"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 40)
        '
        'ToolStripDropDownButton5
        '
        Me.ToolStripDropDownButton5.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripDropDownButton5.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem22, Me.ToolStripMenuItem69, Me.ToolStripMenuItem70, Me.TimeHistoryToolStripMenuItem})
        Me.ToolStripDropDownButton5.Image = CType(resources.GetObject("ToolStripDropDownButton5.Image"), System.Drawing.Image)
        Me.ToolStripDropDownButton5.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripDropDownButton5.Name = "ToolStripDropDownButton5"
        Me.ToolStripDropDownButton5.Size = New System.Drawing.Size(58, 40)
        Me.ToolStripDropDownButton5.Text = "ToolStripDropDownButton5"
        Me.ToolStripDropDownButton5.ToolTipText = "Add new Load Case"
        '
        'ToolStripMenuItem22
        '
        Me.ToolStripMenuItem22.Name = "ToolStripMenuItem22"
        Me.ToolStripMenuItem22.Size = New System.Drawing.Size(403, 44)
        Me.ToolStripMenuItem22.Text = "Linear static..."
        '
        'ToolStripMenuItem69
        '
        Me.ToolStripMenuItem69.Name = "ToolStripMenuItem69"
        Me.ToolStripMenuItem69.Size = New System.Drawing.Size(403, 44)
        Me.ToolStripMenuItem69.Text = "Non-Linear static (P-Δ)..."
        '
        'ToolStripMenuItem70
        '
        Me.ToolStripMenuItem70.Name = "ToolStripMenuItem70"
        Me.ToolStripMenuItem70.Size = New System.Drawing.Size(403, 44)
        Me.ToolStripMenuItem70.Text = "Response Spectrum..."
        '
        'TimeHistoryToolStripMenuItem
        '
        Me.TimeHistoryToolStripMenuItem.Name = "TimeHistoryToolStripMenuItem"
        Me.TimeHistoryToolStripMenuItem.Size = New System.Drawing.Size(403, 44)
        Me.TimeHistoryToolStripMenuItem.Text = "Time History..."
        '
        'ToolStripButton77
        '
        Me.ToolStripButton77.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton77.Image = CType(resources.GetObject("ToolStripButton77.Image"), System.Drawing.Image)
        Me.ToolStripButton77.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton77.Name = "ToolStripButton77"
        Me.ToolStripButton77.Size = New System.Drawing.Size(46, 40)
        Me.ToolStripButton77.Text = "ToolStripButton77"
        Me.ToolStripButton77.ToolTipText = "Add new Load Combination"
        '
        'ToolStrip5
        '
        Me.ToolStrip5.ImageScalingSize = New System.Drawing.Size(32, 32)
        Me.ToolStrip5.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripButton42, Me.ToolStripButton43, Me.ToolStripButton44, Me.ToolStripSeparator23, Me.ToolStripButton46, Me.ToolStripButton47, Me.ToolStripSeparator24, Me.ToolStripButton50})
        Me.ToolStrip5.Location = New System.Drawing.Point(10, 0)
        Me.ToolStrip5.Name = "ToolStrip5"
        Me.ToolStrip5.Size = New System.Drawing.Size(520, 40)
        Me.ToolStrip5.TabIndex = 0
        Me.ToolStrip5.Text = "Standard"
        '
        'ToolStripButton42
        '
        Me.ToolStripButton42.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton42.Image = CType(resources.GetObject("ToolStripButton42.Image"), System.Drawing.Image)
        Me.ToolStripButton42.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton42.Name = "ToolStripButton42"
        Me.ToolStripButton42.Size = New System.Drawing.Size(46, 40)
        Me.ToolStripButton42.Text = "ToolStripButton42"
        Me.ToolStripButton42.ToolTipText = "New"
        '
        'ToolStripButton43
        '
        Me.ToolStripButton43.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton43.Image = CType(resources.GetObject("ToolStripButton43.Image"), System.Drawing.Image)
        Me.ToolStripButton43.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton43.Name = "ToolStripButton43"
        Me.ToolStripButton43.Size = New System.Drawing.Size(46, 40)
        Me.ToolStripButton43.Text = "ToolStripButton43"
        Me.ToolStripButton43.ToolTipText = "Open"
        '
        'ToolStripButton44
        '
        Me.ToolStripButton44.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton44.Image = CType(resources.GetObject("ToolStripButton44.Image"), System.Drawing.Image)
        Me.ToolStripButton44.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton44.Name = "ToolStripButton44"
        Me.ToolStripButton44.Size = New System.Drawing.Size(46, 40)
        Me.ToolStripButton44.Text = "ToolStripButton44"
        Me.ToolStripButton44.ToolTipText = "Save"
        '
        'ToolStripSeparator23
        '
        Me.ToolStripSeparator23.Name = "ToolStripSeparator23"
        Me.ToolStripSeparator23.Size = New System.Drawing.Size(6, 40)
        '
        'ToolStripButton46
        '
        Me.ToolStripButton46.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton46.Image = CType(resources.GetObject("ToolStripButton46.Image"), System.Drawing.Image)
        Me.ToolStripButton46.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton46.Name = "ToolStripButton46"
        Me.ToolStripButton46.Size = New System.Drawing.Size(46, 40)
        Me.ToolStripButton46.Text = "ToolStripButton46"
        Me.ToolStripButton46.ToolTipText = "Undo"
        '
        'ToolStripButton47
        '
        Me.ToolStripButton47.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton47.Image = CType(resources.GetObject("ToolStripButton47.Image"), System.Drawing.Image)
        Me.ToolStripButton47.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton47.Name = "ToolStripButton47"
        Me.ToolStripButton47.Size = New System.Drawing.Size(46, 40)
        Me.ToolStripButton47.Text = "ToolStripButton47"
        Me.ToolStripButton47.ToolTipText = "Redo"
        '
        'ToolStripSeparator24
        '
        Me.ToolStripSeparator24.Name = "ToolStripSeparator24"
        Me.ToolStripSeparator24.Size = New System.Drawing.Size(6, 40)
        '
        'ToolStripButton50
        '
        Me.ToolStripButton50.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton50.Image = CType(resources.GetObject("ToolStripButton50.Image"), System.Drawing.Image)
        Me.ToolStripButton50.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton50.Name = "ToolStripButton50"
        Me.ToolStripButton50.Size = New System.Drawing.Size(46, 40)
        Me.ToolStripButton50.Text = "ToolStripButton50"
        Me.ToolStripButton50.ToolTipText = "Capture picture"
        '
        'ContextMenuStrip5
        '
        Me.ContextMenuStrip5.ImageScalingSize = New System.Drawing.Size(32, 32)
        Me.ContextMenuStrip5.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.StandardToolStripMenuItem, Me.AssignmentsToolStripMenuItem, Me.ParametersToolStripMenuItem, Me.AnalysisToolStripMenuItem1, Me.ToolStripMenuItem17, Me.ResetToolbarsToolStripMenuItem1})
        Me.ContextMenuStrip5.Name = "ContextMenuStrip5"
        Me.ContextMenuStrip5.Size = New System.Drawing.Size(260, 230)
        '
        'StandardToolStripMenuItem
        '
        Me.StandardToolStripMenuItem.Checked = True
        Me.StandardToolStripMenuItem.CheckOnClick = True
        Me.StandardToolStripMenuItem.CheckState = System.Windows.Forms.CheckState.Checked
        Me.StandardToolStripMenuItem.Name = "StandardToolStripMenuItem"
        Me.StandardToolStripMenuItem.Size = New System.Drawing.Size(259, 44)
        Me.StandardToolStripMenuItem.Text = "Standard"
        '
        'AssignmentsToolStripMenuItem
        '
        Me.AssignmentsToolStripMenuItem.Checked = True
        Me.AssignmentsToolStripMenuItem.CheckOnClick = True
        Me.AssignmentsToolStripMenuItem.CheckState = System.Windows.Forms.CheckState.Checked
        Me.AssignmentsToolStripMenuItem.Name = "AssignmentsToolStripMenuItem"
        Me.AssignmentsToolStripMenuItem.Size = New System.Drawing.Size(259, 44)
        Me.AssignmentsToolStripMenuItem.Text = "Assignments"
        '
        'ParametersToolStripMenuItem
        '
        Me.ParametersToolStripMenuItem.Checked = True
        Me.ParametersToolStripMenuItem.CheckOnClick = True
        Me.ParametersToolStripMenuItem.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ParametersToolStripMenuItem.Name = "ParametersToolStripMenuItem"
        Me.ParametersToolStripMenuItem.Size = New System.Drawing.Size(259, 44)
        Me.ParametersToolStripMenuItem.Text = "Parameters"
        '
        'AnalysisToolStripMenuItem1
        '
        Me.AnalysisToolStripMenuItem1.Checked = True
        Me.AnalysisToolStripMenuItem1.CheckOnClick = True
        Me.AnalysisToolStripMenuItem1.CheckState = System.Windows.Forms.CheckState.Checked
        Me.AnalysisToolStripMenuItem1.Name = "AnalysisToolStripMenuItem1"
        Me.AnalysisToolStripMenuItem1.Size = New System.Drawing.Size(259, 44)
        Me.AnalysisToolStripMenuItem1.Text = "Analysis"
        '
        'ToolStripMenuItem17
        '
        Me.ToolStripMenuItem17.Name = "ToolStripMenuItem17"
        Me.ToolStripMenuItem17.Size = New System.Drawing.Size(256, 6)
        '
        'ResetToolbarsToolStripMenuItem1
        '
        Me.ResetToolbarsToolStripMenuItem1.Name = "ResetToolbarsToolStripMenuItem1"
        Me.ResetToolbarsToolStripMenuItem1.Size = New System.Drawing.Size(259, 44)
        Me.ResetToolbarsToolStripMenuItem1.Text = "Reset toolbars"
        '
        'ContextMenuStrip2
        '
        Me.ContextMenuStrip2.ImageScalingSize = New System.Drawing.Size(32, 32)
        Me.ContextMenuStrip2.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem8, Me.ToolStripMenuItem56, Me.ToolStripMenuItem57, Me.ToolStripMenuItem58})
        Me.ContextMenuStrip2.Name = "ContextMenuStrip2"
        Me.ContextMenuStrip2.Size = New System.Drawing.Size(404, 180)
        '
        'ToolStripMenuItem8
        '
        Me.ToolStripMenuItem8.Name = "ToolStripMenuItem8"
        Me.ToolStripMenuItem8.Size = New System.Drawing.Size(403, 44)
        Me.ToolStripMenuItem8.Text = "Linear static..."
        '
        'ToolStripMenuItem56
        '
        Me.ToolStripMenuItem56.Name = "ToolStripMenuItem56"
        Me.ToolStripMenuItem56.Size = New System.Drawing.Size(403, 44)
        Me.ToolStripMenuItem56.Text = "Non-Linear static (P-Δ)..."
        '
        'ToolStripMenuItem57
        '
        Me.ToolStripMenuItem57.Name = "ToolStripMenuItem57"
        Me.ToolStripMenuItem57.Size = New System.Drawing.Size(403, 44)
        Me.ToolStripMenuItem57.Text = "Response Spectrum..."
        '
        'ToolStripMenuItem58
        '
        Me.ToolStripMenuItem58.Name = "ToolStripMenuItem58"
        Me.ToolStripMenuItem58.Size = New System.Drawing.Size(403, 44)
        Me.ToolStripMenuItem58.Text = "Time History..."
        '
        'ContextMenuStrip3
        '
        Me.ContextMenuStrip3.ImageScalingSize = New System.Drawing.Size(32, 32)
        Me.ContextMenuStrip3.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem63, Me.TriangularToolStripMenuItem, Me.SawtoothToolStripMenuItem, Me.ToolStripMenuItem62, Me.ToolStripMenuItem61, Me.ToolStripMenuItem64, Me.ToolStripMenuItem60})
        Me.ContextMenuStrip3.Name = "ContextMenuStrip3"
        Me.ContextMenuStrip3.Size = New System.Drawing.Size(299, 312)
        '
        'ToolStripMenuItem63
        '
        Me.ToolStripMenuItem63.Name = "ToolStripMenuItem63"
        Me.ToolStripMenuItem63.Size = New System.Drawing.Size(298, 44)
        Me.ToolStripMenuItem63.Text = "Ramp..."
        '
        'TriangularToolStripMenuItem
        '
        Me.TriangularToolStripMenuItem.Name = "TriangularToolStripMenuItem"
        Me.TriangularToolStripMenuItem.Size = New System.Drawing.Size(298, 44)
        Me.TriangularToolStripMenuItem.Text = "Triangular..."
        '
        'SawtoothToolStripMenuItem
        '
        Me.SawtoothToolStripMenuItem.Name = "SawtoothToolStripMenuItem"
        Me.SawtoothToolStripMenuItem.Size = New System.Drawing.Size(298, 44)
        Me.SawtoothToolStripMenuItem.Text = "Sawtooth..."
        '
        'ToolStripMenuItem62
        '
        Me.ToolStripMenuItem62.Name = "ToolStripMenuItem62"
        Me.ToolStripMenuItem62.Size = New System.Drawing.Size(298, 44)
        Me.ToolStripMenuItem62.Text = "Sine..."
        '
        'ToolStripMenuItem61
        '
        Me.ToolStripMenuItem61.Name = "ToolStripMenuItem61"
        Me.ToolStripMenuItem61.Size = New System.Drawing.Size(298, 44)
        Me.ToolStripMenuItem61.Text = "Cosine..."
        '
        'ToolStripMenuItem64
        '
        Me.ToolStripMenuItem64.Name = "ToolStripMenuItem64"
        Me.ToolStripMenuItem64.Size = New System.Drawing.Size(298, 44)
        Me.ToolStripMenuItem64.Text = "From file..."
        '
        'ToolStripMenuItem60
        '
        Me.ToolStripMenuItem60.Name = "ToolStripMenuItem60"
        Me.ToolStripMenuItem60.Size = New System.Drawing.Size(298, 44)
        Me.ToolStripMenuItem60.Text = "User defined..."
        '
        'ContextMenuStrip4
        '
        Me.ContextMenuStrip4.ImageScalingSize = New System.Drawing.Size(32, 32)
        Me.ContextMenuStrip4.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem65, Me.ToolStripMenuItem67, Me.ToolStripMenuItem68})
        Me.ContextMenuStrip4.Name = "ContextMenuStrip4"
        Me.ContextMenuStrip4.Size = New System.Drawing.Size(299, 136)
        '
        'ToolStripMenuItem65
        '
        Me.ToolStripMenuItem65.Name = "ToolStripMenuItem65"
        Me.ToolStripMenuItem65.Size = New System.Drawing.Size(298, 44)
        Me.ToolStripMenuItem65.Text = "Standard..."
        '
        'ToolStripMenuItem67
        '
        Me.ToolStripMenuItem67.Name = "ToolStripMenuItem67"
        Me.ToolStripMenuItem67.Size = New System.Drawing.Size(298, 44)
        Me.ToolStripMenuItem67.Text = "From file..."
        '
        'ToolStripMenuItem68
        '
        Me.ToolStripMenuItem68.Name = "ToolStripMenuItem68"
        Me.ToolStripMenuItem68.Size = New System.Drawing.Size(298, 44)
        Me.ToolStripMenuItem68.Text = "User defined..."
        '
        'SaveFileDialog1
        '
        Me.SaveFileDialog1.DefaultExt = "2df"
        Me.SaveFileDialog1.Filter = "Project files (*.2df)|*.2df"
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.DefaultExt = "2df"
        Me.OpenFileDialog1.Filter = "Project files (*.2df)|*.2df"
        Me.ToolStripContainer1.TopToolStripPanel.ContextMenuStrip = Me.ContextMenuStrip5
        Me.ToolStrip5.ContextMenuStrip = Me.ContextMenuStrip5
        Me.ToolStrip14.ContextMenuStrip = Me.ContextMenuStrip5
        Me.ToolStrip6.ContextMenuStrip = Me.ContextMenuStrip5
        Me.ToolStrip7.ContextMenuStrip = Me.ContextMenuStrip5
        '
        'Form1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(12.0!, 25.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(2740, 1425)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Controls.Add(Me.ToolStrip4)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Controls.Add(Me.ToolStripContainer1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MainMenuStrip = Me.MenuStrip1
        Me.Margin = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Me.Name = "Form1"
        Me.Text = "Form1"
        Me.ToolStrip4.ResumeLayout(False)
        Me.ToolStrip4.PerformLayout()
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.ToolStripContainer1.ContentPanel.ResumeLayout(False)
        Me.ToolStripContainer1.ContentPanel.PerformLayout()
        Me.ToolStripContainer1.TopToolStripPanel.ResumeLayout(False)
        Me.ToolStripContainer1.TopToolStripPanel.PerformLayout()
        Me.ToolStripContainer1.ResumeLayout(False)
        Me.ToolStripContainer1.PerformLayout()
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel1.PerformLayout()
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        Me.SplitContainer1.Panel2.PerformLayout()
        Me.SplitContainer1.ResumeLayout(False)
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        Me.TableLayoutPanel3.ResumeLayout(False)
        Me.TableLayoutPanel3.PerformLayout()
        Me.GroupBox8.ResumeLayout(False)
        Me.GroupBox8.PerformLayout()
        Me.GroupBox9.ResumeLayout(False)
        Me.GroupBox9.PerformLayout()
        Me.TableLayoutPanel8.ResumeLayout(False)
        Me.TableLayoutPanel8.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        CType(Me.DataGridView3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox7.ResumeLayout(False)
        Me.GroupBox7.PerformLayout()
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        Me.TableLayoutPanel7.ResumeLayout(False)
        Me.TableLayoutPanel7.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage2.PerformLayout()
        Me.TableLayoutPanel4.ResumeLayout(False)
        Me.TableLayoutPanel4.PerformLayout()
        Me.TableLayoutPanel6.ResumeLayout(False)
        Me.TableLayoutPanel6.PerformLayout()
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox6.PerformLayout()
        Me.TableLayoutPanel11.ResumeLayout(False)
        Me.TableLayoutPanel11.PerformLayout()
        Me.Panel5.ResumeLayout(False)
        CType(Me.DataGridView8, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.TableLayoutPanel10.ResumeLayout(False)
        Me.TableLayoutPanel10.PerformLayout()
        Me.Panel4.ResumeLayout(False)
        CType(Me.DataGridView2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage6.ResumeLayout(False)
        Me.TabPage6.PerformLayout()
        Me.TableLayoutPanel13.ResumeLayout(False)
        Me.TableLayoutPanel13.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.TableLayoutPanel14.ResumeLayout(False)
        Me.TableLayoutPanel14.PerformLayout()
        CType(Me.DataGridView4, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel7.ResumeLayout(False)
        Me.GroupBox10.ResumeLayout(False)
        Me.GroupBox10.PerformLayout()
        Me.TableLayoutPanel15.ResumeLayout(False)
        Me.TableLayoutPanel15.PerformLayout()
        CType(Me.DataGridView5, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel8.ResumeLayout(False)
        Me.TabPage5.ResumeLayout(False)
        Me.TabPage5.PerformLayout()
        Me.TableLayoutPanel5.ResumeLayout(False)
        Me.TableLayoutPanel5.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.TableLayoutPanel12.ResumeLayout(False)
        Me.TableLayoutPanel12.PerformLayout()
        CType(Me.DataGridView7, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel6.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.TableLayoutPanel9.ResumeLayout(False)
        Me.TableLayoutPanel9.PerformLayout()
        CType(Me.DataGridView6, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel3.ResumeLayout(False)
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel2.PerformLayout()
        Me.ToolStrip2.ResumeLayout(False)
        Me.ToolStrip2.PerformLayout()
        Me.TabControl2.ResumeLayout(False)
        Me.TabPage3.ResumeLayout(False)
        Me.TabPage3.PerformLayout()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.ToolStrip3.ResumeLayout(False)
        Me.ToolStrip3.PerformLayout()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.TabPage4.ResumeLayout(False)
        Me.TabPage4.PerformLayout()
        Me.TableLayoutPanel16.ResumeLayout(False)
        Me.TableLayoutPanel16.PerformLayout()
        Me.TableLayoutPanel17.ResumeLayout(False)
        Me.TableLayoutPanel17.PerformLayout()
        Me.TableLayoutPanel19.ResumeLayout(False)
        Me.TableLayoutPanel19.PerformLayout()
        CType(Me.NumericUpDown1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TableLayoutPanel18.ResumeLayout(False)
        Me.TableLayoutPanel18.PerformLayout()
        CType(Me.TrackBar1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ToolStrip9.ResumeLayout(False)
        Me.ToolStrip9.PerformLayout()
        Me.ToolStrip7.ResumeLayout(False)
        Me.ToolStrip7.PerformLayout()
        Me.ToolStrip6.ResumeLayout(False)
        Me.ToolStrip6.PerformLayout()
        Me.ToolStrip14.ResumeLayout(False)
        Me.ToolStrip14.PerformLayout()
        Me.ToolStrip5.ResumeLayout(False)
        Me.ToolStrip5.PerformLayout()
        Me.ContextMenuStrip5.ResumeLayout(False)
        Me.ContextMenuStrip5.PerformLayout()
        Me.ContextMenuStrip2.ResumeLayout(False)
        Me.ContextMenuStrip2.PerformLayout()
        Me.ContextMenuStrip3.ResumeLayout(False)
        Me.ContextMenuStrip3.PerformLayout()
        Me.ContextMenuStrip4.ResumeLayout(False)
        Me.ContextMenuStrip4.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub

End Class
