Namespace Global.CoreBase
    Partial Public Class segurosControl
        Inherits System.Windows.Forms.UserControl
        Public Property oLoansSeguros As Object
        Public Property oPTent As Object
    End Class

End Namespace
