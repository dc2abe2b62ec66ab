Imports System.Net
Imports System.Web.Script.Serialization

Namespace Global.CoreBase
    ''' <summary>Use of the company's SMS account: the messages the SMS gateway has sent with it.</summary>
    Partial Public Class frmEstadoSMS
        ''' <summary>
        ''' Source of the company's SMS account, read again each time cargar runs.
        ''' </summary>
        Private ReadOnly oDataBase As CoreDB.DataBase
        Friend lblCuenta As New Label, lblUso As New Label
        Friend lstMensajes As New ListView With {.View = View.Details, .FullRowSelect = True, .GridLines = True}

        Public Sub New(ByVal dataBase As CoreDB.DataBase)
            oDataBase = dataBase
            Text = "Estado de Uso SMS"
            StartPosition = FormStartPosition.CenterParent
            ClientSize = New Size(670, 340)
            lblCuenta.Bounds = New Rectangle(12, 10, 536, 18)
            lblUso.Bounds = New Rectangle(12, 30, 536, 18)
            lstMensajes.Bounds = New Rectangle(12, 52, 646, 276)
            ' Anchored on all four sides, so the list is what grows when the window is resized.
            lstMensajes.Anchor = AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right
            lstMensajes.Columns.Add("Para", 110)
            lstMensajes.Columns.Add("Mensaje", 320)
            lstMensajes.Columns.Add("Remitente", 100)
            lstMensajes.Columns.Add("Programado", 110)
            Controls.AddRange({lblCuenta, lblUso, lstMensajes})
            ' Loads once when the form opens; because cargar is Public, a caller can refresh the
            ' list later.
            cargar()
        End Sub

        ''' <summary>Asks the gateway for the messages sent with the account.</summary>
        Public Sub cargar()
            ' The account is the cuentaSMS parameter, read with "" as its default, so a missing
            ' parameter counts as having no account.
            Dim cuenta As String = CStr(oDataBase.downloadParametro(coreTypes.Parametros.cuentaSMS, ""))
            ' The list is cleared before the account check, so a company without an account sees
            ' an empty list.
            lstMensajes.Items.Clear()
            If cuenta = "" Then
                lblCuenta.Text = "No tiene cuenta SMS para el envío de mensajes de textos."
                lblUso.Text = ""
                Exit Sub
            End If
            lblCuenta.Text = "Cuenta SMS: " & cuenta
            Using cliente As New WebClient With {.Encoding = System.Text.Encoding.UTF8}
                ' Requests servidorDeServicios followed by "sms/" and the URL-escaped account, and
                ' expects a JSON array of objects; each object becomes one row.
                For Each sms As Dictionary(Of String, Object) In New JavaScriptSerializer().Deserialize(Of List(Of Dictionary(Of String, Object)))(cliente.DownloadString(Config.curConf.servidorDeServicios & "sms/" & Uri.EscapeDataString(cuenta)))
                    ' The keys "to" and "body" are read directly, while "from" and
                    ' "scheduledatetime" are optional and left blank when absent. The T in the
                    ' time value is replaced by a space, so "dateTtime" shows as "date time".
                    lstMensajes.Items.Add(New ListViewItem({CStr(sms("to")), CStr(sms("body")), If(sms.ContainsKey("from"), CStr(sms("from")), ""),
                                                     If(sms.ContainsKey("scheduledatetime"), CStr(sms("scheduledatetime")).Replace("T", " "), "")}))
                Next
            End Using
            ' The usage figure is simply the number of rows the gateway returned.
            lblUso.Text = "Mensajes enviados: " & lstMensajes.Items.Count
        End Sub
    End Class
End Namespace
