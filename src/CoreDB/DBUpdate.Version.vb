Namespace Global.CoreDB
    ''' <summary>Brings the database of an existing company up to the program's schema.</summary>
    Partial Public Class DBUpdate
        Private datos As coreData

        Public Sub copyAdapters(ByVal datos As coreData)
            Me.datos = datos
        End Sub

        Public Sub updateDBVersion()
            accesoDatos.ejecutar(DataBase.esquema)
        End Sub
    End Class
End Namespace
