Imports CoreDB
Imports coreTypes

Namespace Global.CoreBase
    ''' <summary>Adds an e-mail address or social account of a client (or other entity) into the email table.</summary>
    Partial Public Class frmAddEmail
        Public ReadOnly entrada As entradaDeDatos

        Public Sub New(ByVal oConfig As Config.curConf, ByVal entidadID As Integer, ByVal entidad As Entidades, ByVal fila As ClientesDS.spEmailRow,
                       ByVal editar As Boolean, ByVal oLoans As loanBase.loanManager)
            fila.EntidadID = entidadID
            fila.EntidadTipo = CInt(entidad)
            entrada = New entradaDeDatos(Me, "Agregar Email - Cuenta Social", "email", fila, "EmailAddress", "Email o cuenta")
        End Sub
    End Class
End Namespace
