Imports CoreDB
Imports coreTypes

Namespace Global.ProBase
    ''' <summary>The guarantees of a loan's client or co-debtor (see CoreBase.garantiasDeCliente); curGarantiasTable holds them.</summary>
    Partial Public Class frmGarantiaPro
        Public ReadOnly garantias As CoreBase.garantiasDeCliente

        Public Sub New(ByVal prestamoRow As prestamosDS.spPrestamosRow, ByVal PTent As TalteNo.frmPresTent, ByVal perfil As tipoDePerfil)
            garantias = New CoreBase.garantiasDeCliente(Me, prestamoRow, PTent, perfil)
        End Sub

        ''' <summary>The guarantees listed, as last read.</summary>
        Public ReadOnly Property curGarantiasTable As prestamosDS.spGarantiasDataTable
            Get
                Return If(garantias Is Nothing, New prestamosDS.spGarantiasDataTable, garantias.garantias)
            End Get
        End Property

        Public Sub destroy()
            Dispose()
        End Sub
    End Class
End Namespace
