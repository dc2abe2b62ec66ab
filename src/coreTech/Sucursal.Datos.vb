Namespace Global.coreTech
    ''' <summary>An office (sucursal) as listed in the branch combo.</summary>
    Partial Public Class Sucursal
        Public SucursalID As Integer
        Public Nombre As String

        ''' <summary>
        ''' Stores plain values and keeps no data row.
        ''' </summary>
        Public Sub New(ByVal sucursalID As Integer, ByVal nombre As String)
            Me.SucursalID = sucursalID
            Me.Nombre = nombre
        End Sub

        ''' <summary>
        ''' The combo shows Nombre; two offices with one name look the same, and only SucursalID
        ''' tells them apart.
        ''' </summary>
        Public Overrides Function ToString() As String
            Return Nombre
        End Function
    End Class
End Namespace
