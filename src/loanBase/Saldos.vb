Namespace Global.loanBase
    Public Class Saldos
        Inherits System.Data.DataSet
    End Class

End Namespace
