Namespace Global.CoreBase
    ''' <summary>
    ''' Asks for the data of a legal act on a loan (date, place, description, amount); the act's
    ''' form keeps them on the main window for the document.
    ''' </summary>
    Public Class frmActoLegal
        Inherits System.Windows.Forms.Form
        ''' <summary>
        ''' The main window whose act fields the subclasses clear on creation and fill in guardar.
        ''' </summary>
        Protected ReadOnly PTent As TalteNo.frmPresTent
        Protected ReadOnly prestamoID As String
        ''' <summary>True unless the dialog was closed with Aceptar.</summary>
        Public operacionCancelada As Boolean = True
        Friend dtpFecha As New DateTimePicker With {.Format = DateTimePickerFormat.Long}
        Friend txtLugar As New TextBox
        Friend txtDescripcion As New TextBox With {.Multiline = True, .ScrollBars = ScrollBars.Vertical}
        Friend txtMonto As New TextBox
        Friend WithEvents cmdAceptar As New Button With {.Text = "Aceptar"}
        Friend WithEvents cmdCancelar As New Button With {.Text = "Cancelar"}

        ''' <summary>A row per caption given: place, description, amount (Nothing leaves the row out).</summary>
        Protected Sub New(ByVal ventana As TalteNo.frmPresTent, ByVal prestamoID As String, ByVal titulo As String, ByVal lugar As String, ByVal descripcion As String, ByVal monto As String)
            PTent = ventana
            Me.prestamoID = prestamoID
            Text = titulo & " - Préstamo " & prestamoID
            FormBorderStyle = FormBorderStyle.FixedDialog
            MaximizeBox = False : MinimizeBox = False
            StartPosition = FormStartPosition.CenterParent
            Dim y As Integer = 12
            ' Each call adds one caption and control at the running y; a Nothing caption skips the
            ' row, so that control is never shown.
            Dim fila = Sub(etiqueta As String, control As Control, alto As Integer)
                           If etiqueta Is Nothing Then Exit Sub
                           Controls.Add(New Label With {.Text = etiqueta, .Bounds = New Rectangle(12, y + 3, 130, 18)})
                           control.Bounds = New Rectangle(146, y, 300, alto)
                           Controls.Add(control)
                           ' E.g. with every row: Fecha 12→42, lugar 42→72, description (66 high)
                           ' 72→146, amount 146→176, buttons at 180, client height 216; without
                           ' the amount the buttons are at 150 and the height is 186.
                           y += alto + 8
                       End Sub
            fila("Fecha:", dtpFecha, 22)
            fila(lugar, txtLugar, 22)
            fila(descripcion, txtDescripcion, 66)
            fila(monto, txtMonto, 22)
            cmdAceptar.Bounds = New Rectangle(290, y + 4, 75, 26)
            cmdCancelar.Bounds = New Rectangle(371, y + 4, 75, 26)
            Controls.AddRange({cmdAceptar, cmdCancelar})
            ClientSize = New Size(458, y + 40)
            AcceptButton = cmdAceptar
            CancelButton = cmdCancelar
        End Sub

        ''' <summary>The act's data as entered.</summary>
        Protected Function datos(Of T As {ProBase.actoLegalSet, New})() As T
            Dim monto As Decimal
            ' The parse result is ignored, so a blank, hidden or unreadable amount leaves Monto at
            ' 0; Currency style accepts the current culture's symbol and separators.
            Decimal.TryParse(txtMonto.Text, Globalization.NumberStyles.Currency, Threading.Thread.CurrentThread.CurrentCulture, monto)
            ' Only the date part of the picker is kept.
            Return New T With {.Fecha = dtpFecha.Value.Date, .Lugar = txtLugar.Text.Trim, .Descripcion = txtDescripcion.Text.Trim, .Monto = monto}
        End Function

        ''' <summary>Keeps the data where the document reads them.</summary>
        Protected Overridable Sub guardar()
        End Sub

        Private Sub cmdAceptar_Click(sender As Object, e As EventArgs) Handles cmdAceptar.Click
            ' Only Aceptar clears the flag; Cancelar, Esc or the title-bar close leave it True.
            operacionCancelada = False
            guardar()
            Close()
        End Sub

        Private Sub cmdCancelar_Click(sender As Object, e As EventArgs) Handles cmdCancelar.Click
            Close()
        End Sub
    End Class

    Partial Public Class frmEmbargo
        Inherits frmActoLegal
        Public Sub New(ByVal ventana As TalteNo.frmPresTent, ByVal prestamoID As String)
            MyBase.New(ventana, prestamoID, "Embargo Ejecutivo", "Lugar del embargo:", "Bienes embargados:", Nothing)
            ' Clearing first means a cancelled dialog leaves the window's embargo set as Nothing,
            ' while Aceptar replaces it.
            PTent.oEmbargoSet = Nothing
        End Sub
        Protected Overrides Sub guardar()
            ' There is no amount row, so Monto is always 0 here.
            PTent.oEmbargoSet = datos(Of ProBase.embargoSet)()
        End Sub
    End Class

    Partial Public Class frmEdicto
        Inherits frmActoLegal
        Public Sub New(ByVal ventana As TalteNo.frmPresTent, ByVal prestamoID As String)
            MyBase.New(ventana, prestamoID, "Fijación de Edicto", "Tribunal o lugar:", "Texto del edicto:", Nothing)
            PTent.oEdictoSet = Nothing
        End Sub
        Protected Overrides Sub guardar()
            PTent.oEdictoSet = datos(Of ProBase.edictoSet)()
        End Sub
    End Class

    Partial Public Class frmSubasta
        Inherits frmActoLegal
        Public Sub New(ByVal ventana As TalteNo.frmPresTent, ByVal prestamoID As String)
            ' Besides Dación, the only act that shows the amount row, captioned as a base price.
            MyBase.New(ventana, prestamoID, "Venta Por Subasta", "Lugar de la subasta:", "Bienes a subastar:", "Precio base:")
            PTent.oSubastaSet = Nothing
        End Sub
        Protected Overrides Sub guardar()
            PTent.oSubastaSet = datos(Of ProBase.subastaSet)()
        End Sub
    End Class

    Partial Public Class frmFuerzaPublica
        Inherits frmActoLegal
        Public Sub New(ByVal ventana As TalteNo.frmPresTent, ByVal prestamoID As String)
            MyBase.New(ventana, prestamoID, "Solicitud de Fuerza Pública", "Lugar de la diligencia:", "Motivo:", Nothing)
            PTent.oFuerzaPublicaSet = Nothing
        End Sub
        Protected Overrides Sub guardar()
            PTent.oFuerzaPublicaSet = datos(Of ProBase.fuerzaPublicaSet)()
        End Sub
    End Class

    Partial Public Class frmDacion
        Inherits frmActoLegal
        ''' <summary>The dación en pago entered; Nothing when the dialog was cancelled.</summary>
        Public oDacionEnPago As ProBase.dacionEnPagoSet
        Public Sub New(ByVal ventana As TalteNo.frmPresTent, ByVal prestamo As CoreDB.prestamosDS.spPrestamosRow)
            ' Unlike the other acts, nothing is cleared on the window; the result stays in
            ' oDacionEnPago, which a new instance starts as Nothing.
            MyBase.New(ventana, CStr(prestamo.PrestamoID), "Dación En Pago", "Lugar:", "Bienes dados en pago:", "Valor de los bienes:")
        End Sub
        Protected Overrides Sub guardar()
            oDacionEnPago = datos(Of ProBase.dacionEnPagoSet)()
        End Sub
    End Class
End Namespace
