Namespace Global.loanBase
    Partial Public Class unContrato
        ''' <summary>A contract not started yet: a blank loan row that the loan screen's menus fill.</summary>
        Public Sub New()
            PrestamoRow = New CoreDB.prestamosDS.spPrestamosDataTable().NewspPrestamosRow()
            For Each monto As String In {"MontoAprobado", "MontoPrestamo", "MontoPorPagos", "CostosDeCierre", "Interes"}
                PrestamoRow(monto) = 0D
            Next
            SolicitudRow = New CoreDB.prestamosDS.spSolicitudesDataTable().NewspSolicitudesRow()
        End Sub

        ''' <summary>A new contract on the company's data.</summary>
        Public Sub New(ByVal datos As CoreDB.coreData)
            Me.New()
            oCoreData = datos
        End Sub

        ''' <summary>The contract of a stored loan (with its client and co-debtor), with the two employees who sign it as witnesses.</summary>
        Public Sub New(ByVal datos As CoreDB.coreData, ByVal prestamo As CoreDB.prestamosDS.spPrestamosRow,
                       ByVal primerTestigo As CoreDB.RecursosHDS.spEmpleadosRow, ByVal segundoTestigo As CoreDB.RecursosHDS.spEmpleadosRow)
            oCoreData = datos
            PrestamoRow = prestamo
            curPrestamoID = prestamo.PrestamoID
            curPrimerTestigo = primerTestigo
            curSegundoTestigo = segundoTestigo
            SolicitudRow = New CoreDB.prestamosDS.spSolicitudesDataTable().NewspSolicitudesRow()
            Dim clientes As New CoreDB.ClientesDSTableAdapters.spClientesTableAdapter
            If Not prestamo.IsNull("ClienteID") Then curClienteRow = clientes.spClienteID(CInt(prestamo.ClienteID)).FindByClienteID(CInt(prestamo.ClienteID))
            If Not prestamo.IsNull("GaranteID") Then curGaranteRow = clientes.spClienteID(CInt(prestamo.GaranteID)).FindByClienteID(CInt(prestamo.GaranteID))
        End Sub
    End Class
End Namespace
