Namespace Global.Debug
    ''' <summary>One e-mail as the program prepares it; loanDocuments.prepareEmail sends it.</summary>
    Partial Public Class emailBlock
        ''' <summary>Addresses; callers fill slots 0 and 1 with SetValue, empty slots are skipped.</summary>
        Public Property recipient As String() = New String(1) {}
        Public Property subject As String
        ''' <summary>HTML text of the message.</summary>
        Public Property body As String
        ''' <summary>Name of the company the message is sent for (shown as the sender's name).</summary>
        Public Property empresa As String
        ''' <summary>True to tell the user once the message has gone.</summary>
        Public Property displaymessage As Boolean
        ''' <summary>True to attach the file in attachement.</summary>
        Public Property sendAttachement As Boolean
        Public Property attachement As String
        ''' <summary>Asks for SSL on the company's own mail server.</summary>
        Public Property sslEnable As Boolean
    End Class
End Namespace
