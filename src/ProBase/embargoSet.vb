Namespace Global.ProBase
    Partial Public Class embargoSet
    End Class

End Namespace
