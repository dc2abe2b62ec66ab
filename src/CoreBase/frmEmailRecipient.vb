Namespace Global.CoreBase
    Partial Public Class frmEmailRecipient
        Inherits System.Windows.Forms.Form
        Public Function destroy(ParamArray args() As Object) As Object
            Throw New NotImplementedException("C6")
        End Function
        Friend WithEvents txtEmail As New TextBox
    End Class

End Namespace
