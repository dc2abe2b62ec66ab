Namespace Global.PresTion
    Partial Public Class frmPresTion
        Inherits System.Windows.Forms.Form
        ''' <summary>
        ''' Carries the confirmation text once the changed options are stored.
        ''' </summary>
        Public Event sendMessage(ByVal msg As String)
    End Class

End Namespace
