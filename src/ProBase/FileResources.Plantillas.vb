Namespace Global.ProBase
    ''' <summary>
    ''' The Excel templates of the imports (Importar Datos › … Excel), shipped with the program: each
    ''' is a workbook whose heading row names the columns its import reads (loanBase.importarDatos).
    ''' </summary>
    Public Class FileResources
        ''' <summary>
        ''' Every property here calls plantilla with a name and a column list each time it is read;
        ''' this class keeps no copy of the bytes.
        ''' </summary>
        Public Shared ReadOnly Property Empleados As Byte()
            Get
                Return loanBase.importarDatos.plantilla("Empleados", loanBase.importarDatos.colEmpleados)
            End Get
        End Property
        Public Shared ReadOnly Property Clientes As Byte()
            Get
                Return loanBase.importarDatos.plantilla("Clientes", loanBase.importarDatos.colClientes)
            End Get
        End Property
        Public Shared ReadOnly Property prestamos As Byte()
            Get
                ' This property shares the name "Prestamos" with procesarPrestamos and differs
                ' from it only in its column list, colPrestamos.
                Return loanBase.importarDatos.plantilla("Prestamos", loanBase.importarDatos.colPrestamos)
            End Get
        End Property
        Public Shared ReadOnly Property procesarPrestamos As Byte()
            Get
                ' This property uses the same name as prestamos but with colPrestamoCompleto.
                ' Callers choose between them by the import they run.
                Return loanBase.importarDatos.plantilla("Prestamos", loanBase.importarDatos.colPrestamoCompleto)
            End Get
        End Property
        Public Shared ReadOnly Property Cuotas As Byte()
            Get
                Return loanBase.importarDatos.plantilla("Cuotas", loanBase.importarDatos.colCuotas)
            End Get
        End Property
        Public Shared ReadOnly Property Moras As Byte()
            Get
                Return loanBase.importarDatos.plantilla("Moras", loanBase.importarDatos.colMoras)
            End Get
        End Property
        Public Shared ReadOnly Property Costos As Byte()
            Get
                Return loanBase.importarDatos.plantilla("Costos", loanBase.importarDatos.colCostos)
            End Get
        End Property
        Public Shared ReadOnly Property Seguros As Byte()
            Get
                Return loanBase.importarDatos.plantilla("Seguros", loanBase.importarDatos.colSeguros)
            End Get
        End Property
        Public Shared ReadOnly Property Pagos As Byte()
            Get
                ' Pagos and PagosEnDesglose both pass "Pagos". Only the column list tells them
                ' apart: colPagos here, colPagosDesglose below.
                Return loanBase.importarDatos.plantilla("Pagos", loanBase.importarDatos.colPagos)
            End Get
        End Property
        Public Shared ReadOnly Property Nominas As Byte()
            Get
                ' The name passed here is the singular "Nomina", even though the property is
                ' Nominas.
                Return loanBase.importarDatos.plantilla("Nomina", loanBase.importarDatos.colNomina)
            End Get
        End Property
        Public Shared ReadOnly Property PagosEnDesglose As Byte()
            Get
                ' This property uses the same name as Pagos but with the broken-down payment
                ' columns.
                Return loanBase.importarDatos.plantilla("Pagos", loanBase.importarDatos.colPagosDesglose)
            End Get
        End Property
        Public Shared ReadOnly Property CuentasAportes As Byte()
            Get
                ' CuentasAportes and TransaccionesAportes each pass their own name and their own
                ' column list.
                Return loanBase.importarDatos.plantilla("Cuentas", loanBase.importarDatos.colCuentasAportes)
            End Get
        End Property
        Public Shared ReadOnly Property TransaccionesAportes As Byte()
            Get
                Return loanBase.importarDatos.plantilla("Transacciones", loanBase.importarDatos.colTransaccionesAportes)
            End Get
        End Property
        Public Shared ReadOnly Property Garantias As Byte()
            Get
                ' Garantias follows the same pattern, with its own name and column list.
                Return loanBase.importarDatos.plantilla("Garantias", loanBase.importarDatos.colGarantias)
            End Get
        End Property
    End Class
End Namespace
