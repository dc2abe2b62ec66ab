Namespace Global.CoreDB
    Partial Public Class prestamosDS
        ''' <summary>The portfolios as rows: their ID and name (Grupo).</summary>
        Partial Public Class spGruposDataTable
            Inherits Global.CoreDB.tablaTipada(Of spGruposRow)
            Public Sub New()
                MyBase.New("spGrupos", {"CarteraID", "Grupo"})
            End Sub
        End Class
    End Class
End Namespace
