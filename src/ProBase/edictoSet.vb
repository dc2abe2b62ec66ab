Namespace Global.ProBase
    Public Class edictoSet
    End Class

End Namespace
