Namespace Global.CoreBase
    Partial Public Class frmTipoDeCobros
        Inherits System.Windows.Forms.Form
        Public Sub New()
        End Sub
        Public Sub New(ParamArray args() As Object)
            Throw New NotImplementedException("L20")
        End Sub
        Friend WithEvents editGroupBx As New GroupBox
        Friend WithEvents lnkCargarTodos As New LinkLabel
        Public Property tipoSeleccionado As Object
    End Class

End Namespace
