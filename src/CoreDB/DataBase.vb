Namespace Global.CoreDB
    Partial Public Class DataBase
        Public Function activationAPI(ParamArray args() As Object) As Object
            Throw New NotImplementedException("A3")
        End Function
        Public Function activationExtensionCapacidad(ParamArray args() As Object) As Object
            Throw New NotImplementedException("M6")
        End Function
        Public Function activationSoporteEquipos(ParamArray args() As Object) As Object
            Throw New NotImplementedException("A3")
        End Function
        Public Function activationSoporteWebAPI(ParamArray args() As Object) As Object
            Throw New NotImplementedException("M6")
        End Function
        Public Function addCuotaAlterada(ParamArray args() As Object) As Object
            Throw New NotImplementedException("B7")
        End Function
        Public Function authenticatable(ParamArray args() As Object) As Object
            Throw New NotImplementedException("A3")
        End Function
        Public Function confirmarEmpresa(ParamArray args() As Object) As Object
            Throw New NotImplementedException("R1")
        End Function
        Public Property curInstalationID As Object
        Public Function envolver(ParamArray args() As Object) As Object
            Throw New NotImplementedException("A1")
        End Function
        Public Event hideSplash()
        Public Event OnNuevaEmpresaError()
        Public Property presTentConnect As Object
        Public Function proActivation(ParamArray args() As Object) As Object
            Throw New NotImplementedException("A3")
        End Function
        Public Function proActivationHospedaje(ParamArray args() As Object) As Object
            Throw New NotImplementedException("A8")
        End Function
        Public Function proActivationMovil(ParamArray args() As Object) As Object
            Throw New NotImplementedException("A9")
        End Function
        Public Function proActivationRespaldos(ParamArray args() As Object) As Object
            Throw New NotImplementedException("A7")
        End Function
        Public Function proActivationSoporte(ParamArray args() As Object) As Object
            Throw New NotImplementedException("M6")
        End Function
        Public Function processIndex(ParamArray args() As Object) As Object
            Throw New NotImplementedException("L12")
        End Function
        Public Function reconnectRemoteServer(ParamArray args() As Object) As Object
            Throw New NotImplementedException("A5")
        End Function
        Public Function registrarEmpresa(ParamArray args() As Object) As Object
            Throw New NotImplementedException("A4")
        End Function
        Public Event regMessage(msg As String, acreditada As Boolean)
        Public Property retrieveInstalacionID As Object
        Public Property spAbonosTA As New Global.CoreDB.cobrosDSTableAdapters.spAbonosTableAdapter
        Public Property spCostosLegalesTA As New Global.CoreDB.prestamosDSTableAdapters.spCostosLegalesTableAdapter
        Public Property spCuotasAlteradasTA As New Global.CoreDB.prestamosDSTableAdapters.spCuotasAlteradasTableAdapter
        Public spCuotasRow As Global.CoreDB.prestamosDS.spCuotasRow
        Public Property spCuotasTA As New Global.CoreDB.prestamosDSTableAdapters.spCuotasTableAdapter
        Public Property spCuotasTable As New Global.CoreDB.prestamosDS.spCuotasDataTable
        Public Property spInstalacionRow As Global.CoreDB.PresTentDS.spInstalacionRow
        Public Property spMorasTA As New Global.CoreDB.prestamosDSTableAdapters.spMorasTableAdapter
        Public Property spParametrosTA As New Global.CoreDB.PresTentDSTableAdapters.spParametrosTableAdapter
        Public spPrestamosRow As Global.CoreDB.prestamosDS.spPrestamosRow
        Public Property spPrestamosTA As New Global.CoreDB.prestamosDSTableAdapters.spPrestamosTableAdapter
        Public Property spPrestamosTable As New Global.CoreDB.prestamosDS.spPrestamosDataTable
        Public spRecibosRow As Global.CoreDB.cobrosDS.spRecibosRow
        Public Property spRecibosTA As New Global.CoreDB.cobrosDSTableAdapters.spRecibosTableAdapter
        Public Property spRecibosTable As New Global.CoreDB.cobrosDS.spRecibosDataTable
        Public Property spSegurosPagosTA As New Global.CoreDB.prestamosDSTableAdapters.spSegurosPagosTableAdapter
        Public Event updateProgress(ByVal progreso As Integer)
    End Class

End Namespace
