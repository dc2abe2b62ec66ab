Imports CoreDB

Namespace Global.CoreBase
    ''' <summary>
    ''' The loan types: pick one (TipoDePrestamoSeleccionado, curTipoDePrestamoID and the loan
    ''' engine's spTiposDePrestamoRow) and, when editing is allowed, add a new one.
    ''' </summary>
    Partial Public Class frmTipoDePrestamos
        ''' <summary>
        ''' Set only by cmdElegir_Click; stays 0 when the form closes without a choice.
        ''' </summary>
        Public curTipoDePrestamoID As Integer
        ''' <summary>
        ''' Becomes True only in cmdElegir_Click, at the same moment DialogResult is set to OK.
        ''' </summary>
        Public TipoDePrestamoSeleccionado As Boolean
        ''' <summary>
        ''' May be Nothing; the choice is then kept only in curTipoDePrestamoID.
        ''' </summary>
        Private ReadOnly loans As loanBase.loanManager
        Private ReadOnly lista As New ListBox With {.Left = 12, .Top = 12, .Width = 296, .Height = 200}
        Private ReadOnly txtNombre As New TextBox With {.Left = 12, .Top = 222, .Width = 210}
        Private WithEvents cmdAgregar As New Button With {.Text = "Agregar", .Left = 233, .Top = 220, .Width = 75}
        Private WithEvents cmdElegir As New Button With {.Text = "Elegir", .Left = 152, .Top = 256, .Width = 75}
        ''' <summary>
        ''' Its DialogResult of Cancel closes the form when it is shown as a dialog, so it needs no
        ''' Click handler.
        ''' </summary>
        Private ReadOnly cmdCerrar As New Button With {.Text = "Cerrar", .Left = 233, .Top = 256, .Width = 75, .DialogResult = DialogResult.Cancel}

        ''' <summary>
        ''' editable governs only adding a type; choosing stays enabled either way.
        ''' </summary>
        Public Sub New(ByVal ptent As Object, ByVal loans As loanBase.loanManager, ByVal editable As Boolean)
            Me.loans = loans
            Text = "Tipos De Préstamos"
            FormBorderStyle = FormBorderStyle.FixedDialog
            StartPosition = FormStartPosition.CenterParent
            ClientSize = New Size(320, 292)
            txtNombre.Enabled = editable
            cmdAgregar.Enabled = editable
            Controls.AddRange(New Control() {lista, txtNombre, cmdAgregar, cmdElegir, cmdCerrar})
            AcceptButton = cmdElegir
            CancelButton = cmdCerrar
            cargar()
        End Sub

        Private Sub cargar()
            lista.Items.Clear()
            ' Each row is wrapped in coreTech.TipoDePrestamos so the ListBox holds objects that
            ' cmdElegir_Click can cast back; the ListBox shows each object's ToString.
            For Each fila As prestamosDS.spTiposDePrestamosRow In New prestamosDSTableAdapters.spTiposDePrestamosTableAdapter().spTiposDePrestamos()
                lista.Items.Add(New coreTech.TipoDePrestamos(fila))
            Next
        End Sub

        Private Sub cmdAgregar_Click(sender As Object, e As EventArgs) Handles cmdAgregar.Click
            If txtNombre.Text.Trim = "" Then Return
            ' Reloading afterwards makes the new type appear in the list, ready to be chosen.
            accesoDatos.ejecutar("INSERT INTO tipos_de_prestamos (Nombre) VALUES (@p0)", txtNombre.Text.Trim)
            txtNombre.Clear()
            cargar()
        End Sub

        Private Sub cmdElegir_Click(sender As Object, e As EventArgs) Handles cmdElegir.Click
            ' TryCast gives Nothing when no item is selected, and Elegir then does nothing.
            Dim tipo = TryCast(lista.SelectedItem, coreTech.TipoDePrestamos)
            If tipo Is Nothing Then Return
            curTipoDePrestamoID = tipo.tipoDePrestamoID
            ' Fetches the chosen type's row again by ID and stores the first one on the loan
            ' manager; indexing with (0) requires the query to return at least one row.
            If loans IsNot Nothing Then loans.spTiposDePrestamoRow = New prestamosDSTableAdapters.spTiposDePrestamosTableAdapter().spTipoDePrestamoIDRow(tipo.tipoDePrestamoID)(0)
            TipoDePrestamoSeleccionado = True
            ' Setting DialogResult closes the form when it is shown as a dialog, and the caller
            ' sees OK.
            DialogResult = DialogResult.OK
        End Sub
    End Class
End Namespace
