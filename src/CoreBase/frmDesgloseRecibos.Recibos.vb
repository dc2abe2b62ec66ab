Imports CoreDB
Imports coreTypes

Namespace Global.CoreBase
    ''' <summary>
    ''' The receipts of a loan, or the receipts of income outside the loans ("Otros Ingresos"): number,
    ''' date, installments or concept, amount and state; a copy of the chosen one can be printed, and a
    ''' user authorized to manage receipts may annul it (its charges are owed again).
    ''' </summary>
    Partial Public Class frmDesgloseRecibos
        Private ReadOnly PTent As TalteNo.frmPresTent
        ''' <summary>
        ''' Nothing when the form lists receipts outside the loans; cargarRecibos, the column header
        ''' and btnAnular_Click all branch on it.
        ''' </summary>
        Private ReadOnly prestamo As prestamosDS.spPrestamosRow
        Friend WithEvents lstRecibos As New ListView With {.View = View.Details, .FullRowSelect = True, .GridLines = True, .MultiSelect = False}
        Friend WithEvents btnCopia As New Button With {.Text = "Imprimir Copia"}
        Friend WithEvents btnAnular As New Button With {.Text = "Anular Recibo"}
        Friend WithEvents btnCerrar As New Button With {.Text = "Cerrar"}

        Public Sub New(ByVal presTent As TalteNo.frmPresTent, ByVal prestamoRow As prestamosDS.spPrestamosRow, ByVal autorizado As Boolean)
            ' Loan 1234 gives the title "Recibos del Préstamo 1234".
            Me.New(presTent, "Recibos del Préstamo " & CStr(prestamoRow.PrestamoID), autorizado, prestamoRow)
        End Sub

        ''' <summary>
        ''' When prestamoRow is left out, the form lists the receipts whose PrestamoID is null,
        ''' under the caller's titulo.
        ''' </summary>
        Public Sub New(ByVal presTent As TalteNo.frmPresTent, ByVal titulo As String, ByVal autorizado As Boolean, Optional ByVal prestamoRow As prestamosDS.spPrestamosRow = Nothing)
            PTent = presTent
            prestamo = prestamoRow
            Text = titulo
            StartPosition = FormStartPosition.CenterParent
            ClientSize = New Size(600, 360)
            lstRecibos.SetBounds(12, 12, 576, 296)
            lstRecibos.Columns.Add("Recibo", 80)
            lstRecibos.Columns.Add("Fecha", 90)
            lstRecibos.Columns.Add(If(prestamo Is Nothing, "Concepto", "Cuotas"), 190)
            lstRecibos.Columns.Add("Monto", 110, HorizontalAlignment.Right)
            lstRecibos.Columns.Add("Estado", 80)
            btnCopia.SetBounds(12, 320, 110, 28)
            btnAnular.SetBounds(130, 320, 110, 28)
            btnCerrar.SetBounds(508, 320, 80, 28)
            ' autorizado only decides whether btnAnular is enabled; printing a copy is always
            ' allowed.
            btnAnular.Enabled = autorizado
            Controls.AddRange(New Control() {lstRecibos, btnCopia, btnAnular, btnCerrar})
            CancelButton = btnCerrar
            cargarRecibos()
        End Sub

        Private Sub cargarRecibos()
            ' Groups the recibos rows by receipt number: earliest Fecha, concepts or installment
            ' numbers joined in installment order, total Monto and highest Estado. IS NOT DISTINCT
            ' FROM matches null to null, so Nothing selects the receipts with no loan. A receipt
            ' for installments 2 and 3 at 100 each shows "2, 3" and 200.
            Dim recibos As DataTable = accesoDatos.llenar(New DataTable,
                "SELECT Recibo, MIN(Fecha) AS Fecha, string_agg(COALESCE(Concepto, CuotaNumero::text), ', ' ORDER BY CuotaNumero) AS Detalle, SUM(Monto) AS Monto, MAX(Estado) AS Estado " &
                "FROM recibos WHERE PrestamoID IS NOT DISTINCT FROM @p0 GROUP BY Recibo ORDER BY MIN(FechaRegistrado), Recibo",
                If(prestamo Is Nothing, Nothing, CStr(prestamo.PrestamoID)))
            lstRecibos.Items.Clear()
            For Each recibo As DataRow In recibos.Rows
                Dim item As ListViewItem = lstRecibos.Items.Add(CStr(recibo("Recibo")))
                item.SubItems.Add(CDate(recibo("Fecha")).ToShortDateString)
                ' Convert.ToString turns a null Detalle into an empty string, where CStr would
                ' throw.
                item.SubItems.Add(Convert.ToString(recibo("Detalle")))
                item.SubItems.Add(FormatCurrency(recibo("Monto"), PTent.oConfig.decimalPlaces))
                ' The state of the whole receipt is the grouped MAX(Estado), compared with
                ' estados.Inhabilitado.
                item.SubItems.Add(If(CInt(recibo("Estado")) = estados.Inhabilitado, "Anulado", "Válido"))
                If CInt(recibo("Estado")) = estados.Inhabilitado Then item.ForeColor = Color.DarkGray
            Next
        End Sub

        ''' <summary>
        ''' Each call builds a new Cobros over the module's oLoans, so nothing is kept between
        ''' clicks.
        ''' </summary>
        Private Function cobros() As loanBase.Cobros
            Return New loanBase.Cobros(PTent.oLoans.oLoans)
        End Function

        ''' <summary>
        ''' Returns the chosen receipt number, or Nothing after telling the user to choose one;
        ''' callers must check for Nothing.
        ''' </summary>
        Private Function reciboElegido() As String
            If lstRecibos.SelectedItems.Count = 0 Then
                Debug.debugg.handleMessage("Debe elegir un recibo.")
                Return Nothing
            End If
            Return lstRecibos.SelectedItems(0).Text
        End Function

        Private Sub btnCopia_Click(sender As Object, e As EventArgs) Handles btnCopia.Click
            Try
                Dim recibo As String = reciboElegido()
                ' The same receipt class is passed for both class arguments.
                If recibo IsNot Nothing Then cobros.printRecibo(recibo, claseDeRecibo.cuotasCobradas, claseDeRecibo.cuotasCobradas)
            Catch ex As Exception
                Debug.debugg.debugLog(ex, True)
            End Try
        End Sub

        Private Sub btnAnular_Click(sender As Object, e As EventArgs) Handles btnAnular.Click
            Try
                Dim recibo As String = reciboElegido()
                ' OrElse keeps the question from showing when no receipt is chosen; any answer
                ' other than Yes stops here.
                If recibo Is Nothing OrElse MsgBox("¿Desea anular el recibo " & recibo & "?", MsgBoxStyle.YesNo, Text) <> MsgBoxResult.Yes Then Exit Sub
                cobros.anularRecibo(recibo)
                ' Only a loan's receipts need its installments brought up to the current date and
                ' redistributed after annulling.
                If prestamo IsNot Nothing Then
                    PTent.oLoans.actualizarCuota(prestamo, PTent.oLoans.currentDate)
                    PTent.ManageLoan.distributeCuotas(prestamo)
                End If
                PTent.statusText.Text = "El recibo " & recibo & " ha sido anulado."
                ' Reloading shows the annulled receipt as "Anulado", in gray.
                cargarRecibos()
            Catch ex As Exception
                Debug.debugg.debugLog(ex, True)
            End Try
        End Sub

        Private Sub btnCerrar_Click(sender As Object, e As EventArgs) Handles btnCerrar.Click
            Close()
        End Sub
    End Class
End Namespace
