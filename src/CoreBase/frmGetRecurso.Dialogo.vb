Namespace Global.CoreBase
    ''' <summary>Picks the employee with a role (notary, lawyer, bailiff, collector) for a loan.</summary>
    Partial Public Class frmGetRecurso
        Inherits System.Windows.Forms.Form
        ''' <summary>True when an employee was chosen with Aceptar.</summary>
        Public estaElRecursoElegido As Boolean
        ''' <summary>
        ''' Set only when Aceptar finds an employee with a row; otherwise it keeps its previous
        ''' value, which is Nothing on a new form.
        ''' </summary>
        Public oRecursoRow As CoreDB.RecursosHDS.spEmpleadosRow
        Friend lblRecurso As New Label
        Friend cbxRecursos As New ComboBox With {.DropDownStyle = ComboBoxStyle.DropDownList}
        Friend WithEvents cmdAceptar As New Button
        Friend WithEvents cmdCancelar As New Button

        Public Sub New(ByVal ventana As TalteNo.frmPresTent, ByVal rol As coreTypes.RecursoRol)
            ' The role's enum name is passed through curConf.toPhrase to build the label text.
            lblRecurso.Text = "Elegir " & Config.curConf.toPhrase(rol.ToString) & ":"
            ' The items are the active employees with the given role; the first one is preselected
            ' when any exist.
            cbxRecursos.Items.AddRange(ventana.oLoans.retrieveteam(coreTypes.empleadoEstado.activo, rol))
            If cbxRecursos.Items.Count > 0 Then cbxRecursos.SelectedIndex = 0
            ' The spare TextBox only fills componer's text-box slot. It is removed right
            ' afterwards so the combo box takes its place at its own bounds.
            Dim caja As New TextBox
            componer(Me, lblRecurso, caja, cmdAceptar, cmdCancelar)
            Controls.Remove(caja)
            cbxRecursos.SetBounds(12, 36, 336, 22)
            Controls.Add(cbxRecursos)
        End Sub

        Private Sub cmdAceptar_Click(sender As Object, e As EventArgs) Handles cmdAceptar.Click
            Dim recurso As coreTech.Empleado = TryCast(cbxRecursos.SelectedItem, coreTech.Empleado)
            ' An employee counts as chosen only if the item is a coreTech.Empleado with a row, so
            ' an empty list gives False.
            estaElRecursoElegido = recurso IsNot Nothing AndAlso recurso.empleadoRow IsNot Nothing
            If estaElRecursoElegido Then oRecursoRow = recurso.empleadoRow
            Close()
        End Sub

        Private Sub cmdCancelar_Click(sender As Object, e As EventArgs) Handles cmdCancelar.Click
            ' Setting the flag explicitly means a reused form reports no choice after cancelling.
            estaElRecursoElegido = False
            Close()
        End Sub
    End Class
End Namespace
