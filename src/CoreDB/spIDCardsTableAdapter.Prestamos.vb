Namespace Global.CoreDB.ClientesDSTableAdapters
    ''' <summary>A client's identification: the one the client record holds (clientes.Identificacion) is the principal one.</summary>
    Partial Public Class spIDCardsTableAdapter
        ''' <summary>The principal identification of a client; Nothing when it has none.</summary>
        Public Function spIDCardPrimaria(ByVal entidadID As Integer, ByVal entidad As Object, ByVal tipo As Object) As String
            Dim id As String = CStr(If(accesoDatos.escalar("SELECT Identificacion FROM clientes WHERE ClienteID = @p0", entidadID), ""))
            Return If(id.Trim = "", Nothing, id)
        End Function

        Public Function spIDCardsEntidadIDCount(ByVal entidadID As Integer, ByVal entidad As Object) As Integer
            Return If(spIDCardPrimaria(entidadID, entidad, Nothing) Is Nothing, 0, 1)
        End Function

        Public Function spIDCardsEntidad(ByVal entidadID As Integer, ByVal entidad As Object) As DataTable
            Return accesoDatos.llenar(New DataTable, "SELECT ClienteID AS EntidadID, Identificacion, 0 AS Estado FROM clientes WHERE ClienteID = @p0 AND COALESCE(Identificacion, '') <> ''", entidadID)
        End Function

        ''' <summary>The client's record keeps a single identification, which is always the principal one.</summary>
        Public Function Update(ByVal fila As DataRow) As Integer
            Return 0
        End Function
    End Class
End Namespace
