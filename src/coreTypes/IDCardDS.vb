Namespace Global.coreTypes
    Partial Public Class IDCardDS
        Inherits System.Data.DataSet
        ''' <summary>
        ''' Nested in a DataSet subclass; Principal is 0, the value of an unset field.
        ''' </summary>
        Public Enum idCardStates
            Principal = 0
        End Enum
    End Class

End Namespace
