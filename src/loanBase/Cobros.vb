Namespace Global.loanBase
    Partial Public Class Cobros
        ''' <summary>
        ''' Leaves oLoans at Nothing; none of the payment or receipt methods read it.
        ''' </summary>
        Public Sub New()
        End Sub
    End Class

End Namespace
