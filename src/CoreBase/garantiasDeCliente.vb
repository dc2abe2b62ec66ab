Imports CoreDB
Imports coreTypes

Namespace Global.CoreBase
    ''' <summary>
    ''' What the guarantee dialogs (ProBase.frmGarantiaPro, frmGarantia) share: the guarantees of
    ''' the loan's client (profiles Cliente, Prestamo, Solicitud) or co-debtor (Garante), adding
    ''' one (the article is required), and storing a photo or document of the guarantees.
    ''' </summary>
    Public Class garantiasDeCliente
        ''' <summary>
        ''' The guarantees shown and added belong to this client: the loan's GaranteID for profile
        ''' Garante, otherwise its ClienteID; it is fixed once the object is built.
        ''' </summary>
        Public ReadOnly clienteID As Integer
        ''' <summary>
        ''' Replaced by a newly filled table on every cargar, so a reference kept to an earlier
        ''' table does not see later rows.
        ''' </summary>
        Public garantias As New prestamosDS.spGarantiasDataTable
        Public ReadOnly lista As New ListView With {.View = View.Details, .FullRowSelect = True}
        ''' <summary>
        ''' Keyed by column name (Articulo, Descripcion, Marca, Modelo, Serie, ValorUnidad); agregar
        ''' reads each box by that key.
        ''' </summary>
        Public ReadOnly cajas As New Dictionary(Of String, TextBox)
        Private ReadOnly PTent As TalteNo.frmPresTent
        Private WithEvents cmdAgregar As New Button With {.Text = "Añadir Garantía"}
        Private WithEvents cmdImagen As New Button With {.Text = "Agregar Imagen"}
        Private WithEvents cmdDocumento As New Button With {.Text = "Agregar Documento"}

        ''' <summary>
        ''' The class is not itself a form: it lays its controls onto the given formulario and
        ''' handles their events. A Garante profile on a loan with no co-debtor throws before
        ''' anything is built.
        ''' </summary>
        Public Sub New(ByVal formulario As Form, ByVal prestamoRow As prestamosDS.spPrestamosRow, ByVal PTent As TalteNo.frmPresTent, ByVal perfil As tipoDePerfil)
            Me.PTent = PTent
            If perfil = tipoDePerfil.Garante Then
                If prestamoRow.IsGaranteIDNull Then Throw New Exception("El Préstamo " & prestamoRow.PrestamoID & " no tiene Co-Deudor.")
                clienteID = CInt(prestamoRow.GaranteID)
            Else
                clienteID = CInt(prestamoRow.ClienteID)
            End If
            formulario.Text = "Garantías de " & New ClientesDSTableAdapters.spClientesTableAdapter().spClienteRetrieveNombre(clienteID)
            formulario.FormBorderStyle = FormBorderStyle.FixedDialog
            formulario.StartPosition = FormStartPosition.CenterParent
            formulario.ClientSize = New Size(640, 420)
            lista.SetBounds(12, 12, 616, 220)
            For Each columna In {Tuple.Create("Artículo", 150), Tuple.Create("Descripción", 190), Tuple.Create("Marca", 80), Tuple.Create("Modelo", 70), Tuple.Create("Serie", 60), Tuple.Create("Valor", 60)}
                lista.Columns.Add(columna.Item1, columna.Item2)
            Next
            formulario.Controls.Add(lista)
            ' Six rows of label and box, 28 pixels apart from y = 242, so the last box sits at
            ' 382, just above Cerrar at 385.
            Dim y As Integer = 242
            For Each campo In {Tuple.Create("Articulo", "Artículo"), Tuple.Create("Descripcion", "Descripción"), Tuple.Create("Marca", "Marca"),
                               Tuple.Create("Modelo", "Modelo"), Tuple.Create("Serie", "Serie"), Tuple.Create("ValorUnidad", "Valor")}
                formulario.Controls.Add(New Label With {.Text = campo.Item2 & ":", .Left = 12, .Top = y + 3, .Width = 90})
                Dim caja As New TextBox With {.Left = 105, .Top = y, .Width = 300}
                formulario.Controls.Add(caja)
                cajas.Add(campo.Item1, caja)
                y += 28
            Next
            cmdAgregar.SetBounds(470, 242, 158, 25)
            cmdImagen.SetBounds(470, 272, 158, 25)
            cmdDocumento.SetBounds(470, 302, 158, 25)
            ' Cerrar has no handler; its DialogResult of Cancel, together with CancelButton,
            ' closes the host form when it is shown as a dialog.
            Dim cmdCerrar As New Button With {.Text = "Cerrar", .DialogResult = DialogResult.Cancel}
            cmdCerrar.SetBounds(553, 385, 75, 25)
            formulario.Controls.AddRange(New Control() {cmdAgregar, cmdImagen, cmdDocumento, cmdCerrar})
            formulario.CancelButton = cmdCerrar
            cargar()
        End Sub

        Public Sub cargar()
            ' Rows are read for clienteID in GarantiaID order, and the list is rebuilt from them;
            ' Convert.ToString turns a DBNull column into an empty cell.
            garantias = accesoDatos.llenar(New prestamosDS.spGarantiasDataTable, "SELECT * FROM garantias WHERE ClienteID = @p0 ORDER BY GarantiaID", clienteID)
            lista.Items.Clear()
            For Each g As DataRow In garantias.Rows
                lista.Items.Add(New ListViewItem({Convert.ToString(g("Articulo")), Convert.ToString(g("Descripcion")), Convert.ToString(g("Marca")),
                                                  Convert.ToString(g("Modelo")), Convert.ToString(g("Serie")), Convert.ToString(g("ValorUnidad"))}))
            Next
        End Sub

        ''' <summary>Adds the guarantee typed in the boxes; says so when the article is empty or the value is not a number.</summary>
        Public Function agregar() As Boolean
            ' The article is the only required field.
            If cajas("Articulo").Text.Trim = "" Then
                Debug.debugg.handleMessage("Debe entrar el artículo de la garantía.")
                Return False
            End If
            ' An empty value box is stored as 0, while text that Decimal.TryParse rejects under
            ' the current culture, such as "12x", stops the insert.
            Dim valor As Decimal = 0
            If cajas("ValorUnidad").Text.Trim <> "" AndAlso Not Decimal.TryParse(cajas("ValorUnidad").Text.Trim, valor) Then
                Debug.debugg.handleMessage("El valor de la garantía debe ser un número.")
                Return False
            End If
            ' All texts are stored trimmed, and empty ones are stored as empty strings.
            accesoDatos.ejecutar("INSERT INTO garantias (ClienteID, Articulo, Descripcion, Marca, Modelo, Serie, ValorUnidad) VALUES (@p0, @p1, @p2, @p3, @p4, @p5, @p6)",
                                 clienteID, cajas("Articulo").Text.Trim, cajas("Descripcion").Text.Trim, cajas("Marca").Text.Trim, cajas("Modelo").Text.Trim, cajas("Serie").Text.Trim, valor)
            ' The boxes are cleared only after the insert succeeds, so when an error is raised the
            ' typed data stays for correction.
            For Each caja As TextBox In cajas.Values
                caja.Clear()
            Next
            cargar()
            Return True
        End Function

        ''' <summary>
        ''' The Boolean result is not used here, since agregar already shows its own messages.
        ''' </summary>
        Private Sub cmdAgregar_Click(sender As Object, e As EventArgs) Handles cmdAgregar.Click
            Try
                agregar()
            Catch ex As Exception
                Debug.debugg.debugLog(ex, True)
            End Try
        End Sub

        Private Sub cmdImagen_Click(sender As Object, e As EventArgs) Handles cmdImagen.Click
            copia(DigitalFilesTypes.FotoGarantia)
        End Sub

        Private Sub cmdDocumento_Click(sender As Object, e As EventArgs) Handles cmdDocumento.Click
            copia(DigitalFilesTypes.DocumentoGarantia)
        End Sub

        ''' <summary>
        ''' Both buttons share this path; the copy is filed under the Clientes entity with
        ''' clienteID, so for a Garante profile it goes to the co-debtor, and the current employee's
        ''' ID is passed along.
        ''' </summary>
        Private Sub copia(ByVal tipo As DigitalFilesTypes)
            Try
                PTent.oLoans.cargarDigitalCopia(clienteID, tipo, Entidades.Clientes, PTent.oConfig.curEmpleadoID)
                Debug.debugg.handleMessage("Copia de documento ha sido agregado satisfactoriamente.")
            Catch ex As Exception
                Debug.debugg.debugLog(ex, True)
            End Try
        End Sub
    End Class
End Namespace
