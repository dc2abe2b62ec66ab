Namespace Global.coreTech
    ''' <summary>
    ''' The data importer under the name the import menus use without qualification; the work is
    ''' done by loanBase.importarDatos.
    ''' </summary>
    Public Class importarDatos
        Inherits Global.loanBase.importarDatos
        Public Sub New(ParamArray args() As Object)
            MyBase.New(args)
        End Sub
    End Class
End Namespace
