Namespace Global.CoreDB
    Partial Public Class PresTentDS
        Inherits System.Data.DataSet
        Partial Public Class spDBLicenceDataTable
            Inherits Global.CoreDB.tablaTipada(Of spDBLicenceRow)
            ''' <summary>
            ''' The table name and the column names go to tablaTipada, and each row property below
            ''' reads its column by the same string. Renaming one without the other makes the
            ''' DataRow indexer throw ArgumentException.
            ''' </summary>
            Public Sub New()
                MyBase.New("spDBLicence", {"DBLicenceID", "DBNameID", "Estado", "FechaExpiracion", "FechaInicial", "mobAuth"})
            End Sub
            Public Sub AddspDBLicenceRow(row As spDBLicenceRow)
                Rows.Add(row)
            End Sub
            ''' <summary>
            ''' NewRow builds a detached row with the table's schema, and the row enters the table,
            ''' in Added state, only through AddspDBLicenceRow. CType throws InvalidCastException if
            ''' the row built is not an spDBLicenceRow.
            ''' </summary>
            Public Function NewspDBLicenceRow() As spDBLicenceRow
                Return CType(NewRow(), spDBLicenceRow)
            End Function
        End Class
        Partial Public Class spDBLicenceRow
            Inherits System.Data.DataRow
            ''' <summary>
            ''' DataRow has no public constructor, so rows are made by the table through its
            ''' DataRowBuilder rather than with New by code outside the assembly.
            ''' </summary>
            Friend Sub New(rb As System.Data.DataRowBuilder)
                MyBase.New(rb)
            End Sub
            ''' <summary>
            ''' The getter returns DBNull.Value, not Nothing, when the column is null, so callers
            ''' must test for DBNull before converting.
            ''' </summary>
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
            Inherits Global.CoreDB.tablaTipada(Of spInstalacionRow)
            Public Sub New()
                ' curPlan is the table's only declared column; DataBase keeps a row of this type
                ' in its spInstalacionRow property.
                MyBase.New("spInstalacion", {"curPlan"})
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
            Inherits Global.CoreDB.tablaTipada(Of spParametrosRow)
            Public Sub New()
                ' With no declared columns, the table gets its columns from the first query filled
                ' into it. accesoDatos.llenar calls Fill, which by default adds the result set's
                ' columns.
                MyBase.New("spParametros", {})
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
