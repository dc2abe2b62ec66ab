Namespace Global.CoreBase
    Partial Public Class ParametrosParaInformesDeCobros
    End Class

End Namespace
