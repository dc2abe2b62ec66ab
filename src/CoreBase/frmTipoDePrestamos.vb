Namespace Global.CoreBase
    ''' <summary>
    ''' The company's loan types: lists them, adds a new one by name and, to choose, Elegir marks the
    ''' selected type as chosen (TipoDePrestamoSeleccionado, curTipoDePrestamoID and the loan manager's
    ''' spTiposDePrestamoRow).
    ''' </summary>
    Partial Public Class frmTipoDePrestamos
        Inherits System.Windows.Forms.Form
        Public TipoDePrestamoSeleccionado As Boolean
        Public curTipoDePrestamoID As Integer
        Private ReadOnly oLoans As loanBase.loanManager
        Private tipos As CoreDB.prestamosDS.spTiposDePrestamosDataTable
        Friend WithEvents lstTipos As New ListBox With {.Location = New Point(12, 12), .Size = New Size(300, 160)}
        Friend WithEvents txtNuevo As New TextBox With {.Location = New Point(12, 180), .Size = New Size(219, 22)}
        Friend WithEvents cmdAgregar As New Button With {.Text = "Agregar", .Location = New Point(237, 178), .Size = New Size(75, 26)}
        Friend WithEvents cmdElegir As New Button With {.Text = "Elegir", .Location = New Point(156, 214), .Size = New Size(75, 26)}
        Friend WithEvents cmdCancelar As New Button With {.Text = "Cancelar", .Location = New Point(237, 214), .Size = New Size(75, 26)}

        Public Sub New(ByVal PTent As TalteNo.frmPresTent, ByVal oLoans As loanBase.loanManager, ByVal elegir As Boolean)
            Me.oLoans = oLoans
            Text = "Tipos De Préstamos"
            FormBorderStyle = FormBorderStyle.FixedDialog
            StartPosition = FormStartPosition.CenterParent
            ClientSize = New Size(324, 252)
            cmdElegir.Visible = elegir
            Controls.AddRange(New Control() {lstTipos, txtNuevo, cmdAgregar, cmdElegir, cmdCancelar})
            CancelButton = cmdCancelar
            cargarTipos()
        End Sub

        Private Sub cargarTipos()
            tipos = New CoreDB.prestamosDSTableAdapters.spTiposDePrestamosTableAdapter().spTiposDePrestamos()
            lstTipos.Items.Clear()
            For Each fila In tipos
                lstTipos.Items.Add(New coreTech.TipoDePrestamos(fila))
            Next
        End Sub

        Private Sub cmdAgregar_Click(sender As Object, e As EventArgs) Handles cmdAgregar.Click
            If txtNuevo.Text.Trim = Nothing Then Return
            CoreDB.accesoDatos.ejecutar("INSERT INTO tipos_de_prestamos (Nombre) VALUES (@p0)", txtNuevo.Text.Trim)
            txtNuevo.Clear()
            cargarTipos()
        End Sub

        Private Sub cmdElegir_Click(sender As Object, e As EventArgs) Handles cmdElegir.Click, lstTipos.DoubleClick
            If lstTipos.SelectedIndex < 0 Then Return
            oLoans.spTiposDePrestamoRow = tipos(lstTipos.SelectedIndex)
            curTipoDePrestamoID = CInt(oLoans.spTiposDePrestamoRow.TipoDePrestamoID)
            TipoDePrestamoSeleccionado = True
            Close()
        End Sub

        Private Sub cmdCancelar_Click(sender As Object, e As EventArgs) Handles cmdCancelar.Click
            Close()
        End Sub
    End Class
End Namespace
