Namespace Global.loanBase
    Partial Public Class Saldos
        Inherits System.Data.DataSet
    End Class

End Namespace
