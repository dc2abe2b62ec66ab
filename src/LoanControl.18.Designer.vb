Partial Class LoanControl
    Inherits CoreBase.coreCredits

    Friend WithEvents LoansToolStrip As System.Windows.Forms.ToolStrip
    Friend WithEvents ToolStripLabel2 As System.Windows.Forms.ToolStripLabel
    Friend WithEvents txtBuscadoToolStrip As System.Windows.Forms.ToolStripTextBox
    Friend WithEvents buscarPrestamoToolStrip As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator26 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents EnGestionToolStripButton As ToolStripSplitButton
    Friend WithEvents RefinanciadosToolStrip As ToolStripButton
    Friend WithEvents ToolStripSeparator27 As ToolStripSeparator
End Class
