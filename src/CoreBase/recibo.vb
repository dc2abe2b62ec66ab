Namespace Global.CoreBase
    ''' <summary>A payment receipt document, with the configuration its amounts and dates are written in.</summary>
    Partial Public Class recibo
        Public ReadOnly oConfig As Config.curConf

        Public Sub New()
        End Sub

        Public Sub New(ByVal configuracion As Config.curConf)
            oConfig = configuracion
        End Sub
    End Class
End Namespace
