Namespace Global.CoreBase
    ''' <summary>Recapitulation of Contracts: the loans made in the range, with what they collected and owe.</summary>
    Partial Public Class ParametrosParaRecapitulationOfContracts
        Inherits frmRangoDeReporte

        Public Sub New(ByVal presTent As TalteNo.frmPresTent, ByVal manager As loanBase.loanManager)
            MyBase.New("Recapitulation of Contracts", presTent, manager)
        End Sub

        Protected Overrides Sub generar(ByVal desde As Date, ByVal hasta As Date)
            PTent.oLoans.ReporteRecapitulationOfContracts(desde, hasta)
        End Sub
    End Class
End Namespace
