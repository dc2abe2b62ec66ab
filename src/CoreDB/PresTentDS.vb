Namespace Global.CoreDB
    Partial Public Class PresTentDS
        Inherits System.Data.DataSet
        Partial Public Class spDBLicenceDataTable
            Inherits System.Data.TypedTableBase(Of spDBLicenceRow)
            Public Sub New()
                TableName = "spDBLicence"
                For Each columna As String In {"DBLicenceID", "DBNameID", "Estado", "FechaExpiracion", "FechaInicial", "mobAuth"}
                    Columns.Add(columna, GetType(Object))
                Next
            End Sub
            Protected Overrides Function NewRowFromBuilder(builder As System.Data.DataRowBuilder) As System.Data.DataRow
                Return New spDBLicenceRow(builder)
            End Function
            Protected Overrides Function GetRowType() As System.Type
                Return GetType(spDBLicenceRow)
            End Function
            Public ReadOnly Property Count As Integer
                Get
                    Return Rows.Count
                End Get
            End Property
            Default Public ReadOnly Property Item(index As Integer) As spDBLicenceRow
                Get
                    Return CType(Rows(index), spDBLicenceRow)
                End Get
            End Property
            Public Function NewspDBLicenceRow() As spDBLicenceRow
                Return CType(NewRow(), spDBLicenceRow)
            End Function
            Public Sub AddspDBLicenceRow(row As spDBLicenceRow)
                Rows.Add(row)
            End Sub
            Public Sub RemovespDBLicenceRow(row As spDBLicenceRow)
                Rows.Remove(row)
            End Sub
        End Class
        Partial Public Class spDBLicenceRow
            Inherits System.Data.DataRow
            Friend Sub New(rb As System.Data.DataRowBuilder)
                MyBase.New(rb)
            End Sub
            Public Property DBLicenceID As Object
                Get
                    Return Me("DBLicenceID")
                End Get
                Set(value As Object)
                    Me("DBLicenceID") = value
                End Set
            End Property
            Public Property DBNameID As Object
                Get
                    Return Me("DBNameID")
                End Get
                Set(value As Object)
                    Me("DBNameID") = value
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
            Public Property FechaExpiracion As Object
                Get
                    Return Me("FechaExpiracion")
                End Get
                Set(value As Object)
                    Me("FechaExpiracion") = value
                End Set
            End Property
            Public Property FechaInicial As Object
                Get
                    Return Me("FechaInicial")
                End Get
                Set(value As Object)
                    Me("FechaInicial") = value
                End Set
            End Property
            Public Property mobAuth As Object
                Get
                    Return Me("mobAuth")
                End Get
                Set(value As Object)
                    Me("mobAuth") = value
                End Set
            End Property
        End Class
        Partial Public Class spDebugRow
            Inherits System.Data.DataRow
            Friend Sub New(rb As System.Data.DataRowBuilder)
                MyBase.New(rb)
            End Sub
        End Class
        Partial Public Class spInstalacionDataTable
            Inherits System.Data.TypedTableBase(Of spInstalacionRow)
            Public Sub New()
                TableName = "spInstalacion"
                For Each columna As String In {"curPlan"}
                    Columns.Add(columna, GetType(Object))
                Next
            End Sub
            Protected Overrides Function NewRowFromBuilder(builder As System.Data.DataRowBuilder) As System.Data.DataRow
                Return New spInstalacionRow(builder)
            End Function
            Protected Overrides Function GetRowType() As System.Type
                Return GetType(spInstalacionRow)
            End Function
            Public ReadOnly Property Count As Integer
                Get
                    Return Rows.Count
                End Get
            End Property
            Default Public ReadOnly Property Item(index As Integer) As spInstalacionRow
                Get
                    Return CType(Rows(index), spInstalacionRow)
                End Get
            End Property
            Public Function NewspInstalacionRow() As spInstalacionRow
                Return CType(NewRow(), spInstalacionRow)
            End Function
            Public Sub AddspInstalacionRow(row As spInstalacionRow)
                Rows.Add(row)
            End Sub
            Public Sub RemovespInstalacionRow(row As spInstalacionRow)
                Rows.Remove(row)
            End Sub
        End Class
        Partial Public Class spInstalacionRow
            Inherits System.Data.DataRow
            Friend Sub New(rb As System.Data.DataRowBuilder)
                MyBase.New(rb)
            End Sub
            Public Property curPlan As Object
                Get
                    Return Me("curPlan")
                End Get
                Set(value As Object)
                    Me("curPlan") = value
                End Set
            End Property
        End Class
        Partial Public Class spParametrosDataTable
            Inherits System.Data.TypedTableBase(Of spParametrosRow)
            Public Sub New()
                TableName = "spParametros"
            End Sub
            Protected Overrides Function NewRowFromBuilder(builder As System.Data.DataRowBuilder) As System.Data.DataRow
                Return New spParametrosRow(builder)
            End Function
            Protected Overrides Function GetRowType() As System.Type
                Return GetType(spParametrosRow)
            End Function
            Public ReadOnly Property Count As Integer
                Get
                    Return Rows.Count
                End Get
            End Property
            Default Public ReadOnly Property Item(index As Integer) As spParametrosRow
                Get
                    Return CType(Rows(index), spParametrosRow)
                End Get
            End Property
            Public Function NewspParametrosRow() As spParametrosRow
                Return CType(NewRow(), spParametrosRow)
            End Function
            Public Sub AddspParametrosRow(row As spParametrosRow)
                Rows.Add(row)
            End Sub
            Public Sub RemovespParametrosRow(row As spParametrosRow)
                Rows.Remove(row)
            End Sub
        End Class
        Partial Public Class spParametrosRow
            Inherits System.Data.DataRow
            Friend Sub New(rb As System.Data.DataRowBuilder)
                MyBase.New(rb)
            End Sub
        End Class
    End Class

End Namespace
