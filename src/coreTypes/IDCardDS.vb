Namespace Global.coreTypes
    Partial Public Class IDCardDS
        Inherits System.Data.DataSet
        Public Enum idCardStates
            Principal
        End Enum
    End Class

End Namespace
