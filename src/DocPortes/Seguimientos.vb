Namespace Global.DocPortes
    Partial Public Class Seguimientos
        ''' <summary>
        ''' While any handler is attached, avanzar raises this instead of using the status bar.
        ''' </summary>
        Public Event actualizarEstatus(ByVal valor As Integer, ByVal mensaje As String)
        Public Property curPrestamoTable As New Global.CoreDB.prestamosDS.spPrestamosDataTable
    End Class

End Namespace
