Imports CoreDB
Imports coreTypes

Namespace Global.ProBase
    ''' <summary>
    ''' The loan applications in one state. Started for a new loan (newSOlicitudes) the chosen one
    ''' becomes the request of the contract being built (succesfulSelection).
    ''' </summary>
    Partial Public Class frmSolicitudes
        ''' <summary>
        ''' Becomes True only after Elegir or a double click copies a row into the contract. It
        ''' stays False when the dialog is closed with Cerrar or Escape.
        ''' </summary>
        Public succesfulSelection As Boolean
        Private ReadOnly PTent As TalteNo.frmPresTent
        Private ReadOnly solicitudes As prestamosDS.spSolicitudesDataTable
        Private WithEvents lista As New ListView With {.Left = 12, .Top = 12, .Width = 576, .Height = 300, .View = View.Details, .FullRowSelect = True, .MultiSelect = False}
        Private WithEvents cmdElegir As New Button With {.Text = "Elegir", .Left = 432, .Top = 322, .Width = 75}

        Public Sub New(ByVal ptent As TalteNo.frmPresTent, ByVal estado As estadoDeSolicitud, ByVal modo As startSolicitudMode)
            Me.PTent = ptent
            Text = If(estado = estadoDeSolicitud.pendiente, "Solicitudes pendientes", "Solicitudes aprobadas")
            FormBorderStyle = FormBorderStyle.FixedDialog
            StartPosition = FormStartPosition.CenterParent
            ClientSize = New Size(600, 358)
            ' The second header is the configured word for the client. The widths add up to 560,
            ' which fits inside the 576-wide list.
            For Each columna In {Tuple.Create("Solicitud", 80), Tuple.Create(Config.curConf.curConsumidor, 220), Tuple.Create("Monto", 110), Tuple.Create("Fecha", 90), Tuple.Create("Tipo", 60)}
                lista.Columns.Add(columna.Item1, columna.Item2)
            Next
            ' The state is passed as @p0. Rows are ordered by SolicitudID and added to the list in
            ' that same order, so a list index is also the index of its table row.
            solicitudes = accesoDatos.llenar(New prestamosDS.spSolicitudesDataTable,
                "SELECT s.*, c.Nombres || ' ' || c.Apellidos AS Nombre FROM solicitudes s LEFT JOIN clientes c ON c.ClienteID = s.clienteID WHERE s.Estatus = @p0 ORDER BY s.SolicitudID", estado)
            For Each fila As DataRow In solicitudes.Rows
                lista.Items.Add(New ListViewItem({Convert.ToString(fila("SolicitudCliente")), Convert.ToString(fila("Nombre")), FormatCurrency(fila("Monto")),
                                                  CDate(fila("Fecha")).ToShortDateString, Convert.ToString(fila("TipoDePrestamo"))}))
            Next
            ' Elegir appears only in newSOlicitudes mode. In any other mode the list can only be
            ' viewed.
            cmdElegir.Visible = modo = startSolicitudMode.newSOlicitudes
            ' Its DialogResult closes the modal dialog as Cancel. CancelButton also binds it to
            ' Escape.
            Dim cmdCerrar As New Button With {.Text = "Cerrar", .Left = 513, .Top = 322, .Width = 75, .DialogResult = DialogResult.Cancel}
            Controls.AddRange(New Control() {lista, cmdElegir, cmdCerrar})
            CancelButton = cmdCerrar
        End Sub

        ''' <summary>
        ''' A double click on the list runs this too. The visibility check stops a double click from
        ''' choosing anything when Elegir is hidden.
        ''' </summary>
        Private Sub cmdElegir_Click(sender As Object, e As EventArgs) Handles cmdElegir.Click, lista.DoubleClick
            If Not cmdElegir.Visible OrElse lista.SelectedIndices.Count = 0 Then Return
            ' Because of the matching order, the selected item's index picks its own row in
            ' solicitudes.
            PTent.aContract.curSolicitudRow = solicitudes(lista.SelectedIndices(0))
            PTent.aContract.PrestamoRow.SolicitudID = PTent.aContract.SolicitudRow.SolicitudID
            succesfulSelection = True
            ' Setting DialogResult closes the modal dialog with OK.
            DialogResult = DialogResult.OK
        End Sub

        Public Sub destroy()
            Dispose()
        End Sub
    End Class
End Namespace
