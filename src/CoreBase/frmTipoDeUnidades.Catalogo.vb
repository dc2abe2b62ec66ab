Namespace Global.CoreBase
    ''' <summary>Tipo De Unidades of the inventory: listed, chosen and edited, or added with Nuevo.</summary>
    Partial Public Class frmTipoDeUnidades
        Friend WithEvents editor As New editorDeTabla("unidades", "UnidadID", "Nombre|Unidad|texto", "Abreviatura|Abreviatura|texto")

        Public Sub New(ByVal PTent As TalteNo.frmPresTent, ByVal oLoans As ProBase.loanDocuments)
            componerCatalogo(Me, "Tipo De Unidades", editor)
        End Sub
    End Class
End Namespace
