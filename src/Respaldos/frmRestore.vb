Namespace Global.Respaldos
    Partial Public Class frmRestore
        Inherits System.Windows.Forms.Form
        ''' <summary>
        ''' Sets nothing up, so the form opens with the base Form's defaults.
        ''' </summary>
        Public Sub New()
        End Sub
    End Class

End Namespace
