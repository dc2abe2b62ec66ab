Imports coreTypes

Namespace Global.CoreBase
    ''' <summary>How the company manages loans (Parametros.TipoDeGestionDePrestamos): one by one, by groups, or from loan applications.</summary>
    Partial Public Class frmModoGestionPres
        ''' <summary>
        ''' Each key is the value saved for its button. The buttons are laid out 32 pixels apart, in
        ''' the order the dictionary enumerates them.
        ''' </summary>
        Private ReadOnly opciones As New Dictionary(Of gestionDePrestamos, RadioButton) From {
            {gestionDePrestamos.individual, New RadioButton With {.Text = "Individual: cada préstamo se gestiona directamente"}},
            {gestionDePrestamos.porColectivos, New RadioButton With {.Text = "Por colectivos (grupos)"}},
            {gestionDePrestamos.solicitudes_requeridas, New RadioButton With {.Text = "Solicitudes requeridas: cada préstamo parte de una solicitud"}},
            {gestionDePrestamos.solicitudes_desactivadas, New RadioButton With {.Text = "Solicitudes sin numeración de cliente"}}}
        Private WithEvents cmdAceptar As New Button With {.Text = "Aceptar", .Left = 242, .Top = 150, .Width = 75}

        Public Sub New(ByVal ptent As TalteNo.frmPresTent)
            Text = "Modo De Gestión"
            FormBorderStyle = FormBorderStyle.FixedDialog
            StartPosition = FormStartPosition.CenterParent
            ClientSize = New Size(410, 186)
            ' Reads the stored mode, defaulting to individual, and converts it through Integer to
            ' the enum.
            Dim actual As gestionDePrestamos = CType(CInt(ptent.oLoans.downloadParametro(Parametros.TipoDeGestionDePrestamos, gestionDePrestamos.individual)), gestionDePrestamos)
            Dim y As Integer = 12
            For Each opcion In opciones
                opcion.Value.SetBounds(12, y, 386, 24)
                ' Only the button whose key equals the stored mode starts checked. All the buttons
                ' share the form as their container, so checking one clears the others.
                opcion.Value.Checked = opcion.Key = actual
                Controls.Add(opcion.Value)
                y += 32
            Next
            Dim cmdCancelar As New Button With {.Text = "Cancelar", .Left = 323, .Top = 150, .Width = 75, .DialogResult = DialogResult.Cancel}
            Controls.AddRange(New Control() {cmdAceptar, cmdCancelar})
            AcceptButton = cmdAceptar
            CancelButton = cmdCancelar
            ' The main window is kept in Tag for the accept handler.
            Tag = ptent
        End Sub

        Private Sub cmdAceptar_Click(sender As Object, e As EventArgs) Handles cmdAceptar.Click
            ' Radio buttons on one container allow only one to be checked at a time, so First
            ' finds the single chosen mode.
            Dim elegido = opciones.First(Function(o) o.Value.Checked).Key
            DirectCast(Tag, TalteNo.frmPresTent).oLoans.changeParametro(Parametros.TipoDeGestionDePrestamos, elegido)
            ' DialogResult OK closes the modal dialog once the mode is saved.
            DialogResult = DialogResult.OK
        End Sub
    End Class
End Namespace
