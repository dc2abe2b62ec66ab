Namespace Global.CoreBase
    Public Class frmAnotaciones
        Inherits System.Windows.Forms.Form
        Public Property loadNotes As Object
        Public Function notasMode(ParamArray args() As Object) As Object
            Throw New NotImplementedException("S1")
        End Function
        Friend WithEvents txtNotas As New TextBox
    End Class

End Namespace
