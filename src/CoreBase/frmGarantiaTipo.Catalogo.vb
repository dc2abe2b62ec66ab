Namespace Global.CoreBase
    ''' <summary>Tipos De Productos of the inventory: listed, chosen and edited, or added with Nuevo.</summary>
    Partial Public Class frmGarantiaTipo
        Friend WithEvents editor As New editorDeTabla("tipos_de_productos", "TipoID", "Nombre|Tipo|texto", "Descripcion|Descripción|texto")

        Public Sub New(ByVal PTent As TalteNo.frmPresTent, ByVal seleccionar As Boolean, ByVal tipo As Object)
            componerCatalogo(Me, "Tipos De Productos", editor)
        End Sub

        Public Sub destroy()
            Dispose()
        End Sub
    End Class
End Namespace
