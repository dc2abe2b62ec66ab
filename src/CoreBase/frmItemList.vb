Namespace Global.CoreBase
    Partial Public Class frmItemList
        Inherits System.Windows.Forms.Form
        ''' <summary>
        ''' elegir sets this for client choices, and callers read it after the dialog closes.
        ''' </summary>
        Public Property curClienteRow As Global.CoreDB.ClientesDS.spClientesRow
        ''' <summary>
        ''' Starts empty. Load replaces it unless loadTableItems is False.
        ''' </summary>
        Public Property curClienteTable As New Global.CoreDB.ClientesDS.spClientesDataTable
        Public Property curEmpleadoRow As Global.CoreDB.RecursosHDS.spEmpleadosRow
    End Class

End Namespace
