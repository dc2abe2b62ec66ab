Partial Public Class frmPresTent
    ''' <summary>
    ''' The loan's tooltip with its balances today: the client and loan code as title, then what was
    ''' collected, what is overdue, the current debt and the debt at the end of the term.
    ''' </summary>
    Sub retrieveLongDescription(prestamoID As String, ByRef prestamoTable As CoreDB.prestamosDS.spPrestamosDataTable)
        Dim prestamo As CoreDB.prestamosDS.spPrestamosRow = prestamoTable.FindByPrestamoID(prestamoID)
        Dim saldos As New loanBase.Saldos
        Dim deuda As Decimal = oLoans.calcularSaldo(prestamo, oLoans.currentDate, False, True, saldos, False)
        descriptionTip.Hide(Me)
        descriptionTip.ToolTipTitle = oLoans.spClientesTA.spClienteRetrieveNombre(prestamo.ClienteID) & "    (" & prestamoID & ")"
        Dim texto As String = "Monto Prestado: " & FormatCurrency(prestamo.MontoPrestamo, oConfig.decimalPlaces) & vbCrLf &
            "Cuotas: " & prestamo.CantidadDeCuotas & ", saldadas " & saldos.cuotasSaldadas & ", atrasadas " & saldos.cuotasAtrasadas & vbCrLf &
            "Cobrado: " & FormatCurrency(saldos.rTotalCobrado, oConfig.decimalPlaces) & " (capital " & FormatCurrency(saldos.rCapitalCobrado, oConfig.decimalPlaces) &
            ", intereses " & FormatCurrency(saldos.rInteresCobrado, oConfig.decimalPlaces) & ")" & vbCrLf &
            "Atrasado: " & FormatCurrency(saldos.totalPagosAtrasados, oConfig.decimalPlaces) & vbCrLf &
            "Capital Pendiente: " & FormatCurrency(saldos.rCapitalPendiente, oConfig.decimalPlaces) & vbCrLf &
            "Deuda Corriente: " & FormatCurrency(deuda, oConfig.decimalPlaces) & vbCrLf &
            "Deuda al Término: " & FormatCurrency(saldos.deudaAlTermino, oConfig.decimalPlaces)
        descriptionTip.Show(texto, Me, getcurPoint, 30000)
    End Sub
End Class
