Namespace Global.ProBase
    Public Class subastaSet
    End Class

End Namespace
