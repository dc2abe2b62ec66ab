Namespace Global.CoreDB.PresTentDSTableAdapters
    Partial Public Class spParametrosTableAdapter
        ''' <summary>The value of one company parameter, empty when it was never stored.</summary>
        Public Function spParametroID(ByVal parametroID As Integer) As String
            Return Convert.ToString(accesoDatos.escalar("SELECT Valor FROM parametros WHERE ParametroID = @p0", parametroID))
        End Function

        Public Function spParametroIDCount(ByVal parametroID As Integer) As Integer
            Return CInt(accesoDatos.escalar("SELECT COUNT(*) FROM parametros WHERE ParametroID = @p0", parametroID))
        End Function
    End Class
End Namespace
