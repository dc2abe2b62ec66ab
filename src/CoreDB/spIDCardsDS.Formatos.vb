Namespace Global.CoreDB
    Partial Public Class spIDCardsDS
        ''' <summary>The identification document formats (cédula, pasaporte…) of the company.</summary>
        Partial Public Class spIDFormatsDataTable
            Inherits Global.CoreDB.tablaTipada(Of spIDFormatsRow)
            ''' <summary>
            ''' The base class receives the table name and three column names, so rows carry
            ''' Descripcion even though no property below exposes it.
            ''' </summary>
            Public Sub New()
                MyBase.New("spIDFormats", {"IDFormatID", "Nombre", "Descripcion"})
            End Sub
        End Class
        Partial Public Class spIDFormatsRow
            Inherits System.Data.DataRow
            ''' <summary>
            ''' Rows are built by their table through a DataRowBuilder, not by callers.
            ''' </summary>
            Friend Sub New(rb As System.Data.DataRowBuilder)
                MyBase.New(rb)
            End Sub
            ''' <summary>
            ''' The properties are typed Object, so a null column comes back as DBNull.Value instead
            ''' of throwing.
            ''' </summary>
            Public ReadOnly Property IDFormatID As Object
                Get
                    Return Me("IDFormatID")
                End Get
            End Property
            Public ReadOnly Property Nombre As Object
                Get
                    Return Me("Nombre")
                End Get
            End Property
        End Class
    End Class
End Namespace
