Namespace Global.Debug
    Partial Public Class frmACerca
        Inherits System.Windows.Forms.Form
        Friend WithEvents lblDBName As New Label
        Public Property logoPictureBox As Object
    End Class

End Namespace
