Namespace Global.CoreDB
    Partial Public Class RecursosHDS
        Inherits System.Data.DataSet
        Partial Public Class spApoderadosDataTable
            Inherits System.Data.TypedTableBase(Of spApoderadosRow)
            Public Sub New()
                TableName = "spApoderados"
                For Each columna As String In {"EmpleadoID", "OficinaID"}
                    Columns.Add(columna, GetType(Object))
                Next
            End Sub
            Protected Overrides Function NewRowFromBuilder(builder As System.Data.DataRowBuilder) As System.Data.DataRow
                Return New spApoderadosRow(builder)
            End Function
            Protected Overrides Function GetRowType() As System.Type
                Return GetType(spApoderadosRow)
            End Function
            Public ReadOnly Property Count As Integer
                Get
                    Return Rows.Count
                End Get
            End Property
            Default Public ReadOnly Property Item(index As Integer) As spApoderadosRow
                Get
                    Return CType(Rows(index), spApoderadosRow)
                End Get
            End Property
            Public Function NewspApoderadosRow() As spApoderadosRow
                Return CType(NewRow(), spApoderadosRow)
            End Function
            Public Sub AddspApoderadosRow(row As spApoderadosRow)
                Rows.Add(row)
            End Sub
            Public Sub RemovespApoderadosRow(row As spApoderadosRow)
                Rows.Remove(row)
            End Sub
        End Class
        Partial Public Class spApoderadosRow
            Inherits System.Data.DataRow
            Friend Sub New(rb As System.Data.DataRowBuilder)
                MyBase.New(rb)
            End Sub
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
            Inherits System.Data.TypedTableBase(Of spEmpleadosRow)
            Public Sub New()
                TableName = "spEmpleados"
                For Each columna As String In {"Apellidos", "Cargo", "EmpleadoID", "Nombres", "OficinaID"}
                    Columns.Add(columna, GetType(Object))
                Next
            End Sub
            Protected Overrides Function NewRowFromBuilder(builder As System.Data.DataRowBuilder) As System.Data.DataRow
                Return New spEmpleadosRow(builder)
            End Function
            Protected Overrides Function GetRowType() As System.Type
                Return GetType(spEmpleadosRow)
            End Function
            Public ReadOnly Property Count As Integer
                Get
                    Return Rows.Count
                End Get
            End Property
            Default Public ReadOnly Property Item(index As Integer) As spEmpleadosRow
                Get
                    Return CType(Rows(index), spEmpleadosRow)
                End Get
            End Property
            Public Function NewspEmpleadosRow() As spEmpleadosRow
                Return CType(NewRow(), spEmpleadosRow)
            End Function
            Public Sub AddspEmpleadosRow(row As spEmpleadosRow)
                Rows.Add(row)
            End Sub
            Public Sub RemovespEmpleadosRow(row As spEmpleadosRow)
                Rows.Remove(row)
            End Sub
        End Class
        Partial Public Class spEmpleadosRow
            Inherits System.Data.DataRow
            Friend Sub New(rb As System.Data.DataRowBuilder)
                MyBase.New(rb)
            End Sub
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
