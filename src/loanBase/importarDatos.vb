Namespace Global.loanBase
    Partial Public Class importarDatos
        Public Sub New()
        End Sub
        Public Sub New(ParamArray args() As Object)
            Throw New NotImplementedException("X1")
        End Sub
        Public Property FileLocation As Object
        Public Sub ImportarCostos()
            Throw New NotImplementedException("X3")
        End Sub
        Public Sub ImportarCuotas()
            Throw New NotImplementedException("X3")
        End Sub
        Public Sub ImportarDeudores()
            Throw New NotImplementedException("X1")
        End Sub
        Public Sub ImportarEmpleados()
            Throw New NotImplementedException("X1")
        End Sub
        Public Sub ImportarGarantias()
            Throw New NotImplementedException("X5")
        End Sub
        Public Sub ImportarMoras()
            Throw New NotImplementedException("X3")
        End Sub
        Public Sub ImportarNominaResumida()
            Throw New NotImplementedException("X4")
        End Sub
        Public Sub ImportarPagos()
            Throw New NotImplementedException("X4")
        End Sub
        Public Sub ImportarPagosDesgloseDeCobros()
            Throw New NotImplementedException("X4")
        End Sub
        Public Sub importarPrestamos()
            Throw New NotImplementedException("X2")
        End Sub
        Public Sub ImportarSeguros()
            Throw New NotImplementedException("X3")
        End Sub
        Public Property laFechaDelCobro As Object
        Public Property oCreditCore As Object
        Public Sub procesarPrestamo()
            Throw New NotImplementedException("X2")
        End Sub
    End Class

End Namespace
