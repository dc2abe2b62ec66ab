Namespace Global.CoreBase
    Partial Public Class frmActivar
        Inherits System.Windows.Forms.Form
        ''' <summary>
        ''' The registration-code box, laid out by the frmActivar constructors.
        ''' </summary>
        Friend WithEvents txtEndFolder As New TextBox
    End Class

End Namespace
