Imports System.Net

Namespace Global.CoreDB
    Partial Public Class PlanControl
        ''' <summary>
        ''' A loaded licence plan is confirmed with the maker's licence service at each start. When
        ''' the service does not confirm it, the program is suspended (suspender) and the user told
        ''' why (terminate). Without a plan the company runs as the unlicensed demo (getMaxLoans).
        ''' </summary>
        Public Sub checkLicencia()
            If plan = 0 Then Return
            Try
                Using cliente As New WebClient With {.Encoding = Text.Encoding.UTF8}
                    cliente.UploadString(Config.curConf.servidorDeServicios & "licencias/verificar",
                                         "Licencia: " & Config.curConf.PresTentReg & vbLf & "Instalación: " & New Config.curConf().InstalacionID & vbLf & "Plan: " & plan)
                End Using
            Catch ex As WebException
                RaiseEvent suspender()
                RaiseEvent terminate("La licencia de esta instalación no pudo ser confirmada.  " & Application.ProductName & " queda suspendido hasta que active su licencia.")
            End Try
        End Sub

        ''' <summary>The licence level for the support window: 0 without a licence, else the plan's place (1, 2).</summary>
        Public ReadOnly Property curLicenciaDeSistema As Short
            Get
                Return CShort(Array.IndexOf(planesConLicencia, plan) + 1)
            End Get
        End Property
    End Class
End Namespace
