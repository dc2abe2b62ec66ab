Namespace Global.CoreDB
    Partial Public Class RecursosHDS
        Inherits System.Data.DataSet
        Partial Public Class spApoderadosDataTable
            Inherits Global.CoreDB.tablaTipada(Of spApoderadosRow)
            ''' <summary>
            ''' spApoderados declares only EmpleadoID and OficinaID, and spEmpleados declares both
            ''' names too, so rows of the two tables can be matched on them in code.
            ''' </summary>
            Public Sub New()
                MyBase.New("spApoderados", {"EmpleadoID", "OficinaID"})
            End Sub
        End Class
        Partial Public Class spApoderadosRow
            Inherits System.Data.DataRow
            ''' <summary>
            ''' As with the other typed rows, construction goes through the table's DataRowBuilder,
            ''' so these rows come from NewRow or a Fill, not from New.
            ''' </summary>
            Friend Sub New(rb As System.Data.DataRowBuilder)
                MyBase.New(rb)
            End Sub
            ''' <summary>
            ''' Returns DBNull.Value for a null column, and CInt on that value throws
            ''' InvalidCastException, so test with IsDBNull first.
            ''' </summary>
            Public Property EmpleadoID As Object
                Get
                    Return Me("EmpleadoID")
                End Get
                Set(value As Object)
                    Me("EmpleadoID") = value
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
        End Class
        Partial Public Class spEmpleadosDataTable
            Inherits Global.CoreDB.tablaTipada(Of spEmpleadosRow)
            ''' <summary>
            ''' Five columns are declared. A query filled into this table that returns further
            ''' columns adds them as well, under Fill's default schema handling.
            ''' </summary>
            Public Sub New()
                MyBase.New("spEmpleados", {"Apellidos", "Cargo", "EmpleadoID", "Nombres", "OficinaID"})
            End Sub
        End Class
        Partial Public Class spEmpleadosRow
            Inherits System.Data.DataRow
            Friend Sub New(rb As System.Data.DataRowBuilder)
                MyBase.New(rb)
            End Sub
            ''' <summary>
            ''' Apellidos and Nombres are separate columns, so a caller who needs a full name must
            ''' join the two.
            ''' </summary>
            Public Property Apellidos As Object
                Get
                    Return Me("Apellidos")
                End Get
                Set(value As Object)
                    Me("Apellidos") = value
                End Set
            End Property
            Public Property Cargo As Object
                Get
                    Return Me("Cargo")
                End Get
                Set(value As Object)
                    Me("Cargo") = value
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
            Public Property Nombres As Object
                Get
                    Return Me("Nombres")
                End Get
                Set(value As Object)
                    Me("Nombres") = value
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
        End Class
    End Class

End Namespace
