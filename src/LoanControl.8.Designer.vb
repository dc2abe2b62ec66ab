Partial Class LoanControl
    Inherits CoreBase.coreCredits

    Friend WithEvents prestamoBox As System.Windows.Forms.GroupBox
    Friend WithEvents cbxTipoDePrestamo As System.Windows.Forms.ComboBox
    Friend WithEvents PrestamoToolStrip As System.Windows.Forms.ToolStrip
    Friend WithEvents ClienteToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents toolStripSeparator As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents CalcularToolStripBtn As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents TerminosBox As System.Windows.Forms.GroupBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Public WithEvents garantiaList As System.Windows.Forms.ListView
End Class
