Partial Class LoanControl
    Inherits CoreBase.coreCredits

    Public WithEvents SaltarFechaDeCuotaToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
End Class
