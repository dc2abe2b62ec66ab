Namespace Global.loanBase
    ''' <summary>The loan portfolios (carteras) of the company.</summary>
    Partial Public Class Cartera
        Private ReadOnly oLoans As loanManager

        Public Sub New(ByVal oLoans As loanManager)
            Me.oLoans = oLoans
        End Sub

        ''' <summary>The portfolios of a kind, by name.</summary>
        Public Function retrieveCarteras(ByVal tipo As coreTypes.tipoDeCarteras) As carteraBox()
            ' The loan screen asks for the "cartera" kind and the Carteras menu creates the "Carteras" kind: both are the portfolios.
            If tipo = coreTypes.tipoDeCarteras.cartera Then tipo = coreTypes.tipoDeCarteras.Carteras
            Dim tabla As DataTable = CoreDB.accesoDatos.llenar(New DataTable, "SELECT CarteraID, Nombre FROM carteras WHERE Tipo = @p0 ORDER BY Nombre", tipo)
            Return (From fila As DataRow In tabla.Rows Select New carteraBox(CInt(fila("CarteraID")), CStr(fila("Nombre")))).ToArray
        End Function
    End Class
End Namespace
