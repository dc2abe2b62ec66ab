Namespace Global.CoreDB
    Partial Public Class DataBase
        Public Function confirmarEmpresa(ParamArray args() As Object) As Object
            Throw New NotImplementedException("R1")
        End Function
        ''' <summary>The company's installation ID, as the configuration keeps it (0 when there is none).</summary>
        Public ReadOnly Property curInstalationID As Object
            Get
                ' Val reads only the leading number of InstalacionID, so an empty ID, or one that
                ' starts with a letter, gives 0, and "42" gives 42. Unlike retrieveInstalacionID,
                ' it never queries the database, and it returns the result boxed as Object.
                Return CInt(Val(oConfig.InstalacionID))
            End Get
        End Property
        Public Event hideSplash()
        Public Event OnNuevaEmpresaError()
        Public Property presTentConnect As Object
        ''' <summary>
        ''' activar raises this with acreditada False in both cases: when the service replies, msg
        ''' is the reply text, and when HTTP refuses, msg names the service's description.
        ''' </summary>
        Public Event regMessage(msg As String, acreditada As Boolean)
        ''' <summary>
        ''' Each of these TableAdapter properties is created with New when its DataBase instance is
        ''' built, so every instance starts with its own adapters.
        ''' </summary>
        Public Property spAbonosTA As New Global.CoreDB.cobrosDSTableAdapters.spAbonosTableAdapter
        Public Property spCostosLegalesTA As New Global.CoreDB.prestamosDSTableAdapters.spCostosLegalesTableAdapter
        Public Property spCuotasAlteradasTA As New Global.CoreDB.prestamosDSTableAdapters.spCuotasAlteradasTableAdapter
        ''' <summary>
        ''' Unlike the Property members around it, this row field has no initializer and stays
        ''' Nothing until code assigns it.
        ''' </summary>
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
