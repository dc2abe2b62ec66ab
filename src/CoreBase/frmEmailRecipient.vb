Namespace Global.CoreBase
    Partial Public Class frmEmailRecipient
        Inherits System.Windows.Forms.Form
        ''' <summary>
        ''' Wraps Dispose for callers; once disposed, the form cannot be shown again.
        ''' </summary>
        Public Sub destroy()
            Dispose()
        End Sub
        Friend WithEvents txtEmail As New TextBox
    End Class

End Namespace
