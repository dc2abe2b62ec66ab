Namespace Global.CoreBase
    Partial Public Class frmDescInput
        Inherits System.Windows.Forms.Form
        ''' <summary>
        ''' Both are created with each instance and are passed to componer by the constructor.
        ''' </summary>
        Friend WithEvents lblDescripcion As New Label
        Friend WithEvents txtInput As New TextBox
    End Class

End Namespace
