Namespace Global.loanBase
    Public Class carteraBox
    End Class

End Namespace
