Namespace Global.CoreBase
    Partial Public Class segurosControl
        Inherits System.Windows.Forms.UserControl
        ''' <summary>
        ''' An auto-property typed Object; it holds whatever the host assigns, with no checks.
        ''' </summary>
        Public Property oLoansSeguros As Object
    End Class

End Namespace
