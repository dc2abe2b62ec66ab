Namespace Global.CoreDB.ClientesDSTableAdapters
    Partial Public Class spIDCardsTableAdapter
        Public Function spIDCardPrimaria(ParamArray args() As Object) As Object
            Throw New NotImplementedException("C6")
        End Function
        Public Function spIDCardsEntidad(ParamArray args() As Object) As Object
            Throw New NotImplementedException("C6")
        End Function
        Public Function spIDCardsEntidadIDCount(ParamArray args() As Object) As Object
            Throw New NotImplementedException("C6")
        End Function
        Public Function Update(ParamArray args() As Object) As Object
            Throw New NotImplementedException("C6")
        End Function
    End Class

End Namespace
