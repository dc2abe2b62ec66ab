Namespace Global.loanBase
    ''' <summary>
    ''' The balances of one loan at a date (loanManager.calcularSaldo fills them): what was collected,
    ''' what is overdue, the capital incurred and pending, and the debt now and at the end of the term.
    ''' </summary>
    Partial Public Class Saldos
        Inherits System.Data.DataSet
        Public cuotasSaldadas, cuotasAtrasadas, cantidadDeCostosVencidos, cantidadDeMorasVencidas, cantidadDeSegurosVencidos As Integer
        Public rCapitalCobrado, rInteresCobrado, rCargosCobrado, rSegurosCobrado, rMorasCobradas, rImpuestoSaldados, rTotalCobrado As Decimal
        Public montoEnPagosAtrasados, rCapitalAtrasado, retInteresesAtrasados, returnCostosVencidos, returnMorasVencidas, montoSeguroVencidos, rImpuestosAtrasados As Decimal
        Public rCapitalIncurrido, rCapitalNoIncurrido, rCapitalPendiente, rTotalVencido, totalPagosAtrasados, curBalance, deudaAlTermino As Decimal

        ''' <summary>The balances as the main window keeps them.</summary>
        Public ReadOnly Property curSaldos As Saldos
            Get
                Return Me
            End Get
        End Property
    End Class
End Namespace
