Namespace Global.CoreBase
    ''' <summary>Suplidores of the inventory: edited in the grid, a new row adds one; Guardar stores the changes.</summary>
    Partial Public Class FrmSuplidor
        Private datos As DataTable
        Friend WithEvents grdDatos As New DataGridView
        Friend WithEvents cmdGuardar As New Button
        Friend WithEvents cmdCerrar As New Button

        Public Sub New(ByVal PTent As TalteNo.frmPresTent)
            componerTabla(Me, "Suplidores", grdDatos, cmdGuardar, cmdCerrar)
            cargar()
        End Sub

        Private Sub cargar()
            datos = leerTabla("suplidores", "SuplidorID, Nombre, Contacto, Telefono, Email, Direccion".Split({", "}, StringSplitOptions.None))
            grdDatos.DataSource = datos
        End Sub

        Private Sub cmdGuardar_Click(sender As Object, e As EventArgs) Handles cmdGuardar.Click
            Try
                grdDatos.EndEdit()
                guardarTabla(datos)
                cargar()
                Debug.debugg.handleMessage("Los cambios han sido guardados.")
            Catch ex As Exception
                Debug.debugg.debugLog(ex, True)
            End Try
        End Sub

        Private Sub cmdCerrar_Click(sender As Object, e As EventArgs) Handles cmdCerrar.Click
            Close()
        End Sub
    End Class
End Namespace
