Namespace Global.CoreDB
    Partial Public Class PlanControl
        ''' <summary>
        ''' Raised by checkLicencia just before terminate when verification fails.
        ''' </summary>
        Public Event suspender()
        Public Event terminate(msg As String)
    End Class

End Namespace
