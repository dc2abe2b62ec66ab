Namespace Global.CoreBase
    Partial Public Class frmAutoOffice
        Inherits System.Windows.Forms.Form
        ''' <summary>
        ''' Raised by Aceptar, after Close, when Word or Excel is missing.
        ''' </summary>
        Public Event officeNotUpdated()
        Public Event officeUpdated()
    End Class

End Namespace
