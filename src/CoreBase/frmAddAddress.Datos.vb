Imports CoreDB
Imports coreTypes

Namespace Global.CoreBase
    ''' <summary>Adds an address of a client (or other entity) into the direcciones table.</summary>
    Partial Public Class frmAddAddress
        Public ReadOnly entrada As entradaDeDatos

        Public Sub New(ByVal oConfig As Config.curConf, ByVal entidadID As Integer, ByVal entidad As Entidades, ByVal fila As ClientesDS.spDireccionesRow,
                       ByVal editar As Boolean, ByVal oLoans As loanBase.loanManager, ByVal principal As Boolean)
            ' The owning entity's ID and kind (the Entidades value as its number) are stamped on
            ' the row before entradaDeDatos gets it; the strings after the row come in pairs, a
            ' name then its caption, as Direccion and Dirección.
            fila("EntidadID") = entidadID
            fila("EntidadTipo") = CInt(entidad)
            entrada = New entradaDeDatos(Me, "Agregar Dirección", "direcciones", fila, "Direccion", "Dirección", "Ciudad", "Ciudad", "Provincia", "Provincia", "Pais", "País")
        End Sub
    End Class
End Namespace
