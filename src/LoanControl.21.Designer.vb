Partial Class LoanControl
    Inherits CoreBase.coreCredits

    Public WithEvents SaveToolStripButton As ToolStripButton
End Class
