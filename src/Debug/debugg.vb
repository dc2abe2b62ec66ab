Imports System.IO

Namespace Global.Debug
    ''' <summary>
    ''' Messages to the user and the program's error log. The log is a text file in the user's
    ''' application data folder (logFile).
    ''' </summary>
    Public Module debugg
        ''' <summary>Affiliate code of the representative that distributes the program.</summary>
        Public codigoDeAfiliado As String = ""
        Public enableDebugging As Boolean = False
        Public repName As String = Nothing
        Public repWhatsApp As String = Nothing

        Public ReadOnly Property logFile As String
            Get
                Dim carpeta As String = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData), Application.ProductName)
                Directory.CreateDirectory(carpeta)
                Return Path.Combine(carpeta, "debug.log")
            End Get
        End Property

        Public Sub handleMessage(ByVal mensaje As String)
            MsgBox(mensaje, MsgBoxStyle.OkOnly, Application.ProductName)
        End Sub

        Public Sub handleMessage(ByVal ex As Exception, Optional ByVal mostrar As Boolean = True, Optional ByVal registrar As Boolean = True)
            If registrar Then escribirLog(ex.ToString)
            If mostrar Then MsgBox(ex.Message, MsgBoxStyle.Exclamation, Application.ProductName)
        End Sub

        Public Sub handleMessage(ByVal mensaje As String, ByVal mostrar As Boolean, ByVal registrar As Boolean)
            handleMessage(mensaje, Application.ProductName, mostrar, registrar)
        End Sub

        ''' <summary>A trace line: shown when mostrar, written to the log when registrar.</summary>
        Public Sub handleMessage(ByVal mensaje As String, ByVal categoria As String, ByVal mostrar As Boolean, ByVal registrar As Boolean)
            If registrar Then escribirLog(categoria & ": " & mensaje)
            If mostrar Then MsgBox(mensaje, MsgBoxStyle.OkOnly, categoria)
        End Sub

        ''' <summary>Logs the error; shows its message when mostrar.</summary>
        Public Sub debugLog(ByVal ex As Exception, Optional ByVal mostrar As Boolean = False, Optional ByVal detalle As Object = Nothing)
            escribirLog(ex.ToString & If(IsNothing(detalle), "", vbNewLine & CStr(detalle)))
            If mostrar Then MsgBox(ex.Message, MsgBoxStyle.Exclamation, Application.ProductName)
        End Sub

        Private Sub escribirLog(ByVal texto As String)
            Try
                File.AppendAllText(logFile, Now.ToString("yyyy-MM-dd HH:mm:ss") & " " & texto & vbNewLine)
            Catch
            End Try
        End Sub
    End Module
End Namespace
