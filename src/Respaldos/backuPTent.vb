Namespace Global.Respaldos
    Partial Public Class backuPTent
        Public Sub New()
        End Sub
        Public Sub New(ParamArray args() As Object)
            Throw New NotImplementedException("B1")
        End Sub
        Public Sub backupDatabase()
            Throw New NotImplementedException("B1")
        End Sub
        Public Event statusMessage(msg As String)
    End Class

End Namespace
