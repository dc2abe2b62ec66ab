Namespace Global.CoreBase
    Partial Public Class clientesControl
        Inherits System.Windows.Forms.UserControl
        ''' <summary>
        ''' Created along with the control and declared WithEvents, so Handles clauses can attach to
        ''' its events.
        ''' </summary>
        Friend WithEvents cbxCarteraPredeterminada As New ComboBox
        Friend WithEvents clienteToolStrip As New ToolStrip
        ''' <summary>
        ''' Holds Nothing until a caller assigns a client row.
        ''' </summary>
        Public Property curClienteRow As Global.CoreDB.ClientesDS.spClientesRow
        Public Property oLoans As Global.ProBase.loanDocuments
        Public Property PTent As Global.TalteNo.frmPresTent
        Friend WithEvents TabCliente As New TabPage
        Friend WithEvents TabClientes As New TabControl
    End Class

End Namespace
