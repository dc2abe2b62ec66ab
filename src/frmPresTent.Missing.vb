Partial Public Class frmPresTent
    Public Property cerosEnDecimales As Object
    Public Property closefinconTray As Object
    Public Function formatCountryNumber(ParamArray args() As Object) As Object
        Throw New NotImplementedException("A9")
    End Function
    Public Property oFrmRegistro As Object
    ''' <summary>
    ''' Starts as loadingOption.empleados; the other Object properties start as Nothing until
    ''' assigned.
    ''' </summary>
    Public Property optRutasControlArmar As Object = loadingOption.empleados
    Public Property presentationID As Object
End Class
