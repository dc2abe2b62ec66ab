Namespace Global.CoreBase
    Partial Public Class frmItemList
        Inherits System.Windows.Forms.Form
        Public Sub New()
        End Sub
        Public Property curClienteRow As Global.CoreDB.ClientesDS.spClientesRow
        Public Property curClienteTable As New Global.CoreDB.ClientesDS.spClientesDataTable
        Public Property curEmpleadoRow As Global.CoreDB.RecursosHDS.spEmpleadosRow
        Public Property individualID As Object
        Public Property individualName As Object
        Public Property loadTableItems As Object
        Public Property operacionCancelada As Object
        Public Property SelectedItem As Object
    End Class

End Namespace
