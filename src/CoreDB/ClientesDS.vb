Namespace Global.CoreDB
    Partial Public Class ClientesDS
        Inherits System.Data.DataSet
        Partial Public Class spClientesDataTable
            Inherits System.Data.TypedTableBase(Of spClientesRow)
            Public Sub New()
                TableName = "spClientes"
                For Each columna As String In {"Apellidos", "ClienteID", "Nombres"}
                    Columns.Add(columna, GetType(Object))
                Next
            End Sub
            Protected Overrides Function NewRowFromBuilder(builder As System.Data.DataRowBuilder) As System.Data.DataRow
                Return New spClientesRow(builder)
            End Function
            Protected Overrides Function GetRowType() As System.Type
                Return GetType(spClientesRow)
            End Function
            Public ReadOnly Property Count As Integer
                Get
                    Return Rows.Count
                End Get
            End Property
            Default Public ReadOnly Property Item(index As Integer) As spClientesRow
                Get
                    Return CType(Rows(index), spClientesRow)
                End Get
            End Property
            Public Function NewspClientesRow() As spClientesRow
                Return CType(NewRow(), spClientesRow)
            End Function
            Public Sub AddspClientesRow(row As spClientesRow)
                Rows.Add(row)
            End Sub
            Public Sub RemovespClientesRow(row As spClientesRow)
                Rows.Remove(row)
            End Sub
        End Class
        Partial Public Class spClientesRow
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
            Inherits System.Data.TypedTableBase(Of spDireccionesRow)
            Public Sub New()
                TableName = "spDirecciones"
            End Sub
            Protected Overrides Function NewRowFromBuilder(builder As System.Data.DataRowBuilder) As System.Data.DataRow
                Return New spDireccionesRow(builder)
            End Function
            Protected Overrides Function GetRowType() As System.Type
                Return GetType(spDireccionesRow)
            End Function
            Public ReadOnly Property Count As Integer
                Get
                    Return Rows.Count
                End Get
            End Property
            Default Public ReadOnly Property Item(index As Integer) As spDireccionesRow
                Get
                    Return CType(Rows(index), spDireccionesRow)
                End Get
            End Property
            Public Function NewspDireccionesRow() As spDireccionesRow
                Return CType(NewRow(), spDireccionesRow)
            End Function
            Public Sub AddspDireccionesRow(row As spDireccionesRow)
                Rows.Add(row)
            End Sub
            Public Sub RemovespDireccionesRow(row As spDireccionesRow)
                Rows.Remove(row)
            End Sub
        End Class
        Partial Public Class spDireccionesRow
            Inherits System.Data.DataRow
            Friend Sub New(rb As System.Data.DataRowBuilder)
                MyBase.New(rb)
            End Sub
        End Class
        Partial Public Class spEmailDataTable
            Inherits System.Data.TypedTableBase(Of spEmailRow)
            Public Sub New()
                TableName = "spEmail"
                For Each columna As String In {"EmailAddress", "EmailID", "EntidadID", "EntidadTipo", "Estado", "Fecha"}
                    Columns.Add(columna, GetType(Object))
                Next
            End Sub
            Protected Overrides Function NewRowFromBuilder(builder As System.Data.DataRowBuilder) As System.Data.DataRow
                Return New spEmailRow(builder)
            End Function
            Protected Overrides Function GetRowType() As System.Type
                Return GetType(spEmailRow)
            End Function
            Public ReadOnly Property Count As Integer
                Get
                    Return Rows.Count
                End Get
            End Property
            Default Public ReadOnly Property Item(index As Integer) As spEmailRow
                Get
                    Return CType(Rows(index), spEmailRow)
                End Get
            End Property
            Public Function NewspEmailRow() As spEmailRow
                Return CType(NewRow(), spEmailRow)
            End Function
            Public Sub AddspEmailRow(row As spEmailRow)
                Rows.Add(row)
            End Sub
            Public Sub RemovespEmailRow(row As spEmailRow)
                Rows.Remove(row)
            End Sub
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
            Inherits System.Data.TypedTableBase(Of spEmpleoRow)
            Public Sub New()
                TableName = "spEmpleo"
            End Sub
            Protected Overrides Function NewRowFromBuilder(builder As System.Data.DataRowBuilder) As System.Data.DataRow
                Return New spEmpleoRow(builder)
            End Function
            Protected Overrides Function GetRowType() As System.Type
                Return GetType(spEmpleoRow)
            End Function
            Public ReadOnly Property Count As Integer
                Get
                    Return Rows.Count
                End Get
            End Property
            Default Public ReadOnly Property Item(index As Integer) As spEmpleoRow
                Get
                    Return CType(Rows(index), spEmpleoRow)
                End Get
            End Property
            Public Function NewspEmpleoRow() As spEmpleoRow
                Return CType(NewRow(), spEmpleoRow)
            End Function
            Public Sub AddspEmpleoRow(row As spEmpleoRow)
                Rows.Add(row)
            End Sub
            Public Sub RemovespEmpleoRow(row As spEmpleoRow)
                Rows.Remove(row)
            End Sub
        End Class
        Partial Public Class spEmpleoRow
            Inherits System.Data.DataRow
            Friend Sub New(rb As System.Data.DataRowBuilder)
                MyBase.New(rb)
            End Sub
        End Class
        Partial Public Class spIDCardsDataTable
            Inherits System.Data.TypedTableBase(Of spIDCardsRow)
            Public Sub New()
                TableName = "spIDCards"
                For Each columna As String In {"Estado"}
                    Columns.Add(columna, GetType(Object))
                Next
            End Sub
            Protected Overrides Function NewRowFromBuilder(builder As System.Data.DataRowBuilder) As System.Data.DataRow
                Return New spIDCardsRow(builder)
            End Function
            Protected Overrides Function GetRowType() As System.Type
                Return GetType(spIDCardsRow)
            End Function
            Public ReadOnly Property Count As Integer
                Get
                    Return Rows.Count
                End Get
            End Property
            Default Public ReadOnly Property Item(index As Integer) As spIDCardsRow
                Get
                    Return CType(Rows(index), spIDCardsRow)
                End Get
            End Property
            Public Function NewspIDCardsRow() As spIDCardsRow
                Return CType(NewRow(), spIDCardsRow)
            End Function
            Public Sub AddspIDCardsRow(row As spIDCardsRow)
                Rows.Add(row)
            End Sub
            Public Sub RemovespIDCardsRow(row As spIDCardsRow)
                Rows.Remove(row)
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
            Inherits System.Data.TypedTableBase(Of spReferenciaRow)
            Public Sub New()
                TableName = "spReferencia"
            End Sub
            Protected Overrides Function NewRowFromBuilder(builder As System.Data.DataRowBuilder) As System.Data.DataRow
                Return New spReferenciaRow(builder)
            End Function
            Protected Overrides Function GetRowType() As System.Type
                Return GetType(spReferenciaRow)
            End Function
            Public ReadOnly Property Count As Integer
                Get
                    Return Rows.Count
                End Get
            End Property
            Default Public ReadOnly Property Item(index As Integer) As spReferenciaRow
                Get
                    Return CType(Rows(index), spReferenciaRow)
                End Get
            End Property
            Public Function NewspReferenciaRow() As spReferenciaRow
                Return CType(NewRow(), spReferenciaRow)
            End Function
            Public Sub AddspReferenciaRow(row As spReferenciaRow)
                Rows.Add(row)
            End Sub
            Public Sub RemovespReferenciaRow(row As spReferenciaRow)
                Rows.Remove(row)
            End Sub
            Public Property NewspReferenciasRow As Object
        End Class
        Partial Public Class spReferenciaRow
            Inherits System.Data.DataRow
            Friend Sub New(rb As System.Data.DataRowBuilder)
                MyBase.New(rb)
            End Sub
        End Class
        Partial Public Class spTelefoniaDataTable
            Inherits System.Data.TypedTableBase(Of spTelefoniaRow)
            Public Sub New()
                TableName = "spTelefonia"
            End Sub
            Protected Overrides Function NewRowFromBuilder(builder As System.Data.DataRowBuilder) As System.Data.DataRow
                Return New spTelefoniaRow(builder)
            End Function
            Protected Overrides Function GetRowType() As System.Type
                Return GetType(spTelefoniaRow)
            End Function
            Public ReadOnly Property Count As Integer
                Get
                    Return Rows.Count
                End Get
            End Property
            Default Public ReadOnly Property Item(index As Integer) As spTelefoniaRow
                Get
                    Return CType(Rows(index), spTelefoniaRow)
                End Get
            End Property
            Public Function NewspTelefoniaRow() As spTelefoniaRow
                Return CType(NewRow(), spTelefoniaRow)
            End Function
            Public Sub AddspTelefoniaRow(row As spTelefoniaRow)
                Rows.Add(row)
            End Sub
            Public Sub RemovespTelefoniaRow(row As spTelefoniaRow)
                Rows.Remove(row)
            End Sub
        End Class
        Partial Public Class spTelefoniaRow
            Inherits System.Data.DataRow
            Friend Sub New(rb As System.Data.DataRowBuilder)
                MyBase.New(rb)
            End Sub
        End Class
    End Class

End Namespace
