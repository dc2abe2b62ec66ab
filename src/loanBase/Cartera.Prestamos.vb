Namespace Global.loanBase
    ''' <summary>Creating and removing portfolios, and placing loans in them or taking them out.</summary>
    Partial Public Class Cartera
        Public Sub crearCartera(ByVal nombre As String, ByVal empleadoID As Integer, ByVal tipo As coreTypes.tipoDeCarteras)
            If String.IsNullOrWhiteSpace(nombre) Then Throw New Exception("Debe entrar el nombre de la cartera.")
            CoreDB.accesoDatos.ejecutar("INSERT INTO carteras (Nombre, Tipo) VALUES (@p0, @p1)", nombre.Trim, tipo)
        End Sub

        ''' <summary>Deletes a portfolio and every loan's reference to it.</summary>
        Public Sub removeCartera(ByVal empleadoID As Integer, ByVal carteraID As Integer)
            CoreDB.accesoDatos.ejecutar("DELETE FROM carteras_prestamos WHERE CarteraID = @p0", carteraID)
            CoreDB.accesoDatos.ejecutar("DELETE FROM carteras WHERE CarteraID = @p0", carteraID)
        End Sub

        ''' <summary>Places the loans in a portfolio; agregados tells how many were not in it yet.</summary>
        Public Sub addToCartera(ByVal empleadoID As Integer, ByVal carteraID As Integer, ByVal prestamos As String(), ByVal carteraNombre As String, ByRef agregados As Short)
            agregados = 0
            For Each prestamoID As String In If(prestamos, {})
                agregados += CShort(CoreDB.accesoDatos.ejecutar("INSERT INTO carteras_prestamos (CarteraID, PrestamoID) VALUES (@p0, @p1) ON CONFLICT DO NOTHING", carteraID, prestamoID))
            Next
        End Sub

        Public Sub removeFromCartera(ByVal empleadoID As Integer, ByVal carteraID As Integer, ByVal prestamos As String())
            For Each prestamoID As String In If(prestamos, {})
                CoreDB.accesoDatos.ejecutar("DELETE FROM carteras_prestamos WHERE CarteraID = @p0 AND PrestamoID = @p1", carteraID, prestamoID)
            Next
        End Sub

        ''' <summary>Takes the loans out of every portfolio.</summary>
        Public Sub removeFromCarteras(ByVal empleadoID As Integer, ByVal prestamos As String())
            For Each prestamoID As String In If(prestamos, {})
                CoreDB.accesoDatos.ejecutar("DELETE FROM carteras_prestamos WHERE PrestamoID = @p0", prestamoID)
            Next
        End Sub
    End Class
End Namespace
