Namespace Global.Config
    Public Module modConfig
        Public Property developingMachine As Object
        Public Property displayMessages As Object
        Public Property doUPdates As Object
        Public Property PresTentReg As Object
        Public Property repLogoName As Object
    End Module

End Namespace
