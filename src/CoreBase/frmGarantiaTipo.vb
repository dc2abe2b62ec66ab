Namespace Global.CoreBase
    Partial Public Class frmGarantiaTipo
        Inherits System.Windows.Forms.Form
    End Class

End Namespace
