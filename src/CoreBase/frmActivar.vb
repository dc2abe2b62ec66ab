Namespace Global.CoreBase
    Partial Public Class frmActivar
        Inherits System.Windows.Forms.Form
        Public Sub New()
        End Sub
        Public Sub New(ParamArray args() As Object)
            Throw New NotImplementedException("A3")
        End Sub
        Public Property instalacionID As Object
        Public Property procesado As Object
        Public Property procesoIniciado As Object
        Friend WithEvents txtEndFolder As New TextBox
    End Class

End Namespace
