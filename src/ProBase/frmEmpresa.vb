Namespace Global.ProBase
    Partial Public Class frmEmpresa
        Inherits System.Windows.Forms.Form
        ''' <summary>
        ''' One link both creates a new company and saves an installed company's changes.
        ''' </summary>
        Friend WithEvents lnkCrearEmpresa As New LinkLabel
        Friend WithEvents txtEmail As New TextBox
        Friend WithEvents txtEmpresa As New TextBox
    End Class

End Namespace
