Namespace Global.CoreBase
    ''' <summary>Tipos De Productos of the inventory: edited in the grid, a new row adds one; Guardar stores the changes.</summary>
    Partial Public Class frmGarantiaTipo
        Private datos As DataTable
        Friend WithEvents grdDatos As New DataGridView
        Friend WithEvents cmdGuardar As New Button
        Friend WithEvents cmdCerrar As New Button

        Public Sub New(ByVal PTent As TalteNo.frmPresTent, ByVal seleccionar As Boolean, ByVal tipo As Object)
            componerTabla(Me, "Tipos De Productos", grdDatos, cmdGuardar, cmdCerrar)
            cargar()
        End Sub

        Private Sub cargar()
            datos = leerTabla("tipos_de_productos", "TipoID, Nombre, Descripcion".Split({", "}, StringSplitOptions.None))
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

        Public Sub destroy()
            Dispose()
        End Sub
    End Class
End Namespace
