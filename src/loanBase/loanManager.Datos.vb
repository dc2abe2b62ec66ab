Imports CoreDB

Namespace Global.loanBase
    Partial Public Class loanManager
        ''' <summary>Connection string of the company database.</summary>
        Public dbConnect As String
        Private datos As CoreDB.coreData

        Public Sub copyAdapters(ByVal datos As CoreDB.coreData)
            Me.datos = datos
        End Sub

        ''' <summary>The data adapters this manager works with (a new set when none were copied in).</summary>
        Public Function coreDataCopy() As CoreDB.coreData
            Return If(datos, New CoreDB.coreData)
        End Function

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
