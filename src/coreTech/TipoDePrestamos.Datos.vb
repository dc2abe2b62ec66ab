Namespace Global.coreTech
    ''' <summary>A loan type as listed in the loan type combo.</summary>
    Partial Public Class TipoDePrestamos
        Public tipoDePrestamoID As Integer
        Public Nombre As String

        Public Sub New(ByVal fila As CoreDB.prestamosDS.spTiposDePrestamosRow)
            tipoDePrestamoID = CInt(fila.TipoDePrestamoID)
            Nombre = CStr(fila("Nombre"))
        End Sub

        Public Overrides Function ToString() As String
            Return Nombre
        End Function
    End Class
End Namespace
