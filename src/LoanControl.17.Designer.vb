Partial Class LoanControl
    Inherits CoreBase.coreCredits

    Friend WithEvents BiSemanalToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator93 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents BiSemanalToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator94 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents BiMestralToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TriMestralToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SemestralToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator95 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents AnualToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
End Class
