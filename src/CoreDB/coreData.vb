Namespace Global.CoreDB
    Partial Public Class coreData
        Public Property spClientesTA As Object
    End Class

End Namespace
