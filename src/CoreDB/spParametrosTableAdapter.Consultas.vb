Namespace Global.CoreDB.PresTentDSTableAdapters
    Partial Public Class spParametrosTableAdapter
        ''' <summary>The value of one company parameter, empty when it was never stored.</summary>
        Public Function spParametroID(ByVal parametroID As Integer) As String
            Return Convert.ToString(accesoDatos.escalar("SELECT Valor FROM parametros WHERE ParametroID = @p0", parametroID))
        End Function
        ''' <summary>Stores one company parameter (value first, then its ID, as the callers pass them).</summary>
        Public Sub spActualizarParametro(ByVal valor As Object, ByVal parametroID As Integer)
            DataBase.guardarParametro(parametroID, valor)
        End Sub
    End Class
End Namespace
