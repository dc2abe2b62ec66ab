Namespace Global.CoreBase
    ''' <summary>Informe de Cobros Detallados: each charge falling due in the range, collected or pending.</summary>
    Partial Public Class ParametrosParaInformesDeCobros
        Inherits frmRangoDeReporte

        Public Sub New(ByVal presTent As TalteNo.frmPresTent, ByVal manager As loanBase.loanManager)
            MyBase.New("Informe de Cobros Detallados", presTent, manager)
        End Sub

        Protected Overrides Sub generar(ByVal desde As Date, ByVal hasta As Date)
            PTent.oLoans.InformeDeCobrosDetallados(desde, hasta)
        End Sub
    End Class
End Namespace
