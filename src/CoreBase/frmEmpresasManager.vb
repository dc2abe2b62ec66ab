Namespace Global.CoreBase
    Partial Public Class frmEmpresasManager
        Inherits System.Windows.Forms.Form
    End Class

End Namespace
