Imports CoreDB
Imports coreTypes

Namespace Global.ProBase
    Partial Public Class loanDocuments
        ''' <summary>The loan columns the actions of the loan list change (staff, state, stage, act, plate).</summary>
        Private Shared ReadOnly columnasDeAcciones As String() = {"EmpleadoID", "EjecutivoID", "DirectorID", "OficinaID", "NotarioID", "FirmaLegalID", "AlguacilID",
                                                                   "TestigoUnoID", "TestigoDosID", "TipoDeActo", "Estado", "EstadoModificado", "Etapa", "FechaSaldado", "enProid", "Placa"}

        ''' <summary>Saves the staff, state and stage of a loan row (a copy or the listed row).</summary>
        Public Sub actualizarPrestamo(ByVal prestamo As prestamosDS.spPrestamosRow)
            Dim valores As New List(Of Object) From {prestamo.PrestamoID}
            Dim asignaciones As New List(Of String)
            For Each columna As String In columnasDeAcciones
                asignaciones.Add(columna & " = @p" & valores.Count)
                valores.Add(prestamo(columna))
            Next
            accesoDatos.ejecutar("UPDATE prestamos SET " & String.Join(", ", asignaciones) & " WHERE PrestamoID = @p0", valores.ToArray)
        End Sub

        ''' <summary>Gives a loan a new state and stage, saves it and says so on the status line.</summary>
        Public Sub modificarEstado(ByVal prestamo As prestamosDS.spPrestamosRow, ByVal estado As estadoDePrestamo, ByVal etapa As etapaDePrestamo)
            prestamo.Estado = estado
            prestamo.Etapa = etapa
            prestamo.EstadoModificado = currentTime
            actualizarPrestamo(prestamo)
            PTent.statusText.Text = "El estado del Préstamo " & CStr(prestamo.PrestamoID) & " es ahora " & Config.curConf.toPhrase(estado.ToString) & "."
        End Sub

        ''' <summary>Disables the charges of a loan still pending (installments, late fees, insurance, costs, taxes).</summary>
        Public Sub desactivarPendientes(ByVal prestamoID As String)
            For Each tabla As String In {"cuotas", "moras", "seguros_pagos", "costos_legales", "impuestos"}
                accesoDatos.ejecutar("UPDATE " & tabla & " SET Estado = @p1 WHERE PrestamoID = @p0 AND Estado <> @p2", prestamoID, estados.Inhabilitado, estados.Cancelado)
            Next
        End Sub

        ''' <summary>The settled state that follows a state: a notified, warned, sued, summoned or seized loan stays marked so.</summary>
        Public Function saldarPrestamoEstado(ByVal estado As estadoDePrestamo, ByVal modo As enumCCD) As estadoDePrestamo
            Select Case estado
                Case estadoDePrestamo.Notificado : Return estadoDePrestamo.NotificadoSaldado
                Case estadoDePrestamo.Advertido : Return estadoDePrestamo.AdvertidoSaldado
                Case estadoDePrestamo.Demandado : Return estadoDePrestamo.DemandadoSaldado
                Case estadoDePrestamo.Intimado : Return estadoDePrestamo.IntimadoSaldado
                Case estadoDePrestamo.Embargado : Return estadoDePrestamo.permanentementeSaldadoEmbargo
                Case Else : Return estadoDePrestamo.Saldado
            End Select
        End Function

        ''' <summary>Keeps a note on a loan.</summary>
        Public Sub guardarAnotaciones(ByVal nota As String, ByVal prestamoID As String, ByVal empleadoID As Integer, ByVal clienteID As Integer, ByVal fecha As Date,
                                      Optional ByVal a6 As Boolean = False, Optional ByVal tipo As tipoDeSeguimientos = tipoDeSeguimientos.Ninguno, Optional ByVal a8 As Boolean = False,
                                      Optional ByVal a9 As Date = Nothing, Optional ByVal a10 As Object = Nothing, Optional ByVal a11 As Boolean = False)
            accesoDatos.ejecutar("INSERT INTO anotaciones (PrestamoID, ClienteID, EmpleadoID, Tipo, Fecha, Nota) VALUES (@p0, @p1, @p2, @p3, @p4, @p5)",
                                 prestamoID, clienteID, empleadoID, tipo, fecha, nota)
        End Sub

        ''' <summary>The notes kept on a loan, newest first, with who wrote them.</summary>
        Public Function retrieveAnotaciones(ByVal prestamoID As String) As DataTable
            Return accesoDatos.llenar(New DataTable, "SELECT a.Fecha, COALESCE(trim(e.Nombres || ' ' || e.Apellidos), '') AS Empleado, a.Nota FROM anotaciones a " &
                                      "LEFT JOIN empleados e ON e.EmpleadoID = a.EmpleadoID WHERE a.PrestamoID = @p0 ORDER BY a.Fecha DESC, a.AnotacionID DESC", prestamoID)
        End Function

        ''' <summary>
        ''' Puts the loans in collection (the legal stage) under the collector chosen; returns the
        ''' status text.
        ''' </summary>
        Public Function ponerEnColeccion(ByVal prestamos As String(), ByVal gestor As RecursosHDS.spEmpleadosRow) As String
            If gestor Is Nothing OrElse prestamos Is Nothing Then Return "La operación ha sido cancelada."
            Dim cantidad As Integer = accesoDatos.ejecutar("UPDATE prestamos SET Etapa = @p1, FirmaLegalID = @p2, EstadoModificado = @p3 WHERE PrestamoID = ANY(@p0)",
                                                          prestamos, etapaDePrestamo.Legal, gestor.EmpleadoID, currentTime)
            Return cantidad & " Préstamos han sido puestos en colección a cargo de " & Convert.ToString(gestor("Nombres")) & " " & Convert.ToString(gestor("Apellidos")) & "."
        End Function

        ''' <summary>How many clients have this ID (0 or 1).</summary>
        Public Function spClienteIDCount(ByVal clienteID As Integer) As Integer
            Return CInt(accesoDatos.escalar("SELECT count(*) FROM clientes WHERE ClienteID = @p0", clienteID))
        End Function

        ''' <summary>Asks for a file and stores it as a document of the loan.</summary>
        Public Sub cargarDigitalCopiaDeDocumento(ByVal clienteID As Integer, ByVal tipo As DigitalFilesTypes, ByVal empleadoID As Integer, ByVal prestamoID As String)
            Using dialogo As New OpenFileDialog With {.Title = "Copia de documento", .Filter = "Todos los archivos|*.*"}
                If dialogo.ShowDialog() <> DialogResult.OK Then Throw New Exception("La operación ha sido cancelada.")
                guardarCopia(prestamoID, tipo, Entidades.Prestamos, empleadoID, dialogo.FileName)
            End Using
        End Sub

        ''' <summary>Writes the stored copies of a loan's documents of one type into the folder and opens them.</summary>
        Public Function descargarDigitalCopia(ByVal prestamoID As Object, ByVal carpeta As String, ByVal tipo As DigitalFilesTypes) As List(Of String)
            ' A contract copy is stored under the loan code read as a number (CLng), so codes are compared without leading zeros.
            Dim codigo As String = accesoDatos.escalar("SELECT EntidadID FROM copias_digitales WHERE Entidad = @p1 AND Tipo = @p2 AND ltrim(EntidadID, '0') = ltrim(@p0, '0') LIMIT 1",
                                                       Convert.ToString(prestamoID), Entidades.Prestamos, tipo)
            Return descargarDigitalCopia(If(codigo, Convert.ToString(prestamoID)), carpeta, Entidades.Prestamos, tipo)
        End Function
    End Class
End Namespace
