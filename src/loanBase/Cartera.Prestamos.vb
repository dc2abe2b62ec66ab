Imports CoreDB

Namespace Global.loanBase
    Partial Public Class Cartera
        ''' <summary>Places the loans in the portfolio; result is how many were not in it yet.</summary>
        Public Sub addToCartera(ByVal empleadoID As Integer, ByVal carteraID As Integer, ByVal prestamos As String(), ByVal nombre As String, ByRef result As Short)
            result = 0
            If prestamos Is Nothing Then Exit Sub
            result = CShort(accesoDatos.ejecutar("INSERT INTO carteras_prestamos (CarteraID, PrestamoID, EmpleadoID) SELECT @p0, unnest(@p1), @p2 ON CONFLICT DO NOTHING",
                                                 carteraID, prestamos, empleadoID))
        End Sub

        ''' <summary>Takes the loans out of the portfolio.</summary>
        Public Sub removeFromCartera(ByVal empleadoID As Integer, ByVal carteraID As Integer, ByVal prestamos As String())
            If prestamos Is Nothing Then Exit Sub
            accesoDatos.ejecutar("DELETE FROM carteras_prestamos WHERE CarteraID = @p0 AND PrestamoID = ANY(@p1)", carteraID, prestamos)
        End Sub

        ''' <summary>Takes the loans out of every portfolio.</summary>
        Public Sub removeFromCarteras(ByVal empleadoID As Integer, ByVal prestamos As String())
            If prestamos Is Nothing Then Exit Sub
            accesoDatos.ejecutar("DELETE FROM carteras_prestamos WHERE PrestamoID = ANY(@p0)", New Object() {prestamos})
        End Sub
    End Class

    Partial Public Class carteraBox
        ''' <summary>The portfolio's ID, as the portfolio combos' callers read it.</summary>
        Public ReadOnly Property carteraIndex As Integer
            Get
                Return CarteraID
            End Get
        End Property
    End Class
End Namespace
