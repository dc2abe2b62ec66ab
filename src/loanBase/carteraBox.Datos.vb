Namespace Global.loanBase
    ''' <summary>A portfolio (cartera) as listed in the portfolio combos.</summary>
    Partial Public Class carteraBox
        Public CarteraID As Integer
        Public Nombre As String

        Public Sub New(ByVal carteraID As Integer, ByVal nombre As String)
            Me.CarteraID = carteraID
            Me.Nombre = nombre
        End Sub

        Public Overrides Function ToString() As String
            Return Nombre
        End Function
    End Class
End Namespace
