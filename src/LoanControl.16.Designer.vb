Partial Class LoanControl : Inherits CoreBase.coreCredits

    Friend WithEvents PagaréSimpleToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
End Class
