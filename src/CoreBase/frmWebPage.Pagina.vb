Imports System.Net
Imports System.Web

Namespace Global.CoreBase
    ''' <summary>
    ''' Creates the company's web page: company details and a loan request form whose answers go to
    ''' the maker's service (Cargar Solicitudes reads them back). The page is published over FTP to
    ''' curConf.servidorFTPPaginas; parameter 72 keeps its file name and parameters 57, 74, 61 and 63
    ''' its number, cut 3+2+2+3 as the Web menu reads them.
    ''' </summary>
    Partial Public Class frmWebPage
        ''' <summary>
        ''' The main form; its oLoans supplies the company name, the installation ID, the parameter
        ''' table adapter and the page address.
        ''' </summary>
        Private ReadOnly pTent As TalteNo.frmPresTent
        Friend txtEmpresa As New TextBox, txtDescripcion As New TextBox With {.Multiline = True, .ScrollBars = ScrollBars.Vertical}
        Friend txtTelefono As New TextBox, txtDireccion As New TextBox, txtCorreo As New TextBox
        Friend WithEvents cmdPublicar As New Button With {.Text = "Publicar Página"}
        Friend WithEvents cmdCerrar As New Button With {.Text = "Cerrar"}
        Friend lblDireccionWeb As New Label

        Public Sub New(ByVal presTent As TalteNo.frmPresTent)
            pTent = presTent
            Text = "Página de Internet"
            FormBorderStyle = FormBorderStyle.FixedDialog
            MaximizeBox = False : MinimizeBox = False
            StartPosition = FormStartPosition.CenterParent
            ClientSize = New Size(460, 330)
            Dim y As Integer = 12
            ' Each tuple is label, control and height; y grows by the height plus 10, so the rows
            ' start at 12, 44, 134, 166 and 198, and the address label goes at 230.
            For Each campo In {Tuple.Create("Empresa:", CType(txtEmpresa, Control), 22), Tuple.Create("Servicios que ofrece:", CType(txtDescripcion, Control), 80),
                               Tuple.Create("Teléfono:", CType(txtTelefono, Control), 22), Tuple.Create("Dirección:", CType(txtDireccion, Control), 22),
                               Tuple.Create("Correo electrónico:", CType(txtCorreo, Control), 22)}
                Controls.Add(New Label With {.Text = campo.Item1, .Bounds = New Rectangle(12, y + 3, 130, 18)})
                campo.Item2.Bounds = New Rectangle(145, y, 300, campo.Item3)
                Controls.Add(campo.Item2)
                y += campo.Item3 + 10
            Next
            lblDireccionWeb.Bounds = New Rectangle(12, y, 436, 36)
            cmdPublicar.Bounds = New Rectangle(230, 290, 120, 28)
            cmdCerrar.Bounds = New Rectangle(358, 290, 90, 28)
            Controls.AddRange({lblDireccionWeb, cmdPublicar, cmdCerrar})
            CancelButton = cmdCerrar
            ' Only the company name is prefilled; the other boxes start empty each time the form
            ' is opened.
            txtEmpresa.Text = CStr(pTent.oLoans.downloadParametro(coreTypes.Parametros.NombreDeEmpresa, ""))
            Dim direccion As String = pTent.oLoans.direccionDePagina()
            ' When direccionDePagina gives Nothing, the label stays empty.
            If direccion IsNot Nothing Then lblDireccionWeb.Text = "Su página actual: " & direccion
        End Sub

        ''' <summary>The page's number: the installation's ID, ten digits.</summary>
        Public Function numeroDePagina() As String
            ' Val reads the leading number of the parameter (it defaults to "0"), and the format
            ' pads it to ten digits, so ID 4521 becomes "0000004521".
            Return CLng(Val(pTent.oLoans.downloadParametro(coreTypes.Parametros.InstalacionID, "0"))).ToString("0000000000")
        End Function

        ''' <summary>Builds the page, publishes it and records it; returns its address.</summary>
        Public Function publicar() As String
            Dim numero As String = numeroDePagina()
            ' For installation 4521 this is pagina0000004521.html.
            Dim archivo As String = "pagina" & numero & ".html"
            ' Every typed value goes through HtmlEncode before it enters the page, so characters
            ' such as < and & show as text.
            Dim h = Function(t As String) HttpUtility.HtmlEncode(t)
            Dim html As New System.Text.StringBuilder
            html.AppendLine("<!DOCTYPE html><html><head><meta charset=""utf-8""><title>" & h(txtEmpresa.Text) & "</title></head><body>")
            html.AppendLine("<h1>" & h(txtEmpresa.Text) & "</h1>")
            ' Encoding comes first, and then line breaks become <br>; CRLF is replaced before a
            ' lone LF, so no stray CR is left behind.
            html.AppendLine("<p>" & h(txtDescripcion.Text).Replace(vbCrLf, "<br>").Replace(vbLf, "<br>") & "</p>")
            html.AppendLine("<p>Teléfono: " & h(txtTelefono.Text) & "<br>Dirección: " & h(txtDireccion.Text) & "<br>Correo: " & h(txtCorreo.Text) & "</p>")
            ' The form posts to /solicitudes/ plus the page number; frmWebSolicitudes.cargar
            ' downloads the requests from the same number path on servidorDeServicios.
            html.AppendLine("<h2>Solicitud de préstamo</h2><form method=""post"" action=""/solicitudes/" & numero & """>")
            ' Each entry is input name|visible label; the names must match the campos keys in
            ' frmWebSolicitudes, which reads the answers back by these names.
            For Each campo In {"nombre|Nombre completo", "identificacion|Identificación", "telefono|Teléfono", "email|Correo electrónico", "monto|Monto solicitado", "comentario|Comentario"}
                html.AppendLine("<p><label>" & campo.Split("|"c)(1) & ": <input name=""" & campo.Split("|"c)(0) & """></label></p>")
            Next
            html.AppendLine("<p><button type=""submit"">Enviar Solicitud</button></p></form></body></html>")

            ' The file name is resolved against BaseAddress, so the page lands in the folder that
            ' servidorFTPPaginas names.
            Using cliente As New WebClient()
                cliente.BaseAddress = Config.curConf.servidorFTPPaginas
                cliente.Credentials = New NetworkCredential("FTP_USER_PLACEHOLDER", "FTP_PASSWORD_PLACEHOLDER")
                cliente.UploadData(archivo, System.Text.Encoding.UTF8.GetBytes(html.ToString))
            End Using
            ' The parameters are written only after UploadData returns; if the upload throws,
            ' nothing is recorded and cmdPublicar_Click logs the error.
            Dim parametros = pTent.oLoans.spParametrosTA
            parametros.spActualizarParametro(archivo, ProBase.loanDocuments.parametroPaginaWeb)
            ' The number is cut 3+2+2+3 into parameters 57, 74, 61 and 63: "0000004521" is stored
            ' as "000", "00", "04", "521".
            parametros.spActualizarParametro(numero.Substring(0, 3), 57)
            parametros.spActualizarParametro(numero.Substring(3, 2), 74)
            parametros.spActualizarParametro(numero.Substring(5, 2), 61)
            parametros.spActualizarParametro(numero.Substring(7, 3), 63)
            ' Returns the address as direccionDePagina gives it after the file-name parameter has
            ' been updated.
            Return pTent.oLoans.direccionDePagina()
        End Function

        ''' <summary>
        ''' Any failure while building, uploading or recording is logged, and the label changes only
        ''' on success.
        ''' </summary>
        Private Sub cmdPublicar_Click(sender As Object, e As EventArgs) Handles cmdPublicar.Click
            Try
                Dim direccion As String = publicar()
                lblDireccionWeb.Text = "Su página actual: " & direccion
                Debug.debugg.handleMessage("Su página web fue publicada en " & direccion & ".")
            Catch ex As Exception
                Debug.debugg.debugLog(ex, True)
            End Try
        End Sub

        Private Sub cmdCerrar_Click(sender As Object, e As EventArgs) Handles cmdCerrar.Click
            Close()
        End Sub
    End Class
End Namespace
