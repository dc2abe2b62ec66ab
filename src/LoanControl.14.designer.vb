Partial Class LoanControl
    Inherits CoreBase.coreCredits

    Friend WithEvents ModificarPagosToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
End Class
