Namespace Global.CoreDB
    Public Class spIDCardsDS
        Inherits System.Data.DataSet
        Public Property TiposClientes As Object
    End Class

End Namespace
