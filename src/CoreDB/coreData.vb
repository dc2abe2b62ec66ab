Namespace Global.CoreDB
    Partial Public Class coreData
        ''' <summary>
        ''' Each coreData instance builds its own adapter when it is constructed, and the setter
        ''' lets a caller substitute another one.
        ''' </summary>
        Public Property spClientesTA As New Global.CoreDB.ClientesDSTableAdapters.spClientesTableAdapter
        Public Property spSolicitudesTA As Object
    End Class

End Namespace
