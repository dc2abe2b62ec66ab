Namespace Global.CoreBase
    Partial Public Class ContabilidadControl
        Inherits System.Windows.Forms.UserControl
        Public Property curEmpleadoID As Object
        Public Property oLoans As Global.loanBase.loanManager
        Public Property programLoaded As Object
        Public Property pTent As Object
    End Class

End Namespace
