Namespace Global.loanBase
    ''' <summary>A portfolio (cartera) as listed in the portfolio combos.</summary>
    Partial Public Class carteraBox
        Public CarteraID As Integer
        Public Nombre As String

        Public Sub New(ByVal carteraID As Integer, ByVal nombre As String)
            Me.CarteraID = carteraID
            Me.Nombre = nombre
        End Sub

        ''' <summary>The portfolio's ID, as the menus pass it on.</summary>
        Public ReadOnly Property carteraIndex As Integer
            Get
                Return CarteraID
            End Get
        End Property

        ''' <summary>The portfolio as a row, for renaming it (Grupo) and storing it with spGruposTA.Update.</summary>
        Public ReadOnly Property grupoRow As CoreDB.prestamosDS.spGruposRow
            Get
                Dim tabla As New CoreDB.prestamosDS.spGruposDataTable
                Return CType(tabla.Rows.Add(CarteraID, Nombre), CoreDB.prestamosDS.spGruposRow)
            End Get
        End Property

        Public Overrides Function ToString() As String
            Return Nombre
        End Function
    End Class
End Namespace
