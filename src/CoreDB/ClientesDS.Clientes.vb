Namespace Global.CoreDB
    Partial Public Class ClientesDS
        Partial Public Class spClientesDataTable
            ''' <summary>
            ''' Looks a row up by the ClienteID column through buscar; the key is taken as Object,
            ''' so any key type can be passed.
            ''' </summary>
            Public Function FindByClienteID(ByVal clienteID As Object) As spClientesRow
                Return buscar("ClienteID", clienteID)
            End Function
        End Class

        Partial Public Class spClientesRow
            ''' <summary>
            ''' Like the other properties below, this reads and writes the same-named column through
            ''' the row's default indexer with no conversion, so callers get and give raw Object
            ''' values.
            ''' </summary>
            Public Property IDFormatID As Object
                Get
                    Return Me("IDFormatID")
                End Get
                Set(value As Object)
                    Me("IDFormatID") = value
                End Set
            End Property
            Public Property Identificacion As Object
                Get
                    Return Me("Identificacion")
                End Get
                Set(value As Object)
                    Me("Identificacion") = value
                End Set
            End Property
            ''' <summary>
            ''' Comes back as Object, not Date, so callers must convert it before doing date
            ''' arithmetic.
            ''' </summary>
            Public Property FechaDeNacimiento As Object
                Get
                    Return Me("FechaDeNacimiento")
                End Get
                Set(value As Object)
                    Me("FechaDeNacimiento") = value
                End Set
            End Property
            Public Property Telefono As Object
                Get
                    Return Me("Telefono")
                End Get
                Set(value As Object)
                    Me("Telefono") = value
                End Set
            End Property
            Public Property Direccion As Object
                Get
                    Return Me("Direccion")
                End Get
                Set(value As Object)
                    Me("Direccion") = value
                End Set
            End Property
            ''' <summary>
            ''' Like the rest, a pass-through by column name; its type and meaning are left to the
            ''' callers.
            ''' </summary>
            Public Property CarteraPredeterminada As Object
                Get
                    Return Me("CarteraPredeterminada")
                End Get
                Set(value As Object)
                    Me("CarteraPredeterminada") = value
                End Set
            End Property
        End Class

        Partial Public Class spReferenciaDataTable
            ''' <summary>
            ''' Builds a row from NewRow and casts it, so the cast needs NewRow to return
            ''' spReferenciaRow instances.
            ''' </summary>
            Public Function NewspReferenciasRow() As spReferenciaRow
                Return CType(NewRow(), spReferenciaRow)
            End Function
        End Class
    End Class
End Namespace
