Partial Class Form1
    Inherits System.Windows.Forms.Form

    Friend WithEvents ToolStripButton104 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton103 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton102 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton12 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton14 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton51 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton33 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator35 As ToolStripSeparator
    Friend WithEvents ToolStripSeparator37 As ToolStripSeparator
    Friend WithEvents ToolStripDropDownButton3 As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents ShowMinimumValuesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ShowMaximumValuesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ShowBothMinAndMaxValuesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator40 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator39 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripDropDownButton4 As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents NumberToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SectionToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MaterialToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents LoadsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents LocalAxesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents EndReleasesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SupportsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RigidOffsetsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripButton5 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator18 As ToolStripSeparator
    Friend WithEvents ToolStripSeparator9 As ToolStripSeparator
    Friend WithEvents ToolStripMenuItem38 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem34 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator36 As ToolStripSeparator
    Friend WithEvents ToolStripMenuItem27 As ToolStripSeparator
    Friend WithEvents MaterialsToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CrossSectionsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FixedFixedToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FixedPinnedToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PinnedFixedToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PinnedPinnedToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem30 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PropertiesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem11 As System.Windows.Forms.ToolStripMenuItem
End Class
