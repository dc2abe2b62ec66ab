Namespace Global.CoreDB.prestamosDSTableAdapters
    Partial Public Class spGarantiasTipoTableAdapter
        ''' <summary>The name of a kind of collateral (garantias.Tipo); empty when the kind has none.</summary>
        Public Function spGaratiaTipo(ByVal tipo As Object) As String
            Return CStr(If(accesoDatos.escalar("SELECT Nombre FROM garantias_tipos WHERE TipoID = @p0", CInt(tipo)), ""))
        End Function
    End Class
End Namespace
