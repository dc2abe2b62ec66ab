Imports CoreDB

Namespace Global.CoreBase
    ''' <summary>The principal identification of a client, typed and kept in the client's record.</summary>
    Partial Public Class frmIDCards
        ''' <summary>
        ''' Taken from entidadID and used as the ClienteID for both the read and the update.
        ''' </summary>
        Private ReadOnly clienteID As Integer
        Private ReadOnly txtIdentificacion As New TextBox With {.Left = 12, .Top = 32, .Width = 296}
        Private WithEvents cmdGuardar As New Button With {.Text = "Guardar", .Left = 152, .Top = 66, .Width = 75}

        Public Sub New(ByVal ptent As Object, ByVal entidadID As Integer, ByVal empleadoID As Integer, ByVal entidad As Object, ByVal nombre As String)
            clienteID = entidadID
            Text = "Identificación principal de " & nombre
            FormBorderStyle = FormBorderStyle.FixedDialog
            StartPosition = FormStartPosition.CenterParent
            ClientSize = New Size(320, 102)
            ' Its DialogResult of Cancel closes a modal dialog when clicked, with no handler
            ' needed; it also serves as the CancelButton, so Esc does the same.
            Dim cmdCerrar As New Button With {.Text = "Cerrar", .Left = 233, .Top = 66, .Width = 75, .DialogResult = DialogResult.Cancel}
            Controls.AddRange(New Control() {New Label With {.Text = "Identificación:", .Left = 12, .Top = 12, .Width = 200}, txtIdentificacion, cmdGuardar, cmdCerrar})
            AcceptButton = cmdGuardar
            CancelButton = cmdCerrar
            ' When escalar returns Nothing, the box starts empty.
            txtIdentificacion.Text = CStr(If(accesoDatos.escalar("SELECT Identificacion FROM clientes WHERE ClienteID = @p0", clienteID), ""))
        End Sub

        Private Sub cmdGuardar_Click(sender As Object, e As EventArgs) Handles cmdGuardar.Click
            ' Text that is blank or only spaces saves nothing and leaves the dialog open.
            If txtIdentificacion.Text.Trim = "" Then Return
            accesoDatos.ejecutar("UPDATE clientes SET Identificacion = @p0 WHERE ClienteID = @p1", txtIdentificacion.Text.Trim, clienteID)
            ' Setting DialogResult to OK closes a modal dialog and tells the caller the trimmed
            ' identification was stored.
            DialogResult = DialogResult.OK
        End Sub
    End Class
End Namespace
