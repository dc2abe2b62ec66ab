Namespace Global.loanBase
    Partial Public Class loanManager
        ''' <summary>
        ''' Starts as Nothing; nothing in this class assigns it.
        ''' </summary>
        Public Property oConfig As Global.Config.curConf
        Public Property oSaldos As Global.loanBase.Saldos
        ''' <summary>
        ''' The auto-property initializers create these adapters and the receipts table together
        ''' with each loanManager, so every manager gets its own instances.
        ''' </summary>
        Public Property spCostosLegalesTA As New Global.CoreDB.prestamosDSTableAdapters.spCostosLegalesTableAdapter
        Public Property spImpuestosTA As New Global.CoreDB.PresTentDSTableAdapters.spImpuestosTableAdapter
        Public Property spMorasTA As New Global.CoreDB.prestamosDSTableAdapters.spMorasTableAdapter
        ''' <summary>
        ''' A public field rather than a property, unlike its neighbours; it starts as Nothing.
        ''' </summary>
        Public spRecibosRow As Global.CoreDB.cobrosDS.spRecibosRow
        Public Property spRecibosTA As New Global.CoreDB.cobrosDSTableAdapters.spRecibosTableAdapter
        Public Property spRecibosTable As New Global.CoreDB.cobrosDS.spRecibosDataTable
        Public Property spSegurosPagosTA As New Global.CoreDB.prestamosDSTableAdapters.spSegurosPagosTableAdapter
        ''' <summary>
        ''' Starts as Nothing; nothing here fills it.
        ''' </summary>
        Public Property spTiposDePrestamoRow As Global.CoreDB.prestamosDS.spTiposDePrestamosRow
    End Class

End Namespace
