Imports CoreDB

Namespace Global.loanBase
    Partial Public Class loanManager
        Public ReadOnly Property currentDate As Date
            Get
                Return Date.Today
            End Get
        End Property

        Public Function downloadParametro(ByVal parametro As coreTypes.Parametros, ByVal predeterminado As Object) As Object
            Return DataBase.leerParametro(parametro, predeterminado)
        End Function

        Public Sub changeParametro(ByVal parametro As coreTypes.Parametros, ByVal valor As Object)
            DataBase.guardarParametro(parametro, valor)
        End Sub
    End Class
End Namespace
