Namespace Global.ProBase
    Partial Public Class frmCambioCredentials
        Inherits System.Windows.Forms.Form
        ''' <summary>
        ''' Holds the signed-in user name; after a successful change, the new one.
        ''' </summary>
        Friend WithEvents lblCurUser As New Label
        Friend WithEvents lblNombre As New Label
    End Class

End Namespace
