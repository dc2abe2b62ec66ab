Imports CoreDB
Imports coreTypes

Namespace Global.CoreBase
    ''' <summary>
    ''' The kinds of fiscal vouchers ("Facturas Fiscales"): name, prefix and the next number a voucher
    ''' of the kind takes; administrators add and remove them.
    ''' </summary>
    Partial Public Class frmTipoDeComprobantes
        ''' <summary>
        ''' MultiSelect is off, so Eliminar acts on one row at a time; each item's Tag holds that
        ''' row's ComprobanteID, set in cargar.
        ''' </summary>
        Friend WithEvents lstTipos As New ListView With {.View = View.Details, .FullRowSelect = True, .GridLines = True, .MultiSelect = False}
        Friend WithEvents txtNombre As New TextBox
        Friend WithEvents txtPrefijo As New TextBox
        ''' <summary>
        ''' Starts at 1 and is put back to 1 after each insert; it must parse as a Long, or Agregar
        ''' does nothing.
        ''' </summary>
        Friend WithEvents txtProximo As New TextBox With {.Text = "1"}
        Friend WithEvents btnAgregar As New Button With {.Text = "Agregar"}
        Friend WithEvents btnEliminar As New Button With {.Text = "Eliminar"}
        Friend WithEvents btnCerrar As New Button With {.Text = "Cerrar"}

        Public Sub New(ByVal PTent As TalteNo.frmPresTent)
            Text = "Facturas Fiscales"
            StartPosition = FormStartPosition.CenterParent
            ClientSize = New Size(480, 320)
            lstTipos.SetBounds(12, 12, 456, 220)
            lstTipos.Columns.Add("Comprobante", 220)
            lstTipos.Columns.Add("Prefijo", 110)
            lstTipos.Columns.Add("Próximo", 100, HorizontalAlignment.Right)
            txtNombre.SetBounds(12, 242, 160, 22)
            txtPrefijo.SetBounds(178, 242, 80, 22)
            txtProximo.SetBounds(264, 242, 60, 22)
            btnAgregar.SetBounds(330, 240, 66, 26)
            btnEliminar.SetBounds(402, 240, 66, 26)
            btnCerrar.SetBounds(388, 282, 80, 28)
            ' Only the roles admin and Administrador may add or delete; for anyone else the inputs
            ' are disabled and the list is read-only, while Cerrar stays enabled.
            Dim edita As Boolean = PTent.oConfig.curEmpleadoCargo = RecursoRol.admin OrElse PTent.oConfig.curEmpleadoCargo = RecursoRol.Administrador
            For Each control As Control In {txtNombre, txtPrefijo, txtProximo, btnAgregar, btnEliminar}
                control.Enabled = edita
            Next
            Controls.AddRange(New Control() {lstTipos, txtNombre, txtPrefijo, txtProximo, btnAgregar, btnEliminar, btnCerrar})
            ' Enter runs Agregar and Escape runs Cerrar.
            AcceptButton = btnAgregar
            CancelButton = btnCerrar
            cargar()
        End Sub

        Private Sub cargar()
            lstTipos.Items.Clear()
            ' Clears the list and refills it from the whole table sorted by name, so after each
            ' insert or delete the view matches the table; CStr needs Nombre, Prefijo and Proximo
            ' to be non-null in every row.
            For Each tipo As DataRow In accesoDatos.llenar(New DataTable, "SELECT ComprobanteID, Nombre, Prefijo, Proximo FROM tipos_de_comprobantes ORDER BY Nombre").Rows
                Dim item As ListViewItem = lstTipos.Items.Add(CStr(tipo("Nombre")))
                item.Tag = tipo("ComprobanteID")
                item.SubItems.Add(CStr(tipo("Prefijo")))
                item.SubItems.Add(CStr(tipo("Proximo")))
            Next
        End Sub

        Private Sub btnAgregar_Click(sender As Object, e As EventArgs) Handles btnAgregar.Click
            Dim proximo As Long
            ' A name that is blank after trimming, or a Proximo that is not a whole number such as
            ' "12a" or "", returns without any message; an empty prefix is allowed.
            If txtNombre.Text.Trim = "" OrElse Not Long.TryParse(txtProximo.Text, proximo) Then Exit Sub
            ' The trimmed texts and the parsed number go in as @p0..@p2 parameters; ComprobanteID
            ' is not supplied here.
            accesoDatos.ejecutar("INSERT INTO tipos_de_comprobantes (Nombre, Prefijo, Proximo) VALUES (@p0, @p1, @p2)", txtNombre.Text.Trim, txtPrefijo.Text.Trim, proximo)
            txtNombre.Clear() : txtPrefijo.Clear() : txtProximo.Text = "1"
            cargar()
        End Sub

        Private Sub btnEliminar_Click(sender As Object, e As EventArgs) Handles btnEliminar.Click
            If lstTipos.SelectedItems.Count = 0 Then Exit Sub
            ' Deletes by the ID kept in Tag, not by the shown name, so two kinds with the same
            ' name stay distinct.
            accesoDatos.ejecutar("DELETE FROM tipos_de_comprobantes WHERE ComprobanteID = @p0", lstTipos.SelectedItems(0).Tag)
            cargar()
        End Sub

        Private Sub btnCerrar_Click(sender As Object, e As EventArgs) Handles btnCerrar.Click
            Close()
        End Sub
    End Class
End Namespace
