Namespace Global.CoreBase
    Partial Public Class frmInput
        Inherits System.Windows.Forms.Form
        ''' <summary>
        ''' lblMonto names the requested value, and txtMonto holds what the user types.
        ''' </summary>
        Friend WithEvents lblMonto As New Label
        Friend WithEvents txtMonto As New TextBox
    End Class

End Namespace
