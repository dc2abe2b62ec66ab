Namespace Global.CoreBase
    Partial Public Class frmTipoDeUnidades
        Inherits System.Windows.Forms.Form
    End Class

End Namespace
