Namespace Global.CoreDB.PresTentDSTableAdapters
    Partial Public Class spDBTransTableAdapter
        ''' <summary>
        ''' Throws NotImplementedException for any arguments, so nothing is deleted and no value is
        ''' returned.
        ''' </summary>
        Public Function spDeleteDBNameIDD(ParamArray args() As Object) As Object
            Throw New NotImplementedException("A9")
        End Function
    End Class

End Namespace
