Namespace Global.CoreDB.prestamosDSTableAdapters
    Partial Public Class spGruposTableAdapter
        ''' <summary>Stores a portfolio's name (Grupo) as renamed in its row.</summary>
        Public Function Update(ByVal fila As prestamosDS.spGruposRow) As Integer
            Return accesoDatos.ejecutar("UPDATE carteras SET Nombre = @p0 WHERE CarteraID = @p1", fila.Grupo, fila("CarteraID"))
        End Function
    End Class
End Namespace
