Namespace Global.ProBase
    Public Class fuerzaPublicaSet
    End Class

End Namespace
