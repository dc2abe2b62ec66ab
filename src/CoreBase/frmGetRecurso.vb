Namespace Global.CoreBase
    Partial Public Class frmGetRecurso
        Inherits System.Windows.Forms.Form
        Public Sub New()
        End Sub
        Public Sub New(ParamArray args() As Object)
            Throw New NotImplementedException("L31")
        End Sub
        Public Property estaElRecursoElegido As Object
        Public Property oRecursoRow As Global.CoreDB.RecursosHDS.spEmpleadosRow
    End Class

End Namespace
