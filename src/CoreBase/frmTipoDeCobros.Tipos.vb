Imports CoreDB

Namespace Global.CoreBase
    ''' <summary>
    ''' The ways money is paid out or in (cash, cheque, transfer…): pick one (tipoSeleccionado and
    ''' loanDocuments.spTipoDeCobroRow); a manager adds new ones in editGroupBx.
    ''' </summary>
    Partial Public Class frmTipoDeCobros
        ''' <summary>
        ''' Set to True only when a type is chosen. The caller can check it after the dialog closes.
        ''' </summary>
        Public tipoSeleccionado As Boolean
        ''' <summary>
        ''' Receives the chosen row in its spTipoDeCobroRow.
        ''' </summary>
        Private ReadOnly documentos As ProBase.loanDocuments
        Private WithEvents lista As New ListView With {.Left = 12, .Top = 12, .Width = 336, .Height = 180, .View = View.Details, .FullRowSelect = True, .MultiSelect = False}
        Private ReadOnly txtTipo As New TextBox With {.Left = 8, .Top = 20, .Width = 170}
        Private ReadOnly chkAnotar As New CheckBox With {.Left = 186, .Top = 20, .Width = 70, .Text = "Trans#"}
        Private WithEvents cmdAgregar As New Button With {.Text = "Agregar", .Left = 258, .Top = 18, .Width = 70}
        Private WithEvents cmdElegir As New Button With {.Text = "Elegir", .Left = 192, .Top = 262, .Width = 75}
        ''' <summary>
        ''' The table from the last cargar. List item i is row i, because items are added in table
        ''' order and the list is not sorted.
        ''' </summary>
        Private tipos As cobrosDS.spTipoDeCobroDataTable

        Public Sub New(ByVal ptent As Object, ByVal documentos As ProBase.loanDocuments, ByVal elegir As Boolean)
            Me.documentos = documentos
            Text = "Tipos De Cobros"
            FormBorderStyle = FormBorderStyle.FixedDialog
            ClientSize = New Size(360, 298)
            lista.Columns.Add("Tipo", 240) : lista.Columns.Add("Trans#", 80)
            editGroupBx.SetBounds(12, 198, 336, 54)
            editGroupBx.Text = "Nuevo tipo"
            editGroupBx.Controls.AddRange(New Control() {txtTipo, chkAnotar, cmdAgregar})
            lnkCargarTodos.SetBounds(12, 266, 150, 20)
            lnkCargarTodos.Text = "Cargar todos"
            ' When elegir is False the Elegir button is hidden, so the form only lists and adds
            ' types.
            cmdElegir.Visible = elegir
            Dim cmdCerrar As New Button With {.Text = "Cerrar", .Left = 273, .Top = 262, .Width = 75, .DialogResult = DialogResult.Cancel}
            Controls.AddRange(New Control() {lista, editGroupBx, lnkCargarTodos, cmdElegir, cmdCerrar})
            CancelButton = cmdCerrar
            cargar()
        End Sub

        Private Sub cargar()
            ' Reloads every type ordered by ID and replaces the rows the list indexes into.
            tipos = accesoDatos.llenar(New cobrosDS.spTipoDeCobroDataTable, "SELECT TipoDeCobroID, TipoDeCobro, anotarTransaccion FROM tipos_de_cobros ORDER BY TipoDeCobroID")
            lista.Items.Clear()
            For Each fila As cobrosDS.spTipoDeCobroRow In tipos
                ' The anotarTransaccion flag is shown as Sí or No in the Trans# column.
                lista.Items.Add(New ListViewItem({CStr(fila.TipoDeCobro), If(CBool(fila.anotarTransaccion), "Sí", "No")}))
            Next
        End Sub

        Private Sub lnkCargarTodos_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lnkCargarTodos.LinkClicked
            cargar()
        End Sub

        Private Sub cmdAgregar_Click(sender As Object, e As EventArgs) Handles cmdAgregar.Click
            ' A blank or all-space name is ignored.
            If txtTipo.Text.Trim = "" Then Return
            ' The new ID comes from the same statement: the largest existing ID plus 1. For
            ' example, 4 gives 5. On an empty table COALESCE gives -1, so the first ID is 0.
            accesoDatos.ejecutar("INSERT INTO tipos_de_cobros (TipoDeCobroID, TipoDeCobro, anotarTransaccion) SELECT COALESCE(MAX(TipoDeCobroID), -1) + 1, @p0, @p1 FROM tipos_de_cobros",
                                 txtTipo.Text.Trim, chkAnotar.Checked)
            txtTipo.Clear()
            ' Reloads so the new type shows and tipos stays aligned with the list.
            cargar()
        End Sub

        ''' <summary>
        ''' A double click on a row also chooses, even when the Elegir button is hidden.
        ''' </summary>
        Private Sub cmdElegir_Click(sender As Object, e As EventArgs) Handles cmdElegir.Click, lista.DoubleClick
            If lista.SelectedIndices.Count = 0 Then Return
            ' The list index picks the row straight from tipos, relying on the alignment kept by
            ' cargar.
            documentos.spTipoDeCobroRow = tipos(lista.SelectedIndices(0))
            tipoSeleccionado = True
            ' Closes the modal dialog with OK.
            DialogResult = DialogResult.OK
        End Sub
    End Class
End Namespace
