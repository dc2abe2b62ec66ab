Namespace Global.CoreBase
    ''' <summary>Changes a loan's term: how many installments its pending balance is paid in.</summary>
    Partial Public Class frmModificarTermino
        Inherits System.Windows.Forms.Form
        ''' <summary>
        ''' The main window supplies the loan manager, the status bar and ManageLoan, all used after
        ''' the change.
        ''' </summary>
        Private ReadOnly PTent As TalteNo.frmPresTent
        Private ReadOnly prestamo As CoreDB.prestamosDS.spPrestamosRow
        Friend lblCuotas As New Label With {.Text = "Cuotas pendientes:"}
        ''' <summary>
        ''' Allows 1 to 600 installments. The preset value below is raised to at least 1.
        ''' </summary>
        Friend nudCuotas As New NumericUpDown With {.Minimum = 1, .Maximum = 600}
        Friend WithEvents cmdAceptar As New Button
        Friend WithEvents cmdCancelar As New Button

        Public Sub New(ByVal ventana As TalteNo.frmPresTent, ByVal prestamo As CoreDB.prestamosDS.spPrestamosRow)
            PTent = ventana
            Me.prestamo = prestamo
            ' caja only fills componer's text-box slot and is removed right afterwards; nudCuotas
            ' is added in its place.
            Dim caja As New TextBox
            componer(Me, lblCuotas, caja, cmdAceptar, cmdCancelar)
            Controls.Remove(caja)
            nudCuotas.SetBounds(12, 36, 336, 22)
            ' The preset is the number of installments still open, meaning those neither Cancelado
            ' nor Inhabilitado. A loan with none counts 0 and shows 1.
            nudCuotas.Value = Math.Max(1, CInt(CoreDB.accesoDatos.escalar("SELECT count(*) FROM cuotas WHERE PrestamoID = @p0 AND Estado NOT IN (@p1, @p2)",
                                                                          CStr(prestamo.PrestamoID), coreTypes.estados.Cancelado, coreTypes.estados.Inhabilitado)))
            Controls.Add(nudCuotas)
            Text = "Modificar Término - Préstamo " & CStr(prestamo.PrestamoID)
        End Sub

        Private Sub cmdAceptar_Click(sender As Object, e As EventArgs) Handles cmdAceptar.Click
            Try
                ' modificarTermino returns the text shown in the status bar. distributeCuotas runs
                ' only if that call did not throw.
                PTent.statusText.Text = PTent.oLoans.modificarTermino(prestamo, CInt(nudCuotas.Value))
                PTent.ManageLoan.distributeCuotas(prestamo)
                Close()
            Catch ex As Exception
                ' On any failure the error is logged and the dialog stays open for another try.
                Debug.debugg.debugLog(ex, True)
            End Try
        End Sub

        Private Sub cmdCancelar_Click(sender As Object, e As EventArgs) Handles cmdCancelar.Click
            Close()
        End Sub
    End Class
End Namespace
