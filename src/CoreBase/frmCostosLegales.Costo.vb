Imports CoreDB
Imports coreTypes

Namespace Global.CoreBase
    ''' <summary>Adds costs or charges to a loan ("Agregar Costos o Cargos"): amount and due date; each is listed as "GC-n".</summary>
    Partial Public Class frmCostosLegales
        ''' <summary>
        ''' The owning loan form. btnAgregar_Click uses its oLoans, ManageLoan, oConfig and
        ''' statusText.
        ''' </summary>
        Private ReadOnly PTent As TalteNo.frmPresTent
        Private ReadOnly prestamo As prestamosDS.spPrestamosRow
        ''' <summary>
        ''' Its rows line up with cmbTipo's items by index, and btnAgregar_Click reads TipoDeCostoID
        ''' from row SelectedIndex.
        ''' </summary>
        Private tipos As DataTable
        Friend WithEvents lblTipo As New Label With {.Text = "Cargo:"}
        Friend WithEvents cmbTipo As New ComboBox With {.DropDownStyle = ComboBoxStyle.DropDownList}
        Friend WithEvents lblMonto As New Label With {.Text = "Costo:"}
        Friend WithEvents txtMonto As New TextBox
        Friend WithEvents lblFecha As New Label With {.Text = "Vence el:"}
        Friend WithEvents dtpFecha As New DateTimePicker With {.Format = DateTimePickerFormat.Short}
        Friend WithEvents btnAgregar As New Button With {.Text = "Agregar"}
        Friend WithEvents btnCerrar As New Button With {.Text = "Cerrar"}

        Public Sub New(ByVal presTent As TalteNo.frmPresTent, ByVal prestamoRow As prestamosDS.spPrestamosRow)
            PTent = presTent
            prestamo = prestamoRow
            Text = "Costos o Cargos del Préstamo " & CStr(prestamo.PrestamoID)
            FormBorderStyle = FormBorderStyle.FixedDialog
            MaximizeBox = False
            MinimizeBox = False
            StartPosition = FormStartPosition.CenterParent
            ClientSize = New Size(330, 152)
            lblTipo.SetBounds(12, 15, 70, 20) : cmbTipo.SetBounds(90, 12, 228, 22)
            lblMonto.SetBounds(12, 47, 70, 20) : txtMonto.SetBounds(90, 44, 120, 22)
            lblFecha.SetBounds(12, 79, 70, 20) : dtpFecha.SetBounds(90, 76, 120, 22)
            btnAgregar.SetBounds(152, 114, 80, 28) : btnCerrar.SetBounds(238, 114, 80, 28)
            ' The kinds of charges of "Tipo De Cargos"; the first entry is a charge of no kind.
            tipos = accesoDatos.llenar(New DataTable, "SELECT 0 AS TipoDeCostoID, '(Sin tipo)' AS Nombre UNION ALL (SELECT TipoDeCostoID, Nombre FROM tipos_de_costos ORDER BY Nombre)")
            ' Items are added in table row order, so combo index i is row i of tipos: index 0 is
            ' "(Sin tipo)" with ID 0, and the stored kinds follow by name.
            For Each tipo As DataRow In tipos.Rows
                cmbTipo.Items.Add(CStr(tipo("Nombre")))
            Next
            ' The query always yields the "(Sin tipo)" row, so an index is selected before the
            ' first add.
            cmbTipo.SelectedIndex = 0
            ' The due date starts at the loans module's current date rather than the machine
            ' clock.
            dtpFecha.Value = PTent.oLoans.currentDate
            Controls.AddRange(New Control() {lblTipo, cmbTipo, lblMonto, txtMonto, lblFecha, dtpFecha, btnAgregar, btnCerrar})
            AcceptButton = btnAgregar
            CancelButton = btnCerrar
        End Sub

        Private Sub btnAgregar_Click(sender As Object, e As EventArgs) Handles btnAgregar.Click
            Try
                Dim monto As Decimal
                ' Text that is not a number, and amounts such as "0" or "-50", show a message and
                ' keep the form open with its input.
                If Not Decimal.TryParse(txtMonto.Text, monto) OrElse monto <= 0 Then
                    Debug.debugg.handleMessage("Debe indicar el monto del costo.")
                    Exit Sub
                End If
                ' Stores the charge under criterioDeApartacion.CostosLegales with the chosen kind,
                ' and returns the number shown as GC-n.
                Dim numero As Integer = PTent.oLoans.costosLegales(CStr(prestamo.PrestamoID), monto, dtpFecha.Value.Date, criterioDeApartacion.CostosLegales,
                                                                  CInt(tipos.Rows(cmbTipo.SelectedIndex)("TipoDeCostoID")))
                ' Runs after the charge is stored, so distributeCuotas works with the new charge
                ' in place.
                PTent.ManageLoan.distributeCuotas(prestamo)
                ' For example, charge 7 of 150 gives "Cargo GC-7 de 150 agregado al préstamo …",
                ' with the amount formatted as currency to oConfig.decimalPlaces digits.
                PTent.statusText.Text = "Cargo GC-" & numero & " de " & FormatCurrency(monto, PTent.oConfig.decimalPlaces) & " agregado al préstamo " & CStr(prestamo.PrestamoID) & "."
                ' Only the amount is cleared; the kind and the date keep their values for the next
                ' charge.
                txtMonto.Clear()
            Catch ex As Exception
                ' A failure in storing or redistributing is logged, and the amount is left in the
                ' box.
                Debug.debugg.debugLog(ex, True)
            End Try
        End Sub

        Private Sub btnCerrar_Click(sender As Object, e As EventArgs) Handles btnCerrar.Click
            Close()
        End Sub
    End Class
End Namespace
