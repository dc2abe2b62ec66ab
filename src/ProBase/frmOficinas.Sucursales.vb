Namespace Global.ProBase
    ''' <summary>The company's branches (oficinas): listed, chosen and edited, or added with Nuevo.</summary>
    Partial Public Class frmOficinas
        Friend WithEvents editor As New CoreBase.editorDeTabla("oficinas", "OficinaID", "Nombre|Sucursal|texto", "Direccion|Dirección|texto", "Ciudad|Ciudad|texto",
                                                               "Provincia|Provincia|texto", "Pais|País|texto", "Telefono|Teléfono|texto")

        Public Sub New(ByVal PTent As TalteNo.frmPresTent)
            CoreBase.componerCatalogo(Me, "Sucursales", editor)
        End Sub
    End Class
End Namespace
