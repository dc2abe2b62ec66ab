Namespace Global.CoreBase
    Partial Public Class frmSolicitud
        Inherits System.Windows.Forms.Form
        ''' <summary>
        ''' Empty parameterless constructor: it sets no title, size or controls.
        ''' </summary>
        Public Sub New()
        End Sub
    End Class

End Namespace
