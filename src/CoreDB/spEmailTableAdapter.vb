Namespace Global.CoreDB.ClientesDSTableAdapters
    Partial Public Class spEmailTableAdapter
        Public Function spEmailAddressActiva(ParamArray args() As Object) As Object
            Throw New NotImplementedException("A4")
        End Function
    End Class

End Namespace
