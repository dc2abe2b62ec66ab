Imports CoreDB

Namespace Global.CoreBase
    ''' <summary>The number of the cheque or transaction a loan was disbursed with (prestamos.desembolsoTrans; CheckNumber keeps the disbursement type).</summary>
    Partial Public Class frmRegCheck
        ''' <summary>
        ''' The loan row being edited. Guardar updates it in memory as well as in the database.
        ''' </summary>
        Private ReadOnly prestamo As prestamosDS.spPrestamosRow
        Private ReadOnly txtCheque As New TextBox With {.Left = 12, .Top = 32, .Width = 296}
        Private WithEvents cmdGuardar As New Button With {.Text = "Guardar", .Left = 152, .Top = 66, .Width = 75}

        Public Sub New(ByVal ptent As Object, ByVal prestamo As prestamosDS.spPrestamosRow)
            Me.prestamo = prestamo
            Text = "Desembolso/Cheque del Préstamo " & CStr(prestamo.PrestamoID)
            FormBorderStyle = FormBorderStyle.FixedDialog
            StartPosition = FormStartPosition.CenterParent
            ClientSize = New Size(320, 102)
            ' Its Cancel DialogResult closes a modal dialog without a handler.
            Dim cmdCerrar As New Button With {.Text = "Cerrar", .Left = 233, .Top = 66, .Width = 75, .DialogResult = DialogResult.Cancel}
            Controls.AddRange(New Control() {New Label With {.Text = "Número de cheque o transacción:", .Left = 12, .Top = 12, .Width = 296}, txtCheque, cmdGuardar, cmdCerrar})
            AcceptButton = cmdGuardar
            CancelButton = cmdCerrar
            ' A null desembolsoTrans shows as an empty box.
            txtCheque.Text = If(prestamo.IsdesembolsoTransNull, "", CStr(prestamo.desembolsoTrans))
        End Sub

        Private Sub cmdGuardar_Click(sender As Object, e As EventArgs) Handles cmdGuardar.Click
            ' The in-memory row and the prestamos table get the same trimmed text, so the row
            ' matches the database without a reload. An empty box stores an empty string, not
            ' null.
            prestamo.desembolsoTrans = txtCheque.Text.Trim
            accesoDatos.ejecutar("UPDATE prestamos SET desembolsoTrans = @p0 WHERE PrestamoID = @p1", txtCheque.Text.Trim, CStr(prestamo.PrestamoID))
            ' Setting DialogResult closes the dialog when it was opened with ShowDialog.
            DialogResult = DialogResult.OK
        End Sub

        Public Sub destroy()
            Dispose()
        End Sub
    End Class
End Namespace
