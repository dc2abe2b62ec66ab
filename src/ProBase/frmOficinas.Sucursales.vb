Namespace Global.ProBase
    ''' <summary>The company's branches (oficinas): edited in the grid, a new row adds a branch; Guardar stores the changes.</summary>
    Partial Public Class frmOficinas
        Private ReadOnly PTent As TalteNo.frmPresTent
        Private oficinas As DataTable
        Friend WithEvents grdOficinas As New DataGridView With {.AllowUserToDeleteRows = False}
        Friend WithEvents cmdGuardar As New Button With {.Text = "Guardar"}
        Friend WithEvents cmdCerrar As New Button With {.Text = "Cerrar"}

        Public Sub New(ByVal PTent As TalteNo.frmPresTent)
            Me.PTent = PTent
            Text = "Sucursales"
            ClientSize = New Size(760, 360)
            grdOficinas.SetBounds(8, 8, 744, 306)
            grdOficinas.Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right Or AnchorStyles.Bottom
            cmdGuardar.SetBounds(596, 324, 75, 26)
            cmdCerrar.SetBounds(677, 324, 75, 26)
            cmdGuardar.Anchor = AnchorStyles.Bottom Or AnchorStyles.Right
            cmdCerrar.Anchor = AnchorStyles.Bottom Or AnchorStyles.Right
            Controls.AddRange(New Control() {grdOficinas, cmdGuardar, cmdCerrar})
            cargar()
        End Sub

        Private Sub cargar()
            oficinas = CoreDB.accesoDatos.llenar(New DataTable, "SELECT OficinaID AS ""ID"", Nombre, Direccion AS ""Dirección"", Ciudad, Provincia, Pais AS ""País"", Telefono AS ""Teléfono"" FROM oficinas ORDER BY 1")
            grdOficinas.DataSource = oficinas
            oficinas.Columns("ID").ReadOnly = True
        End Sub

        Private Sub cmdGuardar_Click(sender As Object, e As EventArgs) Handles cmdGuardar.Click
            Try
                grdOficinas.EndEdit()
                ' A new row left blank adds nothing.
                For Each fila As DataRow In oficinas.Rows.Cast(Of DataRow).Where(Function(f) Not (f.RowState = DataRowState.Added AndAlso IsDBNull(f("Nombre"))))
                    Dim valores As Object() = {fila("Nombre"), fila("Dirección"), fila("Ciudad"), fila("Provincia"), fila("País"), fila("Teléfono"), fila("ID")}
                    If fila.RowState = DataRowState.Added Then
                        CoreDB.accesoDatos.ejecutar("INSERT INTO oficinas (Nombre, Direccion, Ciudad, Provincia, Pais, Telefono) VALUES (@p0, @p1, @p2, @p3, @p4, @p5)", valores)
                    ElseIf fila.RowState = DataRowState.Modified Then
                        CoreDB.accesoDatos.ejecutar("UPDATE oficinas SET Nombre = @p0, Direccion = @p1, Ciudad = @p2, Provincia = @p3, Pais = @p4, Telefono = @p5 WHERE OficinaID = @p6", valores)
                    End If
                Next
                cargar()
                Debug.debugg.handleMessage("Las sucursales han sido guardadas.")
            Catch ex As Exception
                Debug.debugg.debugLog(ex, True)
            End Try
        End Sub

        Private Sub cmdCerrar_Click(sender As Object, e As EventArgs) Handles cmdCerrar.Click
            Close()
        End Sub
    End Class
End Namespace
