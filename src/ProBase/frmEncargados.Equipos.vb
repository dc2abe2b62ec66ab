Namespace Global.ProBase
    ''' <summary>Assigns each employee the manager (Encargado) who heads their team, from the managers of their office.</summary>
    Partial Public Class frmEncargados
        Private ReadOnly PTent As TalteNo.frmPresTent
        Friend WithEvents cbxEmpleado As New ComboBox With {.DropDownStyle = ComboBoxStyle.DropDownList}
        Friend WithEvents cbxEncargado As New ComboBox With {.DropDownStyle = ComboBoxStyle.DropDownList}
        Friend WithEvents cmdAsignar As New Button With {.Text = "Asignar"}
        Friend WithEvents cmdCerrar As New Button With {.Text = "Cerrar"}

        Public Sub New(ByVal PTent As TalteNo.frmPresTent)
            ' Must be set before the employee list is filled, because selecting index 0 below
            ' raises SelectedIndexChanged, which uses PTent.
            Me.PTent = PTent
            Text = "Encargados"
            FormBorderStyle = FormBorderStyle.FixedDialog
            MaximizeBox = False
            MinimizeBox = False
            ClientSize = New Size(400, 110)
            Controls.Add(New Label With {.Text = "Empleado:", .Left = 10, .Top = 13, .Width = 80})
            Controls.Add(New Label With {.Text = "Encargado:", .Left = 10, .Top = 45, .Width = 80})
            cbxEmpleado.SetBounds(95, 10, 295, 22)
            cbxEncargado.SetBounds(95, 42, 295, 22)
            cmdAsignar.SetBounds(234, 76, 75, 26)
            cmdCerrar.SetBounds(315, 76, 75, 26)
            Controls.AddRange(New Control() {cbxEmpleado, cbxEncargado, cmdAsignar, cmdCerrar})
            CancelButton = cmdCerrar
            cbxEmpleado.Items.AddRange(PTent.oLoans.retrieveEmpleados(coreTypes.empleadoEstado.activo))
            ' Selecting the first employee loads their managers at once; with no employees both
            ' lists stay empty.
            If cbxEmpleado.Items.Count > 0 Then cbxEmpleado.SelectedIndex = 0
        End Sub

        Private Sub cbxEmpleado_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbxEmpleado.SelectedIndexChanged
            Dim empleado As coreTech.Empleado = DirectCast(cbxEmpleado.SelectedItem, coreTech.Empleado)
            ' The manager list is rebuilt on every employee change, so it never keeps candidates
            ' from another office.
            cbxEncargado.Items.Clear()
            If empleado.empleadoRow Is Nothing Then Exit Sub
            ' Candidates are the managers of the employee's own office, minus the employee, so
            ' nobody is offered as their own manager.
            cbxEncargado.Items.AddRange(PTent.oLoans.retrieveEncargados(CInt(empleado.empleadoRow.OficinaID)).Where(Function(j) j.EmpleadoID <> empleado.EmpleadoID).ToArray)
            Dim actual As Object = CoreDB.accesoDatos.escalar("SELECT EncargadoID FROM empleados WHERE EmpleadoID = @p0", empleado.EmpleadoID)
            ' Preselects the stored manager when it is among the candidates; otherwise
            ' FirstOrDefault yields Nothing and no manager is selected.
            cbxEncargado.SelectedItem = cbxEncargado.Items.Cast(Of coreTech.Empleado).FirstOrDefault(Function(j) actual IsNot Nothing AndAlso j.EmpleadoID = CInt(actual))
        End Sub

        Private Sub cmdAsignar_Click(sender As Object, e As EventArgs) Handles cmdAsignar.Click
            Try
                Dim encargado As coreTech.Empleado = TryCast(cbxEncargado.SelectedItem, coreTech.Empleado)
                If encargado Is Nothing OrElse encargado.empleadoRow Is Nothing Then
                    Debug.debugg.handleMessage("Elija el encargado.")
                    Exit Sub
                End If
                ' Changes only the selected employee's EncargadoID; the dialog stays open so
                ' several employees can be assigned one after another.
                CoreDB.accesoDatos.ejecutar("UPDATE empleados SET EncargadoID = @p0 WHERE EmpleadoID = @p1", encargado.EmpleadoID, DirectCast(cbxEmpleado.SelectedItem, coreTech.Empleado).EmpleadoID)
                Debug.debugg.handleMessage(encargado.ToString & " es el encargado de " & cbxEmpleado.SelectedItem.ToString & ".")
            Catch ex As Exception
                Debug.debugg.debugLog(ex, True)
            End Try
        End Sub

        Private Sub cmdCerrar_Click(sender As Object, e As EventArgs) Handles cmdCerrar.Click
            Close()
        End Sub
    End Class
End Namespace
