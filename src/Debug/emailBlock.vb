Namespace Global.Debug
    Partial Public Class emailBlock
        Public Property body As Object
        Public Property displaymessage As Object
        Public Property empresa As Object
        Public Property recipient As Object
        Public Property sendAttachement As Object
        Public Property sslEnable As Object
        Public Property subject As Object
    End Class

End Namespace
