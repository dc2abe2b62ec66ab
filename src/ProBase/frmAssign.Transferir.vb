Imports CoreDB

Namespace Global.ProBase
    ''' <summary>
    ''' Transfers every active loan of one representative (or, for managers, one manager) to another.
    ''' </summary>
    Partial Public Class frmAssign
        Inherits System.Windows.Forms.Form
        ''' <summary>
        ''' The main window this dialog works for: its oLoans supplies the people to choose from,
        ''' and its status bar gets the result message.
        ''' </summary>
        Private ReadOnly PTent As TalteNo.frmPresTent
        ''' <summary>
        ''' Decides both which people are listed and which loan column transferir updates, so the
        ''' list and the column always match.
        ''' </summary>
        Private ReadOnly encargados As Boolean
        Friend cbxDe As New ComboBox With {.DropDownStyle = ComboBoxStyle.DropDownList}
        Friend cbxA As New ComboBox With {.DropDownStyle = ComboBoxStyle.DropDownList}
        Friend WithEvents cmdTransferir As New Button With {.Text = "Transferir"}
        Friend WithEvents cmdCerrar As New Button With {.Text = "Cerrar"}

        ''' <param name="encargados">True moves the loans between managers (DirectorID), False between representatives (EmpleadoID).</param>
        Public Sub New(ByVal ventana As TalteNo.frmPresTent, ByVal encargados As Boolean)
            PTent = ventana
            Me.encargados = encargados
            Text = If(encargados, "Reasignar Préstamos entre Encargados", "Reasignar Préstamos entre Representantes")
            FormBorderStyle = FormBorderStyle.FixedDialog
            MaximizeBox = False : MinimizeBox = False
            StartPosition = FormStartPosition.CenterParent
            ClientSize = New Size(380, 130)
            ' With encargados, only active people holding one of the four listed roles are
            ' offered; otherwise every active employee that retrieveEmpleados returns.
            Dim personas As coreTech.Empleado() = If(encargados,
                PTent.oLoans.retrieveteam(coreTypes.empleadoEstado.activo, coreTypes.RecursoRol.Administrador, coreTypes.RecursoRol.Director, coreTypes.RecursoRol.Gerente, coreTypes.RecursoRol.gerente_de_sucursal),
                PTent.oLoans.retrieveEmpleados(coreTypes.empleadoEstado.activo))
            ' Both lists hold the same objects, so the same person can be picked on both sides;
            ' the click handler rejects that.
            cbxDe.Items.AddRange(personas) : cbxA.Items.AddRange(personas)
            Controls.Add(New Label With {.Text = "Desde:", .Bounds = New Rectangle(12, 15, 60, 18)})
            Controls.Add(New Label With {.Text = "Hacia:", .Bounds = New Rectangle(12, 49, 60, 18)})
            cbxDe.SetBounds(76, 12, 292, 22) : cbxA.SetBounds(76, 46, 292, 22)
            cmdTransferir.SetBounds(212, 92, 75, 26) : cmdCerrar.SetBounds(293, 92, 75, 26)
            Controls.AddRange({cbxDe, cbxA, cmdTransferir, cmdCerrar})
            CancelButton = cmdCerrar
        End Sub

        ''' <summary>Moves the active loans and says how many; returns that number.</summary>
        Public Function transferir(ByVal de As coreTech.Empleado, ByVal hacia As coreTech.Empleado) As Integer
            ' The column name is joined into the SQL text, but it is always one of these two fixed
            ' strings; the people and the stage go in as @p0 to @p2, in argument order.
            Dim columna As String = If(encargados, "DirectorID", "EmpleadoID")
            ' Only loans in the active stage move; loans in other stages keep their person. The
            ' count is whatever ejecutar returns, so 7 gives "7 Préstamos han sido trasferidos…".
            Dim cantidad As Integer = accesoDatos.ejecutar("UPDATE prestamos SET " & columna & " = @p1 WHERE " & columna & " = @p0 AND Etapa = @p2",
                                                         de.EmpleadoID, hacia.EmpleadoID, coreTypes.etapaDePrestamo.Activo)
            Dim mensaje As String = cantidad & " Préstamos han sido trasferidos satisfactoriamente a cargo de " & hacia.ToString &
                                    If(encargados, " como encargado de administración.", " como representante.")
            Debug.debugg.handleMessage(mensaje)
            ' The same message goes to the debug handler and to the main window's status bar.
            PTent.statusText.Text = mensaje
            Return cantidad
        End Function

        Private Sub cmdTransferir_Click(sender As Object, e As EventArgs) Handles cmdTransferir.Click
            Try
                Dim de As coreTech.Empleado = TryCast(cbxDe.SelectedItem, coreTech.Empleado), hacia As coreTech.Empleado = TryCast(cbxA.SelectedItem, coreTech.Empleado)
                ' Guards transferir, which checks nothing itself: both selections must be Empleado
                ' objects with a loaded row and different IDs.
                If de Is Nothing OrElse hacia Is Nothing OrElse de.empleadoRow Is Nothing OrElse hacia.empleadoRow Is Nothing OrElse de.EmpleadoID = hacia.EmpleadoID Then
                    Debug.debugg.handleMessage("Debe elegir dos personas distintas.")
                    Exit Sub
                End If
                transferir(de, hacia)
                ' Closes only after the update succeeds; on an exception the error is logged and
                ' the dialog stays open for another try.
                Close()
            Catch ex As Exception
                Debug.debugg.debugLog(ex, True)
            End Try
        End Sub

        Private Sub cmdCerrar_Click(sender As Object, e As EventArgs) Handles cmdCerrar.Click
            Close()
        End Sub
    End Class
End Namespace
