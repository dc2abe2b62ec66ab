Imports CoreDB

Namespace Global.CoreBase
    ''' <summary>The debtors of a loan: the client, the co-debtor and the second co-debtor, with their contact data.</summary>
    Partial Public Class frmCoDeudores
        Inherits System.Windows.Forms.Form
        Friend lstDeudores As New ListView With {.View = View.Details, .FullRowSelect = True}
        Friend WithEvents cmdCerrar As New Button With {.Text = "Cerrar"}

        ''' <summary>
        ''' Layout and data are loaded at once, so the list shows the loan as it was when the form
        ''' was created.
        ''' </summary>
        Public Sub New(ByVal datos As coreData, ByVal prestamoID As String, ByVal editar As Boolean, ByVal ventana As TalteNo.frmPresTent)
            Text = "Deudores del Préstamo " & prestamoID
            StartPosition = FormStartPosition.CenterParent
            ClientSize = New Size(600, 200)
            ' Five equal columns that match the query's five fields in order.
            For Each columna As String In {"Deudor", "Nombre", "Identificación", "Teléfono", "Dirección"}
                lstDeudores.Columns.Add(columna, 115)
            Next
            lstDeudores.SetBounds(12, 12, 576, 144)
            cmdCerrar.SetBounds(513, 164, 75, 26)
            Controls.AddRange({lstDeudores, cmdCerrar})
            CancelButton = cmdCerrar
            ' The LATERAL VALUES list turns the loan's ClienteID, GaranteID and PrestamoGID into
            ' three role rows. The inner join keeps only the rows that match a client, so the list
            ' has at most three rows, in client, co-debtor, second co-debtor order. Missing
            ' identification, phone and address are shown blank.
            Dim deudores As DataTable = accesoDatos.llenar(New DataTable,
                "SELECT d.papel, trim(c.Nombres || ' ' || c.Apellidos) AS nombre, COALESCE(c.Identificacion, '') AS ident, COALESCE(c.Telefono, '') AS tel, COALESCE(c.Direccion, '') AS dir " &
                "FROM prestamos p CROSS JOIN LATERAL (VALUES (1, 'Cliente', p.ClienteID), (2, 'Co-Deudor', p.GaranteID), (3, 'Segundo Co-Deudor', p.PrestamoGID)) AS d(orden, papel, id) " &
                "JOIN clientes c ON c.ClienteID = d.id WHERE p.PrestamoID = @p0 ORDER BY d.orden", prestamoID)
            For Each deudor As DataRow In deudores.Rows
                ' ItemArray follows the SELECT order (papel, nombre, ident, tel, dir), which is
                ' also the column order.
                lstDeudores.Items.Add(New ListViewItem(deudor.ItemArray.Select(Function(v) CStr(v)).ToArray))
            Next
        End Sub

        Private Sub cmdCerrar_Click(sender As Object, e As EventArgs) Handles cmdCerrar.Click
            Close()
        End Sub
    End Class
End Namespace
