Namespace Global.CoreBase
    ''' <summary>Lays out the one-value input dialogs: a caption, a text box and Aceptar / Cancelar.</summary>
    Friend Module dialogosDeEntrada
        ''' <summary>
        ''' Only arranges and adds the controls it is given; it creates none and wires no handlers,
        ''' so each caller reacts to the buttons itself.
        ''' </summary>
        Friend Sub componer(ByVal ventana As Form, ByVal etiqueta As Label, ByVal caja As TextBox, ByVal aceptar As Button, ByVal cancelar As Button)
            ventana.Text = Application.ProductName
            ventana.FormBorderStyle = FormBorderStyle.FixedDialog
            ventana.MaximizeBox = False
            ventana.MinimizeBox = False
            ventana.StartPosition = FormStartPosition.CenterParent
            ' In the 360x100 client area the caption, box and buttons stack from top to bottom,
            ' and Cancelar ends at x 348 (273+75), the box's right edge.
            ventana.ClientSize = New Size(360, 100)
            etiqueta.SetBounds(12, 15, 336, 18)
            caja.SetBounds(12, 36, 336, 22)
            aceptar.SetBounds(192, 66, 75, 26)
            aceptar.Text = "Aceptar"
            cancelar.SetBounds(273, 66, 75, 26)
            cancelar.Text = "Cancelar"
            ventana.Controls.AddRange(New Control() {etiqueta, caja, aceptar, cancelar})
            ' Enter and Esc reach the two buttons only because both are assigned here after being
            ' added.
            ventana.AcceptButton = aceptar
            ventana.CancelButton = cancelar
        End Sub
    End Module
End Namespace
