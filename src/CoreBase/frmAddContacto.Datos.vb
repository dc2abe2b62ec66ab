Imports CoreDB
Imports coreTypes

Namespace Global.CoreBase
    ''' <summary>Adds a telephone of a client (or other entity) into the telefonia table.</summary>
    Partial Public Class frmAddContacto
        Public ReadOnly entrada As entradaDeDatos

        Public Sub New(ByVal oConfig As Config.curConf, ByVal entidadID As Integer, ByVal entidad As Entidades, ByVal fila As ClientesDS.spTelefoniaRow,
                       ByVal editar As Boolean, ByVal oLoans As loanBase.loanManager)
            ' The row is stamped with its owner's ID and Entidades number before entradaDeDatos
            ' receives it; the strings after the row pair a name with its caption, here Numero
            ' with Número and Tipo with Tipo.
            fila("EntidadID") = entidadID
            fila("EntidadTipo") = CInt(entidad)
            entrada = New entradaDeDatos(Me, "Agregar Teléfono", "telefonia", fila, "Numero", "Número", "Tipo", "Tipo")
        End Sub
    End Class
End Namespace
