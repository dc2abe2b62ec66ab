Namespace Global.coreTech
    ''' <summary>
    ''' The data importer under the name the import menus use without qualification; the work is
    ''' done by loanBase.importarDatos.
    ''' </summary>
    Public Class importarDatos
        Inherits Global.loanBase.importarDatos
        Public Sub New(ByVal oLoans As Global.loanBase.loanManager, ByVal owner As TalteNo.frmPresTent, ByVal nombreEmpresa As String)
            MyBase.New(oLoans, owner, nombreEmpresa)
        End Sub
    End Class
End Namespace
