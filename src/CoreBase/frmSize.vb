Namespace Global.CoreBase
    Partial Public Class frmSize
        Inherits System.Windows.Forms.Form
        ''' <summary>
        ''' Raised on each change of the size box, with the new whole size.
        ''' </summary>
        Public Event cambiarFont(fontSize As Integer)
    End Class

End Namespace
