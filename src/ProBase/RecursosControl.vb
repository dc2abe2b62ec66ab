Namespace Global.ProBase
    Partial Public Class RecursosControl
        Inherits System.Windows.Forms.UserControl
        ''' <summary>
        ''' Declared WithEvents so Handles clauses can bind to their events.
        ''' </summary>
        Friend WithEvents AutorizacionesToolStripMenuItem As New ToolStripMenuItem
        Friend WithEvents CargoToolStripMenuItem As New ToolStripMenuItem
        Friend WithEvents EncargadoToolStripMenuItem As New ToolStripMenuItem
        Friend WithEvents EstadoToolStripMenuItem As New ToolStripMenuItem
        Friend WithEvents OficinaToolStripMenuItem As New ToolStripMenuItem
        Public Property oLoans As Global.loanBase.loanManager
        Public Property PTent As Global.TalteNo.frmPresTent
        ''' <summary>
        ''' The referente properties are typed As Object, so any value can be stored in them and
        ''' readers must convert it before using it as text.
        ''' </summary>
        Public Property referenteCel As Object
        Public Property referenteNombre As Object
        Public Property referenteTel As Object
        Public Property referenteTelefono As Object
    End Class

End Namespace
