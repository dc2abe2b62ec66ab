Partial Class LoanControl
    Inherits CoreBase.coreCredits

    Public WithEvents garantiaListGarante As System.Windows.Forms.ListView
    Friend WithEvents garantiaListtValor As System.Windows.Forms.ColumnHeader
    Friend WithEvents TerminosMoratoriosBox As System.Windows.Forms.GroupBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents lnkActo As System.Windows.Forms.LinkLabel
    Friend WithEvents LoanControlToolTip As System.Windows.Forms.ToolTip
End Class
