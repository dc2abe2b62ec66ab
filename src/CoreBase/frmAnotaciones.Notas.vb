Namespace Global.CoreBase
    ''' <summary>The notes of a loan: the ones kept so far and a box for a new one, saved with Guardar.</summary>
    Partial Public Class frmAnotaciones
        Inherits System.Windows.Forms.Form
        ''' <summary>True once the loan's notes are loaded and the window may be shown.</summary>
        Public loadNotes As Boolean
        ''' <summary>
        ''' One row per stored note: date, employee and text.
        ''' </summary>
        Friend lstNotas As New ListView With {.View = View.Details, .FullRowSelect = True}
        Friend WithEvents txtNotas As New TextBox With {.Multiline = True, .ScrollBars = ScrollBars.Vertical}
        Friend WithEvents cmdGuardar As New Button With {.Text = "Guardar"}
        Friend WithEvents cmdCerrar As New Button With {.Text = "Cerrar"}
        ''' <summary>
        ''' These fields are set by notasMode and read by cmdGuardar_Click, so notasMode must run
        ''' before Guardar is used.
        ''' </summary>
        Private PTent As TalteNo.frmPresTent
        Private prestamoID As String
        Private clienteID As Integer
        Private empleadoID As Integer
        Private tipo As coreTypes.tipoDeSeguimientos

        ''' <summary>
        ''' Only the layout is built here; the window shows no notes until notasMode loads them.
        ''' </summary>
        Public Sub New()
            Text = "Anotaciones"
            StartPosition = FormStartPosition.CenterParent
            ClientSize = New Size(560, 400)
            lstNotas.Columns.Add("Fecha", 120) : lstNotas.Columns.Add("Empleado", 120) : lstNotas.Columns.Add("Nota", 700)
            lstNotas.SetBounds(12, 12, 536, 220)
            txtNotas.SetBounds(12, 240, 536, 112)
            cmdGuardar.SetBounds(392, 362, 75, 26)
            cmdCerrar.SetBounds(473, 362, 75, 26)
            Controls.AddRange({lstNotas, txtNotas, cmdGuardar, cmdCerrar})
            CancelButton = cmdCerrar
        End Sub

        ''' <summary>Opens the notes of a loan for the employee who writes the new one.</summary>
        Public Sub notasMode(ByVal prestamoID As String, ByVal clienteID As Integer, ByVal empleadoID As Integer,
                             Optional ByVal tipo As coreTypes.tipoDeSeguimientos = coreTypes.tipoDeSeguimientos.Prestamo, Optional ByVal ventana As TalteNo.frmPresTent = Nothing)
            ' ventana must be given, because the loop below and Guardar both go through
            ' PTent.oLoans.
            Me.prestamoID = prestamoID : Me.clienteID = clienteID : Me.empleadoID = empleadoID : Me.tipo = tipo : PTent = ventana
            Text = "Anotaciones del Préstamo " & prestamoID
            ' Cleared first so that calling notasMode again does not duplicate the list.
            lstNotas.Items.Clear()
            For Each nota As DataRow In PTent.oLoans.retrieveAnotaciones(prestamoID).Rows
                ' The date is shown in the culture's short date-and-time ("g") form.
                lstNotas.Items.Add(New ListViewItem({CDate(nota("Fecha")).ToString("g"), CStr(nota("Empleado")), CStr(nota("Nota"))}))
            Next
            ' Reached only once every note is listed; an exception above leaves loadNotes as it
            ' was.
            loadNotes = True
        End Sub

        Private Sub cmdGuardar_Click(sender As Object, e As EventArgs) Handles cmdGuardar.Click
            Try
                ' Blank or whitespace-only notes are refused, and the window stays open.
                If txtNotas.Text.Trim = "" Then
                    Debug.debugg.handleMessage("Debe escribir la anotación.")
                    Exit Sub
                End If
                ' Saves the trimmed note with the manager's current time and the mode's tipo; the
                ' window closes only if saving did not throw.
                PTent.oLoans.guardarAnotaciones(txtNotas.Text.Trim, prestamoID, empleadoID, clienteID, PTent.oLoans.currentTime, False, tipo)
                Close()
            Catch ex As Exception
                ' Failures are logged, and the typed note stays in the box.
                Debug.debugg.debugLog(ex, True)
            End Try
        End Sub

        ''' <summary>
        ''' Closes without saving whatever is typed.
        ''' </summary>
        Private Sub cmdCerrar_Click(sender As Object, e As EventArgs) Handles cmdCerrar.Click
            Close()
        End Sub
    End Class
End Namespace
