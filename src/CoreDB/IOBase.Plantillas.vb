Namespace Global.CoreDB
    Public Module IOBase
        ''' <summary>
        ''' The folder the program writes its templates to (the import sheets go to its Imports
        ''' folder): the program's folder in the user's documents.
        ''' </summary>
        Public ReadOnly Property templateDir As String
            Get
                Return IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments), Application.ProductName)
            End Get
        End Property
    End Module
End Namespace
