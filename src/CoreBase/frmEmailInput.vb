Namespace Global.CoreBase
    Partial Public Class frmEmailInput
        Inherits System.Windows.Forms.Form
        ''' <summary>
        ''' Holds the address the dialog returns; Cancelar empties it before closing.
        ''' </summary>
        Friend WithEvents txtEmail As New TextBox
    End Class

End Namespace
