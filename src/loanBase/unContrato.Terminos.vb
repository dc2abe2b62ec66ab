Namespace Global.loanBase
    Partial Public Class unContrato
        ''' <summary>The client chosen for the loan; also its ClienteID, and the client's collateral can be managed.</summary>
        Public Property curClienteRow As CoreDB.ClientesDS.spClientesRow
            Get
                Return ClienteRow
            End Get
            Set(value As CoreDB.ClientesDS.spClientesRow)
                ClienteRow = value
                isClienteActivated = value IsNot Nothing
                If value IsNot Nothing Then PrestamoRow.ClienteID = value.ClienteID
            End Set
        End Property

        ''' <summary>The first co-debtor; also the loan's GaranteID.</summary>
        Public Property curGaranteRow As CoreDB.ClientesDS.spClientesRow
            Get
                Return GaranteRow
            End Get
            Set(value As CoreDB.ClientesDS.spClientesRow)
                GaranteRow = value
                If value IsNot Nothing Then PrestamoRow.GaranteID = value.ClienteID
            End Set
        End Property

        ''' <summary>The second co-debtor.</summary>
        Public Property curSegundoGaranteRow As CoreDB.ClientesDS.spClientesRow
            Get
                Return GaranteSegundoRow
            End Get
            Set(value As CoreDB.ClientesDS.spClientesRow)
                GaranteSegundoRow = value
            End Set
        End Property

        Private encargado As CoreDB.RecursosHDS.spEmpleadosRow
        ''' <summary>The branch manager in charge of the loan; also its DirectorID and EjecutivoID.</summary>
        Public Property curEncargadoRow As CoreDB.RecursosHDS.spEmpleadosRow
            Get
                Return encargado
            End Get
            Set(value As CoreDB.RecursosHDS.spEmpleadosRow)
                encargado = value
                If value IsNot Nothing Then
                    PrestamoRow.DirectorID = value.EmpleadoID
                    PrestamoRow.EjecutivoID = value.EmpleadoID
                End If
            End Set
        End Property

        ''' <summary>The loan request the contract comes from.</summary>
        Public Property curSolicitudRow As CoreDB.prestamosDS.spSolicitudesRow
            Get
                Return SolicitudRow
            End Get
            Set(value As CoreDB.prestamosDS.spSolicitudesRow)
                SolicitudRow = value
            End Set
        End Property
    End Class
End Namespace
