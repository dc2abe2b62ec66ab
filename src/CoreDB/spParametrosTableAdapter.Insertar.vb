Namespace Global.CoreDB.PresTentDSTableAdapters
    Partial Public Class spParametrosTableAdapter
        ''' <summary>Stores a company parameter that is not stored yet; a stored one keeps its value.</summary>
        Public Function Insert(ByVal parametroID As Integer, ByVal valor As String) As Integer
            Return accesoDatos.ejecutar("INSERT INTO parametros (ParametroID, Valor) VALUES (@p0, @p1) ON CONFLICT (ParametroID) DO NOTHING", parametroID, valor)
        End Function
    End Class
End Namespace
