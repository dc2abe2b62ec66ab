Imports CoreDB
Imports coreTypes

Namespace Global.CoreBase
    ''' <summary>Adds a personal reference of a client (or other entity) into the referencias table.</summary>
    Partial Public Class frmReferencias
        ''' <summary>
        ''' The data-entry helper built over this form, the referencias table and the given row.
        ''' </summary>
        Public ReadOnly entrada As entradaDeDatos

        Public Sub New(ByVal oConfig As Config.curConf, ByVal entidadID As Integer, ByVal entidad As Entidades, ByVal fila As ClientesDS.spReferenciaRow,
                       ByVal editar As Boolean, ByVal oLoans As loanBase.loanManager)
            ' The owning entity's ID and type are stamped on the row before it goes to
            ' entradaDeDatos, so the saved reference belongs to that entity. The Entidades value
            ' is stored as its integer.
            fila("EntidadID") = entidadID
            fila("EntidadTipo") = CInt(entidad)
            ' The trailing strings come in pairs: each referencias column name followed by its
            ' accented spelling.
            entrada = New entradaDeDatos(Me, "Agregar Referencia", "referencias", fila, "Nombre", "Nombre", "Relacion", "Relación", "Telefono", "Teléfono")
        End Sub
    End Class
End Namespace
