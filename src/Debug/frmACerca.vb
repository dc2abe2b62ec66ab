Namespace Global.Debug
    Partial Public Class frmACerca
        Inherits System.Windows.Forms.Form
        ''' <summary>
        ''' Positioned and added to the form by the constructor.
        ''' </summary>
        Friend WithEvents lblDBName As New Label
    End Class

End Namespace
