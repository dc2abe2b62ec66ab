Namespace Global.CoreDB.PresTentDSTableAdapters
    Partial Public Class spParametrosTableAdapter
        Public Function Insert(ParamArray args() As Object) As Object
            Throw New NotImplementedException("L9")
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
