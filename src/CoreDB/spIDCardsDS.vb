Namespace Global.CoreDB
    Partial Public Class spIDCardsDS
        Inherits System.Data.DataSet
        ''' <summary>
        ''' Each enumeration has one member, valued 0; other integers cast to it have no name.
        ''' </summary>
        Public Enum TiposClientes
            Consumidor = 0
        End Enum
        Public Enum TiposDeIDCards
            UnoSolo = 0
        End Enum
    End Class

End Namespace
