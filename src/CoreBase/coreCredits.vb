Namespace Global.CoreBase
    Partial Public Class coreCredits
        Inherits System.Windows.Forms.UserControl
        Public Function calculatePorcionesMoratorias(ParamArray args() As Object) As Object
            Throw New NotImplementedException("L15")
        End Function
        Public Function calculateTerms(ParamArray args() As Object) As Object
            Throw New NotImplementedException("L11")
        End Function
        Public Event completedTermsCalculation()
        Public Property curContract As New Global.loanBase.unContrato
        Public Function daysinMonth(ParamArray args() As Object) As Object
            Throw New NotImplementedException("L15")
        End Function
        Public Property fechaInicial As Object
        Public Property formaDePagos As Object
        Public Function increaseQuincena(ParamArray args() As Object) As Object
            Throw New NotImplementedException("L15")
        End Function
        Public Function marcarFormasDePagos(ParamArray args() As Object) As Object
            Throw New NotImplementedException("L17")
        End Function
        Public Property oIncurrimientos As Object
        Public Property oLoans As Global.loanBase.loanManager
        Public Function recalcularLosPagos(ParamArray args() As Object) As Object
            Throw New NotImplementedException("L15")
        End Function
        Public Property redondearMesesA30Dias As Object
        Public Function startDate(ParamArray args() As Object) As Object
            Throw New NotImplementedException("L15")
        End Function
        Public Function updatePrestamoIDDisplay(ParamArray args() As Object) As Object
            Throw New NotImplementedException("L19")
        End Function
        Public Enum Columns
            CuotaPrestatoID = 2
            CuotasNumeroRecibo = 9
        End Enum
    End Class

End Namespace
