Namespace Global.CoreBase
    Partial Public Class confirmation
        ''' <summary>
        ''' Declared as Object, so any value fits; callers needing a Boolean must convert it.
        ''' </summary>
        Public Property isConfirmed As Object
    End Class

End Namespace
