Namespace Global.CoreBase
    Partial Public Class frmLongInput
        Inherits System.Windows.Forms.Form
        ''' <summary>
        ''' txtPais holds the answer to whatever lblMonto asks, whether a country or something else.
        ''' </summary>
        Friend WithEvents lblMonto As New Label
        Friend WithEvents txtPais As New TextBox
    End Class

End Namespace
