Namespace Global.CoreDB
    Partial Public Class DBUpdate
    End Class

End Namespace
