Namespace Global.CoreBase
    Partial Public Class ParametrosParaRecapitulationOfContracts
    End Class

End Namespace
