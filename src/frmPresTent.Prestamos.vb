Partial Public Class frmPresTent
    ''' <summary>
    ''' The next free loan code of a branch: the branch number and a running number
    ''' ("001-000001").
    ''' </summary>
    Public Function extractID(ByVal oficinaID As Integer) As String
        Dim numero As Long = CLng(CoreDB.accesoDatos.escalar("SELECT count(*) FROM prestamos WHERE OficinaID = @p0", oficinaID))
        Dim codigo As String
        Do
            numero += 1
            codigo = oficinaID.ToString("000") & "-" & numero.ToString("000000")
        Loop While CLng(CoreDB.accesoDatos.escalar("SELECT count(*) FROM prestamos WHERE PrestamoID = @p0", codigo)) > 0
        Return codigo
    End Function
End Class
