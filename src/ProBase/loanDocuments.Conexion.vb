Namespace Global.ProBase
    Partial Public Class loanDocuments
        ''' <summary>Connection string of the company database the session works with.</summary>
        Public ReadOnly Property dbConnect As String
            Get
                Return CoreDB.accesoDatos.cadenaDeConexion
            End Get
        End Property
    End Class
End Namespace
