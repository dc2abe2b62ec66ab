Imports CoreDB

Namespace Global.CoreBase
    ''' <summary>Adds a source of income (job) of a client into the empleo table; the country starts as the company's (parameter 13).</summary>
    Partial Public Class frmAddJob
        Public ReadOnly entrada As entradaDeDatos

        Public Sub New(ByVal oConfig As Config.curConf, ByVal clienteID As Integer, ByVal fila As ClientesDS.spEmpleoRow, ByVal editar As Boolean,
                       ByVal pais As Object, ByVal oLoans As loanBase.loanManager)
            fila("ClienteID") = clienteID
            fila("Pais") = pais
            entrada = New entradaDeDatos(Me, "Agregar Forma de Ingreso", "empleo", fila, "Empresa", "Empresa o negocio", "Cargo", "Cargo", "Ingreso", "Ingreso mensual", "Pais", "País")
        End Sub
    End Class
End Namespace
