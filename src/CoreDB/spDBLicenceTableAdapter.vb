Namespace Global.CoreDB.PresTentDSTableAdapters
    Partial Public Class spDBLicenceTableAdapter
        ''' <summary>
        ''' Both members here accept any arguments and throw NotImplementedException on every call,
        ''' so neither one deletes or updates anything.
        ''' </summary>
        Public Function spDeleteDBNameID(ParamArray args() As Object) As Object
            Throw New NotImplementedException("A9")
        End Function
        Public Function Update(ParamArray args() As Object) As Object
            Throw New NotImplementedException("C6")
        End Function
    End Class

End Namespace
