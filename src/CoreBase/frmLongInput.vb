Namespace Global.CoreBase
    Public Class frmLongInput
        Inherits System.Windows.Forms.Form
        Friend WithEvents lblMonto As New Label
        Public Property operacioCancelada As Object
        Friend WithEvents txtPais As New TextBox
    End Class

End Namespace
