Namespace Global.CoreBase
    Partial Public Class frmEmailRecipient
        Inherits System.Windows.Forms.Form
        Friend WithEvents txtEmail As New TextBox
    End Class

End Namespace
