Namespace Global.CoreBase
    ''' <summary>The contacts of the distributor who sold the program (debugg.repName, debugg.repWhatsApp).</summary>
    Partial Public Class frmDistContactos
        ''' <summary>
        ''' Builds the whole dialog in code. The two labels read debugg.repName and
        ''' debugg.repWhatsApp once, at construction, so later changes to those values only show in
        ''' a new form.
        ''' </summary>
        Public Sub New(ByVal ventana As Form)
            Text = "Contactarnos"
            FormBorderStyle = FormBorderStyle.FixedDialog
            ClientSize = New Size(320, 90)
            Controls.Add(New Label With {.Text = "Distribuidor: " & Debug.debugg.repName, .Left = 12, .Top = 14, .Width = 296})
            Controls.Add(New Label With {.Text = "WhatsApp: " & Debug.debugg.repWhatsApp, .Left = 12, .Top = 36, .Width = 296})
            Dim cmdCerrar As New Button With {.Text = "Cerrar", .Left = 233, .Top = 58, .Width = 75}
            ' Closing is the button's only action; the lambda ignores the sender and event
            ' arguments.
            AddHandler cmdCerrar.Click, Sub() Close()
            Controls.Add(cmdCerrar)
        End Sub
    End Class
End Namespace
