Namespace Global.CoreBase
    Partial Public Class frmAnotaciones
        Inherits System.Windows.Forms.Form
        Public Property loadNotes As Object
        Public Function notasMode(Optional a1 As Object = Nothing, Optional a2 As Object = Nothing, Optional a3 As Object = Nothing, Optional a4 As Object = Nothing, Optional a5 As Object = Nothing, Optional a6 As Object = Nothing) As Object
            Throw New NotImplementedException("L31")
        End Function
        Friend WithEvents txtNotas As New TextBox
    End Class

End Namespace
