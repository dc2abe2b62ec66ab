Partial Class LoanControl
    Inherits CoreBase.coreCredits

    Friend WithEvents ToolStripContainer1 As System.Windows.Forms.ToolStripContainer
    Friend WithEvents DeudaEnEmbargoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator39 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator40 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents VentaPorSubastaToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ActoDeCarenciaToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents GruposToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents EquipoMenuStrip As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cbxNotario As System.Windows.Forms.ComboBox
End Class
