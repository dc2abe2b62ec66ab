Namespace Global.loanBase
    Public Class Saldos
    End Class

End Namespace
