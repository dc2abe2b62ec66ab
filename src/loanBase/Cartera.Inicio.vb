Namespace Global.loanBase
    ''' <summary>The loan portfolios (carteras) of the company.</summary>
    Partial Public Class Cartera
        Private ReadOnly oLoans As loanManager

        Public Sub New(ByVal oLoans As loanManager)
            Me.oLoans = oLoans
        End Sub
    End Class
End Namespace
