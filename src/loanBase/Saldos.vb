Namespace Global.loanBase
    Partial Public Class Saldos
        Inherits System.Data.DataSet
        Public Property cantidadDeCostosVencidos As Object
        Public Property cantidadDeMorasVencidas As Object
        Public Property cantidadDeSegurosVencidos As Object
        Public Property cuotasAtrasadas As Object
        Public Property cuotasSaldadas As Object
        Public Property curBalance As Object
        Public Property curSaldos As Object
        Public Property deudaAlTermino As Object
        Public Property montoEnPagosAtrasados As Object
        Public Property montoSeguroVencidos As Object
        Public Property rCapitalAtrasado As Object
        Public Property rCapitalCobrado As Object
        Public Property rCapitalIncurrido As Object
        Public Property rCapitalNoIncurrido As Object
        Public Property rCapitalPendiente As Object
        Public Property rCargosCobrado As Object
        Public Property retInteresesAtrasados As Object
        Public Property returnCostosVencidos As Object
        Public Property returnMorasVencidas As Object
        Public Property rImpuestoSaldados As Object
        Public Property rImpuestosAtrasados As Object
        Public Property rInteresCobrado As Object
        Public Property rMorasCobradas As Object
        Public Property rSegurosCobrado As Object
        Public Property rTotalCobrado As Object
        Public Property rTotalVencido As Object
        Public Property totalPagosAtrasados As Object
    End Class

End Namespace
