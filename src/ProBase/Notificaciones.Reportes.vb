Imports System.Net
Imports CoreDB

Namespace Global.ProBase
    Partial Public Class Notificaciones
        ''' <summary>The credit bureau the report goes to (Parametros.ProveedorReportesCrediticios).</summary>
        Public Property curProveedor As Object
        ''' <summary>The long report (Reportar Historiales de Créditos) adds the contact data and the installments.</summary>
        Public Property versionLarga As Object

        ''' <summary>
        ''' Sends the credit bureau the credit history of every client with loans: per loan what was
        ''' lent, what is left of its installments (after what was forgiven and paid on account), pending
        ''' and overdue today, and the longest delay, as semicolon-separated lines, to the maker's services
        ''' (curConf.servidorDeServicios). Runs on its own thread and says how it went.
        ''' </summary>
        Public Sub processReporteCrediticio()
            Try
                Dim larga As Boolean = CBool(If(versionLarga, False))
                Dim q As New loanDocuments.consulta
                Dim hoy As String = q.p(Date.Today)
                Dim resto As String = loanDocuments.restoDe(loanDocuments.recibidoAl(q, "FALSE"))
                Dim tabla As DataTable = accesoDatos.llenar(New DataTable,
                    "SELECT cl.Identificacion, TRIM(cl.Nombres || ' ' || cl.Apellidos) AS Cliente, p.PrestamoID, p.Fecha::date AS Fecha, COALESCE(p.MontoPrestamo, 0) AS Prestado, " &
                    "COALESCE(SUM(CASE WHEN v.Estado NOT IN (1, 2) THEN " & resto & " END), 0) AS Balance, COALESCE(SUM(CASE WHEN v.Estado NOT IN (1, 2) AND v.Fecha < " & hoy & " THEN " & resto & " END), 0) AS Vencido, " &
                    "COALESCE(MAX(CASE WHEN v.Estado NOT IN (1, 2) AND v.Fecha < " & hoy & " THEN CAST(" & hoy & " AS date) - v.Fecha::date END), 0) AS DiasDeAtraso, p.Etapa, " &
                    "cl.Telefono, cl.Direccion, COUNT(v.PagoID) AS Cuotas, COUNT(CASE WHEN v.Estado = 1 THEN 1 END) AS Pagadas " &
                    "FROM prestamos p JOIN clientes cl ON cl.ClienteID = p.ClienteID LEFT JOIN pagos_view v ON v.PrestamoID = p.PrestamoID AND v.TipoDeCuota = 12 " &
                    "GROUP BY p.PrestamoID, cl.ClienteID ORDER BY cl.Identificacion, p.PrestamoID", q.valores.ToArray)
                Dim columnas As Integer = If(larga, tabla.Columns.Count, tabla.Columns.Count - 4)
                Dim texto As New Text.StringBuilder
                For Each fila As DataRow In tabla.Rows
                    texto.AppendLine(String.Join(";", (From i In Enumerable.Range(0, columnas) Select reporteArchivo.texto(fila(i)).Replace(";", ","))))
                Next
                Dim proveedor As String = If(String.IsNullOrEmpty(Convert.ToString(curProveedor)), "general", Convert.ToString(curProveedor))
                Using cliente As New WebClient With {.Encoding = Text.Encoding.UTF8}
                    cliente.UploadString(New Uri(New Uri(Config.curConf.servidorDeServicios), "reportes-crediticios/" & Uri.EscapeDataString(proveedor)), "POST", texto.ToString)
                End Using
                Debug.debugg.handleMessage("El historial de créditos de " & tabla.Rows.Count & " préstamos fue enviado a " & proveedor & ".")
            Catch ex As Exception
                Debug.debugg.debugLog(ex, True)
            End Try
        End Sub
    End Class
End Namespace
