Namespace Global.ProBase
    Public Class embargoSet
    End Class

End Namespace
