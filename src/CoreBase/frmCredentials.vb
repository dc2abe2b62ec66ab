Namespace Global.CoreBase
    Partial Public Class frmCredentials
        Inherits System.Windows.Forms.Form
        ''' <summary>
        ''' The constructor sizes this group box and places the four labeled fields inside it.
        ''' </summary>
        Friend WithEvents addUserBox As New GroupBox
    End Class

End Namespace
