Namespace Global.CoreBase
    ''' <summary>The company's holidays: add a date with its name, or remove the chosen one.</summary>
    Partial Public Class frmDiasFeriados
        ''' <summary>
        ''' Each item is a KeyValuePair(Of Date, String). Its Key is the holiday date, which
        ''' cmdBorrar uses to delete the row, and its Value is the text the list shows.
        ''' </summary>
        Friend WithEvents lstDias As New ListBox
        Friend WithEvents dtpFecha As New DateTimePicker With {.Format = DateTimePickerFormat.Short}
        Friend WithEvents txtDescripcion As New TextBox
        Friend WithEvents cmdAgregar As New Button With {.Text = "Agregar"}
        Friend WithEvents cmdBorrar As New Button With {.Text = "Borrar"}

        ''' <summary>
        ''' Lays out the fixed-size dialog and, as its last step, fills the list with the stored
        ''' holidays through mostrar.
        ''' </summary>
        Public Sub New(ByVal PTent As TalteNo.frmPresTent)
            Text = "Días Festivos"
            FormBorderStyle = FormBorderStyle.FixedDialog
            MaximizeBox = False
            ClientSize = New Size(380, 330)
            lstDias.SetBounds(10, 10, 360, 230)
            dtpFecha.SetBounds(10, 250, 120, 22)
            txtDescripcion.SetBounds(135, 250, 235, 22)
            cmdAgregar.SetBounds(214, 290, 75, 26)
            cmdBorrar.SetBounds(295, 290, 75, 26)
            Controls.AddRange(New Control() {lstDias, dtpFecha, txtDescripcion, cmdAgregar, cmdBorrar})
            mostrar()
        End Sub

        ''' <summary>
        ''' Rebuilds the whole list from dias_feriados in date order, so the display matches the
        ''' table after every insert or delete. Each row reads as the short date, two spaces, then
        ''' the description.
        ''' </summary>
        Private Sub mostrar()
            lstDias.Items.Clear()
            For Each fila As DataRow In CoreDB.accesoDatos.llenar(New DataTable, "SELECT Fecha, Descripcion FROM dias_feriados ORDER BY Fecha").Rows
                lstDias.Items.Add(New KeyValuePair(Of Date, String)(CDate(fila("Fecha")), CDate(fila("Fecha")).ToShortDateString & "  " & fila("Descripcion").ToString))
            Next
            ' With DisplayMember set to "Value", the ListBox shows the pair's text instead of the
            ' pair's ToString.
            lstDias.DisplayMember = "Value"
        End Sub

        Private Sub cmdAgregar_Click(sender As Object, e As EventArgs) Handles cmdAgregar.Click
            Try
                ' Only the date part of the picker is stored. Because of ON CONFLICT on Fecha,
                ' adding a date that already exists replaces its description instead of failing,
                ' so each date appears at most once.
                CoreDB.accesoDatos.ejecutar("INSERT INTO dias_feriados (Fecha, Descripcion) VALUES (@p0, @p1) ON CONFLICT (Fecha) DO UPDATE SET Descripcion = EXCLUDED.Descripcion", dtpFecha.Value.Date, txtDescripcion.Text)
                mostrar()
            Catch ex As Exception
                ' Errors from the insert or from the reload are passed to debugLog, and the form
                ' stays open.
                Debug.debugg.debugLog(ex, True)
            End Try
        End Sub

        Private Sub cmdBorrar_Click(sender As Object, e As EventArgs) Handles cmdBorrar.Click
            ' With nothing selected, the click does nothing.
            If lstDias.SelectedItem Is Nothing Then Exit Sub
            ' Deletes by the Key of the chosen pair, which is the date and is unique under the ON
            ' CONFLICT rule used when adding.
            CoreDB.accesoDatos.ejecutar("DELETE FROM dias_feriados WHERE Fecha = @p0", DirectCast(lstDias.SelectedItem, KeyValuePair(Of Date, String)).Key)
            mostrar()
        End Sub
    End Class
End Namespace
