Namespace Global.CoreBase
    Partial Public Class clientesControl
        Inherits System.Windows.Forms.UserControl
        Friend WithEvents cbxCarteraPredeterminada As New ComboBox
        Public Property clienteCargado As Object
        Friend WithEvents clienteToolStrip As New ToolStrip
        Public Property curClienteRow As Global.CoreDB.ClientesDS.spClientesRow
        Public Function descargarCliente(ParamArray args() As Object) As Object
            Throw New NotImplementedException("C1")
        End Function
        Public Property enableClienteDelete As Object
        Public Function loadIDBoxes(ParamArray args() As Object) As Object
            Throw New NotImplementedException("C1")
        End Function
        Public Function nuevoCliente(ParamArray args() As Object) As Object
            Throw New NotImplementedException("C1")
        End Function
        Public Property oLoans As Global.ProBase.loanDocuments
        Public Property PTent As Global.TalteNo.frmPresTent
        Public Function reloadIDTypeBox(ParamArray args() As Object) As Object
            Throw New NotImplementedException("C8")
        End Function
        Friend WithEvents TabCliente As New TabPage
        Friend WithEvents TabClientes As New TabControl
    End Class

End Namespace
