Namespace Global.CoreBase
    Partial Public Class frmAsistencia
        Inherits System.Windows.Forms.Form
        ''' <summary>
        ''' checkHosting raises this on Yes, and raises terminate on No.
        ''' </summary>
        Public Event activarHospedaje()
        Public Event terminate()
    End Class

End Namespace
