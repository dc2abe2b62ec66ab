Namespace Global.Config
    ''' <summary>
    ''' The settings that the program names without curConf in front; each one is the curConf
    ''' setting of the same name.
    ''' </summary>
    Public Module modConfig
        Public Property developingMachine As Boolean
            Get
                Return curConf.developingMachine
            End Get
            Set(value As Boolean)
                curConf.developingMachine = value
            End Set
        End Property

        Public Property displayMessages As Boolean
            Get
                Return curConf.displayMessages
            End Get
            Set(value As Boolean)
                curConf.displayMessages = value
            End Set
        End Property

        Public Property doUPdates As Boolean
            Get
                Return curConf.doUPdates
            End Get
            Set(value As Boolean)
                curConf.doUPdates = value
            End Set
        End Property

        Public Property PresTentReg As String
            Get
                Return curConf.PresTentReg
            End Get
            Set(value As String)
                curConf.PresTentReg = value
            End Set
        End Property

        ''' <summary>File name of the distributor's logo shown in the main window.</summary>
        Public repLogoName As String = Nothing
    End Module
End Namespace
