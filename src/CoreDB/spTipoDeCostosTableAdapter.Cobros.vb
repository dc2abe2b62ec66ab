Namespace Global.CoreDB.prestamosDSTableAdapters
    Partial Public Class spTipoDeCostosTableAdapter
        ''' <summary>The name of a kind of cost; empty when there is none.</summary>
        Public Function spRetrieveTipoDeCosto(ByVal tipoDeCostoID As Object) As String
            Return Convert.ToString(accesoDatos.escalar("SELECT Nombre FROM tipos_de_costos WHERE TipoDeCostoID = @p0", tipoDeCostoID))
        End Function
    End Class
End Namespace
