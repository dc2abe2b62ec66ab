Namespace Global.ProBase
    Partial Public Class RecursosControl
        Inherits System.Windows.Forms.UserControl
        Public Property AutorizacionesToolStripMenuItem As Object
        Public Property CargoToolStripMenuItem As Object
        Public Property EncargadoToolStripMenuItem As Object
        Public Property EstadoToolStripMenuItem As Object
        Public Function nuevoRecurso(ParamArray args() As Object) As Object
            Throw New NotImplementedException("H6")
        End Function
        Public Property OficinaToolStripMenuItem As Object
        Public Property oLoans As Global.loanBase.loanManager
        Public Property passedOfficeID As Object
        Public Property PTent As Global.TalteNo.frmPresTent
        Public Property referenteCel As Object
        Public Property referenteNombre As Object
        Public Property referenteTel As Object
        Public Property referenteTelefono As Object
        Public Property TabManejarRecursos As Object
        Public Property TabRecursos As Object
    End Class

End Namespace
