Namespace Global.CoreDB
    ''' <summary>
    ''' The company's books: accounts by code, and journal entries whose lines debit and credit
    ''' them. An entry is stored only when its debits equal its credits.
    ''' </summary>
    Public Module Contabilidad
        Public Const cuentaCaja As String = "1101"
        Public Const cuentaPrestamosPorCobrar As String = "1201"

        ''' <summary>A line of an entry: the account's code, and what it is debited or credited.</summary>
        Public Structure lineaDeEntrada
            Public Cuenta As String
            Public Debito As Decimal
            Public Credito As Decimal
            Public Sub New(ByVal cuenta As String, ByVal debito As Decimal, ByVal credito As Decimal)
                Me.Cuenta = cuenta : Me.Debito = debito : Me.Credito = credito
            End Sub
        End Structure

        ''' <summary>The ID of the account with the code, created with the name when there is none yet.</summary>
        Public Function cuenta(ByVal codigo As String, Optional ByVal nombre As String = Nothing) As Integer
            accesoDatos.ejecutar("INSERT INTO cuentas (Codigo, Nombre) VALUES (@p0, @p1) ON CONFLICT (Codigo) DO NOTHING", codigo, If(nombre, "Cuenta " & codigo))
            Return CInt(accesoDatos.escalar("SELECT CuentaID FROM cuentas WHERE Codigo = @p0", codigo))
        End Function

        ''' <summary>Stores a journal entry; its number. Refused when debits and credits differ or are zero.</summary>
        Public Function registrarEntrada(ByVal fecha As Date, ByVal descripcion As String, ByVal referencia As String, ByVal empleadoID As Integer, ByVal ParamArray lineas() As lineaDeEntrada) As Integer
            Dim debitos As Decimal = lineas.Sum(Function(l) l.Debito), creditos As Decimal = lineas.Sum(Function(l) l.Credito)
            If debitos = 0 OrElse debitos <> creditos Then Throw New Exception("La entrada no cuadra: débitos " & debitos.ToString("N2") & ", créditos " & creditos.ToString("N2") & ".")
            Dim entradaID As Integer = CInt(accesoDatos.escalar("INSERT INTO entradas (Fecha, Descripcion, Referencia, EmpleadoID) VALUES (@p0, @p1, @p2, @p3) RETURNING EntradaID", fecha, descripcion, referencia, empleadoID))
            For Each linea As lineaDeEntrada In lineas
                accesoDatos.ejecutar("INSERT INTO entradas_lineas (EntradaID, CuentaID, Debito, Credito) VALUES (@p0, @p1, @p2, @p3)", entradaID, cuenta(linea.Cuenta), linea.Debito, linea.Credito)
            Next
            Return entradaID
        End Function
    End Module
End Namespace
