Namespace Global.CoreDB
    Partial Public Class cobrosDS
        Inherits System.Data.DataSet
        Partial Public Class spAbonosDataTable
            Inherits Global.CoreDB.tablaTipada(Of spAbonosRow)
            ''' <summary>
            ''' spAbonos declares six columns, and DataBase exposes a matching spAbonosTableAdapter
            ''' as spAbonosTA. Unlike spRecibos, this table offers no typed New or Add method here.
            ''' </summary>
            Public Sub New()
                MyBase.New("spAbonos", {"Abono", "CuotaID", "Estado", "FechaTransaccion", "Recibo", "TipoDeAbono"})
            End Sub
        End Class
        Partial Public Class spAbonosRow
            Inherits System.Data.DataRow
            Friend Sub New(rb As System.Data.DataRowBuilder)
                MyBase.New(rb)
            End Sub
            ''' <summary>
            ''' Like every accessor here, Abono returns DBNull.Value for a null column, so
            ''' CDec(row.Abono) on such a row throws InvalidCastException.
            ''' </summary>
            Public Property Abono As Object
                Get
                    Return Me("Abono")
                End Get
                Set(value As Object)
                    Me("Abono") = value
                End Set
            End Property
            Public Property CuotaID As Object
                Get
                    Return Me("CuotaID")
                End Get
                Set(value As Object)
                    Me("CuotaID") = value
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
            ''' <summary>
            ''' FechaTransaccion comes back as a boxed Object, so date arithmetic needs a conversion
            ''' after a DBNull test.
            ''' </summary>
            Public Property FechaTransaccion As Object
                Get
                    Return Me("FechaTransaccion")
                End Get
                Set(value As Object)
                    Me("FechaTransaccion") = value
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
            Public Property TipoDeAbono As Object
                Get
                    Return Me("TipoDeAbono")
                End Get
                Set(value As Object)
                    Me("TipoDeAbono") = value
                End Set
            End Property
        End Class
        Partial Public Class spRecibosDataTable
            Inherits Global.CoreDB.tablaTipada(Of spRecibosRow)
            Public Sub New()
                ' Fifteen columns are declared, NominaID among them even though it has only a
                ' setter-to-null method. guardarFilas writes these columns in the table's column
                ' order, and on insert it skips each one that is null.
                MyBase.New("spRecibos", {"CobradoPorEID", "CuotaID", "CuotaNumero", "EmpleadoID", "Estado", "Fecha", "FechaRegistrado", "FormaDeCobro", "Ingreso", "Monto", "NominaID", "OficinaID", "PrestamoID", "Recibo", "TipoDeCobro"})
            End Sub
            ''' <summary>
            ''' Rows.Add puts the row in the Added state, so a later guardarFilas inserts it and
            ''' then calls AcceptChanges, which leaves it Unchanged. Adding a row that already
            ''' belongs to a table throws ArgumentException.
            ''' </summary>
            Public Sub AddspRecibosRow(row As spRecibosRow)
                Rows.Add(row)
            End Sub
            Public Function NewspRecibosRow() As spRecibosRow
                Return CType(NewRow(), spRecibosRow)
            End Function
        End Class
        Partial Public Class spRecibosRow
            Inherits System.Data.DataRow
            ''' <summary>
            ''' The table creates this row through DataRowBuilder, the only way a DataRow gets
            ''' built.
            ''' </summary>
            Friend Sub New(rb As System.Data.DataRowBuilder)
                MyBase.New(rb)
            End Sub
            ''' <summary>
            ''' CobradoPorEID is a column separate from EmpleadoID; both are read and written as
            ''' plain Objects, with no check between them.
            ''' </summary>
            Public Property CobradoPorEID As Object
                Get
                    Return Me("CobradoPorEID")
                End Get
                Set(value As Object)
                    Me("CobradoPorEID") = value
                End Set
            End Property
            Public Property CuotaID As Object
                Get
                    Return Me("CuotaID")
                End Get
                Set(value As Object)
                    Me("CuotaID") = value
                End Set
            End Property
            Public Property CuotaNumero As Object
                Get
                    Return Me("CuotaNumero")
                End Get
                Set(value As Object)
                    Me("CuotaNumero") = value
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
            Public Property FechaRegistrado As Object
                Get
                    Return Me("FechaRegistrado")
                End Get
                Set(value As Object)
                    Me("FechaRegistrado") = value
                End Set
            End Property
            Public Property FormaDeCobro As Object
                Get
                    Return Me("FormaDeCobro")
                End Get
                Set(value As Object)
                    Me("FormaDeCobro") = value
                End Set
            End Property
            Public Property Ingreso As Object
                Get
                    Return Me("Ingreso")
                End Get
                Set(value As Object)
                    Me("Ingreso") = value
                End Set
            End Property
            Public Property Monto As Object
                Get
                    Return Me("Monto")
                End Get
                Set(value As Object)
                    Me("Monto") = value
                End Set
            End Property
            ''' <summary>
            ''' OficinaID and EmpleadoID have the same column names as in the RecursosHDS employee
            ''' tables, so values can be compared directly when both tables are filled.
            ''' </summary>
            Public Property OficinaID As Object
                Get
                    Return Me("OficinaID")
                End Get
                Set(value As Object)
                    Me("OficinaID") = value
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
            Public Property Recibo As Object
                Get
                    Return Me("Recibo")
                End Get
                Set(value As Object)
                    Me("Recibo") = value
                End Set
            End Property
            ''' <summary>
            ''' Convert.DBNull is DBNull.Value, so this marks NominaID as null. guardarFilas then
            ''' leaves NominaID out of an INSERT, and in an UPDATE sets it to NULL unless NominaID
            ''' is one of the key columns passed in.
            ''' </summary>
            Public Sub SetNominaIDNull()
                Me("NominaID") = Convert.DBNull
            End Sub
            Public Property TipoDeCobro As Object
                Get
                    Return Me("TipoDeCobro")
                End Get
                Set(value As Object)
                    Me("TipoDeCobro") = value
                End Set
            End Property
        End Class
        Partial Public Class spTipoDeCobroDataTable
            Inherits Global.CoreDB.tablaTipada(Of spTipoDeCobroRow)
            Public Sub New()
                ' spTipoDeCobro declares three columns, with anotarTransaccion first. As with the
                ' other tables, a Fill adds any further column its query returns.
                MyBase.New("spTipoDeCobro", {"anotarTransaccion", "TipoDeCobro", "TipoDeCobroID"})
            End Sub
        End Class
        Partial Public Class spTipoDeCobroRow
            Inherits System.Data.DataRow
            Friend Sub New(rb As System.Data.DataRowBuilder)
                MyBase.New(rb)
            End Sub
            ''' <summary>
            ''' Returns the stored value as Object. CBool on a DBNull value throws
            ''' InvalidCastException, so a null anotarTransaccion needs its own test.
            ''' </summary>
            Public Property anotarTransaccion As Object
                Get
                    Return Me("anotarTransaccion")
                End Get
                Set(value As Object)
                    Me("anotarTransaccion") = value
                End Set
            End Property
            Public Property TipoDeCobro As Object
                Get
                    Return Me("TipoDeCobro")
                End Get
                Set(value As Object)
                    Me("TipoDeCobro") = value
                End Set
            End Property
            ''' <summary>
            ''' TipoDeCobroID sits beside TipoDeCobro. spRecibos also has a TipoDeCobro column, but
            ''' none of the code here links it to either one.
            ''' </summary>
            Public Property TipoDeCobroID As Object
                Get
                    Return Me("TipoDeCobroID")
                End Get
                Set(value As Object)
                    Me("TipoDeCobroID") = value
                End Set
            End Property
        End Class
    End Class

End Namespace
