Namespace Global.loanBase
    Partial Public Class Cartera
    End Class

End Namespace
