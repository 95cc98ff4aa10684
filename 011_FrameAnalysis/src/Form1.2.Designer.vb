Partial Class Form1
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form1))
        Me.ToolStripMenuItem5 = New System.Windows.Forms.ToolStripMenuItem()
        Me.MaterialsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.OptionsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem6 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem14 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStrip4 = New System.Windows.Forms.ToolStrip()
        Me.ToolStripButton13 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton8 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton9 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton15 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton16 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton1 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator40 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripDropDownButton4 = New System.Windows.Forms.ToolStripDropDownButton()
        Me.MaterialToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SectionToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SupportsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.NumberToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.LoadsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.LocalAxesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.EndReleasesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RigidOffsetsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.FrameTooltipsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator39 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButton10 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton11 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripLabel1 = New System.Windows.Forms.ToolStripLabel()
        Me.ToolStripTextBox1 = New System.Windows.Forms.ToolStripTextBox()
        Me.ToolStripLabel2 = New System.Windows.Forms.ToolStripLabel()
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
        Me.ToolStripStatusLabel1 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripStatusLabel3 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripStatusLabel2 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripDropDownButton1 = New System.Windows.Forms.ToolStripDropDownButton()
        Me.DefaultMetricToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem3 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripSeparator()
        Me.DetailsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.FileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.NewToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem19 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem40 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator28 = New System.Windows.Forms.ToolStripSeparator()
        Me.OpenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem53 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem74 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator14 = New System.Windows.Forms.ToolStripSeparator()
        Me.SaveToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SaveAsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem73 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator29 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripMenuItem41 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem4 = New System.Windows.Forms.ToolStripSeparator()
        Me.RecentProjectsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem9 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem10 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem7 = New System.Windows.Forms.ToolStripSeparator()
        Me.ExitToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem25 = New System.Windows.Forms.ToolStripMenuItem()
        Me.SelectToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AllToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator17 = New System.Windows.Forms.ToolStripSeparator()
        Me.ByMaterialToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ByCrossSectionToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem26 = New System.Windows.Forms.ToolStripSeparator()
        Me.AllDimensionLinesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AllLabelsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator20 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripMenuItem50 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ClearSelectionToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem29 = New System.Windows.Forms.ToolStripSeparator()
        Me.DeleteToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator30 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripMenuItem45 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator25 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripMenuItem59 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem38 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem34 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator36 = New System.Windows.Forms.ToolStripSeparator()
        Me.UndoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RedoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem31 = New System.Windows.Forms.ToolStripMenuItem()
        Me.PanToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem35 = New System.Windows.Forms.ToolStripSeparator()
        Me.ZoomInToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ZoomOutToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ZoomWindowToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ZoomFitToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.HelpToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ProjectInformationToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem27 = New System.Windows.Forms.ToolStripSeparator()
        Me.MaterialsToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.CrossSectionsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem49 = New System.Windows.Forms.ToolStripSeparator()
        Me.AddNewResponseSpectrumFunctionToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.StandardToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.FromFileToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.UserDefinedToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.AddNewTimeHistoryFunctionToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RampToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TriangularToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.SawtoothToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.SineToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CosineToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.FromFileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.UserDefinedToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem71 = New System.Windows.Forms.ToolStripSeparator()
        Me.AddNewLoadCaseToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.LinearStaticToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.NonlinearStaticToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ResponseSpectrumToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TimeHistoryToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.AddNewLoadCombinationToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem12 = New System.Windows.Forms.ToolStripMenuItem()
        Me.AddFrameToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.FixedFixedToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.FixedPinnedToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PinnedFixedToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PinnedPinnedToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem30 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem13 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripMenuItem33 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem36 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator42 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripMenuItem37 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem43 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem21 = New System.Windows.Forms.ToolStripSeparator()
        Me.PropertiesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem32 = New System.Windows.Forms.ToolStripMenuItem()
        Me.DrawLinearDimensionLineToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem51 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem66 = New System.Windows.Forms.ToolStripMenuItem()
        Me.DrawRadialDimensionLineToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem44 = New System.Windows.Forms.ToolStripSeparator()
        Me.DrawLabelToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AnalysisToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CalculationParametersToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem15 = New System.Windows.Forms.ToolStripSeparator()
        Me.RunAnalysisToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem72 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem46 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripMenuItem28 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator26 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripMenuItem11 = New System.Windows.Forms.ToolStripMenuItem()
        Me.AnalysisReportToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.OToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem24 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ViewOptionsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.ResetToFactoryDefaultSettingsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.HelpToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.UserManualToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem55 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator33 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripMenuItem54 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator10 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripMenuItem52 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator32 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripMenuItem42 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem48 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem47 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem23 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripMenuItem16 = New System.Windows.Forms.ToolStripMenuItem()
        Me.StandaloneToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator()
        Me.NetworkToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.NetworkLicenseSettingsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem18 = New System.Windows.Forms.ToolStripSeparator()
        Me.NetworkglobalToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.GlobalNetworkLicenseSettingsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem39 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem20 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator27 = New System.Windows.Forms.ToolStripSeparator()
        Me.AboutToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripContainer1 = New System.Windows.Forms.ToolStripContainer()
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.TableLayoutPanel3 = New System.Windows.Forms.TableLayoutPanel()
        Me.GroupBox8 = New System.Windows.Forms.GroupBox()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.GroupBox9 = New System.Windows.Forms.GroupBox()
        Me.TableLayoutPanel8 = New System.Windows.Forms.TableLayoutPanel()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.Button4 = New System.Windows.Forms.Button()
        Me.Button6 = New System.Windows.Forms.Button()
        Me.DataGridView3 = New System.Windows.Forms.DataGridView()
        Me.GroupBox7 = New System.Windows.Forms.GroupBox()
        Me.TextBox2 = New System.Windows.Forms.TextBox()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.TableLayoutPanel7 = New System.Windows.Forms.TableLayoutPanel()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Button7 = New System.Windows.Forms.Button()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.DataGridView1 = New System.Windows.Forms.DataGridView()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.TableLayoutPanel4 = New System.Windows.Forms.TableLayoutPanel()
        Me.TableLayoutPanel6 = New System.Windows.Forms.TableLayoutPanel()
        Me.GroupBox6 = New System.Windows.Forms.GroupBox()
        Me.TableLayoutPanel11 = New System.Windows.Forms.TableLayoutPanel()
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.Button13 = New System.Windows.Forms.Button()
        Me.DataGridView8 = New System.Windows.Forms.DataGridView()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.TableLayoutPanel10 = New System.Windows.Forms.TableLayoutPanel()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.Button5 = New System.Windows.Forms.Button()
        Me.Button11 = New System.Windows.Forms.Button()
        Me.Button12 = New System.Windows.Forms.Button()
        Me.DataGridView2 = New System.Windows.Forms.DataGridView()
        Me.TabPage6 = New System.Windows.Forms.TabPage()
        Me.TableLayoutPanel13 = New System.Windows.Forms.TableLayoutPanel()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.TableLayoutPanel14 = New System.Windows.Forms.TableLayoutPanel()
        Me.DataGridView4 = New System.Windows.Forms.DataGridView()
        Me.Panel7 = New System.Windows.Forms.Panel()
        Me.Button17 = New System.Windows.Forms.Button()
        Me.Button18 = New System.Windows.Forms.Button()
        Me.Button19 = New System.Windows.Forms.Button()
        Me.GroupBox10 = New System.Windows.Forms.GroupBox()
        Me.TableLayoutPanel15 = New System.Windows.Forms.TableLayoutPanel()
        Me.DataGridView5 = New System.Windows.Forms.DataGridView()
        Me.Panel8 = New System.Windows.Forms.Panel()
        Me.Button20 = New System.Windows.Forms.Button()
        Me.Button21 = New System.Windows.Forms.Button()
        Me.Button22 = New System.Windows.Forms.Button()
        Me.TabPage5 = New System.Windows.Forms.TabPage()
        Me.TableLayoutPanel5 = New System.Windows.Forms.TableLayoutPanel()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.TableLayoutPanel12 = New System.Windows.Forms.TableLayoutPanel()
        Me.DataGridView7 = New System.Windows.Forms.DataGridView()
        Me.Panel6 = New System.Windows.Forms.Panel()
        Me.Button16 = New System.Windows.Forms.Button()
        Me.Button15 = New System.Windows.Forms.Button()
        Me.Button14 = New System.Windows.Forms.Button()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.TableLayoutPanel9 = New System.Windows.Forms.TableLayoutPanel()
        Me.DataGridView6 = New System.Windows.Forms.DataGridView()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.Button8 = New System.Windows.Forms.Button()
        Me.Button9 = New System.Windows.Forms.Button()
        Me.Button10 = New System.Windows.Forms.Button()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.ToolStrip2 = New System.Windows.Forms.ToolStrip()
        Me.ToolStripButton3 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton26 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator21 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButton27 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator22 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButton28 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton29 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton30 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton34 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator47 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButton53 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton54 = New System.Windows.Forms.ToolStripButton()
        Me.TabControl2 = New System.Windows.Forms.TabControl()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.UserControl11 = New DrawControl.UserControl1()
        Me.ToolStrip3 = New System.Windows.Forms.ToolStrip()
        Me.ToolStripButton5 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator18 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButton36 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton35 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton38 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton39 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton40 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator19 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButton64 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton49 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton66 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton67 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.ToolStripButton2 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton56 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripDropDownButton2 = New System.Windows.Forms.ToolStripDropDownButton()
        Me.SdfsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DfToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.GfhToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripButton57 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton14 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator15 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButton18 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton17 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton24 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton19 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton4 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton25 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton70 = New System.Windows.Forms.ToolStripDropDownButton()
        Me.XSpringToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.YSpringToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ZSpringToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripButton20 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator12 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButton21 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton22 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton23 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator34 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButton41 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton31 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton32 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator11 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButton51 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton33 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator35 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButton45 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator44 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripComboBox1 = New System.Windows.Forms.ToolStripComboBox()
        Me.ToolStripSeparator45 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripComboBox2 = New System.Windows.Forms.ToolStripComboBox()
        Me.ToolStripSeparator46 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripComboBox3 = New System.Windows.Forms.ToolStripComboBox()
        Me.TabPage4 = New System.Windows.Forms.TabPage()
        Me.TableLayoutPanel16 = New System.Windows.Forms.TableLayoutPanel()
        Me.TableLayoutPanel17 = New System.Windows.Forms.TableLayoutPanel()
        Me.TableLayoutPanel19 = New System.Windows.Forms.TableLayoutPanel()
        Me.NumericUpDown1 = New System.Windows.Forms.NumericUpDown()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.TableLayoutPanel18 = New System.Windows.Forms.TableLayoutPanel()
        Me.TrackBar1 = New System.Windows.Forms.TrackBar()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.ToolStrip9 = New System.Windows.Forms.ToolStrip()
        Me.ToolStripButton106 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton105 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton104 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton103 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton102 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton12 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator43 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripLabel3 = New System.Windows.Forms.ToolStripLabel()
        Me.ToolStripComboBox6 = New System.Windows.Forms.ToolStripComboBox()
        Me.ToolStripSeparator37 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripDropDownButton3 = New System.Windows.Forms.ToolStripDropDownButton()
        Me.ShowMinimumValuesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ShowMaximumValuesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ShowBothMinAndMaxValuesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator13 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButton37 = New System.Windows.Forms.ToolStripButton()
        Me.UserControl12 = New DrawControl.UserControl1()
        Me.ToolStrip7 = New System.Windows.Forms.ToolStrip()
        Me.ToolStripButton68 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator9 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButton48 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator31 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButton6 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator38 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButton7 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStrip6 = New System.Windows.Forms.ToolStrip()
        Me.ToolStripButton55 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton52 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStrip14 = New System.Windows.Forms.ToolStrip()
        Me.ToolStripButton74 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton75 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripDropDownButton5 = New System.Windows.Forms.ToolStripDropDownButton()
        Me.ToolStripMenuItem22 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem69 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem70 = New System.Windows.Forms.ToolStripMenuItem()
        Me.TimeHistoryToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripButton77 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStrip5 = New System.Windows.Forms.ToolStrip()
        Me.ToolStripButton42 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton43 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton44 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator23 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButton46 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton47 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator24 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButton50 = New System.Windows.Forms.ToolStripButton()
        Me.ContextMenuStrip5 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.StandardToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AssignmentsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ParametersToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AnalysisToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem17 = New System.Windows.Forms.ToolStripSeparator()
        Me.ResetToolbarsToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.ContextMenuStrip2 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ToolStripMenuItem8 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem56 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem57 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem58 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ContextMenuStrip3 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ToolStripMenuItem63 = New System.Windows.Forms.ToolStripMenuItem()
        Me.TriangularToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SawtoothToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem62 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem61 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem64 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem60 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ContextMenuStrip4 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ToolStripMenuItem65 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem67 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem68 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStrip4.SuspendLayout()
        Me.StatusStrip1.SuspendLayout()
        Me.MenuStrip1.SuspendLayout()
        Me.ToolStripContainer1.ContentPanel.SuspendLayout()
        Me.ToolStripContainer1.TopToolStripPanel.SuspendLayout()
        Me.ToolStripContainer1.SuspendLayout()
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.TableLayoutPanel3.SuspendLayout()
        Me.GroupBox8.SuspendLayout()
        Me.GroupBox9.SuspendLayout()
        Me.TableLayoutPanel8.SuspendLayout()
        Me.Panel2.SuspendLayout()
        CType(Me.DataGridView3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox7.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.TableLayoutPanel7.SuspendLayout()
        Me.Panel1.SuspendLayout()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage2.SuspendLayout()
        Me.TableLayoutPanel4.SuspendLayout()
        Me.TableLayoutPanel6.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        Me.TableLayoutPanel11.SuspendLayout()
        Me.Panel5.SuspendLayout()
        CType(Me.DataGridView8, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        Me.TableLayoutPanel10.SuspendLayout()
        Me.Panel4.SuspendLayout()
        CType(Me.DataGridView2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage6.SuspendLayout()
        Me.TableLayoutPanel13.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.TableLayoutPanel14.SuspendLayout()
        CType(Me.DataGridView4, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel7.SuspendLayout()
        Me.GroupBox10.SuspendLayout()
        Me.TableLayoutPanel15.SuspendLayout()
        CType(Me.DataGridView5, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel8.SuspendLayout()
        Me.TabPage5.SuspendLayout()
        Me.TableLayoutPanel5.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.TableLayoutPanel12.SuspendLayout()
        CType(Me.DataGridView7, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel6.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.TableLayoutPanel9.SuspendLayout()
        CType(Me.DataGridView6, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel3.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.ToolStrip2.SuspendLayout()
        Me.TabControl2.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.ToolStrip3.SuspendLayout()
        Me.ToolStrip1.SuspendLayout()
        Me.TabPage4.SuspendLayout()
        Me.TableLayoutPanel16.SuspendLayout()
        Me.TableLayoutPanel17.SuspendLayout()
        Me.TableLayoutPanel19.SuspendLayout()
        CType(Me.NumericUpDown1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TableLayoutPanel18.SuspendLayout()
        CType(Me.TrackBar1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ToolStrip9.SuspendLayout()
        Me.ToolStrip7.SuspendLayout()
        Me.ToolStrip6.SuspendLayout()
        Me.ToolStrip14.SuspendLayout()
        Me.ToolStrip5.SuspendLayout()
        Me.ContextMenuStrip5.SuspendLayout()
        Me.ContextMenuStrip2.SuspendLayout()
        Me.ContextMenuStrip3.SuspendLayout()
        Me.ContextMenuStrip4.SuspendLayout()
        Me.SuspendLayout()
        '
        'ToolStripMenuItem5
        '
        Me.ToolStripMenuItem5.Checked = True
        Me.ToolStripMenuItem5.CheckOnClick = True
        Me.ToolStripMenuItem5.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ToolStripMenuItem5.Name = "ToolStripMenuItem5"
        Me.ToolStripMenuItem5.Size = New System.Drawing.Size(148, 22)
        Me.ToolStripMenuItem5.Text = "Standard"
        '
        'MaterialsToolStripMenuItem
        '
        Me.MaterialsToolStripMenuItem.Checked = True
        Me.MaterialsToolStripMenuItem.CheckOnClick = True
        Me.MaterialsToolStripMenuItem.CheckState = System.Windows.Forms.CheckState.Checked
        Me.MaterialsToolStripMenuItem.Name = "MaterialsToolStripMenuItem"
        Me.MaterialsToolStripMenuItem.Size = New System.Drawing.Size(148, 22)
        Me.MaterialsToolStripMenuItem.Text = "Materials"
        '
        'OptionsToolStripMenuItem
        '
        Me.OptionsToolStripMenuItem.Checked = True
        Me.OptionsToolStripMenuItem.CheckOnClick = True
        Me.OptionsToolStripMenuItem.CheckState = System.Windows.Forms.CheckState.Checked
        Me.OptionsToolStripMenuItem.Name = "OptionsToolStripMenuItem"
        Me.OptionsToolStripMenuItem.Size = New System.Drawing.Size(148, 22)
        Me.OptionsToolStripMenuItem.Text = "Options"
        '
        'ToolStripMenuItem6
        '
        Me.ToolStripMenuItem6.Checked = True
        Me.ToolStripMenuItem6.CheckOnClick = True
        Me.ToolStripMenuItem6.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ToolStripMenuItem6.Name = "ToolStripMenuItem6"
        Me.ToolStripMenuItem6.Size = New System.Drawing.Size(148, 22)
        Me.ToolStripMenuItem6.Text = "Analysis"
        '
        'ToolStripMenuItem14
        '
        Me.ToolStripMenuItem14.Name = "ToolStripMenuItem14"
        Me.ToolStripMenuItem14.Size = New System.Drawing.Size(145, 6)
        '
        'ToolStrip4
        '
        Me.ToolStrip4.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.ToolStrip4.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStrip4.ImageScalingSize = New System.Drawing.Size(32, 32)
        Me.ToolStrip4.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripButton13, Me.ToolStripButton8, Me.ToolStripButton9, Me.ToolStripButton15, Me.ToolStripButton16, Me.ToolStripButton1, Me.ToolStripSeparator40, Me.ToolStripDropDownButton4, Me.ToolStripSeparator39, Me.ToolStripButton10, Me.ToolStripButton11, Me.ToolStripSeparator1, Me.ToolStripLabel1, Me.ToolStripTextBox1, Me.ToolStripLabel2})
        Me.ToolStrip4.Location = New System.Drawing.Point(0, 1343)
        Me.ToolStrip4.Name = "ToolStrip4"
        Me.ToolStrip4.Padding = New System.Windows.Forms.Padding(0, 0, 4, 0)
        Me.ToolStrip4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ToolStrip4.Size = New System.Drawing.Size(2740, 42)
        Me.ToolStrip4.TabIndex = 36
        '
        'ToolStripButton13
        '
        Me.ToolStripButton13.Checked = True
        Me.ToolStripButton13.CheckOnClick = True
        Me.ToolStripButton13.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ToolStripButton13.Image = CType(resources.GetObject("ToolStripButton13.Image"), System.Drawing.Image)
        Me.ToolStripButton13.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ToolStripButton13.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton13.Name = "ToolStripButton13"
        Me.ToolStripButton13.Size = New System.Drawing.Size(91, 36)
        Me.ToolStripButton13.Tag = "tsbAxes"
        Me.ToolStripButton13.Text = "Axes"
        Me.ToolStripButton13.ToolTipText = "Axes visible"
        '
        'ToolStripButton8
        '
        Me.ToolStripButton8.Checked = True
        Me.ToolStripButton8.CheckOnClick = True
        Me.ToolStripButton8.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ToolStripButton8.Image = CType(resources.GetObject("ToolStripButton8.Image"), System.Drawing.Image)
        Me.ToolStripButton8.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ToolStripButton8.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton8.Name = "ToolStripButton8"
        Me.ToolStripButton8.Size = New System.Drawing.Size(86, 36)
        Me.ToolStripButton8.Tag = "tsbGrid"
        Me.ToolStripButton8.Text = "Grid"
        Me.ToolStripButton8.ToolTipText = "Grid visible"
        '
        'ToolStripButton9
        '
        Me.ToolStripButton9.Checked = True
        Me.ToolStripButton9.CheckOnClick = True
        Me.ToolStripButton9.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ToolStripButton9.Image = CType(resources.GetObject("ToolStripButton9.Image"), System.Drawing.Image)
        Me.ToolStripButton9.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ToolStripButton9.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton9.Name = "ToolStripButton9"
        Me.ToolStripButton9.Size = New System.Drawing.Size(97, 36)
        Me.ToolStripButton9.Tag = "tsbRuler"
        Me.ToolStripButton9.Text = "Ruler"
        Me.ToolStripButton9.ToolTipText = "Ruler visible"
        '
        'ToolStripButton15
        '
        Me.ToolStripButton15.CheckOnClick = True
        Me.ToolStripButton15.Image = CType(resources.GetObject("ToolStripButton15.Image"), System.Drawing.Image)
        Me.ToolStripButton15.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ToolStripButton15.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton15.Name = "ToolStripButton15"
        Me.ToolStripButton15.Size = New System.Drawing.Size(213, 36)
        Me.ToolStripButton15.Tag = "tsbDrawCross"
        Me.ToolStripButton15.Text = "View wire frame"
        Me.ToolStripButton15.ToolTipText = "Draw cross at current point"
        '
        'ToolStripButton16
        '
        Me.ToolStripButton16.CheckOnClick = True
        Me.ToolStripButton16.Image = CType(resources.GetObject("ToolStripButton16.Image"), System.Drawing.Image)
        Me.ToolStripButton16.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ToolStripButton16.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton16.Name = "ToolStripButton16"
        Me.ToolStripButton16.Size = New System.Drawing.Size(142, 36)
        Me.ToolStripButton16.Tag = "tsbDimLines"
        Me.ToolStripButton16.Text = "Dim lines"
        Me.ToolStripButton16.ToolTipText = "Dim lines visible"
        '
        'ToolStripButton1
        '
        Me.ToolStripButton1.CheckOnClick = True
        Me.ToolStripButton1.Image = CType(resources.GetObject("ToolStripButton1.Image"), System.Drawing.Image)
        Me.ToolStripButton1.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ToolStripButton1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton1.Name = "ToolStripButton1"
        Me.ToolStripButton1.Size = New System.Drawing.Size(108, 36)
        Me.ToolStripButton1.Tag = "tsbLabels"
        Me.ToolStripButton1.Text = "Labels"
        Me.ToolStripButton1.ToolTipText = "Labels visible"
        '
        'ToolStripSeparator40
        '
        Me.ToolStripSeparator40.Name = "ToolStripSeparator40"
        Me.ToolStripSeparator40.Size = New System.Drawing.Size(6, 42)
        '
        'ToolStripDropDownButton4
        '
        Me.ToolStripDropDownButton4.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripDropDownButton4.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MaterialToolStripMenuItem, Me.SectionToolStripMenuItem, Me.SupportsToolStripMenuItem, Me.NumberToolStripMenuItem, Me.LoadsToolStripMenuItem, Me.LocalAxesToolStripMenuItem, Me.EndReleasesToolStripMenuItem, Me.RigidOffsetsToolStripMenuItem, Me.ToolStripSeparator4, Me.FrameTooltipsToolStripMenuItem})
        Me.ToolStripDropDownButton4.Image = CType(resources.GetObject("ToolStripDropDownButton4.Image"), System.Drawing.Image)
        Me.ToolStripDropDownButton4.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripDropDownButton4.Name = "ToolStripDropDownButton4"
        Me.ToolStripDropDownButton4.Size = New System.Drawing.Size(172, 36)
        Me.ToolStripDropDownButton4.Text = "Element info"
        Me.ToolStripDropDownButton4.ToolTipText = "Element info visible"
        '
        'MaterialToolStripMenuItem
        '
        Me.MaterialToolStripMenuItem.CheckOnClick = True
        Me.MaterialToolStripMenuItem.Name = "MaterialToolStripMenuItem"
        Me.MaterialToolStripMenuItem.Size = New System.Drawing.Size(321, 44)
        Me.MaterialToolStripMenuItem.Text = "Materials"
        Me.MaterialToolStripMenuItem.ToolTipText = "Material assignments visible"
        '
        'SectionToolStripMenuItem
        '
        Me.SectionToolStripMenuItem.CheckOnClick = True
        Me.SectionToolStripMenuItem.Name = "SectionToolStripMenuItem"
        Me.SectionToolStripMenuItem.Size = New System.Drawing.Size(321, 44)
        Me.SectionToolStripMenuItem.Text = "Sections"
        Me.SectionToolStripMenuItem.ToolTipText = "Section assignments visible"
        '
        'SupportsToolStripMenuItem
        '
        Me.SupportsToolStripMenuItem.Checked = True
        Me.SupportsToolStripMenuItem.CheckOnClick = True
        Me.SupportsToolStripMenuItem.CheckState = System.Windows.Forms.CheckState.Checked
        Me.SupportsToolStripMenuItem.Name = "SupportsToolStripMenuItem"
        Me.SupportsToolStripMenuItem.Size = New System.Drawing.Size(321, 44)
        Me.SupportsToolStripMenuItem.Text = "Supports"
        Me.SupportsToolStripMenuItem.ToolTipText = "Supports visible"
        '
        'NumberToolStripMenuItem
        '
        Me.NumberToolStripMenuItem.Checked = True
        Me.NumberToolStripMenuItem.CheckOnClick = True
        Me.NumberToolStripMenuItem.CheckState = System.Windows.Forms.CheckState.Checked
        Me.NumberToolStripMenuItem.Name = "NumberToolStripMenuItem"
        Me.NumberToolStripMenuItem.Size = New System.Drawing.Size(321, 44)
        Me.NumberToolStripMenuItem.Text = "Number"
        Me.NumberToolStripMenuItem.ToolTipText = "Element number visible"
        '
        'LoadsToolStripMenuItem
        '
        Me.LoadsToolStripMenuItem.Checked = True
        Me.LoadsToolStripMenuItem.CheckOnClick = True
        Me.LoadsToolStripMenuItem.CheckState = System.Windows.Forms.CheckState.Checked
        Me.LoadsToolStripMenuItem.Name = "LoadsToolStripMenuItem"
        Me.LoadsToolStripMenuItem.Size = New System.Drawing.Size(321, 44)
        Me.LoadsToolStripMenuItem.Text = "Loads"
        Me.LoadsToolStripMenuItem.ToolTipText = "Load assignments visible"
        '
        'LocalAxesToolStripMenuItem
        '
        Me.LocalAxesToolStripMenuItem.CheckOnClick = True
        Me.LocalAxesToolStripMenuItem.Name = "LocalAxesToolStripMenuItem"
        Me.LocalAxesToolStripMenuItem.Size = New System.Drawing.Size(321, 44)
        Me.LocalAxesToolStripMenuItem.Text = "Local axes"
        Me.LocalAxesToolStripMenuItem.ToolTipText = "Local axes visible"
        '
        'EndReleasesToolStripMenuItem
        '
        Me.EndReleasesToolStripMenuItem.Checked = True
        Me.EndReleasesToolStripMenuItem.CheckOnClick = True
        Me.EndReleasesToolStripMenuItem.CheckState = System.Windows.Forms.CheckState.Checked
        Me.EndReleasesToolStripMenuItem.Name = "EndReleasesToolStripMenuItem"
        Me.EndReleasesToolStripMenuItem.Size = New System.Drawing.Size(321, 44)
        Me.EndReleasesToolStripMenuItem.Text = "End releases"
        Me.EndReleasesToolStripMenuItem.ToolTipText = "End releases visible"
        '
        'RigidOffsetsToolStripMenuItem
        '
        Me.RigidOffsetsToolStripMenuItem.Checked = True
        Me.RigidOffsetsToolStripMenuItem.CheckOnClick = True
        Me.RigidOffsetsToolStripMenuItem.CheckState = System.Windows.Forms.CheckState.Checked
        Me.RigidOffsetsToolStripMenuItem.Name = "RigidOffsetsToolStripMenuItem"
        Me.RigidOffsetsToolStripMenuItem.Size = New System.Drawing.Size(321, 44)
        Me.RigidOffsetsToolStripMenuItem.Text = "Rigid offsets"
        Me.RigidOffsetsToolStripMenuItem.ToolTipText = "Ridig offsets visible"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(318, 6)
        '
        'FrameTooltipsToolStripMenuItem
        '
        Me.FrameTooltipsToolStripMenuItem.Checked = True
        Me.FrameTooltipsToolStripMenuItem.CheckOnClick = True
        Me.FrameTooltipsToolStripMenuItem.CheckState = System.Windows.Forms.CheckState.Checked
        Me.FrameTooltipsToolStripMenuItem.Name = "FrameTooltipsToolStripMenuItem"
        Me.FrameTooltipsToolStripMenuItem.Size = New System.Drawing.Size(321, 44)
        Me.FrameTooltipsToolStripMenuItem.Text = "Element tooltips"
        Me.FrameTooltipsToolStripMenuItem.ToolTipText = "Frame element tooltips visible"
        '
        'ToolStripSeparator39
        '
        Me.ToolStripSeparator39.Name = "ToolStripSeparator39"
        Me.ToolStripSeparator39.Size = New System.Drawing.Size(6, 42)
        '
        'ToolStripButton10
        '
        Me.ToolStripButton10.Checked = True
        Me.ToolStripButton10.CheckOnClick = True
        Me.ToolStripButton10.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ToolStripButton10.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripButton10.Image = CType(resources.GetObject("ToolStripButton10.Image"), System.Drawing.Image)
        Me.ToolStripButton10.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton10.Name = "ToolStripButton10"
        Me.ToolStripButton10.Size = New System.Drawing.Size(149, 36)
        Me.ToolStripButton10.Tag = "tsbSnapToGrid"
        Me.ToolStripButton10.Text = "Snap to grid"
        Me.ToolStripButton10.ToolTipText = "Snap to grid (active only when drawing)"
        '
        'ToolStripButton11
        '
        Me.ToolStripButton11.CheckOnClick = True
        Me.ToolStripButton11.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripButton11.Image = CType(resources.GetObject("ToolStripButton11.Image"), System.Drawing.Image)
        Me.ToolStripButton11.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton11.Name = "ToolStripButton11"
        Me.ToolStripButton11.Size = New System.Drawing.Size(222, 36)
        Me.ToolStripButton11.Tag = "tsbSnapToMidPoints"
        Me.ToolStripButton11.Text = "Snap to Mid points"
        Me.ToolStripButton11.ToolTipText = "Snap to Mid points (active only when drawing)"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 42)
        '
        'ToolStripLabel1
        '
        Me.ToolStripLabel1.Name = "ToolStripLabel1"
        Me.ToolStripLabel1.Size = New System.Drawing.Size(153, 36)
        Me.ToolStripLabel1.Text = "Grid distance"
        '
        'ToolStripTextBox1
        '
        Me.ToolStripTextBox1.AutoSize = False
        Me.ToolStripTextBox1.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.ToolStripTextBox1.Name = "ToolStripTextBox1"
        Me.ToolStripTextBox1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ToolStripTextBox1.Size = New System.Drawing.Size(70, 25)
        ' Mono lays a tool strip's items out at their preferred size, whatever AutoSize says: the
        ' box's own minimum keeps it 70 px wide there.
        Me.ToolStripTextBox1.TextBox.MinimumSize = New System.Drawing.Size(70, 0)
        Me.ToolStripTextBox1.TextBoxTextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'ToolStripLabel2
        '
        Me.ToolStripLabel2.Name = "ToolStripLabel2"
        Me.ToolStripLabel2.Size = New System.Drawing.Size(30, 36)
        Me.ToolStripLabel2.Text = "ft"
        '
        'StatusStrip1
        '
        Me.StatusStrip1.ImageScalingSize = New System.Drawing.Size(32, 32)
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripStatusLabel1, Me.ToolStripStatusLabel3, Me.ToolStripStatusLabel2, Me.ToolStripDropDownButton1})
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 1385)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Padding = New System.Windows.Forms.Padding(2, 0, 28, 0)
        Me.StatusStrip1.Size = New System.Drawing.Size(2740, 40)
        Me.StatusStrip1.TabIndex = 37
        '
        'ToolStripStatusLabel1
        '
        Me.ToolStripStatusLabel1.Name = "ToolStripStatusLabel1"
        Me.ToolStripStatusLabel1.Size = New System.Drawing.Size(0, 30)
        '
        'ToolStripStatusLabel3
        '
        Me.ToolStripStatusLabel3.Name = "ToolStripStatusLabel3"
        Me.ToolStripStatusLabel3.Size = New System.Drawing.Size(2281, 30)
        Me.ToolStripStatusLabel3.Spring = True
        Me.ToolStripStatusLabel3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ToolStripStatusLabel2
        '
        Me.ToolStripStatusLabel2.AutoSize = False
        Me.ToolStripStatusLabel2.Name = "ToolStripStatusLabel2"
        Me.ToolStripStatusLabel2.Size = New System.Drawing.Size(150, 30)
        '
        'ToolStripDropDownButton1
        '
        Me.ToolStripDropDownButton1.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.DefaultMetricToolStripMenuItem, Me.ToolStripMenuItem3, Me.ToolStripMenuItem2, Me.ToolStripMenuItem1, Me.DetailsToolStripMenuItem})
        Me.ToolStripDropDownButton1.Image = CType(resources.GetObject("ToolStripDropDownButton1.Image"), System.Drawing.Image)
        Me.ToolStripDropDownButton1.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ToolStripDropDownButton1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripDropDownButton1.Name = "ToolStripDropDownButton1"
        Me.ToolStripDropDownButton1.Size = New System.Drawing.Size(279, 36)
        Me.ToolStripDropDownButton1.Text = "Units: Default Metric"
        '
        'DefaultMetricToolStripMenuItem
        '
        Me.DefaultMetricToolStripMenuItem.Name = "DefaultMetricToolStripMenuItem"
        Me.DefaultMetricToolStripMenuItem.Size = New System.Drawing.Size(300, 44)
        Me.DefaultMetricToolStripMenuItem.Text = "Default Metric"
        '
        'ToolStripMenuItem3
        '
        Me.ToolStripMenuItem3.Name = "ToolStripMenuItem3"
        Me.ToolStripMenuItem3.Size = New System.Drawing.Size(300, 44)
        Me.ToolStripMenuItem3.Text = "Default US"
        '
        'ToolStripMenuItem2
        '
        Me.ToolStripMenuItem2.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        Me.ToolStripMenuItem2.Size = New System.Drawing.Size(300, 44)
        Me.ToolStripMenuItem2.Text = "Custom..."
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(297, 6)
        '
        'DetailsToolStripMenuItem
        '
        Me.DetailsToolStripMenuItem.Name = "DetailsToolStripMenuItem"
        Me.DetailsToolStripMenuItem.Size = New System.Drawing.Size(300, 44)
        Me.DetailsToolStripMenuItem.Text = "Details..."
        '
        'MenuStrip1
        '
        Me.MenuStrip1.GripMargin = New System.Windows.Forms.Padding(2, 2, 0, 2)
        Me.MenuStrip1.ImageScalingSize = New System.Drawing.Size(32, 32)
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FileToolStripMenuItem, Me.ToolStripMenuItem25, Me.ToolStripMenuItem31, Me.HelpToolStripMenuItem, Me.ToolStripMenuItem12, Me.ToolStripMenuItem32, Me.AnalysisToolStripMenuItem, Me.OToolStripMenuItem, Me.HelpToolStripMenuItem1})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(2740, 44)
        Me.MenuStrip1.TabIndex = 0
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'FileToolStripMenuItem
        '
        Me.FileToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.NewToolStripMenuItem, Me.ToolStripMenuItem19, Me.ToolStripMenuItem40, Me.ToolStripSeparator28, Me.OpenToolStripMenuItem, Me.ToolStripMenuItem53, Me.ToolStripMenuItem74, Me.ToolStripSeparator14, Me.SaveToolStripMenuItem, Me.SaveAsToolStripMenuItem, Me.ToolStripMenuItem73, Me.ToolStripSeparator29, Me.ToolStripMenuItem41, Me.ToolStripMenuItem4, Me.RecentProjectsToolStripMenuItem, Me.ToolStripMenuItem7, Me.ExitToolStripMenuItem})
        Me.FileToolStripMenuItem.Name = "FileToolStripMenuItem"
        Me.FileToolStripMenuItem.Size = New System.Drawing.Size(71, 36)
        Me.FileToolStripMenuItem.Text = "File"
        '
        'NewToolStripMenuItem
        '
        Me.NewToolStripMenuItem.Image = CType(resources.GetObject("NewToolStripMenuItem.Image"), System.Drawing.Image)
        Me.NewToolStripMenuItem.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.NewToolStripMenuItem.Name = "NewToolStripMenuItem"
        Me.NewToolStripMenuItem.ShortcutKeys = System.Windows.Forms.Keys.N Or System.Windows.Forms.Keys.Control
        Me.NewToolStripMenuItem.Size = New System.Drawing.Size(493, 44)
        Me.NewToolStripMenuItem.Text = "New"
        '
        'ToolStripMenuItem19
        '
        Me.ToolStripMenuItem19.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ToolStripMenuItem19.Name = "ToolStripMenuItem19"
        Me.ToolStripMenuItem19.Size = New System.Drawing.Size(493, 44)
        Me.ToolStripMenuItem19.Text = "New from template..."
        '
        'ToolStripMenuItem40
        '
        Me.ToolStripMenuItem40.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ToolStripMenuItem40.Name = "ToolStripMenuItem40"
        Me.ToolStripMenuItem40.Size = New System.Drawing.Size(493, 44)
        Me.ToolStripMenuItem40.Text = "New from existing..."
        '
        'ToolStripSeparator28
        '
        Me.ToolStripSeparator28.Name = "ToolStripSeparator28"
        Me.ToolStripSeparator28.Size = New System.Drawing.Size(490, 6)
        '
        'OpenToolStripMenuItem
        '
        Me.OpenToolStripMenuItem.Image = CType(resources.GetObject("OpenToolStripMenuItem.Image"), System.Drawing.Image)
        Me.OpenToolStripMenuItem.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.OpenToolStripMenuItem.Name = "OpenToolStripMenuItem"
        Me.OpenToolStripMenuItem.ShortcutKeys = System.Windows.Forms.Keys.O Or System.Windows.Forms.Keys.Control
        Me.OpenToolStripMenuItem.Size = New System.Drawing.Size(493, 44)
        Me.OpenToolStripMenuItem.Text = "Open..."
        '
        'ToolStripMenuItem53
        '
        Me.ToolStripMenuItem53.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ToolStripMenuItem53.Name = "ToolStripMenuItem53"
        Me.ToolStripMenuItem53.Size = New System.Drawing.Size(493, 44)
        Me.ToolStripMenuItem53.Text = "Open sample project..."
        '
        'ToolStripMenuItem74
        '
        Me.ToolStripMenuItem74.Name = "ToolStripMenuItem74"
        Me.ToolStripMenuItem74.Size = New System.Drawing.Size(493, 44)
        Me.ToolStripMenuItem74.Text = "Import Text file..."
        '
        'ToolStripSeparator14
        '
        Me.ToolStripSeparator14.Name = "ToolStripSeparator14"
        Me.ToolStripSeparator14.Size = New System.Drawing.Size(490, 6)
        '
        'SaveToolStripMenuItem
        '
        Me.SaveToolStripMenuItem.Image = CType(resources.GetObject("SaveToolStripMenuItem.Image"), System.Drawing.Image)
        Me.SaveToolStripMenuItem.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.SaveToolStripMenuItem.Name = "SaveToolStripMenuItem"
        Me.SaveToolStripMenuItem.ShortcutKeys = System.Windows.Forms.Keys.S Or System.Windows.Forms.Keys.Control
        Me.SaveToolStripMenuItem.Size = New System.Drawing.Size(493, 44)
        Me.SaveToolStripMenuItem.Text = "Save"
        '
        'SaveAsToolStripMenuItem
        '
        Me.SaveAsToolStripMenuItem.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.SaveAsToolStripMenuItem.Name = "SaveAsToolStripMenuItem"
        Me.SaveAsToolStripMenuItem.ShortcutKeys = System.Windows.Forms.Keys.S Or System.Windows.Forms.Keys.Shift Or System.Windows.Forms.Keys.Control
        Me.SaveAsToolStripMenuItem.Size = New System.Drawing.Size(493, 44)
        Me.SaveAsToolStripMenuItem.Text = "Save As..."
        '
        'ToolStripMenuItem73
        '
        Me.ToolStripMenuItem73.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ToolStripMenuItem73.Name = "ToolStripMenuItem73"
        Me.ToolStripMenuItem73.ShortcutKeys = System.Windows.Forms.Keys.E Or System.Windows.Forms.Keys.Shift Or System.Windows.Forms.Keys.Control
        Me.ToolStripMenuItem73.Size = New System.Drawing.Size(493, 44)
        Me.ToolStripMenuItem73.Text = "Export to Text file..."
        '
        'ToolStripSeparator29
        '
        Me.ToolStripSeparator29.Name = "ToolStripSeparator29"
        Me.ToolStripSeparator29.Size = New System.Drawing.Size(490, 6)
        '
        'ToolStripMenuItem41
        '
        Me.ToolStripMenuItem41.Image = CType(resources.GetObject("ToolStripMenuItem41.Image"), System.Drawing.Image)
        Me.ToolStripMenuItem41.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ToolStripMenuItem41.Name = "ToolStripMenuItem41"
        Me.ToolStripMenuItem41.ShortcutKeys = System.Windows.Forms.Keys.P Or System.Windows.Forms.Keys.Shift Or System.Windows.Forms.Keys.Control
        Me.ToolStripMenuItem41.Size = New System.Drawing.Size(493, 44)
        Me.ToolStripMenuItem41.Text = "Capture picture..."
        '
        'ToolStripMenuItem4
        '
        Me.ToolStripMenuItem4.Name = "ToolStripMenuItem4"
        Me.ToolStripMenuItem4.Size = New System.Drawing.Size(490, 6)
        '
        'RecentProjectsToolStripMenuItem
        '
        Me.RecentProjectsToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem9, Me.ToolStripMenuItem10})
        Me.RecentProjectsToolStripMenuItem.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.RecentProjectsToolStripMenuItem.Name = "RecentProjectsToolStripMenuItem"
        Me.RecentProjectsToolStripMenuItem.Size = New System.Drawing.Size(493, 44)
        Me.RecentProjectsToolStripMenuItem.Text = "Recent Projects"
        '
        'ToolStripMenuItem9
        '
        Me.ToolStripMenuItem9.Name = "ToolStripMenuItem9"
        Me.ToolStripMenuItem9.Size = New System.Drawing.Size(160, 44)
        Me.ToolStripMenuItem9.Text = "1"
        '
        'ToolStripMenuItem10
        '
        Me.ToolStripMenuItem10.Name = "ToolStripMenuItem10"
        Me.ToolStripMenuItem10.Size = New System.Drawing.Size(160, 44)
        Me.ToolStripMenuItem10.Text = "2"
        '
        'ToolStripMenuItem7
        '
        Me.ToolStripMenuItem7.Name = "ToolStripMenuItem7"
        Me.ToolStripMenuItem7.Size = New System.Drawing.Size(490, 6)
        '
        'ExitToolStripMenuItem
        '
        Me.ExitToolStripMenuItem.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ExitToolStripMenuItem.Name = "ExitToolStripMenuItem"
        Me.ExitToolStripMenuItem.ShortcutKeys = System.Windows.Forms.Keys.F4 Or System.Windows.Forms.Keys.Alt
        Me.ExitToolStripMenuItem.Size = New System.Drawing.Size(493, 44)
        Me.ExitToolStripMenuItem.Text = "Exit"
        '
        'ToolStripMenuItem25
        '
        Me.ToolStripMenuItem25.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SelectToolStripMenuItem, Me.ToolStripMenuItem29, Me.DeleteToolStripMenuItem, Me.ToolStripSeparator30, Me.ToolStripMenuItem45, Me.ToolStripSeparator25, Me.ToolStripMenuItem59, Me.ToolStripMenuItem38, Me.ToolStripMenuItem34, Me.ToolStripSeparator36, Me.UndoToolStripMenuItem, Me.RedoToolStripMenuItem})
        Me.ToolStripMenuItem25.Name = "ToolStripMenuItem25"
        Me.ToolStripMenuItem25.Size = New System.Drawing.Size(74, 36)
        Me.ToolStripMenuItem25.Text = "Edit"
        '
        'SelectToolStripMenuItem
        '
        Me.SelectToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AllToolStripMenuItem, Me.ToolStripSeparator17, Me.ByMaterialToolStripMenuItem, Me.ByCrossSectionToolStripMenuItem, Me.ToolStripMenuItem26, Me.AllDimensionLinesToolStripMenuItem, Me.AllLabelsToolStripMenuItem, Me.ToolStripSeparator20, Me.ToolStripMenuItem50, Me.ClearSelectionToolStripMenuItem})
        Me.SelectToolStripMenuItem.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.SelectToolStripMenuItem.Name = "SelectToolStripMenuItem"
        Me.SelectToolStripMenuItem.Size = New System.Drawing.Size(499, 44)
        Me.SelectToolStripMenuItem.Text = "Select"
        '
        'AllToolStripMenuItem
        '
        Me.AllToolStripMenuItem.Name = "AllToolStripMenuItem"
        Me.AllToolStripMenuItem.ShortcutKeys = System.Windows.Forms.Keys.A Or System.Windows.Forms.Keys.Control
        Me.AllToolStripMenuItem.Size = New System.Drawing.Size(357, 44)
        Me.AllToolStripMenuItem.Text = "All"
        '
        'ToolStripSeparator17
        '
        Me.ToolStripSeparator17.Name = "ToolStripSeparator17"
        InitializeComponentPart2()
        InitializeComponentPart3()
        InitializeComponentPart4()
    End Sub

End Class
