Namespace Global.CoreDB
    Partial Public Class spIDCardsDS
        Inherits System.Data.DataSet
        Public Enum TiposClientes
            Consumidor
        End Enum
        Public Enum TiposDeIDCards
            UnoSolo
        End Enum
    End Class

End Namespace
