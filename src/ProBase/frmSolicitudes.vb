Namespace Global.ProBase
    Partial Public Class frmSolicitudes
        Inherits System.Windows.Forms.Form
        ''' <summary>
        ''' Adds no controls and leaves PTent and the list empty.
        ''' </summary>
        Public Sub New()
        End Sub
    End Class

End Namespace
