Namespace Global.CoreDB
    Partial Public Class cobrosDS
        Inherits System.Data.DataSet
        Partial Public Class spAbonosDataTable
            Inherits System.Data.TypedTableBase(Of spAbonosRow)
            Public Sub New()
                TableName = "spAbonos"
                For Each columna As String In {"Abono", "CuotaID", "Estado", "FechaTransaccion", "Recibo", "TipoDeAbono"}
                    Columns.Add(columna, GetType(Object))
                Next
            End Sub
            Protected Overrides Function NewRowFromBuilder(builder As System.Data.DataRowBuilder) As System.Data.DataRow
                Return New spAbonosRow(builder)
            End Function
            Protected Overrides Function GetRowType() As System.Type
                Return GetType(spAbonosRow)
            End Function
            Public ReadOnly Property Count As Integer
                Get
                    Return Rows.Count
                End Get
            End Property
            Default Public ReadOnly Property Item(index As Integer) As spAbonosRow
                Get
                    Return CType(Rows(index), spAbonosRow)
                End Get
            End Property
            Public Function NewspAbonosRow() As spAbonosRow
                Return CType(NewRow(), spAbonosRow)
            End Function
            Public Sub AddspAbonosRow(row As spAbonosRow)
                Rows.Add(row)
            End Sub
            Public Sub RemovespAbonosRow(row As spAbonosRow)
                Rows.Remove(row)
            End Sub
        End Class
        Partial Public Class spAbonosRow
            Inherits System.Data.DataRow
            Friend Sub New(rb As System.Data.DataRowBuilder)
                MyBase.New(rb)
            End Sub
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
            Inherits System.Data.TypedTableBase(Of spRecibosRow)
            Public Sub New()
                TableName = "spRecibos"
                For Each columna As String In {"CobradoPorEID", "CuotaID", "CuotaNumero", "EmpleadoID", "Estado", "Fecha", "FechaRegistrado", "FormaDeCobro", "Ingreso", "Monto", "NominaID", "OficinaID", "PrestamoID", "Recibo", "TipoDeCobro"}
                    Columns.Add(columna, GetType(Object))
                Next
            End Sub
            Protected Overrides Function NewRowFromBuilder(builder As System.Data.DataRowBuilder) As System.Data.DataRow
                Return New spRecibosRow(builder)
            End Function
            Protected Overrides Function GetRowType() As System.Type
                Return GetType(spRecibosRow)
            End Function
            Public ReadOnly Property Count As Integer
                Get
                    Return Rows.Count
                End Get
            End Property
            Default Public ReadOnly Property Item(index As Integer) As spRecibosRow
                Get
                    Return CType(Rows(index), spRecibosRow)
                End Get
            End Property
            Public Function NewspRecibosRow() As spRecibosRow
                Return CType(NewRow(), spRecibosRow)
            End Function
            Public Sub AddspRecibosRow(row As spRecibosRow)
                Rows.Add(row)
            End Sub
            Public Sub RemovespRecibosRow(row As spRecibosRow)
                Rows.Remove(row)
            End Sub
        End Class
        Partial Public Class spRecibosRow
            Inherits System.Data.DataRow
            Friend Sub New(rb As System.Data.DataRowBuilder)
                MyBase.New(rb)
            End Sub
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
            Inherits System.Data.TypedTableBase(Of spTipoDeCobroRow)
            Public Sub New()
                TableName = "spTipoDeCobro"
                For Each columna As String In {"anotarTransaccion", "TipoDeCobro", "TipoDeCobroID"}
                    Columns.Add(columna, GetType(Object))
                Next
            End Sub
            Protected Overrides Function NewRowFromBuilder(builder As System.Data.DataRowBuilder) As System.Data.DataRow
                Return New spTipoDeCobroRow(builder)
            End Function
            Protected Overrides Function GetRowType() As System.Type
                Return GetType(spTipoDeCobroRow)
            End Function
            Public ReadOnly Property Count As Integer
                Get
                    Return Rows.Count
                End Get
            End Property
            Default Public ReadOnly Property Item(index As Integer) As spTipoDeCobroRow
                Get
                    Return CType(Rows(index), spTipoDeCobroRow)
                End Get
            End Property
            Public Function NewspTipoDeCobroRow() As spTipoDeCobroRow
                Return CType(NewRow(), spTipoDeCobroRow)
            End Function
            Public Sub AddspTipoDeCobroRow(row As spTipoDeCobroRow)
                Rows.Add(row)
            End Sub
            Public Sub RemovespTipoDeCobroRow(row As spTipoDeCobroRow)
                Rows.Remove(row)
            End Sub
        End Class
        Partial Public Class spTipoDeCobroRow
            Inherits System.Data.DataRow
            Friend Sub New(rb As System.Data.DataRowBuilder)
                MyBase.New(rb)
            End Sub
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
