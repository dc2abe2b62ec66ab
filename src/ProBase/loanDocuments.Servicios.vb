Imports CoreDB

Namespace Global.ProBase
    Partial Public Class loanDocuments
        ''' <summary>What the start-up checks found: loans the plan allows, support up to date, licence active.</summary>
        Public maxPrestamos As Integer
        Public soporteAlDia As Boolean
        Public licenciaActiva As Boolean

        ''' <summary>Keeps the results of the licence and support checks (revisarSoporte) for the session.</summary>
        Public Sub saveInMemory(ByVal maxPrestamos As Integer, ByVal soporteAlDia As Boolean, ByVal licenciaActiva As Boolean)
            Me.maxPrestamos = maxPrestamos
            Me.soporteAlDia = soporteAlDia
            Me.licenciaActiva = licenciaActiva
        End Sub

        ''' <summary>Takes up the company's data again after it changed or was confirmed: the installation row and the company's name in the main window's title.</summary>
        Public Sub createInstances()
            Dim instalacion As PresTentDS.spInstalacionDataTable = accesoDatos.llenar(New PresTentDS.spInstalacionDataTable, "SELECT curPlan FROM instalacion ORDER BY Fecha LIMIT 1")
            spInstalacionRow = If(instalacion.Count = 0, Nothing, instalacion(0))
            PTent.nombreEmpresa = CStr(downloadParametro(coreTypes.Parametros.NombreDeEmpresa, "Nombre de Empresa"))
            PTent.topTitle()
        End Sub

        ''' <summary>Shows the main window's progress bar for a download.</summary>
        Public Sub startProgressWindows()
            PTent.switchStatus(True)
            RaiseEvent updateProgress(0, "Descargando...")
        End Sub

        ''' <summary>Progress of an FTP download (FluentFTP), in percent on the progress bar (FluentFTP gives -1 while the size is unknown).</summary>
        Public Sub DownloadProgress(ByVal progreso As FluentFTP.FtpProgress)
            Dim porciento As Integer = Math.Max(0, CInt(progreso.Progress))
            RaiseEvent updateProgress(porciento, "Descargando... " & porciento & "%")
        End Sub
    End Class
End Namespace
