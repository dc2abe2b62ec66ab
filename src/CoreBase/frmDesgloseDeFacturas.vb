Namespace Global.CoreBase
    Partial Public Class frmDesgloseDeFacturas
        Inherits System.Windows.Forms.Form
    End Class

End Namespace
