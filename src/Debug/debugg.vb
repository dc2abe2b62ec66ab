Namespace Global.Debug
    Public Module debugg
        Public Property codigoDeAfiliado As Object
        Public Function debugLog(ParamArray args() As Object) As Object
            Throw New NotImplementedException("S1")
        End Function
        Public Property enableDebugging As Object
        Public Function handleMessage(ParamArray args() As Object) As Object
            Throw New NotImplementedException("S1")
        End Function
        Public Property repName As Object
        Public Property repWhatsApp As Object
    End Module

End Namespace
