Namespace Global.ProBase
    Partial Public Class fuerzaPublicaSet
    End Class

End Namespace
