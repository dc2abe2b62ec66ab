Imports System.Net
Imports System.Web.Script.Serialization

Namespace Global.CoreBase
    ''' <summary>The loan requests sent through the company's web page, as the maker's service keeps them.</summary>
    Partial Public Class frmWebSolicitudes
        Private ReadOnly pTent As TalteNo.frmPresTent
        Friend lstSolicitudes As New ListView With {.View = View.Details, .FullRowSelect = True, .GridLines = True}
        Friend WithEvents cmdCerrar As New Button With {.Text = "Cerrar"}
        ''' <summary>Form fields of the page, in the order of the list's columns.</summary>
        Private Shared ReadOnly campos As String() = {"nombre", "identificacion", "telefono", "email", "monto", "comentario"}

        Public Sub New(ByVal presTent As TalteNo.frmPresTent)
            pTent = presTent
            Text = "Solicitudes Recibidas por la Web"
            StartPosition = FormStartPosition.CenterParent
            ClientSize = New Size(720, 360)
            lstSolicitudes.Bounds = New Rectangle(12, 12, 696, 300)
            ' Anchored on all four sides, the list grows with the form while Cerrar keeps to the
            ' bottom right.
            lstSolicitudes.Anchor = AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right
            For Each titulo In {"Nombre", "Identificación", "Teléfono", "Correo", "Monto", "Comentario"}
                lstSolicitudes.Columns.Add(titulo, 110)
            Next
            cmdCerrar.Bounds = New Rectangle(618, 322, 90, 28)
            cmdCerrar.Anchor = AnchorStyles.Bottom Or AnchorStyles.Right
            Controls.AddRange({lstSolicitudes, cmdCerrar})
            CancelButton = cmdCerrar
            ' Loading runs inside the constructor, so a download or JSON failure throws out of
            ' New.
            cargar()
        End Sub

        ''' <summary>Fills the list with the requests stored for the company's page.</summary>
        Public Sub cargar()
            ' Rebuilds the ten-digit page number from the four parameters that publicar stored, in
            ' the same order: "000", "00", "04", "521" give "0000004521".
            Dim numero As String = pTent.oLoans.spParametrosTA.spParametroID(57) & pTent.oLoans.spParametrosTA.spParametroID(74) &
                                   pTent.oLoans.spParametrosTA.spParametroID(61) & pTent.oLoans.spParametrosTA.spParametroID(63)
            Dim respuesta As String
            Using cliente As New WebClient With {.Encoding = System.Text.Encoding.UTF8}
                ' The base and the path are joined by plain concatenation, so servidorDeServicios
                ' must end with a slash.
                respuesta = cliente.DownloadString(Config.curConf.servidorDeServicios & "solicitudes/" & numero)
            End Using
            ' The list is cleared only after the download succeeds, so a failed request keeps the
            ' rows already shown.
            lstSolicitudes.Items.Clear()
            ' The response must be a JSON array of objects; each cell comes from the key of the
            ' same position in campos, a missing key gives an empty cell, and CStr turns a number
            ' such as a monto into text.
            For Each solicitud As Dictionary(Of String, Object) In New JavaScriptSerializer().Deserialize(Of List(Of Dictionary(Of String, Object)))(respuesta)
                lstSolicitudes.Items.Add(New ListViewItem(campos.Select(Function(c) If(solicitud.ContainsKey(c), CStr(solicitud(c)), "")).ToArray))
            Next
            ' Reports the number of rows that were loaded in the main form's status bar.
            pTent.statusText.Text = lstSolicitudes.Items.Count & " solicitudes recibidas por la web."
        End Sub

        Private Sub cmdCerrar_Click(sender As Object, e As EventArgs) Handles cmdCerrar.Click
            Close()
        End Sub
    End Class
End Namespace
