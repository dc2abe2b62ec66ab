Namespace Global.CoreBase
    Partial Public Class frmInput
        ''' <summary>Releases the dialog once its caller has read the value.</summary>
        Public Sub destroy()
            Dispose()
        End Sub
    End Class
End Namespace
