Imports CoreDB

Namespace Global.Documentos
    ''' <summary>
    ''' The template editor: the company's document templates (DocumentMode.Reserved), receipt
    ''' templates (Template) or, opened from the loan screen (app), the document template of its act. A
    ''' template is a named text kept in the plantillas table, where the documents and receipts are
    ''' written from (the shipped ones included); Nuevo names a new one, Guardar stores the text shown.
    ''' </summary>
    Partial Public Class frmDocuments
        Private ReadOnly modo As Integer
        Friend WithEvents lstPlantillas As New ListBox With {.Location = New Point(12, 12), .Size = New Size(180, 380)}
        Friend WithEvents txtContenido As New TextBox With {.Location = New Point(204, 12), .Size = New Size(470, 380), .Multiline = True, .ScrollBars = ScrollBars.Both, .AcceptsReturn = True, .AcceptsTab = True}
        Friend WithEvents txtNombre As New TextBox With {.Location = New Point(12, 404), .Size = New Size(180, 24)}
        Friend WithEvents cmdNuevo As New Button With {.Text = "Nuevo", .Location = New Point(204, 402), .Size = New Size(75, 26)}
        Friend WithEvents cmdGuardar As New Button With {.Text = "Guardar", .Location = New Point(518, 402), .Size = New Size(75, 26)}
        Friend WithEvents cmdCerrar As New Button With {.Text = "Cerrar", .Location = New Point(599, 402), .Size = New Size(75, 26)}

        Public Sub New(ByVal datos As Object, ByVal ventana As Object, ByVal modo As Object, ByVal plantilla As String)
            ' The loan screen's act editor (app) names the act as its box does ("Acto Notarial"); that act's
            ' contract is written from the document model named after its TipoDeActo, else from Contrato.
            Dim acto As coreTypes.TipoDeActo
            If CInt(modo) = coreTypes.DocumentMode.app Then plantilla = If([Enum].TryParse(Replace(plantilla, " ", ""), acto), acto.ToString, "Contrato")
            Me.modo = If(CInt(modo) = coreTypes.DocumentMode.app, coreTypes.DocumentMode.Reserved, CInt(modo))
            Text = If(Me.modo = coreTypes.DocumentMode.Template, "Modelos de Recibos", "Modelos de Documentos")
            ClientSize = New Size(686, 440)
            Controls.AddRange(New Control() {lstPlantillas, txtContenido, txtNombre, cmdNuevo, cmdGuardar, cmdCerrar})
            CancelButton = cmdCerrar
            llenar()
            If Not String.IsNullOrEmpty(plantilla) Then
                If Not lstPlantillas.Items.Contains(plantilla) Then lstPlantillas.Items.Add(plantilla)
                lstPlantillas.SelectedItem = plantilla
                If txtContenido.Text = "" AndAlso Me.modo = coreTypes.DocumentMode.Reserved Then txtContenido.Text = ProBase.loanDocuments.plantilla(coreTypes.DocumentMode.Reserved, {"Contrato"})
            End If
        End Sub

        Private Sub llenar()
            lstPlantillas.Items.Clear()
            ProBase.loanDocuments.guardarPlantillasDelPrograma()
            Dim nombres As DataTable = accesoDatos.llenar(New DataTable, "SELECT Nombre FROM plantillas WHERE Modo = @p0 ORDER BY Nombre", modo)
            lstPlantillas.Items.AddRange(nombres.Rows.Cast(Of DataRow).Select(Function(f) CObj(f(0))).ToArray)
        End Sub

        Private Sub lstPlantillas_SelectedIndexChanged(sender As Object, e As EventArgs) Handles lstPlantillas.SelectedIndexChanged
            If lstPlantillas.SelectedItem Is Nothing Then Return
            txtNombre.Text = CStr(lstPlantillas.SelectedItem)
            txtContenido.Text = Convert.ToString(accesoDatos.escalar("SELECT Contenido FROM plantillas WHERE Modo = @p0 AND Nombre = @p1", modo, txtNombre.Text))
        End Sub

        Private Sub cmdNuevo_Click(sender As Object, e As EventArgs) Handles cmdNuevo.Click
            lstPlantillas.ClearSelected()
            txtNombre.Text = ""
            txtContenido.Text = ""
            txtNombre.Focus()
        End Sub

        Private Sub cmdGuardar_Click(sender As Object, e As EventArgs) Handles cmdGuardar.Click
            If txtNombre.Text.Trim = "" Then
                Debug.debugg.handleMessage("Escriba el nombre del modelo.")
                Return
            End If
            accesoDatos.ejecutar("INSERT INTO plantillas (Modo, Nombre, Contenido) VALUES (@p0, @p1, @p2) ON CONFLICT (Modo, Nombre) DO UPDATE SET Contenido = EXCLUDED.Contenido",
                                 modo, txtNombre.Text.Trim, txtContenido.Text)
            Dim nombre As String = txtNombre.Text.Trim
            llenar()
            lstPlantillas.SelectedItem = nombre
            Debug.debugg.handleMessage("El modelo " & nombre & " fue guardado.")
        End Sub

        Private Sub cmdCerrar_Click(sender As Object, e As EventArgs) Handles cmdCerrar.Click
            Close()
        End Sub

        Public Sub destroy()
            Dispose()
        End Sub
    End Class
End Namespace
