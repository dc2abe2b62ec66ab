Partial Public Class frmManejarCredentials
    Public Property debugg As Object
End Class
