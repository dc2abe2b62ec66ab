Namespace Global.Respaldos
    Partial Public Class backuPTent
        Public Sub New()
        End Sub
        Public Event statusMessage(msg As String)
    End Class

End Namespace
