Namespace Global.CoreBase
    Public Class confirmation
        Public Property isConfirmed As Object
    End Class

End Namespace
