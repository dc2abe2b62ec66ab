Namespace Global.loanBase
    Partial Public Class carteraBox
    End Class

End Namespace
