' Records this process's id in curConf's pipe-separated closedProcessIDs list, sets closePresTent
' and kills the process on shutdown. On an unhandled exception it logs the error, clears
' ejecutarPresTent and ends the application. Failures in either handler go to debugg.
Imports System.Diagnostics.Process
Imports Config
Imports Debug

Namespace My
Partial Friend Class MyApplication

    Private Sub MyApplication_Shutdown(sender As Object, e As EventArgs) Handles Me.Shutdown

        Try
            Dim cProc As System.Diagnostics.Process = GetCurrentProcess()
            ' An empty list becomes just this id, for example "4120"; later ids are joined with
            ' "|", giving "4120|5236".
            If curConf.closedProcessIDs = Nothing Then
                curConf.closedProcessIDs = cProc.Id.ToString()
            Else
                curConf.closedProcessIDs = curConf.closedProcessIDs & "|" & cProc.Id.ToString()
            End If
            ' The id and the flag are recorded first because Kill ends this process.
            curConf.closePresTent = True
            cProc.Kill()
        Catch ex As Exception
            debugg.handleMessage(ex, curConf.developingMachine, True)
        End Try

    End Sub

    Private Sub MyApplication_UnhandledException(sender As Object, e As Microsoft.VisualBasic.ApplicationServices.UnhandledExceptionEventArgs) Handles Me.UnhandledException

        Try
            debugg.debugLog(e.Exception, curConf.developingMachine, curConf.developingMachine)
            curConf.ejecutarPresTent = False
            ' Setting ExitApplication to True makes the application framework end the app instead
            ' of continuing after the exception.
            e.ExitApplication = True
        Catch ex As Exception
            debugg.debugLog(ex, curConf.developingMachine, curConf.developingMachine)
        End Try

    End Sub

End Class
End Namespace
