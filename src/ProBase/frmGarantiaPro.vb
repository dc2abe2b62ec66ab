Namespace Global.ProBase
    Partial Public Class frmGarantiaPro
        Inherits System.Windows.Forms.Form
        Public Sub New()
        End Sub
        Public Sub New(ParamArray args() As Object)
            Throw New NotImplementedException("C5")
        End Sub
        Public Property curGarantiasTable As New Global.CoreDB.prestamosDS.spGarantiasDataTable
        Public Function destroy(ParamArray args() As Object) As Object
            Throw New NotImplementedException("C6")
        End Function
    End Class

End Namespace
