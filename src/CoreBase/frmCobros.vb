Namespace Global.CoreBase
    Partial Public Class frmCobros
        Inherits System.Windows.Forms.Form
        ''' <summary>
        ''' Empty constructor: it sets no title or layout and adds no controls.
        ''' </summary>
        Public Sub New()
        End Sub
        Friend WithEvents lnkReciboTipo As New LinkLabel
    End Class

End Namespace
