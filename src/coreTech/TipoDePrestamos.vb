Namespace Global.coreTech
    Partial Public Class TipoDePrestamos
    End Class

End Namespace
