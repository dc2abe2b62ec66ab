Namespace Global.CoreDB.RecursosHDSTableAdapters
    Partial Public Class spApoderadosTableAdapter
        ''' <summary>
        ''' Takes any number of arguments of any type and, whatever they are, throws
        ''' NotImplementedException, so a caller never gets a value back.
        ''' </summary>
        Public Function Insert(ParamArray args() As Object) As Object
            Throw New NotImplementedException("L9")
        End Function
        ''' <summary>
        ''' Like Insert, each of the remaining members ends in NotImplementedException regardless of
        ''' its arguments.
        ''' </summary>
        Public Function spApoderados(ParamArray args() As Object) As Object
            Throw New NotImplementedException("L15")
        End Function
        Public Function spDeleteApoderadosDuplicados(ParamArray args() As Object) As Object
            Throw New NotImplementedException("L15")
        End Function
        Public Function spEncargadosOficinaCount(ParamArray args() As Object) As Object
            Throw New NotImplementedException("L15")
        End Function
    End Class

End Namespace
