Namespace Global.CoreBase
    ''' <summary>The balance details of one loan today, one figure per line.</summary>
    Partial Public Class frmSaldos
        Inherits System.Windows.Forms.Form
        ''' <summary>
        ''' A two-column details list that fills the whole form.
        ''' </summary>
        Friend WithEvents lstSaldos As New ListView With {.Dock = DockStyle.Fill, .View = View.Details, .FullRowSelect = True}

        Public Sub New(ByVal oLoans As ProBase.loanDocuments, ByVal prestamo As CoreDB.prestamosDS.spPrestamosRow, ByVal PTent As TalteNo.frmPresTent)
            ' saldos is filled by calcularSaldo. The function's own return value is the current
            ' debt shown as Deuda Corriente.
            Dim saldos As New loanBase.Saldos
            ' The balance is worked out once, as of the manager's current date. The form never
            ' refreshes it.
            Dim deuda As Decimal = oLoans.calcularSaldo(prestamo, oLoans.currentDate, False, True, saldos, False)
            ' Every currency amount uses the configured number of decimal places.
            Dim decimales As Integer = PTent.oConfig.decimalPlaces
            Text = "Detalle de Saldos del Préstamo " & prestamo.PrestamoID
            ClientSize = New Size(420, 420)
            lstSaldos.Columns.Add("Concepto", 250)
            lstSaldos.Columns.Add("Monto", 140, HorizontalAlignment.Right)
            ' Each entry is a concept paired with its formatted value, and the array order is the
            ' display order. Capital Prestado comes from the loan row and Deuda Corriente from
            ' calcularSaldo's result. All the others come from saldos, and the two installment
            ' counts are plain numbers, not currency.
            For Each linea In {({"Capital Prestado", FormatCurrency(prestamo.MontoPrestamo, decimales)}),
                               ({"Capital Cobrado", FormatCurrency(saldos.rCapitalCobrado, decimales)}),
                               ({"Intereses Cobrados", FormatCurrency(saldos.rInteresCobrado, decimales)}),
                               ({"Moras Cobradas", FormatCurrency(saldos.rMorasCobradas, decimales)}),
                               ({"Seguros Cobrados", FormatCurrency(saldos.rSegurosCobrado, decimales)}),
                               ({"Cargos Cobrados", FormatCurrency(saldos.rCargosCobrado, decimales)}),
                               ({"Impuestos Cobrados", FormatCurrency(saldos.rImpuestoSaldados, decimales)}),
                               ({"Total Cobrado", FormatCurrency(saldos.rTotalCobrado, decimales)}),
                               ({"Cuotas Saldadas", CStr(saldos.cuotasSaldadas)}),
                               ({"Cuotas Atrasadas", CStr(saldos.cuotasAtrasadas)}),
                               ({"Capital Atrasado", FormatCurrency(saldos.rCapitalAtrasado, decimales)}),
                               ({"Intereses Atrasados", FormatCurrency(saldos.retInteresesAtrasados, decimales)}),
                               ({"Total Atrasado", FormatCurrency(saldos.totalPagosAtrasados, decimales)}),
                               ({"Capital Incurrido", FormatCurrency(saldos.rCapitalIncurrido, decimales)}),
                               ({"Capital No Incurrido", FormatCurrency(saldos.rCapitalNoIncurrido, decimales)}),
                               ({"Capital Pendiente", FormatCurrency(saldos.rCapitalPendiente, decimales)}),
                               ({"Deuda Corriente", FormatCurrency(deuda, decimales)}),
                               ({"Deuda al Término", FormatCurrency(saldos.deudaAlTermino, decimales)})}
                ' A string array becomes a row: element 0 fills Concepto and element 1 fills
                ' Monto.
                lstSaldos.Items.Add(New ListViewItem(linea))
            Next
            Controls.Add(lstSaldos)
        End Sub
    End Class
End Namespace
