Imports CoreDB

Namespace Global.CoreBase
    ''' <summary>The insurance of the loan being built: insurer, policy and its cost (the contract's curSeguroRow).</summary>
    Partial Public Class frmSeguro
        ''' <summary>
        ''' The contract being built. Guardar replaces its insurance row and sets its insurance
        ''' flags.
        ''' </summary>
        Private ReadOnly contrato As loanBase.unContrato
        Private ReadOnly txtAseguradora As New TextBox With {.Left = 110, .Top = 12, .Width = 200}
        Private ReadOnly txtPoliza As New TextBox With {.Left = 110, .Top = 42, .Width = 200}
        Private ReadOnly txtMonto As New TextBox With {.Left = 110, .Top = 72, .Width = 120}
        Private WithEvents cmdGuardar As New Button With {.Text = "Guardar", .Left = 154, .Top = 106, .Width = 75}

        Public Sub New(ByVal contrato As loanBase.unContrato)
            Me.contrato = contrato
            Text = "Seguro del Préstamo"
            FormBorderStyle = FormBorderStyle.FixedDialog
            StartPosition = FormStartPosition.CenterParent
            ClientSize = New Size(322, 142)
            Dim cmdCerrar As New Button With {.Text = "Cerrar", .Left = 235, .Top = 106, .Width = 75, .DialogResult = DialogResult.Cancel}
            Controls.AddRange(New Control() {New Label With {.Text = "Aseguradora:", .Left = 12, .Top = 15, .Width = 95}, txtAseguradora,
                                             New Label With {.Text = "Póliza:", .Left = 12, .Top = 45, .Width = 95}, txtPoliza,
                                             New Label With {.Text = "Costo:", .Left = 12, .Top = 75, .Width = 95}, txtMonto, cmdGuardar, cmdCerrar})
            AcceptButton = cmdGuardar
            CancelButton = cmdCerrar
            ' Opening the form again shows the insurance already attached to the contract.
            If contrato.curSeguroRow IsNot Nothing Then
                ' Aseguradora and Poliza are read by column name. Convert.ToString turns DBNull
                ' into empty text.
                txtAseguradora.Text = Convert.ToString(contrato.curSeguroRow("Aseguradora"))
                txtPoliza.Text = Convert.ToString(contrato.curSeguroRow("Poliza"))
                txtMonto.Text = Convert.ToString(contrato.curSeguroRow.MontoCosto)
            End If
        End Sub

        Private Sub cmdGuardar_Click(sender As Object, e As EventArgs) Handles cmdGuardar.Click
            Dim monto As Decimal
            ' The cost must parse in the current culture and be above zero. Otherwise a message is
            ' shown and the dialog stays open.
            If Not Decimal.TryParse(txtMonto.Text, monto) OrElse monto <= 0 Then
                Debug.debugg.handleMessage("Debe indicar el costo del seguro.")
                Return
            End If
            Dim seguros As New prestamosDS.spSegurosDataTable
            ' The typed table gets two extra columns so the new row can hold the insurer and
            ' policy by name.
            seguros.Columns.Add("Aseguradora") : seguros.Columns.Add("Poliza")
            ' The row is created from the table but never added to its Rows. It lives only on the
            ' contract.
            Dim seguro As prestamosDS.spSegurosRow = seguros.NewRow()
            seguro.MontoCosto = monto
            seguro("Aseguradora") = txtAseguradora.Text.Trim
            seguro("Poliza") = txtPoliza.Text.Trim
            ' Nothing is written to the database here. The form only hands the row and both flags
            ' to the contract.
            contrato.curSeguroRow = seguro
            contrato.seguroCreado = True
            contrato.esNuevoSeguro = True
            ' Closes the modal dialog with OK.
            DialogResult = DialogResult.OK
        End Sub
    End Class
End Namespace
