Imports System.Net.Mail
Imports CoreDB
Imports coreTypes

Namespace Global.ProBase
    ''' <summary>Recording the loan built in the editor, its installments, and what approving and disbursing it books.</summary>
    Partial Public Class loanDocuments
        ''' <summary>
        ''' Records the loan built in the editor (PTent.aContract) as submitted for approval, with
        ''' the installments its terms give, and adds it to the loan list.
        ''' </summary>
        Public Sub recordPrestamo()
            Dim contrato As loanBase.unContrato = PTent.aContract
            Dim fila As prestamosDS.spPrestamosRow = contrato.PrestamoRow
            If contrato.ClienteRow Is Nothing Then Throw New Exception("Debe elegir el " & Config.curConf.curConsumidor & " del préstamo.")
            Dim codigo As String = If(contrato.curPrestamoID Is Nothing, "", CStr(contrato.curPrestamoID))
            If codigo = "" Then codigo = PTent.extractID(If(fila.IsNull("OficinaID"), 0, CInt(fila.OficinaID)))
            If CLng(accesoDatos.escalar("SELECT count(*) FROM prestamos WHERE PrestamoID = @p0", codigo)) > 0 Then
                Throw New Exception("Ya existe un préstamo con el código " & codigo & ".")
            End If
            fila.PrestamoID = codigo
            llenarContrato(contrato)
            fila.Estado = estadoDePrestamo.SolicitudDePrestamo
            fila.Etapa = etapaDePrestamo.Cálculo
            fila.EstadoModificado = currentDate
            If fila.IsNull("EmitidoPorEID") Then fila.EmitidoPorEID = PTent.oConfig.curEmpleadoID
            If fila.IsNull("EmpleadoID") Then fila.EmpleadoID = PTent.oConfig.curEmpleadoID
            spPrestamosTA.Insert(fila)
            guardarSolicitud(contrato)
            guardarImpuesto(contrato)
            guardarSeguro(contrato)
            createCuotas(fila, False)
            PTent.ManageLoan.addPrestamoToList(fila)
            PTent.statusText.Text = "El Préstamo " & codigo & " ha sido registrado y sometido para su aprobación."
            Debug.debugg.handleMessage(PTent.statusText.Text)
        End Sub

        ''' <summary>Stores the reviewed terms of a submitted loan and its installments anew.</summary>
        Public Sub revisarPrestamo()
            guardarCambios("revisado")
        End Sub

        ''' <summary>Stores the edited terms of a loan and its installments anew.</summary>
        Public Sub editarPrestamo()
            guardarCambios("modificado")
        End Sub

        Private Sub guardarCambios(ByVal accion As String)
            Dim contrato As loanBase.unContrato = PTent.aContract
            Dim fila As prestamosDS.spPrestamosRow = contrato.PrestamoRow
            llenarContrato(contrato)
            fila.EstadoModificado = currentDate
            spPrestamosTA.Update(fila)
            guardarImpuesto(contrato)
            createCuotas(fila, True)
            PTent.ManageLoan.updatePrestamoList(CStr(fila.PrestamoID))
            PTent.statusText.Text = "El Préstamo " & CStr(fila.PrestamoID) & " ha sido " & accion & "."
            Debug.debugg.handleMessage(PTent.statusText.Text)
        End Sub

        ''' <summary>The loan's application, approved now that the loan is made from it.</summary>
        Private Sub guardarSolicitud(ByVal contrato As loanBase.unContrato)
            Dim solicitud As prestamosDS.spSolicitudesRow = contrato.SolicitudRow
            If solicitud Is Nothing OrElse solicitud.IsNull("SolicitudID") Then Return
            accesoDatos.ejecutar("INSERT INTO solicitudes (SolicitudID, SolicitudCliente, clienteID, Monto, TipoDePrestamo, Fecha, Estatus, SometidoPorEmpleadoID) " &
                                 "VALUES (@p0, @p1, @p2, @p3, @p4, @p5, @p6, @p7) ON CONFLICT (SolicitudID) DO NOTHING",
                                 CInt(solicitud.SolicitudID), Convert.ToString(solicitud("SolicitudCliente")), contrato.PrestamoRow.ClienteID, contrato.PrestamoRow.MontoAprobado,
                                 contrato.PrestamoRow.TipoDePrestamo, currentDate, estadoDeSolicitud.aprobada, PTent.oConfig.curEmpleadoID)
            accesoDatos.ejecutar("UPDATE solicitudes SET Estatus = @p1, FechaProcesada = @p2, AprobadoPorEmpleadoID = @p3 WHERE SolicitudID = @p0",
                                 CInt(solicitud.SolicitudID), estadoDeSolicitud.aprobada, currentDate, PTent.oConfig.curEmpleadoID)
        End Sub

        ''' <summary>The insurance given to the loan in the editor (frmSeguro); its installments come with the disbursement.</summary>
        Private Sub guardarSeguro(ByVal contrato As loanBase.unContrato)
            If contrato.curSeguroRow Is Nothing OrElse contrato.esNuevoSeguro Is Nothing OrElse Not CBool(contrato.esNuevoSeguro) Then Return
            Dim seguro As prestamosDS.spSegurosRow = contrato.curSeguroRow
            accesoDatos.ejecutar("INSERT INTO seguros (PrestamoID, Aseguradora, Poliza, MontoCosto) VALUES (@p0, @p1, @p2, @p3)", CStr(contrato.PrestamoRow.PrestamoID),
                                 If(seguro.Table.Columns.Contains("Aseguradora"), seguro("Aseguradora"), Nothing), If(seguro.Table.Columns.Contains("Poliza"), seguro("Poliza"), Nothing), CDec(seguro.MontoCosto))
            contrato.esNuevoSeguro = False
        End Sub

        ''' <summary>The tax the loan carries (type, rate as a fraction, minimum amount), when the editor applies one.</summary>
        Private Sub guardarImpuesto(ByVal contrato As loanBase.unContrato)
            If contrato.implementarImpuesto Is Nothing OrElse Not CBool(contrato.implementarImpuesto) Then Return
            spImpuestoPrestamosTA.Insert(CStr(contrato.PrestamoRow.PrestamoID), If(contrato.curTipoDeImpuesto, 0), CDec(If(contrato.porcentajeImpuestos, 0D)) / 100D,
                                         CDec(If(contrato.ImpuestosMontoMinimo, 0D)))
        End Sub

        ''' <summary>The client, co-debtor and disbursement data (transaction, and type in CheckNumber, where editarPrestamo reads it) of the contract into its loan row.</summary>
        Private Sub llenarContrato(ByVal contrato As loanBase.unContrato)
            Dim fila As prestamosDS.spPrestamosRow = contrato.PrestamoRow
            If contrato.ClienteRow IsNot Nothing Then fila.ClienteID = contrato.ClienteRow.ClienteID
            If contrato.GaranteRow IsNot Nothing Then fila.GaranteID = contrato.GaranteRow.ClienteID
            If contrato.curDesembolsoTrans IsNot Nothing Then fila.desembolsoTrans = CStr(contrato.curDesembolsoTrans)
            If contrato.curTipoDeDesembolsoID IsNot Nothing Then fila.CheckNumber = CStr(contrato.curTipoDeDesembolsoID)
            If contrato.excluirDiasFestivos IsNot Nothing Then fila.excluirDiasFestivos = CBool(contrato.excluirDiasFestivos)
            If fila.IsNull("Moneda") Then fila.Moneda = PTent.oConfig.curMoneda
        End Sub

        ''' <summary>
        ''' Writes the installments the loan's terms give; with reemplazar the unpaid ones stored
        ''' before are replaced (the dates move with the disbursement date). Refreshes the balances and the total at term.
        ''' </summary>
        Public Sub createCuotas(ByVal fila As prestamosDS.spPrestamosRow, ByVal reemplazar As Boolean)
            If reemplazar Then
                accesoDatos.ejecutar("DELETE FROM cuotas WHERE PrestamoID = @p0 AND Estado <> @p1", fila.PrestamoID, estados.Cancelado)
            End If
            For Each cuota As prestamosDS.spCuotasRow In CoreBase.coreCredits.cuotasDe(fila, oLoans)
                accesoDatos.ejecutar("INSERT INTO cuotas (PrestamoID, Numero, FechaInicio, Fecha, Monto, Principal, Estado) VALUES (@p0, @p1, @p2, @p3, @p4, @p5, @p6)",
                                     fila.PrestamoID, cuota.Numero, fila.Fecha, cuota.Fecha, cuota.Monto, cuota.Principal, cuota.Estado)
            Next
            calcularInteres(fila, currentDate)
        End Sub

        ''' <summary>The insurance installments of a loan: its cost spread over the loan's installments, due with them.</summary>
        Public Sub ProcesarCuotasDeSeguros(ByVal seguro As prestamosDS.spSegurosRow, ByVal desde As Date, ByVal reemplazar As Boolean, ByVal primerNumero As Integer, ByVal excluirDiasFestivos As Boolean)
            Dim prestamoID As String = CStr(seguro("PrestamoID"))
            If reemplazar Then accesoDatos.ejecutar("DELETE FROM seguros_pagos WHERE PrestamoID = @p0 AND Estado <> @p1", prestamoID, estados.Cancelado)
            Dim fechas As DataTable = accesoDatos.llenar(New DataTable, "SELECT Numero, Fecha FROM cuotas WHERE PrestamoID = @p0 AND Numero >= @p1 ORDER BY Numero", prestamoID, primerNumero)
            If fechas.Rows.Count = 0 Then Return
            Dim porCuota As Decimal = Decimal.Round(CDec(seguro.MontoCosto) / fechas.Rows.Count, 2)
            For Each cuota As DataRow In fechas.Rows
                ' The last one takes the rounding, so the installments add up to the insurance's cost.
                If cuota Is fechas.Rows(fechas.Rows.Count - 1) Then porCuota = CDec(seguro.MontoCosto) - porCuota * (fechas.Rows.Count - 1)
                accesoDatos.ejecutar("INSERT INTO seguros_pagos (PrestamoID, Numero, Fecha, Monto) VALUES (@p0, @p1, @p2, @p3)", prestamoID, cuota("Numero"), cuota("Fecha"), porCuota)
            Next
        End Sub

        ''' <summary>Sends an HTML message to an employee's e-mail; an employee without one gets none.</summary>
        Public Sub emailEmpleado(ByVal empleadoID As Object, ByVal html As String, ByVal asunto As String)
            If empleadoID Is Nothing OrElse IsDBNull(empleadoID) Then Return
            Dim email As String = CStr(If(accesoDatos.escalar("SELECT Email FROM empleados WHERE EmpleadoID = @p0", CInt(empleadoID)), ""))
            If email.Trim = "" Then Return
            Try
                Using cliente As New SmtpClient(Config.curConf.servidorSMTP, Config.curConf.puertoSMTP)
                    cliente.Send(New MailMessage(Config.curConf.remitenteSMTP, email, asunto, html) With {.IsBodyHtml = True})
                End Using
            Catch ex As Exception
                Debug.debugg.debugLog(ex, False)
            End Try
        End Sub
    End Class
End Namespace
