' Holds the state that the other parts of loanDocuments share: typed table adapters and data
' tables for loans, installments, payments, receipts, clients, staff and parameters, holders for
' current rows, and the loan manager and balances objects. The other parts read and write this
' state in place. For example, spParametrosTA carries the web-page parameter both ways,
' createInstances fills spInstalacionRow, and guardarDigitalCopia uses oLoans to print a receipt
' and leaves the copy's path in filePath. Adapters and tables declared As New exist as soon as the
' object does, while the row holders stay Nothing until something assigns them.
Namespace Global.ProBase
    Partial Public Class loanDocuments
        Inherits Global.CoreDB.coreData
        Public Property coreDataCopy As Object
        Public Property curPrestamoID As Object
        Public Property empleadoID As Object
        Public Function esRefinanciable(ParamArray args() As Object) As Object
            Throw New NotImplementedException("L5")
        End Function
        ''' <summary>
        ''' guardarDigitalCopia stores here the path of the HTML copy it has just written and
        ''' returns that same value through CStr, so this holds only the latest copy's path and each
        ''' new save replaces it.
        ''' </summary>
        Public Property filePath As Object
        Public Property isRegularLoan As Object
        Public Property loanBaseCopy As Object
        ''' <summary>
        ''' guardarDigitalCopia passes this manager to a new loanBase.Cobros to print the receipt it
        ''' copies, so the copy is printed with whatever manager this holds at that moment.
        ''' </summary>
        Public Property oLoans As Global.loanBase.loanManager
        Public Property oSaldos As Global.loanBase.Saldos
        Public Function servNitorConnect(ParamArray args() As Object) As Object
            Throw New NotImplementedException("A9")
        End Function
        Public Property spAbonosRow As Global.CoreDB.cobrosDS.spAbonosRow
        Public Property spAbonosTA As New Global.CoreDB.cobrosDSTableAdapters.spAbonosTableAdapter
        Public Property spAbonosTable As New Global.CoreDB.cobrosDS.spAbonosDataTable
        Public Property spApoderadoRow As Global.CoreDB.RecursosHDS.spApoderadosRow
        Public Property spApoderadosTA As New Global.CoreDB.RecursosHDSTableAdapters.spApoderadosTableAdapter
        Public Property spApoderadosTable As New Global.CoreDB.RecursosHDS.spApoderadosDataTable
        Public Property spCostosLegalesRow As Global.CoreDB.prestamosDS.spCostosLegalesRow
        Public Property spCostosLegalesTA As New Global.CoreDB.prestamosDSTableAdapters.spCostosLegalesTableAdapter
        Public Property spCostosLegalesTable As New Global.CoreDB.prestamosDS.spCostosLegalesDataTable
        Public Property spCredentialTA As New Global.CoreDB.RecursosHDSTableAdapters.spCredentialTableAdapter
        Public Property spCuotaListViewRow As Global.CoreDB.prestamosDS.spCuotasListViewRow
        Public Property spCuotasListViewTA As New Global.CoreDB.prestamosDSTableAdapters.spCuotasListViewTableAdapter
        Public Property spCuotasListViewTAble As New Global.CoreDB.prestamosDS.spCuotasListViewDataTable
        ''' <summary>
        ''' Unlike the neighbouring row holders, this row and the others declared without Property
        ''' are plain public fields, so callers can pass them ByRef and have the assignment land on
        ''' the object itself.
        ''' </summary>
        Public spCuotasRow As Global.CoreDB.prestamosDS.spCuotasRow
        Public Property spCuotasTA As New Global.CoreDB.prestamosDSTableAdapters.spCuotasTableAdapter
        Public Property spCuotasTable As New Global.CoreDB.prestamosDS.spCuotasDataTable
        Public Property spDBLicenceRow As Global.CoreDB.PresTentDS.spDBLicenceRow
        Public Property spDBLicenceTA As New Global.CoreDB.PresTentDSTableAdapters.spDBLicenceTableAdapter
        Public Property spDBLicenceTable As New Global.CoreDB.PresTentDS.spDBLicenceDataTable
        Public Property spDBTransTA As New Global.CoreDB.PresTentDSTableAdapters.spDBTransTableAdapter
        Public Property spDireccionesTable As New Global.CoreDB.ClientesDS.spDireccionesDataTable
        Public Property spEmailRow As Global.CoreDB.ClientesDS.spEmailRow
        Public Property spEmailTA As New Global.CoreDB.ClientesDSTableAdapters.spEmailTableAdapter
        Public Property spEmailTable As New Global.CoreDB.ClientesDS.spEmailDataTable
        Public spEmpleadosRow As Global.CoreDB.RecursosHDS.spEmpleadosRow
        Public Property spEmpleadosTA As New Global.CoreDB.RecursosHDSTableAdapters.spEmpleadosTableAdapter
        Public Property spEmpleoTable As New Global.CoreDB.ClientesDS.spEmpleoDataTable
        Public spGarantiasRow As Global.CoreDB.prestamosDS.spGarantiasRow
        Public Property spGarantiasTA As New Global.CoreDB.prestamosDSTableAdapters.spGarantiasTableAdapter
        Public Property spGarantiasTipoTA As New Global.CoreDB.prestamosDSTableAdapters.spGarantiasTipoTableAdapter
        Public Property spGruposTA As New Global.CoreDB.prestamosDSTableAdapters.spGruposTableAdapter
        Public Property spIDCardRow As Global.CoreDB.ClientesDS.spIDCardsRow
        Public Property spIDCardsTA As New Global.CoreDB.ClientesDSTableAdapters.spIDCardsTableAdapter
        Public Property spImpuestoPrestamoRow As Global.CoreDB.prestamosDS.spImpuestoPrestamosRow
        Public Property spImpuestoPrestamosTA As New Global.CoreDB.prestamosDSTableAdapters.spImpuestoPrestamosTableAdapter
        Public Property spImpuestoPrestamosTable As New Global.CoreDB.prestamosDS.spImpuestoPrestamosDataTable
        ''' <summary>
        ''' createInstances reloads this from the installation row with the earliest Fecha,
        ''' selecting only curPlan, and sets it to Nothing when the table has no row. Readers must
        ''' allow for Nothing and for the other columns not being filled.
        ''' </summary>
        Public Property spInstalacionRow As Global.CoreDB.PresTentDS.spInstalacionRow
        Public Property spLLamadasTA As New Global.CoreDB.ClientesDSTableAdapters.spLLamadasTableAdapter
        Public Property spPagosViewRow As Global.CoreDB.prestamosDS.spPagosViewRow
        Public Property spPagosViewTA As New Global.CoreDB.prestamosDSTableAdapters.spPagosViewTableAdapter
        Public Property spPagosViewTable As New Global.CoreDB.prestamosDS.spPagosViewDataTable
        ''' <summary>
        ''' direccionDePagina reads parameter 72 through this adapter, and cambiarWebPage writes the
        ''' trimmed address back through it, so replacing this instance changes where both of them
        ''' read and write.
        ''' </summary>
        Public Property spParametrosTA As New Global.CoreDB.PresTentDSTableAdapters.spParametrosTableAdapter
        Public Property spParametrosTable As New Global.CoreDB.PresTentDS.spParametrosDataTable
        Public spPrestamosRow As Global.CoreDB.prestamosDS.spPrestamosRow
        Public Property spPrestamosTA As New Global.CoreDB.prestamosDSTableAdapters.spPrestamosTableAdapter
        Public Property spPrestamosTable As New Global.CoreDB.prestamosDS.spPrestamosDataTable
        Public spRecibosRow As Global.CoreDB.cobrosDS.spRecibosRow
        Public Property spRecibosTA As New Global.CoreDB.cobrosDSTableAdapters.spRecibosTableAdapter
        Public Property spRecibosTable As New Global.CoreDB.cobrosDS.spRecibosDataTable
        Public Property spReferenciaTable As New Global.CoreDB.ClientesDS.spReferenciaDataTable
        Public Property spSegurosRow As Global.CoreDB.prestamosDS.spSegurosRow
        Public Property spSegurosTA As New Global.CoreDB.prestamosDSTableAdapters.spSegurosTableAdapter
        Public Property spSegurosTable As New Global.CoreDB.prestamosDS.spSegurosDataTable
        Public Property spSolicitudesRow As Global.CoreDB.prestamosDS.spSolicitudesRow
        Public Property spSolicitudesTA As New Global.CoreDB.prestamosDSTableAdapters.spSolicitudesTableAdapter
        Public Property spSolicitudesTable As New Global.CoreDB.prestamosDS.spSolicitudesDataTable
        Public Property spTelefoniaTable As New Global.CoreDB.ClientesDS.spTelefoniaDataTable
        Public Property spTipoDeCobroRow As Global.CoreDB.cobrosDS.spTipoDeCobroRow
        Public Property spTipoDeCostosTA As New Global.CoreDB.prestamosDSTableAdapters.spTipoDeCostosTableAdapter
        Public spTiposDePrestamoRow As Global.CoreDB.prestamosDS.spTiposDePrestamosRow
        Public Property spTiposDePrestamosTA As New Global.CoreDB.prestamosDSTableAdapters.spTiposDePrestamosTableAdapter
        Public Property spTiposDePrestamosTable As New Global.CoreDB.prestamosDS.spTiposDePrestamosDataTable
        ''' <summary>
        ''' Listeners receive a whole spPrestamosDataTable rather than a single row, so a handler
        ''' should not assume the table holds just one loan.
        ''' </summary>
        Public Event updatePrestamosItem(PrestamoTable As Global.CoreDB.prestamosDS.spPrestamosDataTable)
    End Class

End Namespace
