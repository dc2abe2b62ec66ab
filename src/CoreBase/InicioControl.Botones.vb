Imports CoreDB

Namespace Global.CoreBase
    ''' <summary>
    ''' The Inicio tab: one button per task, each with its caption below, leading to the main
    ''' window's tab or helper for it (or to its menu item, whose permissions carry over). While the
    ''' company has no client, or no loan yet, tmrArrowAlert blinks an arrow at the button to start with.
    ''' </summary>
    Partial Public Class InicioControl
        Public Property pTent As Global.TalteNo.frmPresTent
        ''' <summary>
        ''' Hidden until senalar finds a button to point at; tmrArrowAlert_Tick then toggles it to
        ''' make it blink.
        ''' </summary>
        Friend WithEvents lblFlecha As New Label With {.Text = "➜", .ForeColor = Color.Red, .AutoSize = True, .Visible = False,
                                                       .Font = New Font("Microsoft Sans Serif", 26.0!, FontStyle.Bold)}
        Friend WithEvents lblAlerta As New Label With {.ForeColor = Color.Red, .AutoSize = True, .Visible = False}
        ''' <summary>The button the arrow points at; Nothing when there is nothing to start.</summary>
        Public botonSenalado As Control
        ''' <summary>
        ''' Counts ticks so senalar reruns on ticks 0, 20, 40 and so on; at the 500 ms interval that
        ''' is once every 10 seconds, with the arrow toggling in between.
        ''' </summary>
        Private ticks As Integer

        Public Sub New()
            Size = New Size(1092, 584)
            tmrArrowAlert.Interval = 500
            lnkGestionarPrestamo.LinkColor = Color.Navy
            ' Position in this array fixes each task's place in the grid, so reordering it moves
            ' the buttons; Contabilidad gets a fresh Label as its caption.
            Dim tareas As (Boton As Control, Titulo As Control, Texto As String)() = {
                (bntGestionarPrestamo, lnkGestionarPrestamo, "Gestionar Préstamo"), (btnNuevoCliente, lblNuevoCliente, "Nuevo " & Config.curConf.curConsumidor),
                (btnGestionarCobro, lblGestionarCobro, "Gestionar Cobro"), (btnRefinanciarPrestamo, lblRefinanciarPrestamo, "Refinanciar Préstamo"),
                (btnAdministrarMoras, lblAdministrarMoras, "Administrar Moras"), (btnDesgloseDeCobros, lblDesgloseDeCobros, "Desglose de Cobros"),
                (btnSeguimientosPorWhatsApp, lblSeguimientosPorWhatsApp, "Seguimientos por WhatsApp"), (btnTiposDeCobros, lblTiposDeCobros, "Tipos de Cobros"),
                (btnTipoDeCargos, lblTipoDeCargos, "Tipo de Cargos"), (btnModelosdeContratos, lblModelosdeContratos, "Modelos de Contratos"),
                (btnModelosdeRecibos, lblModelosdeRecibos, "Modelos de Recibos"), (btnModosdeGestión, lblModosdeGestión, "Modos de Gestión"),
                (btnRecursosHumanos, lblRecursosHumanos, "Recursos Humanos"), (btnSeguros, lblSeguros, "Seguros"),
                (btnContabilidad, New Label, "Contabilidad"), (btnInventario, lblInventario, "Inventario"),
                (btnRegistrarIngresos, lblRegistrarIngresos, "Registrar Ingresos"), (btnCompraMonedas, lblCompraMonedas, "Compra de Monedas"),
                (btnCuentasAportes, lblCuentasAportes, "Cuentas de Aportes"), (btnOpciones, lblOpciones, "Opciones")}
            For i As Integer = 0 To tareas.Length - 1
                ' Five columns of 200 px cells, 135 px tall, starting at (70, 30): the eighth
                ' task, i = 7, falls in column 2 and row 1, so x = 470 and y = 165, and its button
                ' sits at (510, 165).
                Dim x As Integer = 70 + (i Mod 5) * 200, y As Integer = 30 + (i \ 5) * 135
                With tareas(i)
                    .Boton.SetBounds(x + 40, y, 80, 70)
                    .Boton.Text = ""
                    .Boton.BackColor = SystemColors.ControlLight
                    ' The caption, 160 px wide from x, is centred under the 80 px button that
                    ' spans x + 40 to x + 120.
                    .Titulo.SetBounds(x, y + 75, 160, 36)
                    .Titulo.Text = .Texto
                    ' The link label is narrowed to its text plus 6 px and centred on x + 80, so
                    ' only the text is clickable; plain labels keep the full width and centre
                    ' their text instead.
                    If TypeOf .Titulo Is LinkLabel Then
                        .Titulo.Width = .Titulo.PreferredSize.Width + 6
                        .Titulo.Left = x + 80 - .Titulo.Width \ 2
                    Else
                        CType(.Titulo, Label).TextAlign = ContentAlignment.TopCenter
                    End If
                    Controls.Add(.Boton)
                    Controls.Add(.Titulo)
                End With
            Next
            Controls.Add(lblFlecha)
            Controls.Add(lblAlerta)
        End Sub

        ''' <summary>
        ''' Every few ticks (and on the first) looks for what the company lacks: no client points
        ''' at Nuevo Cliente, no loan at Gestionar Préstamo; otherwise the arrow goes and the timer
        ''' stops. In between, the arrow blinks.
        ''' </summary>
        Private Sub tmrArrowAlert_Tick(sender As Object, e As EventArgs) Handles tmrArrowAlert.Tick
            Try
                ' ticks is 0 on the first tick, so the database is checked at once rather than
                ' after 10 seconds.
                If ticks Mod 20 = 0 Then senalar()
                ticks += 1
                If botonSenalado Is Nothing Then
                    ' With nothing to point at, the timer stops itself and this handler never
                    ' starts it again; senalar has already hidden both labels.
                    tmrArrowAlert.Enabled = False
                Else
                    ' Each tick flips the arrow, giving a blink of 500 ms on and 500 ms off.
                    lblFlecha.Visible = Not lblFlecha.Visible
                End If
            Catch ex As Exception
                ' The timer is stopped first, so a failing query is not retried and logged every
                ' 500 ms.
                tmrArrowAlert.Enabled = False
                Debug.debugg.debugLog(ex)
            End Try
        End Sub

        ''' <summary>Points the arrow and its hint at the button to start with, or hides them.</summary>
        Public Sub senalar()
            ' Clients are checked first, so a company with neither clients nor loans is pointed at
            ' Nuevo Cliente; the loans query runs only when some client exists.
            If CLng(accesoDatos.escalar("SELECT count(*) FROM clientes")) = 0 Then
                botonSenalado = btnNuevoCliente
                lblAlerta.Text = "Comience agregando su primer " & Config.curConf.curConsumidor.ToLower & "."
            ElseIf CLng(accesoDatos.escalar("SELECT count(*) FROM prestamos")) = 0 Then
                botonSenalado = bntGestionarPrestamo
                lblAlerta.Text = "Gestione su primer préstamo."
            Else
                botonSenalado = Nothing
            End If
            ' The hint shows exactly when a button is pointed at; the arrow's visibility is left
            ' to the tick handler except when there is nothing to point at.
            lblAlerta.Visible = botonSenalado IsNot Nothing
            If botonSenalado Is Nothing Then
                lblFlecha.Visible = False
            Else
                ' The arrow goes 48 px left of the button and 14 px down, the hint just below the
                ' caption. For Nuevo Cliente (i = 1, x = 270, y = 30) the button spans 310–390 and
                ' 30–100, so the arrow sits at (262, 44) and the hint at (270, 142), right under
                ' the caption that ends at 141.
                lblFlecha.Location = New Point(botonSenalado.Left - 48, botonSenalado.Top + 14)
                lblAlerta.Location = New Point(botonSenalado.Left - 40, botonSenalado.Bottom + 42)
            End If
        End Sub

        ''' <summary>
        ''' Handles both the button and the link label of the same task.
        ''' </summary>
        Private Sub bntGestionarPrestamo_Click(sender As Object, e As EventArgs) Handles bntGestionarPrestamo.Click, lnkGestionarPrestamo.LinkClicked
            ir(AddressOf pTent.switchToAgregarNuevoPrestamo)
        End Sub

        Private Sub btnNuevoCliente_Click(sender As Object, e As EventArgs) Handles btnNuevoCliente.Click
            ' A lambda because the helper takes an argument; pTent is read only when ir invokes
            ' it.
            ir(Sub() pTent.switchToNuevoCliente(False))
        End Sub

        Private Sub btnGestionarCobro_Click(sender As Object, e As EventArgs) Handles btnGestionarCobro.Click
            ir(AddressOf pTent.gestionarCobro)
        End Sub

        Private Sub btnRefinanciarPrestamo_Click(sender As Object, e As EventArgs) Handles btnRefinanciarPrestamo.Click
            ir(AddressOf pTent.gestionarRefinanciamiento)
        End Sub

        Private Sub btnAdministrarMoras_Click(sender As Object, e As EventArgs) Handles btnAdministrarMoras.Click
            ir(AddressOf pTent.gestionarMoras)
        End Sub

        Private Sub btnDesgloseDeCobros_Click(sender As Object, e As EventArgs) Handles btnDesgloseDeCobros.Click
            ir(AddressOf pTent.gestionarSaldos)
        End Sub

        Private Sub btnSeguimientosPorWhatsApp_Click(sender As Object, e As EventArgs) Handles btnSeguimientosPorWhatsApp.Click
            ir(AddressOf pTent.gestionarSeguimiento)
        End Sub

        Private Sub btnRecursosHumanos_Click(sender As Object, e As EventArgs) Handles btnRecursosHumanos.Click
            ' The office ID is read from oConfig at click time, not when the control is built.
            ir(Sub() pTent.SwithToManejarRecursos(oConfig.curEmpleadoOficinaID))
        End Sub

        Private Sub btnSeguros_Click(sender As Object, e As EventArgs) Handles btnSeguros.Click
            ir(AddressOf pTent.SwithToSeguros)
        End Sub

        Private Sub btnContabilidad_Click(sender As Object, e As EventArgs) Handles btnContabilidad.Click
            ir(AddressOf pTent.SwithToContabilidad)
        End Sub

        Private Sub btnInventario_Click(sender As Object, e As EventArgs) Handles btnInventario.Click
            ir(AddressOf pTent.SwithToInventario)
        End Sub

        Private Sub btnModosdeGestión_Click(sender As Object, e As EventArgs) Handles btnModosdeGestión.Click
            ir(AddressOf pTent.modoDeGestion)
        End Sub

        Private Sub btnTiposDeCobros_Click(sender As Object, e As EventArgs) Handles btnTiposDeCobros.Click
            ' PerformClick raises the item's Click only while the item is enabled, so a menu item
            ' disabled for the signed-in role leaves this button doing nothing.
            ir(AddressOf pTent.TiposDeCobrosToolStripMenuItem.PerformClick)
        End Sub

        Private Sub btnTipoDeCargos_Click(sender As Object, e As EventArgs) Handles btnTipoDeCargos.Click
            ir(AddressOf pTent.TipoDeCostosToolStripMenuItem.PerformClick)
        End Sub

        Private Sub btnModelosdeContratos_Click(sender As Object, e As EventArgs) Handles btnModelosdeContratos.Click
            ir(AddressOf pTent.DocumentosToolStripMenuItem.PerformClick)
        End Sub

        Private Sub btnModelosdeRecibos_Click(sender As Object, e As EventArgs) Handles btnModelosdeRecibos.Click
            ir(AddressOf pTent.RecibosToolStripMenuItem.PerformClick)
        End Sub

        Private Sub btnRegistrarIngresos_Click(sender As Object, e As EventArgs) Handles btnRegistrarIngresos.Click
            ir(AddressOf pTent.RegistrarOtrosIngresosToolStripMenuItem.PerformClick)
        End Sub

        Private Sub btnCompraMonedas_Click(sender As Object, e As EventArgs) Handles btnCompraMonedas.Click
            ir(AddressOf pTent.CambiosDeMonedasToolStripMenuItem.PerformClick)
        End Sub

        Private Sub btnOpciones_Click(sender As Object, e As EventArgs) Handles btnOpciones.Click
            ir(AddressOf pTent.OpcionesToolStripMenuItem.PerformClick)
        End Sub

        ''' <summary>Runs the main window's helper; a helper that fails has already said so (as curConf.displayMessages asks) and is only logged here.</summary>
        Private Sub ir(ByVal destino As Action)
            Try
                ' Exceptions stop here, so a failing helper does not propagate out of the click
                ' handler.
                destino()
            Catch ex As Exception
                Debug.debugg.debugLog(ex, False)
            End Try
        End Sub
    End Class
End Namespace
