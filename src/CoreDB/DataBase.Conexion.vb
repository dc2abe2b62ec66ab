Namespace Global.CoreDB
    Partial Public Class DataBase
        ''' <summary>The key string the program hands in, kept as given.</summary>
        Private ReadOnly claveDeProducto As String

        Public Sub New(ByVal clave As String)
            claveDeProducto = clave
            oConfig = New Config.curConf
        End Sub

        ''' <summary>
        ''' configuracionGuardada tells whether the caller works with the company already configured
        ''' (True) or is about to configure one (False).
        ''' </summary>
        Public Sub New(ByVal clave As String, ByVal configuracionGuardada As Boolean)
            Me.New(clave)
            Me.configuracionGuardada = configuracionGuardada
        End Sub

        ''' <summary>A new connection that keeps the configuration of the previous one.</summary>
        Public Sub New(ByVal clave As String, ByVal serverSystemID As String, ByVal configuracion As Config.curConf)
            claveDeProducto = clave
            oConfig = configuracion
        End Sub

        ''' <summary>A connection over the connection strings of a signed-in session.</summary>
        Public Sub New(ByVal clave As String, ByVal dbConnect As String, ByVal presTentCon As String)
            Me.New(clave)
            curConection = dbConnect
            curPresTentConection = presTentCon
        End Sub

        Public ReadOnly configuracionGuardada As Boolean = True
    End Class
End Namespace
