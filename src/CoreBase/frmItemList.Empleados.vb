Imports CoreDB

Namespace Global.CoreBase
    Partial Public Class frmItemList
        ''' <summary>The active employees, who may sign a notarial document as witnesses.</summary>
        Private Sub cargarTestigos()
            Text = "Elegir Testigo"
            txtFiltro.Enabled = False
            lstItems.Items.Clear()
            Dim empleados As RecursosHDS.spEmpleadosDataTable = accesoDatos.llenar(New RecursosHDS.spEmpleadosDataTable, "SELECT * FROM empleados WHERE Estado = 0 ORDER BY Nombres")
            For Each empleado As RecursosHDS.spEmpleadosRow In empleados
                lstItems.Items.Add(New ListViewItem({Convert.ToString(empleado.EmpleadoID), Trim(empleado.Nombres & " " & Convert.ToString(empleado.Apellidos)), "", ""}) With {.Tag = empleado})
            Next
            If lstItems.Items.Count > 0 Then lstItems.Items(0).Selected = True
        End Sub
    End Class
End Namespace
