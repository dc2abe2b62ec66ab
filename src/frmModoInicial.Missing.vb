Partial Public Class frmModoInicial
    Public Function debugLog(ParamArray args() As Object) As Object
        Throw New NotImplementedException("S1")
    End Function
    Public Function handleMessage(ParamArray args() As Object) As Object
        Throw New NotImplementedException("S1")
    End Function
    Public Property Parametros As Object
End Class
