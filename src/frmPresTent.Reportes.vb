Imports coreTypes
Imports CoreDB

''' <summary>The report items of the Reportes and Informes menus that had no handler, and the overdue total of Informes.</summary>
Partial Public Class frmPresTent
    ''' <summary>Asks for the range with the calendar ("Desde", then "Hasta"), as the other report items do; False when cancelled.</summary>
    Private Function pedirRango(ByRef desde As Date, ByRef hasta As Date, Optional ByVal soloHasta As Boolean = False) As Boolean
        ' Both ends start at today's date with no time part, so any end the user does not pick
        ' stays today.
        desde = oLoans.currentDate.Date
        hasta = oLoans.currentDate.Date
        ' One calendar form serves both prompts, opens at the cursor, and is disposed when the
        ' Using block ends.
        Using calendario As New CoreBase.frmCalendar(oConfig, oLoans.currentTime)
        calendario.Top = getcurPoint().Y
        calendario.Left = getcurPoint().X
        ' With soloHasta only the "Hasta " prompt is shown, so desde keeps today's date.
        For Each texto As String In If(soloHasta, {"Hasta "}, {"Desde ", "Hasta "})
            oConfig.calendarTopText = texto
            ' The calendar is put in end-date mode only for the "Hasta " prompt.
            calendario.setHasta = texto = "Hasta "
            calendario.ShowDialog()
            ' The prompt text lives in the shared oConfig, so it is cleared before returning
            ' False; otherwise the next calendar opened would show it.
            If calendario.operacionCancelada Then
                oConfig.calendarTopText = ""
                debugg.handleMessage("La operación ha sido cancelada")
                Return False
            End If
            ' The chosen date is read back from oConfig only when selectedaDate is set. Otherwise
            ' that end keeps today's date.
            If oConfig.selectedaDate Then
                If texto = "Desde " Then desde = oConfig.selectedDate Else hasta = oConfig.selectedDate
            End If
        Next
        End Using
        ' The shared prompt text is also cleared after a successful run.
        oConfig.calendarTopText = ""
        Return True
    End Function

    Private Sub InformeParaCobrosHastaToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles InformeParaCobrosHastaToolStripMenuItem.Click
        Try
            informeDeCobrosHasta()
        Catch ex As Exception
            debugLog(ex, True)
        End Try
    End Sub

    Private Sub infoCobrosHastaComboBox_Click(sender As Object, e As EventArgs) Handles infoCobrosHastaComboBox.Click
        ' Clearing updatingBoxes on a user click lets the DropDownClosed handler produce the
        ' report.
        ManageLoan.updatingBoxes = False
    End Sub

    ''' <summary>Cobrable en Cartera: what the loans of the chosen portfolio have to pay up to a date.</summary>
    Private Sub infoCobrosHastaComboBox_DropDownClosed(sender As Object, e As EventArgs) Handles infoCobrosHastaComboBox.DropDownClosed
        Try
            ' Runs only when this window and ManageLoan have both loaded and the box is not being
            ' refilled by code.
            If progLoaded And Not ManageLoan.updatingBoxes And ManageLoan.progLoaded Then
                If infoCobrosHastaComboBox.ComboBox.SelectedItem Is Nothing Then
                    debugg.handleMessage("Debe elegir una Cartera. Si todavía no ha creado una, valla al menú Carteras y luego a Crear Cartera para crear una cartera o ruta de préstamos.")
                    Exit Sub
                End If
                Dim desde, hasta As Date
                ' Only the end date is asked; desde is not passed to the report.
                If Not pedirRango(desde, hasta, True) Then Exit Sub
                ' Loans of the selected portfolio, looked up by its carteraIndex, in the current
                ' currency. The selected item's ToString becomes the report's portfolio name.
                Dim prestamos As prestamosDS.spPrestamosDataTable = oLoans.spPrestamosTA.spPrestamosAgrupados(infoCobrosHastaComboBox.ComboBox.SelectedItem.carteraIndex, oConfig.curMoneda)
                oLoans.InformeDeCobrosHasta(prestamos, hasta, infoCobrosHastaComboBox.ComboBox.SelectedItem.ToString)
            End If
        Catch ex As Exception
            debugLog(ex, True)
        End Try
    End Sub

    Private Sub MontosAlCorteToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles MontosAlCorteToolStripMenuItem.Click
        Try
            Dim desde, hasta As Date
            ' Each of these reports gets the range plus the signed-in role and employee ID, and a
            ' cancelled calendar skips the report entirely.
            If pedirRango(desde, hasta) Then oLoans.reporteMontosIncurriblesAlCorte(desde, hasta, oConfig.curEmpleadoCargo, oConfig.curEmpleadoID)
        Catch ex As Exception
            debugLog(ex, True)
        End Try
    End Sub

    Private Sub TransaccionesDesglosadasToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles TransaccionesDesglosadasToolStripMenuItem.Click
        Try
            Dim desde, hasta As Date
            If pedirRango(desde, hasta) Then oLoans.ReportesContabilidadImpresionDeEntradas(desde, hasta, oConfig.curEmpleadoCargo, oConfig.curEmpleadoID)
        Catch ex As Exception
            debugLog(ex, True)
        End Try
    End Sub

    Private Sub TransaccionesResumidasToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles TransaccionesResumidasToolStripMenuItem.Click
        Try
            Dim desde, hasta As Date
            If pedirRango(desde, hasta) Then oLoans.ReporteDeTransaccionesResumidas(desde, hasta, oConfig.curEmpleadoCargo, oConfig.curEmpleadoID)
        Catch ex As Exception
            debugLog(ex, True)
        End Try
    End Sub
End Class
