Namespace Global.Debug
    Partial Public Class emailBlock
    End Class

End Namespace
