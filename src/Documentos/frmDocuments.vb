Namespace Global.Documentos
    Partial Public Class frmDocuments
        Inherits System.Windows.Forms.Form
    End Class

End Namespace
