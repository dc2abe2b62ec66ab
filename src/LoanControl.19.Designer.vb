Partial Class LoanControl
    Inherits CoreBase.coreCredits

    Friend WithEvents ToolStripSeparator7 As ToolStripSeparator
End Class
