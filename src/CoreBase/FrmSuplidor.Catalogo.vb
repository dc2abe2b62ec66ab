Namespace Global.CoreBase
    ''' <summary>Suplidores of the inventory: listed, chosen and edited, or added with Nuevo.</summary>
    Partial Public Class FrmSuplidor
        Friend WithEvents editor As New editorDeTabla("suplidores", "SuplidorID", "Nombre|Suplidor|texto", "Contacto|Contacto|texto", "Telefono|Teléfono|texto", "Email|Correo|texto", "Direccion|Dirección|texto")

        Public Sub New(ByVal PTent As TalteNo.frmPresTent)
            componerCatalogo(Me, "Suplidores", editor)
        End Sub
    End Class
End Namespace
