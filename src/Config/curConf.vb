Namespace Global.Config
    Public Class curConf
        Public Shared Property assembliesOnInstallation As Object
        Public Shared Property autoCargarPrestamos As Object
        Public Shared Property autoSolicitudFormat As Object
        Public Property calendarTopText As Object
        Public Shared Property catorcenasDelMes As Object
        Public Property clasificacionDePrestamos As Object
        Public Shared Property closedProcessIDs As Object
        Public Shared Property closePresTent As Object
        Public Shared Property closeUpdate As Object
        Public Shared Property costoEmbargo As Object
        Public Shared Property curConsumidor As Object
        Public Shared Property curConsumidores As Object
        Public Property curEmpleadoCargo As Object
        Public Property curEmpleadoID As Object
        Public Property curEmpleadoOficinaID As Object
        Public Property curLocalInstance As Object
        Public Property curMoneda As String
        Public Property curMonedaNacional As Object
        Public Property curPais As Object
        Public Property curPresTentCon As Object
        Public Shared Property curPresTentType As Object
        Public Property curSucursalPais As Object
        Public Property curUsuario As Object
        Public Property dataBase As Object
        Public Shared Property dateFormat As Object
        Public Property dbConnect As Object
        Public Property decimalPlaces As Object
        Public Shared Property defaultSearchTermIndex As Object
        Public Property defaultTipoDeDesembolso As Object
        Public Shared Property demoInstalado As Object
        Public Shared Property demoSystem As Object
        Public Shared Property developingMachine As Object
        Public Shared Property displayMessages As Object
        Public Shared Property doingUpdate As Object
        Public Shared Property doUPdates As Object
        Public Shared Property ejecutarPresTent As Object
        Public Shared Property ejecutarPresTentTray As Object
        Public Shared Property encapsular As Object
        Public Shared Property encargadoEmail As Object
        Public Shared Property estaEncapsulado As Object
        Public Shared Property EvrifenParcheDir As Object
        Public Shared Property fechaDeSaldoLarga As Object
        Public Shared Property fechaDeVencimientoLarga As Object
        Public Shared Property firstLoad As Object
        Public Shared Property fixCmd As Object
        Public Shared Property formSize As Object
        Public Shared Property foundNewVersion As Object
        Public Shared Property FrecuenciaDePagoIndex As Object
        Public Shared Property getCultureInfo As Object
        Public Shared Property getMonedaFromCultureInfo As Object
        Public Property hostingServer As Object
        Public Shared Property IncurrimientoIndex As Object
        Public Shared Property initialDecimalPlaces As Object
        Public Property InstalacionID As Object
        Public Shared Property InstallationSystem As Object
        Public Shared Property installedDate As Object
        Public Property InteresPredeterminado As Object
        Public Shared Property isCurDataBaseLocal As Object
        Public Shared Property isServer As Object
        Public Property itemsArray As Object
        Public Shared Property listCuotaAbonado As Object
        Public Shared Property listCuotaCobradoDisplayIndex As Object
        Public Shared Property listCuotaDescuento As Object
        Public Shared Property listCuotaDescuentoDisplayIndex As Object
        Public Shared Property listCuotaIntereses As Object
        Public Shared Property listCuotaInteresesDisplayIndex As Object
        Public Shared Property listCuotaMonto As Object
        Public Shared Property listCuotaMontoDisplayIndex As Object
        Public Shared Property listCuotaMoras As Object
        Public Shared Property listCuotaMorasDisplayIndex As Object
        Public Shared Property listCuotaNumero As Object
        Public Shared Property listCuotaNumeroDisplayIndex As Object
        Public Shared Property listCuotaPrincipal As Object
        Public Shared Property listCuotaPrincipalDisplayIndex As Object
        Public Shared Property listCuotaSaldada As Object
        Public Shared Property listCuotaSaldadaDisplayIndex As Object
        Public Shared Property listCuotaSeguro As Object
        Public Shared Property listCuotaSeguroDisplayIndex As Object
        Public Shared Property listCuotaTotal As Object
        Public Shared Property listCuotaTotalDisplayIndex As Object
        Public Shared Property listCuotaVence As Object
        Public Shared Property listCuotaVenceDisplayIndex As Object
        Public Shared Property listRecibo As Object
        Public Shared Property listReciboDisplayIndex As Object
        Public Function loadItems(ParamArray args() As Object) As Object
            Throw New NotImplementedException("S1")
        End Function
        Public Shared Property manCodeKey As Object
        Public Shared Property memoryWarning As Object
        Public Shared Property multiPlex As Object
        Public Shared Property needToReconnect As Object
        Public Shared Property ODeLiGrTries As Object
        Public Shared Property ofertaCorriente As Object
        Public Shared Property paqueteDeInicio As Object
        Public Shared Property prepareOffice As Object
        Public Shared Property PresTentDir As Object
        Public Shared Property presTentPos As Object
        Public Shared Property PresTentReg As Object
        Public Shared Property PresTentUpdateLoaded As Object
        Public Shared Property PresTentVersion As Object
        Public Shared Property presTentWindowsSize As Object
        Public Shared Property presterativaUP As Object
        Public Shared Property prestMax As Object
        Public Shared Function processRegTransToUser(ParamArray args() As Object) As Object
            Throw New NotImplementedException("S1")
        End Function
        Public Shared Function processTransReg(ParamArray args() As Object) As Object
            Throw New NotImplementedException("S2")
        End Function
        Public Shared Property proximaFechaDePago As Object
        Public Shared Property rCont As Object
        Public Property readDate As Object
        Public Property respaldadoDate As Object
        Public Property selectedaDate As Object
        Public Property selectedDate As Object
        Public Shared Property semanasDelMes As Object
        Public Shared Property serverSystemID As Object
        Public Shared Property servidorConfigurado As Object
        Public Property shortFecha As Object
        Public Property smoothDecimals As Object
        Public Shared Property softwareRegRoot As Object
        Public Shared Property SQLServerRemoteLocation As Object
        Public Shared Property startDate As Object
        Public Property toDecimal As Object
        Public Shared Property toDigits As Object
        Public Shared Property toPhrase As Object
        Public Shared Property toResetPass As Object
        Public Shared Property transReg As Object
        Public Shared Property transRegToUser As Object
        Public Shared Property updatedInfo As Object
    End Class

End Namespace
