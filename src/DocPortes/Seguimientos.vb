Namespace Global.DocPortes
    Partial Public Class Seguimientos
        Public Sub New()
        End Sub
        Public Sub New(ParamArray args() As Object)
            Throw New NotImplementedException("W8")
        End Sub
        Public Event actualizarEstatus(ByVal valor As Integer, ByVal mensaje As String)
        Public Property curPrestamoTable As New Global.CoreDB.prestamosDS.spPrestamosDataTable
        Public Function procesarSeguimientos(ParamArray args() As Object) As Object
            Throw New NotImplementedException("W8")
        End Function
        Public Sub procesarSeguimientosSeleccion()
            Throw New NotImplementedException("W8")
        End Sub
        Public Sub procesarSeguimientosWhatsApp()
            Throw New NotImplementedException("W9")
        End Sub
    End Class

End Namespace
