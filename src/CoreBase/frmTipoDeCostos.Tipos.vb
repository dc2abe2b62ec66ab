Imports CoreDB
Imports coreTypes

Namespace Global.CoreBase
    ''' <summary>The kinds of costs and charges ("Tipo De Cargos"); administrators add and remove them.</summary>
    Partial Public Class frmTipoDeCostos
        ''' <summary>
        ''' Each item's own text is the TipoDeCostoID, and btnEliminar_Click parses it back with
        ''' CInt, so the ID must stay in the first column.
        ''' </summary>
        Friend WithEvents lstTipos As New ListView With {.View = View.Details, .FullRowSelect = True, .GridLines = True, .MultiSelect = False}
        Friend WithEvents txtNombre As New TextBox
        Friend WithEvents btnAgregar As New Button With {.Text = "Agregar"}
        Friend WithEvents btnEliminar As New Button With {.Text = "Eliminar"}
        Friend WithEvents btnCerrar As New Button With {.Text = "Cerrar"}

        Public Sub New(ByVal PTent As TalteNo.frmPresTent, ByVal oLoans As ProBase.loanDocuments, ByVal soloSeleccion As Boolean)
            Text = "Tipo De Cargos"
            StartPosition = FormStartPosition.CenterParent
            ClientSize = New Size(400, 320)
            lstTipos.SetBounds(12, 12, 376, 220)
            lstTipos.Columns.Add("ID", 50)
            lstTipos.Columns.Add("Cargo", 300)
            txtNombre.SetBounds(12, 242, 200, 22)
            btnAgregar.SetBounds(220, 240, 80, 26)
            btnEliminar.SetBounds(308, 240, 80, 26)
            btnCerrar.SetBounds(308, 282, 80, 28)
            ' With soloSeleccion True nobody may add or delete, administrators included; otherwise
            ' only the roles admin and Administrador may.
            Dim edita As Boolean = Not soloSeleccion AndAlso (PTent.oConfig.curEmpleadoCargo = RecursoRol.admin OrElse PTent.oConfig.curEmpleadoCargo = RecursoRol.Administrador)
            txtNombre.Enabled = edita : btnAgregar.Enabled = edita : btnEliminar.Enabled = edita
            Controls.AddRange(New Control() {lstTipos, txtNombre, btnAgregar, btnEliminar, btnCerrar})
            ' Enter runs Agregar and Escape runs Cerrar.
            AcceptButton = btnAgregar
            CancelButton = btnCerrar
            cargar()
        End Sub

        Private Sub cargar()
            lstTipos.Items.Clear()
            For Each tipo As DataRow In accesoDatos.llenar(New DataTable, "SELECT TipoDeCostoID, Nombre FROM tipos_de_costos ORDER BY Nombre").Rows
                ' The ID becomes the item text and the name a sub-item; rows are sorted by name,
                ' not by ID.
                lstTipos.Items.Add(CStr(tipo("TipoDeCostoID"))).SubItems.Add(CStr(tipo("Nombre")))
            Next
        End Sub

        Private Sub btnAgregar_Click(sender As Object, e As EventArgs) Handles btnAgregar.Click
            ' A name that is blank after trimming is ignored; this code does not check for an
            ' existing kind with the same name.
            If txtNombre.Text.Trim = "" Then Exit Sub
            accesoDatos.ejecutar("INSERT INTO tipos_de_costos (Nombre) VALUES (@p0)", txtNombre.Text.Trim)
            txtNombre.Clear()
            cargar()
        End Sub

        Private Sub btnEliminar_Click(sender As Object, e As EventArgs) Handles btnEliminar.Click
            If lstTipos.SelectedItems.Count = 0 Then Exit Sub
            ' The ID is read from the selected item's visible text, so "7" deletes the row with
            ' TipoDeCostoID 7.
            accesoDatos.ejecutar("DELETE FROM tipos_de_costos WHERE TipoDeCostoID = @p0", CInt(lstTipos.SelectedItems(0).Text))
            cargar()
        End Sub

        Private Sub btnCerrar_Click(sender As Object, e As EventArgs) Handles btnCerrar.Click
            Close()
        End Sub
    End Class
End Namespace
