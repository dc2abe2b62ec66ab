Namespace Global.ProBase
    Partial Public Class frmGarantiaPro
        Inherits System.Windows.Forms.Form
        ''' <summary>
        ''' Adds no controls and sets no title or size.
        ''' </summary>
        Public Sub New()
        End Sub
    End Class

End Namespace
