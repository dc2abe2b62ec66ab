Namespace Global.CoreBase
    Partial Public Class frmDiasFeriados
        Inherits System.Windows.Forms.Form
    End Class

End Namespace
