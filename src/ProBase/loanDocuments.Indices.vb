Imports CoreDB

Namespace Global.ProBase
    Partial Public Class loanDocuments
        ''' <summary>The next number of an index (e-mails, calls, requests…), taken for the employee who asks.</summary>
        Public Function processIndex(ByVal indice As coreTypes.IndexesID, ByVal empleadoID As Integer, Optional ByVal tipo As Object = Nothing, Optional ByVal cantidad As Integer = 1) As Long
            Return CLng(accesoDatos.escalar("INSERT INTO indices (Indice, Ultimo) VALUES (@p0, 1) ON CONFLICT (Indice) DO UPDATE SET Ultimo = indices.Ultimo + 1 RETURNING Ultimo", indice))
        End Function

        ''' <summary>Ends the employee's use of an index. The counter hands each number out once, so nothing is held back.</summary>
        Public Sub releaseIndexID(ByVal indice As coreTypes.IndexesID, ByVal empleadoID As Integer)
        End Sub
    End Class
End Namespace
