Imports System.Reflection

Namespace Global.CoreDB
    ''' <summary>
    ''' What every typed table shares: its name and columns, rows of type TRow (built through their
    ''' DataRowBuilder constructor), the row count, indexed rows and the search by a column.
    ''' </summary>
    Public MustInherit Class tablaTipada(Of TRow As DataRow)
        Inherits TypedTableBase(Of TRow)

        Protected Sub New(ByVal nombre As String, ByVal columnas As String())
            TableName = nombre
            For Each columna As String In columnas
                Columns.Add(columna, GetType(Object))
            Next
        End Sub

        Protected Overrides Function NewRowFromBuilder(ByVal builder As DataRowBuilder) As DataRow
            Return CType(Activator.CreateInstance(GetType(TRow), BindingFlags.Instance Or BindingFlags.Public Or BindingFlags.NonPublic, Nothing, {builder}, Nothing), DataRow)
        End Function

        Protected Overrides Function GetRowType() As Type
            Return GetType(TRow)
        End Function

        Public ReadOnly Property Count As Integer
            Get
                Return Rows.Count
            End Get
        End Property

        Default Public ReadOnly Property Item(ByVal index As Integer) As TRow
            Get
                Return CType(Rows(index), TRow)
            End Get
        End Property

        ''' <summary>The first row whose column holds the value; Nothing when none does.</summary>
        Protected Function buscar(ByVal columna As String, ByVal valor As Object) As TRow
            For Each fila As TRow In Me
                If Not fila.IsNull(columna) AndAlso fila(columna).Equals(Convert.ChangeType(valor, fila(columna).GetType())) Then Return fila
            Next
            Return Nothing
        End Function
    End Class
End Namespace
