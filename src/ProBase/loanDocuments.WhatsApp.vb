Imports System.Collections.Specialized
Imports System.IO
Imports CoreDB
Imports coreTypes

Namespace Global.ProBase
    Partial Public Class loanDocuments
        ''' <summary>The client's WhatsApp number (a telephone recorded as WhatsApp, else a mobile, else any) as digits.</summary>
        Public Function retrieveWhatsAPPphoneNumber(ByVal clienteID As Integer) As Long
            Dim numero As String = Convert.ToString(accesoDatos.escalar(
                "SELECT Numero FROM telefonia WHERE EntidadID = @p0 AND EntidadTipo = @p1 AND Numero <> '' " &
                "ORDER BY (COALESCE(Tipo, '') ILIKE '%whats%') DESC, (COALESCE(Tipo, '') ILIKE '%cel%' OR COALESCE(Tipo, '') ILIKE '%móvil%') DESC, TelefonoID LIMIT 1",
                clienteID, Entidades.Clientes))
            Dim digitos As String = Text.RegularExpressions.Regex.Replace(numero, "[^0-9]", "")
            If digitos = "" Then Throw New Exception("El " & Config.curConf.curConsumidor.ToLower & " no tiene un número de teléfono para WhatsApp.")
            Return CLng(digitos)
        End Function

        ''' <summary>Sends a WhatsApp message through the messaging service (curConf.servidorDeServicios).</summary>
        Private Sub enviarWhatsApp(ByVal telefono As Long, ByVal texto As String, Optional ByVal archivo As String = Nothing)
            Dim campos As New NameValueCollection From {{"telefono", CStr(telefono)}, {"texto", texto}}
            If archivo IsNot Nothing Then
                campos.Add("archivo", Path.GetFileName(archivo))
                campos.Add("datos", Convert.ToBase64String(File.ReadAllBytes(archivo)))
            End If
            Using cliente As New Net.WebClient
                cliente.UploadValues(Config.curConf.servidorDeServicios & "whatsapp/mensajes", campos)
            End Using
            PTent.statusText.Text = "Mensaje de WhatsApp enviado al " & telefono & "."
        End Sub

        ''' <summary>Sends a document (a statement, a receipt) by WhatsApp.</summary>
        Public Sub enviarImageEnWhatsApp(ByVal telefono As Long, ByVal archivo As String)
            enviarWhatsApp(telefono, Path.GetFileNameWithoutExtension(archivo), archivo)
        End Sub

        ''' <summary>Reminds the debtor of the loan on the loan screen of what is overdue, by WhatsApp.</summary>
        Public Sub mensajeDeCobroPorWhatsApp(ByVal saldos As loanBase.Saldos, ByVal pantalla As TalteNo.LoanControl)
            Dim prestamo As prestamosDS.spPrestamosRow = pantalla.curPrestamoRow
            Dim texto As String = "Estimado(a) " & spClientesTA.spClienteRetrieveNombre(CInt(prestamo.ClienteID)) & ": su préstamo " & CStr(prestamo.PrestamoID) &
                                  If(saldos.cuotasAtrasadas > 0, " tiene " & saldos.cuotasAtrasadas & " cuota(s) atrasada(s) por un total de " & FormatCurrency(saldos.rTotalVencido, 2) &
                                     ". Le agradecemos ponerse al día.", " está al día. Gracias por su puntualidad.") &
                                  " " & Convert.ToString(downloadParametro(Parametros.NombreDeEmpresa, ""))
            enviarWhatsApp(retrieveWhatsAPPphoneNumber(CInt(prestamo.ClienteID)), texto)
        End Sub
    End Class
End Namespace
