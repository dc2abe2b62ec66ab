Namespace Global.ProBase
    Partial Public Class subastaSet
    End Class

End Namespace
