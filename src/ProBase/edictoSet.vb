Namespace Global.ProBase
    Partial Public Class edictoSet
    End Class

End Namespace
