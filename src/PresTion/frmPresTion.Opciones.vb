Imports coreTypes

Namespace Global.PresTion
    ''' <summary>
    ''' The company options: one page per area, each a list of company parameters. The page given
    ''' (switchTo) opens first. Only the values the user changes are stored; the main window's
    ''' loadOptions reloads them after the dialog closes.
    ''' </summary>
    Partial Public Class frmPresTion
        ''' <summary>
        ''' Each parameter's text box, filled by pagina as the pages are built; cmdGuardar_Click
        ''' walks this map to decide what to store. A parameter given twice would keep only its last
        ''' box.
        ''' </summary>
        Private ReadOnly cajas As New Dictionary(Of Parametros, TextBox)
        ''' <summary>
        ''' The text each box showed when its page was built. Saving compares against it, so a value
        ''' left untouched is never written, and a default that was never stored stays unstored.
        ''' </summary>
        Private ReadOnly iniciales As New Dictionary(Of Parametros, String)
        Friend WithEvents tabOpciones As New TabControl
        Friend WithEvents cmdGuardar As New Button With {.Text = "Guardar"}
        Friend WithEvents cmdCerrar As New Button With {.Text = "Cerrar"}

        ''' <summary>
        ''' switchTo is the index of the page to show first, and configuracion only supplies the
        ''' country used for the default number of decimals. The constructor builds every page
        ''' before it selects one.
        ''' </summary>
        Public Sub New(ByVal oDataBase As CoreDB.DataBase, ByVal switchTo As Short, ByVal configuracion As Config.curConf)
            Text = "Opciones"
            FormBorderStyle = FormBorderStyle.FixedDialog
            MaximizeBox = False
            MinimizeBox = False
            ClientSize = New Size(520, 330)
            ' The tab control fills the dialog above the two buttons, which sit in the strip at y
            ' = 296.
            tabOpciones.SetBounds(8, 8, 504, 280)
            ' Page order matters: the loan screen opens page 7 (late fees) and page 8 (closing costs).
            pagina("General", {Parametros.decimales, "Decimales", Config.curConf.initialDecimalPlaces(configuracion.curPais)},
                   {Parametros.dateFormat, "Formato de fecha", "dd/MM/aaaa"}, {Parametros.cerosEnDecimales, "Mostrar ceros en decimales", "False"},
                   {Parametros.clasificacionDePrestamos, "Nombre de los tipos de préstamos", "Tipo De Préstamos"})
            ' pagina recognises this page by the exact title "Columnas" and reads its values
            ' through leerParametro. Renaming the title would make it read straight from the
            ' parametros table like the other pages.
            pagina("Columnas", {Parametros.ListCuotaACobrado, "Ancho de Cobrado", 85}, {Parametros.ListCuotaACapital, "Ancho de Capital", 85},
                   {Parametros.ListCuotaAIntereses, "Ancho de Intereses", 70}, {Parametros.CodigoPrestamos, "Ancho del código de préstamo", 100})
            pagina("Impuestos", {Parametros.tituloImpuesto, "Nombre del impuesto", "IVA"}, {Parametros.PorcientoImpuesto_IVA_ITBIS, "Porciento del impuesto", 0},
                   {Parametros.MontoMinimoParaImpuestos, "Monto mínimo para impuestos", 0})
            pagina("Préstamos", {Parametros.CantidadDePrestamosActivosPorCliente, "Préstamos activos por cliente", 1},
                   {Parametros.enviarInfoResumidaAlCrearPrestamo, "Descripción resumida de préstamos", "False"})
            pagina("Documentos", {Parametros.DocumentoPersonalizado1, "Documento personalizado 1", ""}, {Parametros.DocumentoPersonalizado2, "Documento personalizado 2", ""},
                   {Parametros.DocumentoPersonalizado3, "Documento personalizado 3", ""}, {Parametros.ContratoPersonalizado1, "Contrato personalizado 1", ""},
                   {Parametros.ContratoPersonalizado2, "Contrato personalizado 2", ""}, {Parametros.ContratoPersonalizado3, "Contrato personalizado 3", ""})
            pagina("Actos", {Parametros.ActoPersonalizado1, "Acto personalizado 1", ""}, {Parametros.ActoPersonalizado2, "Acto personalizado 2", ""},
                   {Parametros.ActoPersonalizado3, "Acto personalizado 3", ""}, {Parametros.ActoPersonalizado4, "Acto personalizado 4", ""},
                   {Parametros.ActoPersonalizado5, "Acto personalizado 5", ""})
            pagina("Legal", {Parametros.CostoEmbargo, "Costo de embargo", 25000}, {Parametros.OficialDeCreditoEmail, "Correo del oficial de crédito", ""},
                   {Parametros.ProveedorReportesCrediticios, "Proveedor de reportes crediticios", ""})
            pagina("Moras", {Parametros.PorcientoMoratorioPredet, "Porciento moratorio predeterminado", 0})
            pagina("Costos de Cierre", {Parametros.CostoEnDesembolsoConImpuestoIncluido, "Costo en desembolso con impuesto incluido", "False"})
            ' There are nine pages, indices 0 to 8. Any other switchTo, such as -1 or 9, leaves
            ' the first page (General) selected.
            If switchTo >= 0 AndAlso switchTo < tabOpciones.TabPages.Count Then tabOpciones.SelectedIndex = switchTo
            cmdGuardar.SetBounds(356, 296, 75, 26)
            cmdCerrar.SetBounds(437, 296, 75, 26)
            Controls.AddRange(New Control() {tabOpciones, cmdGuardar, cmdCerrar})
            ' Esc acts like Cerrar and closes the dialog without storing anything.
            CancelButton = cmdCerrar
        End Sub

        ''' <summary>A page of parameters, each given as {parameter, caption, value when not stored}. The column widths are stored at once, since the loan screen reads them.</summary>
        Private Sub pagina(ByVal titulo As String, ByVal ParamArray opciones()() As Object)
            ' Each entry in opciones is a three-item array: the Parametros value, the caption
            ' shown, and the value used when nothing is stored.
            Dim pag As New TabPage(titulo)
            For i As Integer = 0 To opciones.Length - 1
                ' Element 0 must hold a Parametros value, because it becomes the key in both
                ' dictionaries.
                Dim parametro As Parametros = CType(opciones(i)(0), Parametros)
                ' On the other pages only a Nothing result from the query falls back to the
                ' default. For example, a never-stored "Porciento del impuesto" shows 0.
                Dim valor As String = If(titulo = "Columnas", Convert.ToString(CoreDB.DataBase.leerParametro(parametro, opciones(i)(2))),
                                         If(CoreDB.accesoDatos.escalar("SELECT Valor FROM parametros WHERE ParametroID = @p0", parametro), opciones(i)(2)).ToString)
                ' Rows are 32 px apart, and labels sit 3 px lower than boxes so their text lines
                ' up. The sixth row (i = 5) puts its label at 175 and its box at 172.
                pag.Controls.Add(New Label With {.Text = CStr(opciones(i)(1)) & ":", .Left = 10, .Top = 15 + i * 32, .Width = 260})
                Dim caja As New TextBox With {.Text = valor, .Left = 275, .Top = 12 + i * 32, .Width = 205}
                pag.Controls.Add(caja)
                ' Both dictionaries are keyed by parameter, so cajas and iniciales stay paired for
                ' the comparison made when saving.
                cajas(parametro) = caja
                iniciales(parametro) = valor
            Next
            tabOpciones.TabPages.Add(pag)
        End Sub

        ''' <summary>
        ''' Stores only the boxes whose text differs from what was first shown. The comparison is
        ''' exact, so adding a single space still counts as a change.
        ''' </summary>
        Private Sub cmdGuardar_Click(sender As Object, e As EventArgs) Handles cmdGuardar.Click
            Try
                For Each par As KeyValuePair(Of Parametros, TextBox) In cajas
                    ' If a store throws partway, the values already written stay stored. The
                    ' dialog then remains open and sendMessage is not raised.
                    If par.Value.Text <> iniciales(par.Key) Then CoreDB.DataBase.guardarParametro(par.Key, par.Value.Text)
                Next
                ' sendMessage is raised only after every changed value has been written, and
                ' before the form closes.
                RaiseEvent sendMessage("Las opciones han sido guardadas.")
                Close()
            Catch ex As Exception
                Debug.debugg.debugLog(ex, True)
            End Try
        End Sub

        ''' <summary>
        ''' Closes without storing; any edits in the boxes are lost.
        ''' </summary>
        Private Sub cmdCerrar_Click(sender As Object, e As EventArgs) Handles cmdCerrar.Click
            Close()
        End Sub

        ''' <summary>
        ''' Releases the form and all the pages and boxes it created.
        ''' </summary>
        Public Sub destroy()
            Dispose()
        End Sub
    End Class
End Namespace
