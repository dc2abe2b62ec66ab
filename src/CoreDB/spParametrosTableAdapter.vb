Namespace Global.CoreDB.PresTentDSTableAdapters
    Partial Public Class spParametrosTableAdapter
        Public Function spActualizarParametro(ParamArray args() As Object) As Object
            Throw New NotImplementedException("W3")
        End Function
        Public Function spDeleteAllDispositivos(ParamArray args() As Object) As Object
            Throw New NotImplementedException("A9")
        End Function
        Public Property spDispositivosParametros As Object
        Public Function spParametroIDCount(ParamArray args() As Object) As Object
            Throw New NotImplementedException("B7")
        End Function
    End Class

End Namespace
