Imports CoreDB
Imports coreTypes

Namespace Global.CoreBase
    ''' <summary>Submits a loan application of a client (amount and loan type), pending until a loan is made from it.</summary>
    Partial Public Class frmSolicitud
        Private ReadOnly PTent As TalteNo.frmPresTent
        ''' <summary>
        ''' Stays 0 until a client is picked, and 0 blocks submission.
        ''' </summary>
        Private clienteID As Integer
        Private WithEvents lnkCliente As New LinkLabel With {.Text = "Elegir cliente…", .Left = 110, .Top = 12, .Width = 290}
        Private ReadOnly txtMonto As New TextBox With {.Left = 110, .Top = 42, .Width = 150}
        Private ReadOnly cbxTipo As New ComboBox With {.Left = 110, .Top = 72, .Width = 290, .DropDownStyle = ComboBoxStyle.DropDownList}
        Private WithEvents cmdSometer As New Button With {.Text = "Someter", .Left = 244, .Top = 110, .Width = 75}

        Public Sub New(ByVal ptent As TalteNo.frmPresTent)
            Me.PTent = ptent
            Text = "Someter Solicitud de Préstamo"
            FormBorderStyle = FormBorderStyle.FixedDialog
            StartPosition = FormStartPosition.CenterParent
            ClientSize = New Size(412, 146)
            ' One item per loan type from the manager's table adapter. The first type is
            ' preselected when any exist.
            For Each fila As prestamosDS.spTiposDePrestamosRow In ptent.oLoans.spTiposDePrestamosTA.spTiposDePrestamos()
                cbxTipo.Items.Add(New coreTech.TipoDePrestamos(fila))
            Next
            If cbxTipo.Items.Count > 0 Then cbxTipo.SelectedIndex = 0
            Dim cmdCancelar As New Button With {.Text = "Cancelar", .Left = 325, .Top = 110, .Width = 75, .DialogResult = DialogResult.Cancel}
            ' The first label uses the configured word for a client.
            Controls.AddRange(New Control() {New Label With {.Text = Config.curConf.curConsumidor & ":", .Left = 12, .Top = 14, .Width = 95},
                                             New Label With {.Text = "Monto:", .Left = 12, .Top = 45, .Width = 95},
                                             New Label With {.Text = "Tipo:", .Left = 12, .Top = 75, .Width = 95}, lnkCliente, txtMonto, cbxTipo, cmdSometer, cmdCancelar})
            CancelButton = cmdCancelar
        End Sub

        Private Sub lnkCliente_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lnkCliente.LinkClicked
            ' Opens the client list modally, and Using disposes it afterwards. ID and name are
            ' taken only when the pick was not cancelled, so a cancel keeps the earlier client.
            Using clientes As New frmItemList(PTent.oLoans.coreDataCopy, PTent.oConfig, loadingOption.Clientes)
                clientes.ShowDialog(Me)
                If Not clientes.operacionCancelada Then
                    clienteID = CInt(clientes.individualID)
                    lnkCliente.Text = CStr(clientes.individualName)
                End If
            End Using
        End Sub

        Private Sub cmdSometer_Click(sender As Object, e As EventArgs) Handles cmdSometer.Click
            ' Converts the amount with the configuration's own toDecimal.
            Dim monto As Decimal = PTent.oConfig.toDecimal(txtMonto.Text)
            ' A client, a positive amount and a loan type are all required. Otherwise a message is
            ' shown and the form stays open.
            If clienteID = 0 OrElse monto <= 0 OrElse cbxTipo.SelectedItem Is Nothing Then
                Debug.debugg.handleMessage("Debe elegir el " & Config.curConf.curConsumidor & ", el monto y el tipo de préstamo.")
                Return
            End If
            ' Takes the next number of the Loans_Solicitudes index for the current employee.
            Dim id As Integer = CInt(PTent.oLoans.processIndex(IndexesID.Loans_Solicitudes, PTent.oConfig.curEmpleadoID))
            ' Parameters bind positionally to @p0 through @p7. SolicitudCliente holds the same
            ' number formatted with autoSolicitudFormat. The date is the manager's current date,
            ' and the state starts as pendiente.
            accesoDatos.ejecutar("INSERT INTO solicitudes (SolicitudID, SolicitudCliente, clienteID, Monto, TipoDePrestamo, Fecha, Estatus, SometidoPorEmpleadoID) VALUES (@p0, @p1, @p2, @p3, @p4, @p5, @p6, @p7)",
                                 id, Format(id, Config.curConf.autoSolicitudFormat), clienteID, monto, DirectCast(cbxTipo.SelectedItem, coreTech.TipoDePrestamos).tipoDePrestamoID,
                                 PTent.oLoans.currentDate, estadoDeSolicitud.pendiente, PTent.oConfig.curEmpleadoID)
            PTent.statusText.Text = "La solicitud " & id & " ha sido sometida."
            ' Closes the modal dialog with OK.
            DialogResult = DialogResult.OK
        End Sub
    End Class
End Namespace
