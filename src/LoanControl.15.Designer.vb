Partial Class LoanControl
    Inherits CoreBase.coreCredits

    Friend WithEvents DesgloseMoratorioToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator46 As System.Windows.Forms.ToolStripSeparator
End Class
