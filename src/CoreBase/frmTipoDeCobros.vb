Namespace Global.CoreBase
    Partial Public Class frmTipoDeCobros
        Inherits System.Windows.Forms.Form
        Public Sub New()
        End Sub
        ''' <summary>
        ''' Both controls are created by their field initializers when the form is constructed; this
        ''' constructor adds neither to Controls.
        ''' </summary>
        Friend WithEvents editGroupBx As New GroupBox
        Friend WithEvents lnkCargarTodos As New LinkLabel
    End Class

End Namespace
