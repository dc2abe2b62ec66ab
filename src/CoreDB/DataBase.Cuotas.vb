Namespace Global.CoreDB
    Partial Public Class DataBase
        ''' <summary>Records the installment as a receipt altered it.</summary>
        Public Sub addCuotaAlterada(ByVal cuota As prestamosDS.spCuotasRow, ByVal recibo As String, ByVal cobradoPorEID As Integer)
            accesoDatos.ejecutar("INSERT INTO cuotas_alteradas (CuotaID, PrestamoID, Numero, Monto, Recibo, CobradoPorEID) VALUES (@p0, @p1, @p2, @p3, @p4, @p5)",
                                 cuota.CuotaID, cuota.PrestamoID, cuota.Numero, cuota.Monto, recibo, cobradoPorEID)
        End Sub

        ''' <summary>
        ''' Advances the counter of the index within the scope (an employee, or none) by the increment
        ''' and returns the new number; the last argument is passed by the callers as they give it.
        ''' </summary>
        Public Function processIndex(ByVal indice As Integer, Optional ByVal ambito As Object = Nothing, Optional ByVal incremento As Integer = 1, Optional ByVal modo As Integer = 0) As Long
            Return CLng(accesoDatos.escalar("INSERT INTO indices (IndiceID, Ambito, Valor) VALUES (@p0, @p1, @p2) ON CONFLICT (IndiceID, Ambito) DO UPDATE SET Valor = indices.Valor + EXCLUDED.Valor RETURNING Valor",
                                            indice, If(ambito Is Nothing, 0, CInt(ambito)), incremento))
        End Function
    End Class
End Namespace
