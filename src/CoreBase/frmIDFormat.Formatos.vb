Imports CoreDB

Namespace Global.CoreBase
    ''' <summary>
    ''' The identification formats of the company (formatos_de_id: Cédula, Pasaporte…): the list,
    ''' adding one and changing the chosen one. Names are required and may not repeat.
    ''' </summary>
    Partial Public Class frmIDFormat
        ''' <summary>
        ''' MultiSelect and HideSelection are both off, so the single chosen row stays visible; its
        ''' Tag holds the IDFormatID that Guardar uses.
        ''' </summary>
        Friend WithEvents lstFormatos As New ListView With {.View = View.Details, .FullRowSelect = True, .MultiSelect = False, .HideSelection = False}
        Friend WithEvents txtNombre As New TextBox
        Friend WithEvents txtDescripcion As New TextBox
        Friend WithEvents cmdAgregar As New Button With {.Text = "Agregar"}
        Friend WithEvents cmdGuardar As New Button With {.Text = "Guardar"}

        Public Sub New(ByVal datos As Object, ByVal empleadoID As Integer)
            Text = "Formatos de IDs"
            FormBorderStyle = FormBorderStyle.FixedDialog
            StartPosition = FormStartPosition.CenterParent
            ClientSize = New Size(420, 330)
            lstFormatos.SetBounds(12, 12, 396, 200)
            lstFormatos.Columns.Add("Nombre", 150)
            lstFormatos.Columns.Add("Descripción", 240)
            Controls.Add(New Label With {.Text = "Nombre:", .Left = 12, .Top = 225, .Width = 90})
            txtNombre.SetBounds(105, 222, 303, 22)
            Controls.Add(New Label With {.Text = "Descripción:", .Left = 12, .Top = 255, .Width = 90})
            txtDescripcion.SetBounds(105, 252, 303, 22)
            cmdAgregar.SetBounds(252, 290, 75, 25)
            cmdGuardar.SetBounds(333, 290, 75, 25)
            ' Its DialogResult of Cancel, together with CancelButton, lets both the button and Esc
            ' close the dialog.
            Dim cmdCerrar As New Button With {.Text = "Cerrar", .DialogResult = DialogResult.Cancel}
            cmdCerrar.SetBounds(12, 290, 75, 25)
            Controls.AddRange(New Control() {lstFormatos, txtNombre, txtDescripcion, cmdAgregar, cmdGuardar, cmdCerrar})
            CancelButton = cmdCerrar
            cargar()
        End Sub

        ''' <summary>
        ''' Rebuilds the list in IDFormatID order. Descripcion goes through Convert.ToString, so a
        ''' NULL shows as "".
        ''' </summary>
        Private Sub cargar()
            lstFormatos.Items.Clear()
            For Each formato As DataRow In accesoDatos.llenar(New DataTable, "SELECT IDFormatID, Nombre, Descripcion FROM formatos_de_id ORDER BY IDFormatID").Rows
                lstFormatos.Items.Add(New ListViewItem({CStr(formato("Nombre")), Convert.ToString(formato("Descripcion"))}) With {.Tag = CInt(formato("IDFormatID"))})
            Next
        End Sub

        ''' <summary>Adds the format typed (formatoID 0) or changes the chosen one; false with a message when the name is empty or taken.</summary>
        Public Function guardarFormato(ByVal formatoID As Integer) As Boolean
            Dim nombre As String = txtNombre.Text.Trim
            If nombre = "" Then
                Debug.debugg.handleMessage("Debe entrar el nombre del formato de ID.")
                Return False
            End If
            ' The check ignores case and skips the row being changed. Renaming "Pasaporte" to
            ' "PASAPORTE" on its own row therefore passes, but adding "pasaporte" while
            ' "Pasaporte" exists is refused. With 0, every row is compared unless one has ID 0.
            If CLng(accesoDatos.escalar("SELECT count(*) FROM formatos_de_id WHERE lower(Nombre) = lower(@p0) AND IDFormatID <> @p1", nombre, formatoID)) > 0 Then
                Debug.debugg.handleMessage("Ya existe un formato de ID llamado " & nombre & ".")
                Return False
            End If
            ' A formatoID of 0 means a new row is inserted.
            If formatoID = 0 Then
                accesoDatos.ejecutar("INSERT INTO formatos_de_id (Nombre, Descripcion) VALUES (@p0, @p1)", nombre, txtDescripcion.Text.Trim)
            Else
                accesoDatos.ejecutar("UPDATE formatos_de_id SET Nombre = @p0, Descripcion = @p1 WHERE IDFormatID = @p2", nombre, txtDescripcion.Text.Trim, formatoID)
            End If
            ' Reloads the list so it shows the change; clearing the items also drops the
            ' selection.
            cargar()
            Return True
        End Function

        Private Sub lstFormatos_SelectedIndexChanged(sender As Object, e As EventArgs) Handles lstFormatos.SelectedIndexChanged
            If lstFormatos.SelectedItems.Count = 0 Then Return
            ' Copies the chosen row into the boxes so Guardar can edit it. Agregar with those
            ' unchanged boxes is then refused as a duplicate.
            txtNombre.Text = lstFormatos.SelectedItems(0).Text
            txtDescripcion.Text = lstFormatos.SelectedItems(0).SubItems(1).Text
        End Sub

        Private Sub cmdAgregar_Click(sender As Object, e As EventArgs) Handles cmdAgregar.Click
            Try
                ' The result is ignored, because guardarFormato has already shown its message.
                guardarFormato(0)
            Catch ex As Exception
                Debug.debugg.debugLog(ex, True)
            End Try
        End Sub

        Private Sub cmdGuardar_Click(sender As Object, e As EventArgs) Handles cmdGuardar.Click
            Try
                If lstFormatos.SelectedItems.Count = 0 Then
                    Debug.debugg.handleMessage("Elija el formato de ID que desea cambiar.")
                Else
                    ' The Tag holds the IDFormatID set in cargar.
                    guardarFormato(CInt(lstFormatos.SelectedItems(0).Tag))
                End If
            Catch ex As Exception
                Debug.debugg.debugLog(ex, True)
            End Try
        End Sub
    End Class
End Namespace
