Namespace Global.CoreDB
    Partial Public Class ClientesDS
        Inherits System.Data.DataSet
        Partial Public Class spClientesDataTable
            Inherits Global.CoreDB.tablaTipada(Of spClientesRow)
            ''' <summary>
            ''' The table name and column names go to tablaTipada. The properties below look up
            ''' columns by these exact strings, so renaming an entry here without renaming its
            ''' property makes that property throw at run time.
            ''' </summary>
            Public Sub New()
                MyBase.New("spClientes", {"Apellidos", "ClienteID", "Nombres", "Estado", "IDFormatID", "Identificacion", "FechaDeNacimiento", "Telefono", "Direccion", "CarteraPredeterminada", "EmpleadoID", "Fecha"})
            End Sub
        End Class
        Partial Public Class spClientesRow
            Inherits System.Data.DataRow
            ''' <summary>
            ''' Because this constructor is Friend, code outside the assembly cannot build a row
            ''' directly; the DataRowBuilder comes from the owning table when it creates a row.
            ''' </summary>
            Friend Sub New(rb As System.Data.DataRowBuilder)
                MyBase.New(rb)
            End Sub
            ''' <summary>
            ''' The property is typed as Object, so a null column comes back as DBNull.Value rather
            ''' than Nothing, and callers must test for DBNull before converting.
            ''' </summary>
            Public Property Apellidos As Object
                Get
                    ' DataRow's string indexer throws ArgumentException when the table has no
                    ' column with this name.
                    Return Me("Apellidos")
                End Get
                Set(value As Object)
                    ' DataRow checks an assigned value against the column's type and constraints,
                    ' and a row already in a table is marked modified.
                    Me("Apellidos") = value
                End Set
            End Property
            ''' <summary>
            ''' Only three of the twelve columns have properties; the others, such as Estado or
            ''' Fecha, are read through the indexer, as in row("Estado").
            ''' </summary>
            Public Property ClienteID As Object
                Get
                    Return Me("ClienteID")
                End Get
                Set(value As Object)
                    Me("ClienteID") = value
                End Set
            End Property
            Public Property Nombres As Object
                Get
                    Return Me("Nombres")
                End Get
                Set(value As Object)
                    Me("Nombres") = value
                End Set
            End Property
        End Class
        Partial Public Class spDireccionesDataTable
            Inherits Global.CoreDB.tablaTipada(Of spDireccionesRow)
            Public Sub New()
                ' EntidadID and EntidadTipo also appear in spEmail, spReferencia and spTelefonia
                ' under the same column names.
                MyBase.New("spDirecciones", {"DireccionID", "EntidadID", "EntidadTipo", "Direccion", "Ciudad", "Provincia", "Pais"})
            End Sub
            Public Function NewspDireccionesRow() As spDireccionesRow
                ' NewRow builds a detached row with this table's columns. The CType throws
                ' InvalidCastException unless the table produces spDireccionesRow instances, and
                ' the row stays outside Rows until it is added.
                Return CType(NewRow(), spDireccionesRow)
            End Function
        End Class
        Partial Public Class spDireccionesRow
            Inherits System.Data.DataRow
            Friend Sub New(rb As System.Data.DataRowBuilder)
                MyBase.New(rb)
            End Sub
        End Class
        Partial Public Class spEmailDataTable
            Inherits Global.CoreDB.tablaTipada(Of spEmailRow)
            Public Sub New()
                MyBase.New("spEmail", {"EmailAddress", "EmailID", "EntidadID", "EntidadTipo", "Estado", "Fecha"})
            End Sub
            Public Sub AddspEmailRow(row As spEmailRow)
                ' DataRowCollection.Add throws if the row already belongs to this or another
                ' table, or if its values break one of the table's constraints.
                Rows.Add(row)
            End Sub
            Public Function NewspEmailRow() As spEmailRow
                ' The usual order is to call NewspEmailRow, set the properties, then pass the row
                ' to AddspEmailRow; until that last call, the row is detached and invisible to the
                ' table.
                Return CType(NewRow(), spEmailRow)
            End Function
        End Class
        Partial Public Class spEmailRow
            Inherits System.Data.DataRow
            Friend Sub New(rb As System.Data.DataRowBuilder)
                MyBase.New(rb)
            End Sub
            Public Property EmailAddress As Object
                Get
                    Return Me("EmailAddress")
                End Get
                Set(value As Object)
                    Me("EmailAddress") = value
                End Set
            End Property
            Public Property EmailID As Object
                Get
                    Return Me("EmailID")
                End Get
                Set(value As Object)
                    Me("EmailID") = value
                End Set
            End Property
            Public Property EntidadID As Object
                Get
                    Return Me("EntidadID")
                End Get
                Set(value As Object)
                    Me("EntidadID") = value
                End Set
            End Property
            Public Property EntidadTipo As Object
                Get
                    Return Me("EntidadTipo")
                End Get
                Set(value As Object)
                    Me("EntidadTipo") = value
                End Set
            End Property
            ''' <summary>
            ''' Each accessor in this class reads and writes the column named exactly like the
            ''' property, with no conversion, so callers handle DBNull and casting themselves.
            ''' </summary>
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
        End Class
        Partial Public Class spEmpleoDataTable
            Inherits Global.CoreDB.tablaTipada(Of spEmpleoRow)
            Public Sub New()
                ' ClienteID uses the same column name as in spClientes, and Pais the same as in
                ' spDirecciones.
                MyBase.New("spEmpleo", {"EmpleoID", "ClienteID", "Empresa", "Cargo", "Ingreso", "Pais"})
            End Sub
            Public Function NewspEmpleoRow() As spEmpleoRow
                Return CType(NewRow(), spEmpleoRow)
            End Function
        End Class
        Partial Public Class spEmpleoRow
            Inherits System.Data.DataRow
            Friend Sub New(rb As System.Data.DataRowBuilder)
                MyBase.New(rb)
            End Sub
        End Class
        Partial Public Class spIDCardsDataTable
            Inherits Global.CoreDB.tablaTipada(Of spIDCardsRow)
            Public Sub New()
                ' This table has a single column, and Estado is the only property its row class
                ' exposes.
                MyBase.New("spIDCards", {"Estado"})
            End Sub
        End Class
        Partial Public Class spIDCardsRow
            Inherits System.Data.DataRow
            Friend Sub New(rb As System.Data.DataRowBuilder)
                MyBase.New(rb)
            End Sub
            Public Property Estado As Object
                Get
                    Return Me("Estado")
                End Get
                Set(value As Object)
                    Me("Estado") = value
                End Set
            End Property
        End Class
        Partial Public Class spReferenciaDataTable
            Inherits Global.CoreDB.tablaTipada(Of spReferenciaRow)
            Public Sub New()
                ' This table has no typed row factory, so callers cast the result of NewRow() to
                ' spReferenciaRow themselves.
                MyBase.New("spReferencia", {"ReferenciaID", "EntidadID", "EntidadTipo", "Nombre", "Telefono", "Relacion"})
            End Sub
        End Class
        Partial Public Class spReferenciaRow
            Inherits System.Data.DataRow
            Friend Sub New(rb As System.Data.DataRowBuilder)
                MyBase.New(rb)
            End Sub
        End Class
        Partial Public Class spTelefoniaDataTable
            Inherits Global.CoreDB.tablaTipada(Of spTelefoniaRow)
            Public Sub New()
                MyBase.New("spTelefonia", {"TelefonoID", "EntidadID", "EntidadTipo", "Numero", "Tipo"})
            End Sub
            Public Function NewspTelefoniaRow() As spTelefoniaRow
                ' As in NewspDireccionesRow, the cast fails unless the table builds spTelefoniaRow
                ' instances, and the returned row is detached until it is added to Rows.
                Return CType(NewRow(), spTelefoniaRow)
            End Function
        End Class
        Partial Public Class spTelefoniaRow
            Inherits System.Data.DataRow
            Friend Sub New(rb As System.Data.DataRowBuilder)
                MyBase.New(rb)
            End Sub
        End Class
    End Class

End Namespace
