Namespace Global.CoreBase
    Partial Public Class frmConfirmDatos
        Inherits System.Windows.Forms.Form
        ''' <summary>
        ''' Parameterless constructor: it sets no title or layout and adds no controls.
        ''' </summary>
        Public Sub New()
        End Sub
        Public Sub New(ParamArray args() As Object)
            Throw New NotImplementedException("M1")
        End Sub
        ''' <summary>
        ''' Each instance creates these controls, and WithEvents lets Handles clauses in the class
        ''' receive their events.
        ''' </summary>
        Friend WithEvents chkConfirmarSiempre As New CheckBox
        Friend WithEvents itemListView As New ListView
        Public Event resetConfirmacion(cambio As Boolean)
    End Class

End Namespace
