Namespace Global.CoreDB
    Partial Public Class PlanControl
        ''' <summary>Users (credentials) an unlicensed company may hold: the administrator and one more.</summary>
        Public Const usuariosSinLicencia As Integer = 2

        ''' <summary>Refuses another user when the company already holds as many as its plan allows.</summary>
        Public Sub checkUsuarios()
            Dim usuarios As Long = CLng(accesoDatos.escalar("SELECT count(*) FROM credenciales"))
            If plan = 0 AndAlso usuarios >= usuariosSinLicencia Then
                Throw New Exception("Sin licencia " & Application.ProductName & " permite " & usuariosSinLicencia & " usuarios; para agregar más debe activar una licencia.")
            End If
        End Sub
    End Class
End Namespace
