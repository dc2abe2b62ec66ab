Namespace Global.loanBase
    Partial Public Class loanManager
        ''' <summary>
        ''' The first day from fecha on a due date can fall: with excluirDiasFestivos, the company's
        ''' holidays (dias_feriados) are skipped; diasAgregados gets the days moved.
        ''' </summary>
        Public Function proximoFechaCobrable(ByVal fecha As Date, ByRef diasAgregados As Integer, ByVal frecuencia As Object, ByVal pais As String, ByVal excluirDiasFestivos As Boolean) As Date
            If Not excluirDiasFestivos Then Return fecha
            Dim feriados As New HashSet(Of Date)(From fila As DataRow In CoreDB.accesoDatos.llenar(New DataTable,
                "SELECT Fecha FROM dias_feriados WHERE Fecha >= @p0", fecha.Date).Rows Select CDate(fila("Fecha")).Date)
            While feriados.Contains(fecha.Date)
                fecha = fecha.AddDays(1)
                diasAgregados += 1
            End While
            Return fecha
        End Function
    End Class
End Namespace
