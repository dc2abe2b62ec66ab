Namespace Global.CoreBase
    Partial Public Class FrmSuplidor
        Inherits System.Windows.Forms.Form
    End Class

End Namespace
