Namespace Global.CoreDB
    Partial Public Class prestamosDS
        Inherits System.Data.DataSet
        Partial Public Class spCostosLegalesDataTable
            Inherits Global.CoreDB.tablaTipada(Of spCostosLegalesRow)
            ''' <summary>
            ''' Passes the result-set name and its column names to the tablaTipada base. The row
            ''' accessors below read and write by these same strings. DataRow's string indexer
            ''' throws ArgumentException for a name the table has no column for, so renaming a
            ''' column here means renaming the matching accessor too. As in every table class in
            ''' this file, the names are listed in case-insensitive alphabetical order.
            ''' </summary>
            Public Sub New()
                MyBase.New("spCostosLegales", {"Costo", "CostosLegalesID", "PrestamoID", "TipoDeCosto"})
            End Sub
            ''' <summary>
            ''' Hands the key column name and the caller's value to the inherited buscar and returns
            ''' what it finds, typed for the caller. The no-match and DBNull cases are whatever
            ''' buscar does with them. FindByGarantiaID, FindByPrestamoID and FindByTipoDePrestamoID
            ''' below, and FindByCuotaID beside spCuotasDataTable, use the same one-line pattern
            ''' with their own key column.
            ''' </summary>
            Public Function FindByCostosLegalesID(valor As Object) As spCostosLegalesRow
                Return buscar("CostosLegalesID", valor)
            End Function
        End Class
        Partial Public Class spCostosLegalesRow
            Inherits System.Data.DataRow
            ''' <summary>
            ''' A DataRowBuilder is handed out only by DataTable's own row creation, such as NewRow
            ''' or loading rows, so rows of this type come from the table rather than from a direct
            ''' New. Friend keeps the constructor inside this assembly. Every row class in this file
            ''' uses the same constructor.
            ''' </summary>
            Friend Sub New(rb As System.Data.DataRowBuilder)
                MyBase.New(rb)
            End Sub
            ''' <summary>
            ''' Like every accessor in this file except Moneda, it returns the stored value as
            ''' Object: DBNull.Value for a null cell, otherwise the boxed value. Callers convert it
            ''' themselves, and CDec(row.Costo) throws InvalidCastException on a null cell. The
            ''' setter asks the DataRow to convert the value to the column's DataType and throws
            ''' ArgumentException when that conversion fails.
            ''' </summary>
            Public Property Costo As Object
                Get
                    Return Me("Costo")
                End Get
                Set(value As Object)
                    Me("Costo") = value
                End Set
            End Property
            ''' <summary>
            ''' The same PrestamoID column name appears in spCuotas, spPagosView and spPrestamos, so
            ''' a cost row can be related to rows of those tables by comparing this value.
            ''' </summary>
            Public Property PrestamoID As Object
                Get
                    Return Me("PrestamoID")
                End Get
                Set(value As Object)
                    Me("PrestamoID") = value
                End Set
            End Property
            ''' <summary>
            ''' Writing through a setter on a row that belongs to the table raises the table's
            ''' ColumnChanging and ColumnChanged events. An Unchanged row becomes Modified, which a
            ''' later adapter update relies on to see the edit. On a Deleted row, both reading and
            ''' writing throw DeletedRowInaccessibleException.
            ''' </summary>
            Public Property TipoDeCosto As Object
                Get
                    Return Me("TipoDeCosto")
                End Get
                Set(value As Object)
                    Me("TipoDeCosto") = value
                End Set
            End Property
        End Class
        Partial Public Class spCuotasDataTable
            Inherits Global.CoreDB.tablaTipada(Of spCuotasRow)
            ''' <summary>
            ''' Declares eleven columns. Only Recibo gets an IsNull helper in spCuotasRow, although
            ''' any column can hold DBNull unless the column disallows it.
            ''' </summary>
            Public Sub New()
                MyBase.New("spCuotas", {"CuotaID", "Estado", "Fecha", "FechaInicio", "FechaSaldada", "modo", "Monto", "Numero", "PrestamoID", "Principal", "Recibo"})
            End Sub
        End Class
        Partial Public Class spCuotasListViewDataTable
            Inherits Global.CoreDB.tablaTipada(Of spCuotasListViewRow)
            ''' <summary>
            ''' The column list is empty, so spCuotasListViewRow defines no accessors. Its values
            ''' are reached only through the inherited DataRow indexers, by name or position, for
            ''' whatever columns the table holds when it is read.
            ''' </summary>
            Public Sub New()
                MyBase.New("spCuotasListView", {})
            End Sub
        End Class
        Partial Public Class spCuotasListViewRow
            Inherits System.Data.DataRow
            Friend Sub New(rb As System.Data.DataRowBuilder)
                MyBase.New(rb)
            End Sub
        End Class
        Partial Public Class spCuotasRow
            Inherits System.Data.DataRow
            Friend Sub New(rb As System.Data.DataRowBuilder)
                MyBase.New(rb)
            End Sub
            Public Property CuotaID As Object
                Get
                    Return Me("CuotaID")
                End Get
                Set(value As Object)
                    Me("CuotaID") = value
                End Set
            End Property
            ''' <summary>
            ''' Estado also appears in spGarantias, spPagosView and spPrestamos. Each row class
            ''' reads its own table's column, so sharing the name does not make the values
            ''' interchangeable between tables.
            ''' </summary>
            Public Property Estado As Object
                Get
                    Return Me("Estado")
                End Get
                Set(value As Object)
                    Me("Estado") = value
                End Set
            End Property
            ''' <summary>
            ''' The date columns Fecha, FechaInicio and FechaSaldada come back as Object. A DateTime
            ''' column yields a boxed DateTime, so CDate(row.Fecha) works, while a null cell yields
            ''' DBNull.Value and CDate then throws InvalidCastException.
            ''' </summary>
            Public Property Fecha As Object
                Get
                    Return Me("Fecha")
                End Get
                Set(value As Object)
                    Me("Fecha") = value
                End Set
            End Property
            Public Property FechaInicio As Object
                Get
                    Return Me("FechaInicio")
                End Get
                Set(value As Object)
                    Me("FechaInicio") = value
                End Set
            End Property
            ''' <summary>
            ''' Unlike spPagosViewRow, this row class has no IsFechaSaldadaNull helper. Test with
            ''' IsNull("FechaSaldada") or TypeOf row.FechaSaldada Is DBNull before converting.
            ''' </summary>
            Public Property FechaSaldada As Object
                Get
                    Return Me("FechaSaldada")
                End Get
                Set(value As Object)
                    Me("FechaSaldada") = value
                End Set
            End Property
            ''' <summary>
            ''' Returns DataRow.IsNull for the Recibo column, which is True exactly when the cell
            ''' holds DBNull.Value. Example: for a row loaded with a null Recibo, IsReciboNull() is
            ''' True, Recibo returns DBNull.Value, and CStr(row.Recibo) throws, so check first.
            ''' </summary>
            Public Function IsReciboNull() As Boolean
                Return IsNull("Recibo")
            End Function
            ''' <summary>
            ''' The lowercase name matches the entry in the column list. DataColumnCollection also
            ''' finds a column by a case-insensitive match when no exact one exists, so a casing
            ''' difference alone would still resolve.
            ''' </summary>
            Public Property modo As Object
                Get
                    Return Me("modo")
                End Get
                Set(value As Object)
                    Me("modo") = value
                End Set
            End Property
            ''' <summary>
            ''' Monto and Principal are separate columns read back as stored. Nothing in this class
            ''' derives one from the other, so any figure combining them is computed by the caller.
            ''' </summary>
            Public Property Monto As Object
                Get
                    Return Me("Monto")
                End Get
                Set(value As Object)
                    Me("Monto") = value
                End Set
            End Property
            Public Property Numero As Object
                Get
                    Return Me("Numero")
                End Get
                Set(value As Object)
                    Me("Numero") = value
                End Set
            End Property
            ''' <summary>
            ''' Passing this value to FindByPrestamoID on spPrestamosDataTable reaches the
            ''' spPrestamos row carrying the same ID, if that table holds it.
            ''' </summary>
            Public Property PrestamoID As Object
                Get
                    Return Me("PrestamoID")
                End Get
                Set(value As Object)
                    Me("PrestamoID") = value
                End Set
            End Property
            Public Property Principal As Object
                Get
                    Return Me("Principal")
                End Get
                Set(value As Object)
                    Me("Principal") = value
                End Set
            End Property
            ''' <summary>
            ''' Nullable, as IsReciboNull shows; assigning DBNull.Value through this setter clears
            ''' it and makes that helper return True.
            ''' </summary>
            Public Property Recibo As Object
                Get
                    Return Me("Recibo")
                End Get
                Set(value As Object)
                    Me("Recibo") = value
                End Set
            End Property
        End Class
        Partial Public Class spGarantiasDataTable
            Inherits Global.CoreDB.tablaTipada(Of spGarantiasRow)
            ''' <summary>
            ''' Declares eleven columns, with GarantiaID as the key that FindByGarantiaID passes to
            ''' buscar. spGarantiasRow has IsNull helpers for Descripcion, Marca, Modelo, Serie and
            ''' Tipo.
            ''' </summary>
            Public Sub New()
                MyBase.New("spGarantias", {"Articulo", "Cantidad", "Condicion", "Descripcion", "Estado", "GarantiaID", "Marca", "Modelo", "Serie", "Tipo", "ValorUnidad"})
            End Sub
            ''' <summary>
            ''' Same delegation as FindByCostosLegalesID, keyed on GarantiaID, with the row returned
            ''' typed as spGarantiasRow.
            ''' </summary>
            Public Function FindByGarantiaID(valor As Object) As spGarantiasRow
                Return buscar("GarantiaID", valor)
            End Function
        End Class
        Partial Public Class spGarantiasRow
            Inherits System.Data.DataRow
            Friend Sub New(rb As System.Data.DataRowBuilder)
                MyBase.New(rb)
            End Sub
            ''' <summary>
            ''' Articulo, Cantidad and Condicion have no IsNull helper, but like any cell they can
            ''' still read back DBNull.Value, so convert them with that in mind.
            ''' </summary>
            Public Property Articulo As Object
                Get
                    Return Me("Articulo")
                End Get
                Set(value As Object)
                    Me("Articulo") = value
                End Set
            End Property
            ''' <summary>
            ''' Cantidad and ValorUnidad are stored separately and returned as Object, and no
            ''' accessor here combines them. Any product of the two is worked out by the caller
            ''' after converting both; for example, 3 and 150.00 give 450.00.
            ''' </summary>
            Public Property Cantidad As Object
                Get
                    Return Me("Cantidad")
                End Get
                Set(value As Object)
                    Me("Cantidad") = value
                End Set
            End Property
            Public Property Condicion As Object
                Get
                    Return Me("Condicion")
                End Get
                Set(value As Object)
                    Me("Condicion") = value
                End Set
            End Property
            Public Property Descripcion As Object
                Get
                    Return Me("Descripcion")
                End Get
                Set(value As Object)
                    Me("Descripcion") = value
                End Set
            End Property
            Public Property Estado As Object
                Get
                    Return Me("Estado")
                End Get
                Set(value As Object)
                    Me("Estado") = value
                End Set
            End Property
            Public Property GarantiaID As Object
                Get
                    Return Me("GarantiaID")
                End Get
                Set(value As Object)
                    Me("GarantiaID") = value
                End Set
            End Property
            ''' <summary>
            ''' Each IsXNull helper here wraps DataRow.IsNull with its column name and is True when
            ''' that cell holds DBNull.Value. A name the table lacks makes IsNull throw
            ''' ArgumentException.
            ''' </summary>
            Public Function IsDescripcionNull() As Boolean
                Return IsNull("Descripcion")
            End Function
            Public Function IsMarcaNull() As Boolean
                Return IsNull("Marca")
            End Function
            Public Function IsModeloNull() As Boolean
                Return IsNull("Modelo")
            End Function
            Public Function IsSerieNull() As Boolean
                Return IsNull("Serie")
            End Function
            Public Function IsTipoNull() As Boolean
                Return IsNull("Tipo")
            End Function
            ''' <summary>
            ''' A null cell returns DBNull.Value, not Nothing or an empty string, so row.Marca Is
            ''' Nothing is False for it; test IsMarcaNull instead.
            ''' </summary>
            Public Property Marca As Object
                Get
                    Return Me("Marca")
                End Get
                Set(value As Object)
                    Me("Marca") = value
                End Set
            End Property
            Public Property Modelo As Object
                Get
                    Return Me("Modelo")
                End Get
                Set(value As Object)
                    Me("Modelo") = value
                End Set
            End Property
            Public Property Serie As Object
                Get
                    Return Me("Serie")
                End Get
                Set(value As Object)
                    Me("Serie") = value
                End Set
            End Property
            Public Property Tipo As Object
                Get
                    Return Me("Tipo")
                End Get
                Set(value As Object)
                    Me("Tipo") = value
                End Set
            End Property
            Public Property ValorUnidad As Object
                Get
                    Return Me("ValorUnidad")
                End Get
                Set(value As Object)
                    Me("ValorUnidad") = value
                End Set
            End Property
        End Class
        Partial Public Class spGruposRow
            Inherits System.Data.DataRow
            Friend Sub New(rb As System.Data.DataRowBuilder)
                MyBase.New(rb)
            End Sub
            ''' <summary>
            ''' spGruposRow exposes only Grupo. The table's CarteraID column has no typed accessor,
            ''' so it is read as row("CarteraID") and also comes back as Object.
            ''' </summary>
            Public Property Grupo As Object
                Get
                    Return Me("Grupo")
                End Get
                Set(value As Object)
                    Me("Grupo") = value
                End Set
            End Property
        End Class
        Partial Public Class spImpuestoPrestamosDataTable
            Inherits Global.CoreDB.tablaTipada(Of spImpuestoPrestamosRow)
            ''' <summary>
            ''' Three columns and no FindBy method, so callers locate a row by iterating Rows or
            ''' with DataTable.Select on a filter expression.
            ''' </summary>
            Public Sub New()
                MyBase.New("spImpuestoPrestamos", {"ImpuestoPorcentaje", "MontoMinimo", "TipoDeImpuesto"})
            End Sub
        End Class
        Partial Public Class spImpuestoPrestamosRow
            Inherits System.Data.DataRow
            Friend Sub New(rb As System.Data.DataRowBuilder)
                MyBase.New(rb)
            End Sub
            ''' <summary>
            ''' Returned exactly as stored. Nothing here scales or converts it, so how the number is
            ''' interpreted is left to the data and the caller.
            ''' </summary>
            Public Property ImpuestoPorcentaje As Object
                Get
                    Return Me("ImpuestoPorcentaje")
                End Get
                Set(value As Object)
                    Me("ImpuestoPorcentaje") = value
                End Set
            End Property
            ''' <summary>
            ''' MontoMinimo and TipoDeImpuesto are read back as stored. Comparing any amount against
            ''' MontoMinimo is left to the caller after converting both to a numeric type.
            ''' </summary>
            Public Property MontoMinimo As Object
                Get
                    Return Me("MontoMinimo")
                End Get
                Set(value As Object)
                    Me("MontoMinimo") = value
                End Set
            End Property
            Public Property TipoDeImpuesto As Object
                Get
                    Return Me("TipoDeImpuesto")
                End Get
                Set(value As Object)
                    Me("TipoDeImpuesto") = value
                End Set
            End Property
        End Class
        Partial Public Class spPagosViewDataTable
            Inherits Global.CoreDB.tablaTipada(Of spPagosViewRow)
            ''' <summary>
            ''' Declares twelve columns. PagoID is among them, but this table class has no
            ''' FindByPagoID, so lookups by it go through iteration or Select.
            ''' </summary>
            Public Sub New()
                MyBase.New("spPagosView", {"Descuento", "Estado", "Fecha", "FechaSaldada", "Monto", "Numero", "PagoID", "PrestamoID", "Principal", "Recibo", "Tipo", "TipoDeCuota"})
            End Sub
        End Class
        Partial Public Class spPagosViewRow
            Inherits System.Data.DataRow
            Friend Sub New(rb As System.Data.DataRowBuilder)
                MyBase.New(rb)
            End Sub
            ''' <summary>
            ''' Nullable, with IsDescuentoNull below. Read it only after that check, since
            ''' converting DBNull.Value to a number throws InvalidCastException.
            ''' </summary>
            Public Property Descuento As Object
                Get
                    Return Me("Descuento")
                End Get
                Set(value As Object)
                    Me("Descuento") = value
                End Set
            End Property
            Public Property Estado As Object
                Get
                    Return Me("Estado")
                End Get
                Set(value As Object)
                    Me("Estado") = value
                End Set
            End Property
            Public Property Fecha As Object
                Get
                    Return Me("Fecha")
                End Get
                Set(value As Object)
                    Me("Fecha") = value
                End Set
            End Property
            Public Property FechaSaldada As Object
                Get
                    Return Me("FechaSaldada")
                End Get
                Set(value As Object)
                    Me("FechaSaldada") = value
                End Set
            End Property
            ''' <summary>
            ''' The three helpers of this row cover Descuento, FechaSaldada and Recibo. Each is True
            ''' only when its cell holds DBNull.Value, so a False result means the getter returns a
            ''' real value.
            ''' </summary>
            Public Function IsDescuentoNull() As Boolean
                Return IsNull("Descuento")
            End Function
            Public Function IsFechaSaldadaNull() As Boolean
                Return IsNull("FechaSaldada")
            End Function
            Public Function IsReciboNull() As Boolean
                Return IsNull("Recibo")
            End Function
            Public Property Monto As Object
                Get
                    Return Me("Monto")
                End Get
                Set(value As Object)
                    Me("Monto") = value
                End Set
            End Property
            Public Property Numero As Object
                Get
                    Return Me("Numero")
                End Get
                Set(value As Object)
                    Me("Numero") = value
                End Set
            End Property
            Public Property PagoID As Object
                Get
                    Return Me("PagoID")
                End Get
                Set(value As Object)
                    Me("PagoID") = value
                End Set
            End Property
            ''' <summary>
            ''' Shares its name with spPrestamosRow.PrestamoID, so FindByPrestamoID on
            ''' spPrestamosDataTable with this value reaches the spPrestamos row carrying the same
            ''' ID, if that table holds it.
            ''' </summary>
            Public Property PrestamoID As Object
                Get
                    Return Me("PrestamoID")
                End Get
                Set(value As Object)
                    Me("PrestamoID") = value
                End Set
            End Property
            Public Property Principal As Object
                Get
                    Return Me("Principal")
                End Get
                Set(value As Object)
                    Me("Principal") = value
                End Set
            End Property
            Public Property Recibo As Object
                Get
                    Return Me("Recibo")
                End Get
                Set(value As Object)
                    Me("Recibo") = value
                End Set
            End Property
            Public Property Tipo As Object
                Get
                    Return Me("Tipo")
                End Get
                Set(value As Object)
                    Me("Tipo") = value
                End Set
            End Property
            Public Property TipoDeCuota As Object
                Get
                    Return Me("TipoDeCuota")
                End Get
                Set(value As Object)
                    Me("TipoDeCuota") = value
                End Set
            End Property
        End Class
        Partial Public Class spPrestamosDataTable
            Inherits Global.CoreDB.tablaTipada(Of spPrestamosRow)
            ''' <summary>
            ''' By far the widest result set in this file. The same names are used by the
            ''' spPrestamosRow accessors and IsNull helpers, so a new column goes in this list and,
            ''' for typed access, gets an accessor with the same name. Mixed casing such as
            ''' desembolsoTrans, enProid and ultimoPago is kept exactly as listed.
            ''' </summary>
            Public Sub New()
                MyBase.New("spPrestamos", {"AlguacilID", "BalanceCorriente", "CantidadDeCuotas", "CapitalCobrado", "CheckNumber", "ClienteID", "CostosDeCierre", "CostosLegalesCobrados", "desembolsoTrans", "DirectorID", "EjecutivoID", "EmitidoPorEID", "EmpleadoID", "enProid", "Estado", "EstadoModificado", "Etapa", "excluirDiasFestivos", "Fecha", "FechaInicioDeIncurrimiento", "FechaSaldado", "FechaTermino", "FirmaLegalID", "FrecuenciaDePagos", "FrecuenciaMoratoria", "GananciaCobrada", "GananciaIncurrida", "GaranteID", "Incurrimiento", "Interes", "modoDePrestamo", "Moneda", "MontoAprobado", "MontoCobrado", "MontoEstimadoAlTermino", "montoInteresMensual", "MontoPorPagos", "MontoPrestamo", "MontoVencido", "MorasCobradas", "NotarioID", "OficinaID", "perdonMoratorioTermino", "Placa", "PorcentajeMoratorio", "PorcionMoratoriaPorCuota", "PrestamoGID", "PrestamoID", "PrestamoRelacionado", "SegurosCobrados", "SolicitudID", "Termino", "TestigoDosID", "TestigoUnoID", "TipoDeActo", "TipoDeCargo", "TipoDePrestamo", "ultimoPago"})
            End Sub
            ''' <summary>
            ''' Attaches a row from NewspPrestamosRow to this table and sets its RowState to Added,
            ''' so a later adapter update inserts it. DataRowCollection.Add throws
            ''' ArgumentNullException for Nothing and ArgumentException if the row already belongs
            ''' to this or another table. It throws ConstraintException or NoNullAllowedException
            ''' when the row breaks a constraint.
            ''' </summary>
            Public Sub AddspPrestamosRow(row As spPrestamosRow)
                Rows.Add(row)
            End Sub
            ''' <summary>
            ''' Looks the row up by PrestamoID through buscar and returns it as an spPrestamosRow.
            ''' PrestamoID is the column name the PrestamoID columns of the other tables share.
            ''' </summary>
            Public Function FindByPrestamoID(valor As Object) As spPrestamosRow
                Return buscar("PrestamoID", valor)
            End Function
            ''' <summary>
            ''' NewRow builds a detached row holding the columns' default values. The CType succeeds
            ''' only when the table's row factory produces spPrestamosRow; otherwise it throws
            ''' InvalidCastException. The row is not in Rows until AddspPrestamosRow is called, so
            ''' table constraints are checked only when it is added.
            ''' </summary>
            Public Function NewspPrestamosRow() As spPrestamosRow
                Return CType(NewRow(), spPrestamosRow)
            End Function
            ''' <summary>
            ''' DataRowCollection.Remove is Delete followed by AcceptChanges: the row leaves the
            ''' table at once and ends Detached, so it is no longer tracked and an adapter update
            ''' will not delete it from the database. Calling Delete on the row is the way to have
            ''' the removal reach the database.
            ''' </summary>
            Public Sub RemovespPrestamosRow(row As spPrestamosRow)
                Rows.Remove(row)
            End Sub
        End Class
        Partial Public Class spPrestamosRow
            Inherits System.Data.DataRow
            Friend Sub New(rb As System.Data.DataRowBuilder)
                MyBase.New(rb)
            End Sub
            ''' <summary>
            ''' Nullable, as IsAlguacilIDNull shows. The getter returns DBNull.Value when no value
            ''' is set, and assigning DBNull.Value through the setter clears it.
            ''' </summary>
            Public Property AlguacilID As Object
                Get
                    Return Me("AlguacilID")
                End Get
                Set(value As Object)
                    Me("AlguacilID") = value
                End Set
            End Property
            ''' <summary>
            ''' BalanceCorriente, CapitalCobrado and the other amount columns are stored values. No
            ''' accessor recomputes one from another, so keeping them consistent is up to whoever
            ''' writes them.
            ''' </summary>
            Public Property BalanceCorriente As Object
                Get
                    Return Me("BalanceCorriente")
                End Get
                Set(value As Object)
                    Me("BalanceCorriente") = value
                End Set
            End Property
            ''' <summary>
            ''' Read as Object; convert with CInt only after checking for DBNull, since
            ''' CInt(DBNull.Value) throws InvalidCastException.
            ''' </summary>
            Public Property CantidadDeCuotas As Object
                Get
                    Return Me("CantidadDeCuotas")
                End Get
                Set(value As Object)
                    Me("CantidadDeCuotas") = value
                End Set
            End Property
            Public Property CapitalCobrado As Object
                Get
                    Return Me("CapitalCobrado")
                End Get
                Set(value As Object)
                    Me("CapitalCobrado") = value
                End Set
            End Property
            ''' <summary>
            ''' Nullable, as IsCheckNumberNull shows. The string must stay in step with the spelling
            ''' in the column list.
            ''' </summary>
            Public Property CheckNumber As Object
                Get
                    Return Me("CheckNumber")
                End Get
                Set(value As Object)
                    Me("CheckNumber") = value
                End Set
            End Property
            ''' <summary>
            ''' Spelled ClienteID here and clienteID in spSolicitudes. Each accessor uses its own
            ''' table's spelling, and the case-insensitive fallback of column lookup would resolve
            ''' either.
            ''' </summary>
            Public Property ClienteID As Object
                Get
                    Return Me("ClienteID")
                End Get
                Set(value As Object)
                    Me("ClienteID") = value
                End Set
            End Property
            Public Property CostosDeCierre As Object
                Get
                    Return Me("CostosDeCierre")
                End Get
                Set(value As Object)
                    Me("CostosDeCierre") = value
                End Set
            End Property
            Public Property CostosLegalesCobrados As Object
                Get
                    Return Me("CostosLegalesCobrados")
                End Get
                Set(value As Object)
                    Me("CostosLegalesCobrados") = value
                End Set
            End Property
            Public Property desembolsoTrans As Object
                Get
                    Return Me("desembolsoTrans")
                End Get
                Set(value As Object)
                    Me("desembolsoTrans") = value
                End Set
            End Property
            Public Property DirectorID As Object
                Get
                    Return Me("DirectorID")
                End Get
                Set(value As Object)
                    Me("DirectorID") = value
                End Set
            End Property
            Public Property EjecutivoID As Object
                Get
                    Return Me("EjecutivoID")
                End Get
                Set(value As Object)
                    Me("EjecutivoID") = value
                End Set
            End Property
            Public Property EmitidoPorEID As Object
                Get
                    Return Me("EmitidoPorEID")
                End Get
                Set(value As Object)
                    Me("EmitidoPorEID") = value
                End Set
            End Property
            Public Property EmpleadoID As Object
                Get
                    Return Me("EmpleadoID")
                End Get
                Set(value As Object)
                    Me("EmpleadoID") = value
                End Set
            End Property
            Public Property enProid As Object
                Get
                    Return Me("enProid")
                End Get
                Set(value As Object)
                    Me("enProid") = value
                End Set
            End Property
            Public Property Estado As Object
                Get
                    Return Me("Estado")
                End Get
                Set(value As Object)
                    Me("Estado") = value
                End Set
            End Property
            Public Property EstadoModificado As Object
                Get
                    Return Me("EstadoModificado")
                End Get
                Set(value As Object)
                    Me("EstadoModificado") = value
                End Set
            End Property
            Public Property Etapa As Object
                Get
                    Return Me("Etapa")
                End Get
                Set(value As Object)
                    Me("Etapa") = value
                End Set
            End Property
            ''' <summary>
            ''' Returned raw. A Boolean column yields a boxed Boolean, so CBool works on it, while
            ''' DBNull.Value makes CBool throw.
            ''' </summary>
            Public Property excluirDiasFestivos As Object
                Get
                    Return Me("excluirDiasFestivos")
                End Get
                Set(value As Object)
                    Me("excluirDiasFestivos") = value
                End Set
            End Property
            Public Property Fecha As Object
                Get
                    Return Me("Fecha")
                End Get
                Set(value As Object)
                    Me("Fecha") = value
                End Set
            End Property
            Public Property FechaInicioDeIncurrimiento As Object
                Get
                    Return Me("FechaInicioDeIncurrimiento")
                End Get
                Set(value As Object)
                    Me("FechaInicioDeIncurrimiento") = value
                End Set
            End Property
            Public Property FechaSaldado As Object
                Get
                    Return Me("FechaSaldado")
                End Get
                Set(value As Object)
                    Me("FechaSaldado") = value
                End Set
            End Property
            ''' <summary>
            ''' FechaTermino, FechaSaldado and FechaInicioDeIncurrimiento are stored dates. Nothing
            ''' here derives any of them from Fecha and Termino, so a caller that changes Termino
            ''' must also update FechaTermino if the two are to agree.
            ''' </summary>
            Public Property FechaTermino As Object
                Get
                    Return Me("FechaTermino")
                End Get
                Set(value As Object)
                    Me("FechaTermino") = value
                End Set
            End Property
            Public Property FirmaLegalID As Object
                Get
                    Return Me("FirmaLegalID")
                End Get
                Set(value As Object)
                    Me("FirmaLegalID") = value
                End Set
            End Property
            Public Property FrecuenciaDePagos As Object
                Get
                    Return Me("FrecuenciaDePagos")
                End Get
                Set(value As Object)
                    Me("FrecuenciaDePagos") = value
                End Set
            End Property
            Public Property FrecuenciaMoratoria As Object
                Get
                    Return Me("FrecuenciaMoratoria")
                End Get
                Set(value As Object)
                    Me("FrecuenciaMoratoria") = value
                End Set
            End Property
            Public Property GananciaCobrada As Object
                Get
                    Return Me("GananciaCobrada")
                End Get
                Set(value As Object)
                    Me("GananciaCobrada") = value
                End Set
            End Property
            Public Property GananciaIncurrida As Object
                Get
                    Return Me("GananciaIncurrida")
                End Get
                Set(value As Object)
                    Me("GananciaIncurrida") = value
                End Set
            End Property
            ''' <summary>
            ''' Nullable, as IsGaranteIDNull shows. A row without one reads back DBNull.Value, not
            ''' zero.
            ''' </summary>
            Public Property GaranteID As Object
                Get
                    Return Me("GaranteID")
                End Get
                Set(value As Object)
                    Me("GaranteID") = value
                End Set
            End Property
            Public Property Incurrimiento As Object
                Get
                    Return Me("Incurrimiento")
                End Get
                Set(value As Object)
                    Me("Incurrimiento") = value
                End Set
            End Property
            ''' <summary>
            ''' Returned as stored with no scaling; no rate arithmetic happens in this class.
            ''' </summary>
            Public Property Interes As Object
                Get
                    Return Me("Interes")
                End Get
                Set(value As Object)
                    Me("Interes") = value
                End Set
            End Property
            ''' <summary>
            ''' The IsXNull helpers of this row cover AlguacilID, CheckNumber, desembolsoTrans,
            ''' FirmaLegalID, GaranteID, NotarioID, perdonMoratorioTermino, Placa, PrestamoGID,
            ''' PrestamoRelacionado, TestigoDosID, TestigoUnoID, TipoDeCargo and ultimoPago. Each
            ''' calls DataRow.IsNull with its column name and is True only when that cell holds
            ''' DBNull.Value.
            ''' </summary>
            Public Function IsAlguacilIDNull() As Boolean
                Return IsNull("AlguacilID")
            End Function
            Public Function IsCheckNumberNull() As Boolean
                Return IsNull("CheckNumber")
            End Function
            Public Function IsdesembolsoTransNull() As Boolean
                Return IsNull("desembolsoTrans")
            End Function
            Public Function IsFirmaLegalIDNull() As Boolean
                Return IsNull("FirmaLegalID")
            End Function
            Public Function IsGaranteIDNull() As Boolean
                Return IsNull("GaranteID")
            End Function
            Public Function IsNotarioIDNull() As Boolean
                Return IsNull("NotarioID")
            End Function
            Public Function IsperdonMoratorioTerminoNull() As Boolean
                Return IsNull("perdonMoratorioTermino")
            End Function
            Public Function IsPlacaNull() As Boolean
                Return IsNull("Placa")
            End Function
            Public Function IsPrestamoGIDNull() As Boolean
                Return IsNull("PrestamoGID")
            End Function
            Public Function IsPrestamoRelacionadoNull() As Boolean
                Return IsNull("PrestamoRelacionado")
            End Function
            Public Function IsTestigoDosIDNull() As Boolean
                Return IsNull("TestigoDosID")
            End Function
            Public Function IsTestigoUnoIDNull() As Boolean
                Return IsNull("TestigoUnoID")
            End Function
            Public Function IsTipoDeCargoNull() As Boolean
                Return IsNull("TipoDeCargo")
            End Function
            Public Function IsultimoPagoNull() As Boolean
                Return IsNull("ultimoPago")
            End Function
            Public Property modoDePrestamo As Object
                Get
                    Return Me("modoDePrestamo")
                End Get
                Set(value As Object)
                    Me("modoDePrestamo") = value
                End Set
            End Property
            ''' <summary>
            ''' Unlike the other accessors, this one is typed as String, and the getter converts the
            ''' stored Object implicitly. A null cell therefore makes the read throw
            ''' InvalidCastException, and there is no IsMonedaNull helper, so test IsNull("Moneda")
            ''' first. A String passed to the setter is stored subject to the column's DataType.
            ''' </summary>
            Public Property Moneda As String
                Get
                    Return Me("Moneda")
                End Get
                Set(value As String)
                    Me("Moneda") = value
                End Set
            End Property
            Public Property MontoAprobado As Object
                Get
                    Return Me("MontoAprobado")
                End Get
                Set(value As Object)
                    Me("MontoAprobado") = value
                End Set
            End Property
            Public Property MontoCobrado As Object
                Get
                    Return Me("MontoCobrado")
                End Get
                Set(value As Object)
                    Me("MontoCobrado") = value
                End Set
            End Property
            Public Property MontoEstimadoAlTermino As Object
                Get
                    Return Me("MontoEstimadoAlTermino")
                End Get
                Set(value As Object)
                    Me("MontoEstimadoAlTermino") = value
                End Set
            End Property
            Public Property montoInteresMensual As Object
                Get
                    Return Me("montoInteresMensual")
                End Get
                Set(value As Object)
                    Me("montoInteresMensual") = value
                End Set
            End Property
            Public Property MontoPorPagos As Object
                Get
                    Return Me("MontoPorPagos")
                End Get
                Set(value As Object)
                    Me("MontoPorPagos") = value
                End Set
            End Property
            Public Property MontoPrestamo As Object
                Get
                    Return Me("MontoPrestamo")
                End Get
                Set(value As Object)
                    Me("MontoPrestamo") = value
                End Set
            End Property
            Public Property MontoVencido As Object
                Get
                    Return Me("MontoVencido")
                End Get
                Set(value As Object)
                    Me("MontoVencido") = value
                End Set
            End Property
            Public Property MorasCobradas As Object
                Get
                    Return Me("MorasCobradas")
                End Get
                Set(value As Object)
                    Me("MorasCobradas") = value
                End Set
            End Property
            ''' <summary>
            ''' Nullable: SetNotarioIDNull below clears it and IsNotarioIDNull tests it, the one
            ''' column of this row with both helpers.
            ''' </summary>
            Public Property NotarioID As Object
                Get
                    Return Me("NotarioID")
                End Get
                Set(value As Object)
                    Me("NotarioID") = value
                End Set
            End Property
            Public Property OficinaID As Object
                Get
                    Return Me("OficinaID")
                End Get
                Set(value As Object)
                    Me("OficinaID") = value
                End Set
            End Property
            Public Property perdonMoratorioTermino As Object
                Get
                    Return Me("perdonMoratorioTermino")
                End Get
                Set(value As Object)
                    Me("perdonMoratorioTermino") = value
                End Set
            End Property
            Public Property Placa As Object
                Get
                    Return Me("Placa")
                End Get
                Set(value As Object)
                    Me("Placa") = value
                End Set
            End Property
            Public Property PorcentajeMoratorio As Object
                Get
                    Return Me("PorcentajeMoratorio")
                End Get
                Set(value As Object)
                    Me("PorcentajeMoratorio") = value
                End Set
            End Property
            Public Property PorcionMoratoriaPorCuota As Object
                Get
                    Return Me("PorcionMoratoriaPorCuota")
                End Get
                Set(value As Object)
                    Me("PorcionMoratoriaPorCuota") = value
                End Set
            End Property
            Public Property PrestamoGID As Object
                Get
                    Return Me("PrestamoGID")
                End Get
                Set(value As Object)
                    Me("PrestamoGID") = value
                End Set
            End Property
            Public Property PrestamoID As Object
                Get
                    Return Me("PrestamoID")
                End Get
                Set(value As Object)
                    Me("PrestamoID") = value
                End Set
            End Property
            Public Property PrestamoRelacionado As Object
                Get
                    Return Me("PrestamoRelacionado")
                End Get
                Set(value As Object)
                    Me("PrestamoRelacionado") = value
                End Set
            End Property
            Public Property SegurosCobrados As Object
                Get
                    Return Me("SegurosCobrados")
                End Get
                Set(value As Object)
                    Me("SegurosCobrados") = value
                End Set
            End Property
            ''' <summary>
            ''' Convert.DBNull is DBNull.Value, so afterwards IsNotarioIDNull returns True and
            ''' NotarioID reads back DBNull.Value. Other nullable columns are cleared by assigning
            ''' DBNull.Value through their setters.
            ''' </summary>
            Public Sub SetNotarioIDNull()
                Me("NotarioID") = Convert.DBNull
            End Sub
            Public Property SolicitudID As Object
                Get
                    Return Me("SolicitudID")
                End Get
                Set(value As Object)
                    Me("SolicitudID") = value
                End Set
            End Property
            Public Property Termino As Object
                Get
                    Return Me("Termino")
                End Get
                Set(value As Object)
                    Me("Termino") = value
                End Set
            End Property
            Public Property TestigoDosID As Object
                Get
                    Return Me("TestigoDosID")
                End Get
                Set(value As Object)
                    Me("TestigoDosID") = value
                End Set
            End Property
            Public Property TestigoUnoID As Object
                Get
                    Return Me("TestigoUnoID")
                End Get
                Set(value As Object)
                    Me("TestigoUnoID") = value
                End Set
            End Property
            Public Property TipoDeActo As Object
                Get
                    Return Me("TipoDeActo")
                End Get
                Set(value As Object)
                    Me("TipoDeActo") = value
                End Set
            End Property
            Public Property TipoDeCargo As Object
                Get
                    Return Me("TipoDeCargo")
                End Get
                Set(value As Object)
                    Me("TipoDeCargo") = value
                End Set
            End Property
            Public Property TipoDePrestamo As Object
                Get
                    Return Me("TipoDePrestamo")
                End Get
                Set(value As Object)
                    Me("TipoDePrestamo") = value
                End Set
            End Property
            ''' <summary>
            ''' Nullable, as IsultimoPagoNull shows. A row with no value reads back DBNull.Value, so
            ''' check before converting it to a date or a number.
            ''' </summary>
            Public Property ultimoPago As Object
                Get
                    Return Me("ultimoPago")
                End Get
                Set(value As Object)
                    Me("ultimoPago") = value
                End Set
            End Property
        End Class
        Partial Public Class spSegurosDataTable
            Inherits Global.CoreDB.tablaTipada(Of spSegurosRow)
            ''' <summary>
            ''' A single column, MontoCosto, and no key lookup; rows are read through
            ''' spSegurosRow.MontoCosto or by iterating Rows.
            ''' </summary>
            Public Sub New()
                MyBase.New("spSeguros", {"MontoCosto"})
            End Sub
        End Class
        Partial Public Class spSegurosRow
            Inherits System.Data.DataRow
            Friend Sub New(rb As System.Data.DataRowBuilder)
                MyBase.New(rb)
            End Sub
            ''' <summary>
            ''' Returned raw. If a caller totals several rows, each value is converted on its own,
            ''' and a row holding DBNull.Value must be skipped or the conversion throws; for
            ''' example, 100, 50 and a null row give 150 once the null is skipped.
            ''' </summary>
            Public Property MontoCosto As Object
                Get
                    Return Me("MontoCosto")
                End Get
                Set(value As Object)
                    Me("MontoCosto") = value
                End Set
            End Property
        End Class
        Partial Public Class spSolicitudesDataTable
            Inherits Global.CoreDB.tablaTipada(Of spSolicitudesRow)
            ''' <summary>
            ''' Declares twelve columns, including Transaccion, which has only the IsTransaccionNull
            ''' helper and no typed accessor in spSolicitudesRow. clienteID is spelled with a
            ''' lowercase c here.
            ''' </summary>
            Public Sub New()
                MyBase.New("spSolicitudes", {"AprobadoPorEmpleadoID", "clienteID", "Estatus", "Fecha", "FechaProcesada", "Monto", "SolicitudCliente", "SolicitudGarante", "SolicitudID", "SometidoPorEmpleadoID", "TipoDePrestamo", "Transaccion"})
            End Sub
            ''' <summary>
            ''' Returns a detached row cast with CType, which throws InvalidCastException if the
            ''' table builds another row type. This table class has no Add method of its own, so the
            ''' row joins the table only through Rows.Add.
            ''' </summary>
            Public Function NewspSolicitudesRow() As spSolicitudesRow
                Return CType(NewRow(), spSolicitudesRow)
            End Function
        End Class
        Partial Public Class spSolicitudesRow
            Inherits System.Data.DataRow
            Friend Sub New(rb As System.Data.DataRowBuilder)
                MyBase.New(rb)
            End Sub
            ''' <summary>
            ''' AprobadoPorEmpleadoID and SometidoPorEmpleadoID are separate columns with no IsNull
            ''' helper. Both are returned raw and may read back DBNull.Value.
            ''' </summary>
            Public Property AprobadoPorEmpleadoID As Object
                Get
                    Return Me("AprobadoPorEmpleadoID")
                End Get
                Set(value As Object)
                    Me("AprobadoPorEmpleadoID") = value
                End Set
            End Property
            Public Property clienteID As Object
                Get
                    Return Me("clienteID")
                End Get
                Set(value As Object)
                    Me("clienteID") = value
                End Set
            End Property
            Public Property Estatus As Object
                Get
                    Return Me("Estatus")
                End Get
                Set(value As Object)
                    Me("Estatus") = value
                End Set
            End Property
            Public Property Fecha As Object
                Get
                    Return Me("Fecha")
                End Get
                Set(value As Object)
                    Me("Fecha") = value
                End Set
            End Property
            ''' <summary>
            ''' No IsNull helper here; if the cell is DBNull, the getter returns DBNull.Value and
            ''' CDate on it throws InvalidCastException.
            ''' </summary>
            Public Property FechaProcesada As Object
                Get
                    Return Me("FechaProcesada")
                End Get
                Set(value As Object)
                    Me("FechaProcesada") = value
                End Set
            End Property
            ''' <summary>
            ''' True when SolicitudGarante holds DBNull.Value; test it before converting what
            ''' SolicitudGarante returns.
            ''' </summary>
            Public Function IsSolicitudGaranteNull() As Boolean
                Return IsNull("SolicitudGarante")
            End Function
            ''' <summary>
            ''' The Transaccion column has no property in this class, so after this check its value
            ''' is read with row("Transaccion") and comes back as Object.
            ''' </summary>
            Public Function IsTransaccionNull() As Boolean
                Return IsNull("Transaccion")
            End Function
            Public Property Monto As Object
                Get
                    Return Me("Monto")
                End Get
                Set(value As Object)
                    Me("Monto") = value
                End Set
            End Property
            Public Property SolicitudCliente As Object
                Get
                    Return Me("SolicitudCliente")
                End Get
                Set(value As Object)
                    Me("SolicitudCliente") = value
                End Set
            End Property
            Public Property SolicitudGarante As Object
                Get
                    Return Me("SolicitudGarante")
                End Get
                Set(value As Object)
                    Me("SolicitudGarante") = value
                End Set
            End Property
            ''' <summary>
            ''' Same column name as spPrestamosRow.SolicitudID, so rows of the two tables can be
            ''' related by comparing these values.
            ''' </summary>
            Public Property SolicitudID As Object
                Get
                    Return Me("SolicitudID")
                End Get
                Set(value As Object)
                    Me("SolicitudID") = value
                End Set
            End Property
            Public Property SometidoPorEmpleadoID As Object
                Get
                    Return Me("SometidoPorEmpleadoID")
                End Get
                Set(value As Object)
                    Me("SometidoPorEmpleadoID") = value
                End Set
            End Property
            Public Property TipoDePrestamo As Object
                Get
                    Return Me("TipoDePrestamo")
                End Get
                Set(value As Object)
                    Me("TipoDePrestamo") = value
                End Set
            End Property
        End Class
        Partial Public Class spTiposDePrestamosDataTable
            Inherits Global.CoreDB.tablaTipada(Of spTiposDePrestamosRow)
            ''' <summary>
            ''' One column, TipoDePrestamoID, which FindByTipoDePrestamoID uses as its lookup key.
            ''' </summary>
            Public Sub New()
                MyBase.New("spTiposDePrestamos", {"TipoDePrestamoID"})
            End Sub
            ''' <summary>
            ''' Delegates to buscar with the TipoDePrestamoID column name and returns the match
            ''' typed as spTiposDePrestamosRow.
            ''' </summary>
            Public Function FindByTipoDePrestamoID(valor As Object) As spTiposDePrestamosRow
                Return buscar("TipoDePrestamoID", valor)
            End Function
        End Class
        Partial Public Class spTiposDePrestamosRow
            Inherits System.Data.DataRow
            Friend Sub New(rb As System.Data.DataRowBuilder)
                MyBase.New(rb)
            End Sub
            ''' <summary>
            ''' Key column searched by FindByTipoDePrestamoID, returned as Object like the rest.
            ''' </summary>
            Public Property TipoDePrestamoID As Object
                Get
                    Return Me("TipoDePrestamoID")
                End Get
                Set(value As Object)
                    Me("TipoDePrestamoID") = value
                End Set
            End Property
        End Class
    End Class

End Namespace
