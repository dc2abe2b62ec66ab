Namespace Global.CoreDB.PresTentDSTableAdapters
    Partial Public Class spParametrosTableAdapter
        Public Function Insert(ParamArray args() As Object) As Object
            Throw New NotImplementedException("L9")
        End Function
        Public Function spActualizarParametro(ParamArray args() As Object) As Object
            Throw New NotImplementedException("W3")
        End Function
        Public Function spDeleteAllDispositivos(ParamArray args() As Object) As Object
            Throw New NotImplementedException("A9")
        End Function
        Public Property spDispositivosParametros As Object
    End Class

End Namespace
