Imports CoreDB

Namespace Global.CoreBase
    ''' <summary>The interest cycles of a loan: the monthly rate that applies from each date on (intereses_variables).</summary>
    Partial Public Class frmInteresVariable
        Private ReadOnly prestamoID As String
        Private ReadOnly lista As New ListView With {.Left = 12, .Top = 12, .Width = 296, .Height = 160, .View = View.Details, .FullRowSelect = True}
        Private ReadOnly fecha As New DateTimePicker With {.Left = 12, .Top = 182, .Width = 130, .Format = DateTimePickerFormat.Short}
        Private ReadOnly txtInteres As New TextBox With {.Left = 150, .Top = 182, .Width = 70}
        Private WithEvents cmdAgregar As New Button With {.Text = "Agregar", .Left = 233, .Top = 180, .Width = 75}

        Public Sub New(ByVal ptent As Object, ByVal loans As loanBase.loanManager, ByVal prestamoID As Object, ByVal ciclos As Boolean)
            ' A loan that is not saved yet has Nothing or DBNull as its ID, so it has no key to
            ' hang cycles on. The dialog throws instead of opening.
            If prestamoID Is Nothing OrElse IsDBNull(prestamoID) Then Throw New Exception("Debe guardar el préstamo antes de manejar sus ciclos de intereses.")
            Me.prestamoID = CStr(prestamoID)
            Text = "Ciclos de Intereses del Préstamo " & Me.prestamoID
            FormBorderStyle = FormBorderStyle.FixedDialog
            StartPosition = FormStartPosition.CenterParent
            ClientSize = New Size(320, 250)
            lista.Columns.Add("Desde", 150) : lista.Columns.Add("% Interés/Mes", 120)
            ' Its DialogResult of Cancel closes a modal showing. Making it the CancelButton lets
            ' Esc close the dialog too.
            Dim cmdCerrar As New Button With {.Text = "Cerrar", .Left = 233, .Top = 214, .Width = 75, .DialogResult = DialogResult.Cancel}
            Controls.AddRange(New Control() {lista, fecha, txtInteres, cmdAgregar, cmdCerrar})
            CancelButton = cmdCerrar
            cargar()
        End Sub

        Private Sub cargar()
            lista.Items.Clear()
            ' Rows come ordered by Desde, so the list reads as a timeline in which each rate
            ' applies from its date until the next row's date.
            For Each fila As DataRow In accesoDatos.llenar(New DataTable, "SELECT Desde, Interes FROM intereses_variables WHERE PrestamoID = @p0 ORDER BY Desde", prestamoID).Rows
                ' The rate is shown with up to two decimals and a percent sign: 1.5 becomes "1.5%"
                ' and 2 becomes "2%".
                lista.Items.Add(New ListViewItem({CDate(fila("Desde")).ToShortDateString, CDec(fila("Interes")).ToString("0.##") & "%"}))
            Next
        End Sub

        Private Sub cmdAgregar_Click(sender As Object, e As EventArgs) Handles cmdAgregar.Click
            Dim interes As Decimal
            ' The percent sign is stripped so that "3%" parses as 3. Any other text that does not
            ' parse returns silently and nothing is saved.
            If Not Decimal.TryParse(txtInteres.Text.Replace("%", ""), interes) Then Return
            ' This is an upsert on (PrestamoID, Desde): a second rate for the same loan and day
            ' replaces the first instead of adding a row. Only the date part of the picker is
            ' stored, so times of day never make two keys for one day.
            accesoDatos.ejecutar("INSERT INTO intereses_variables (PrestamoID, Desde, Interes) VALUES (@p0, @p1, @p2) ON CONFLICT (PrestamoID, Desde) DO UPDATE SET Interes = EXCLUDED.Interes",
                                 prestamoID, fecha.Value.Date, interes)
            txtInteres.Clear()
            ' Reloading from the database shows the stored order, including any replaced rate in
            ' its place.
            cargar()
        End Sub
    End Class
End Namespace
