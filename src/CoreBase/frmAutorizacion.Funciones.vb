Imports coreTypes

Namespace Global.CoreBase
    ''' <summary>
    ''' The functions (coreTypes.Funciones) a role may use: tick them and Guardar. The
    ''' administrator may use them all and is not listed.
    ''' </summary>
    Partial Public Class frmAutorizacion
        ''' <summary>
        ''' Holds the RecursoRol values themselves; SelectedItem is passed as the Cargo parameter
        ''' when reading and when saving.
        ''' </summary>
        Friend WithEvents cbxCargo As New ComboBox With {.DropDownStyle = ComboBoxStyle.DropDownList}
        Friend WithEvents lstFunciones As New CheckedListBox With {.CheckOnClick = True}
        Friend WithEvents cmdGuardar As New Button With {.Text = "Guardar"}
        Friend WithEvents cmdCerrar As New Button With {.Text = "Cerrar"}

        Public Sub New(ByVal PTent As TalteNo.frmPresTent)
            Text = "Autorizaciones"
            FormBorderStyle = FormBorderStyle.FixedDialog
            MaximizeBox = False
            MinimizeBox = False
            StartPosition = FormStartPosition.CenterParent
            ClientSize = New Size(420, 440)
            Controls.Add(New Label With {.Text = "Cargo:", .Left = 10, .Top = 13, .Width = 60})
            cbxCargo.SetBounds(75, 10, 335, 22)
            For Each cargo As RecursoRol In [Enum].GetValues(GetType(RecursoRol))
                ' Every role except Administrador, fail, noRol and NoAutorizado, in the enum's
                ' order.
                If cargo <> RecursoRol.Administrador AndAlso cargo <> RecursoRol.fail AndAlso cargo <> RecursoRol.noRol AndAlso cargo <> RecursoRol.NoAutorizado Then cbxCargo.Items.Add(cargo)
            Next
            lstFunciones.SetBounds(10, 40, 400, 356)
            ' Items are Funciones values, so CInt on an item yields the number stored in
            ' autorizaciones.
            For Each funcion As Funciones In [Enum].GetValues(GetType(Funciones))
                lstFunciones.Items.Add(funcion)
            Next
            cmdGuardar.SetBounds(254, 404, 75, 26)
            cmdCerrar.SetBounds(335, 404, 75, 26)
            Controls.AddRange(New Control() {cbxCargo, lstFunciones, cmdGuardar, cmdCerrar})
            CancelButton = cmdCerrar
            ' Selecting the first role fires SelectedIndexChanged, which ticks its functions; this
            ' needs at least one role left after the exclusions.
            cbxCargo.SelectedIndex = 0
        End Sub

        Private Sub cbxCargo_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbxCargo.SelectedIndexChanged
            ' The function numbers granted to the selected role.
            Dim otorgadas As DataTable = CoreDB.accesoDatos.llenar(New DataTable, "SELECT Funcion FROM autorizaciones WHERE Cargo = @p0", cbxCargo.SelectedItem)
            Dim funciones As List(Of Integer) = (From fila As DataRow In otorgadas.Rows Select CInt(fila("Funcion"))).ToList
            For i As Integer = 0 To lstFunciones.Items.Count - 1
                ' An item is ticked exactly when its number was granted: for example, rows 2 and 5
                ' tick those two items and untick the rest, and no rows untick everything.
                lstFunciones.SetItemChecked(i, funciones.Contains(CInt(lstFunciones.Items(i))))
            Next
        End Sub

        Private Sub cmdGuardar_Click(sender As Object, e As EventArgs) Handles cmdGuardar.Click
            Try
                ' Saving replaces the role's whole set: all its rows are deleted, then one row is
                ' written per ticked function, so unticked functions end up with no row.
                CoreDB.accesoDatos.ejecutar("DELETE FROM autorizaciones WHERE Cargo = @p0", cbxCargo.SelectedItem)
                For Each funcion As Funciones In lstFunciones.CheckedItems
                    CoreDB.accesoDatos.ejecutar("INSERT INTO autorizaciones (Funcion, Cargo) VALUES (@p0, @p1)", funcion, cbxCargo.SelectedItem)
                Next
                ' Shown only after every insert succeeded; an exception is logged instead.
                Debug.debugg.handleMessage("Las autorizaciones de " & cbxCargo.SelectedItem.ToString & " han sido guardadas.")
            Catch ex As Exception
                Debug.debugg.debugLog(ex, True)
            End Try
        End Sub

        Private Sub cmdCerrar_Click(sender As Object, e As EventArgs) Handles cmdCerrar.Click
            Close()
        End Sub
    End Class
End Namespace
