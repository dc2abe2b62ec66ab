Namespace Global.ProBase
    Partial Public Class frmSwitchLogin
        Inherits System.Windows.Forms.Form
        ''' <summary>
        ''' Created with the form. The constructor taking coreData positions it and adds it to
        ''' Controls.
        ''' </summary>
        Friend WithEvents txtUserName As New TextBox
    End Class

End Namespace
