Namespace Global.CoreDB.PresTentDSTableAdapters
    Partial Public Class spParametrosTableAdapter
        ''' <summary>The value of one company parameter, Nothing when it was never stored (as a number it reads 0).</summary>
        Public Function spParametroID(ByVal parametroID As Integer) As String
            Return CStr(accesoDatos.escalar("SELECT Valor FROM parametros WHERE ParametroID = @p0", parametroID))
        End Function

        ''' <summary>The parameters that register mobile devices for the installation (the demo app's number, ServidorConDemo).</summary>
        Public Function spDispositivosParametros() As PresTentDS.spParametrosDataTable
            Return accesoDatos.llenar(New PresTentDS.spParametrosDataTable, "SELECT ParametroID, Valor FROM parametros WHERE ParametroID = @p0 AND coalesce(Valor, '') <> ''", coreTypes.Parametros.ServidorConDemo)
        End Function

        ''' <summary>Removes every registered mobile device and Web API.</summary>
        Public Sub spDeleteAllDispositivos()
            accesoDatos.ejecutar("DELETE FROM parametros WHERE ParametroID = @p0", coreTypes.Parametros.ServidorConDemo)
        End Sub

        Public Function spParametroIDCount(ByVal parametroID As Integer) As Integer
            Return CInt(accesoDatos.escalar("SELECT COUNT(*) FROM parametros WHERE ParametroID = @p0", parametroID))
        End Function
        ''' <summary>Stores one company parameter (value first, then its ID, as the callers pass them).</summary>
        Public Sub spActualizarParametro(ByVal valor As Object, ByVal parametroID As Integer)
            DataBase.guardarParametro(parametroID, valor)
        End Sub
    End Class
End Namespace
