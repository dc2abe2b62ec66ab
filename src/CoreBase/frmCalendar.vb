Namespace Global.CoreBase
    Partial Public Class frmCalendar
        Inherits System.Windows.Forms.Form
        Public Sub New()
        End Sub
        Public Sub New(ParamArray args() As Object)
            Throw New NotImplementedException("L3")
        End Sub
        Public Property operacionCancelada As Object
        Public Property setHasta As Object
    End Class

End Namespace
