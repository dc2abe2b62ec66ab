Namespace Global.CoreBase
    Partial Public Class ContabilidadControl
        Inherits System.Windows.Forms.UserControl
        ''' <summary>
        ''' Auto-implemented; it holds whatever loan manager the owner assigns.
        ''' </summary>
        Public Property oLoans As Global.loanBase.loanManager
    End Class

End Namespace
