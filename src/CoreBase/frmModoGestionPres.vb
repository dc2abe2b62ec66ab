' A Windows Forms form whose parameterless constructor sets nothing itself.
Namespace Global.CoreBase
    Partial Public Class frmModoGestionPres
        Inherits System.Windows.Forms.Form
        Public Sub New()
        End Sub
    End Class

End Namespace
