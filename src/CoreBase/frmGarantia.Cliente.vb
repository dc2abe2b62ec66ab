Imports CoreDB
Imports coreTypes

Namespace Global.CoreBase
    ''' <summary>The guarantees of a loan's co-debtor or applicant (see garantiasDeCliente).</summary>
    Partial Public Class frmGarantia
        Public ReadOnly garantias As garantiasDeCliente

        Public Sub New(ByVal prestamoRow As prestamosDS.spPrestamosRow, ByVal PTent As TalteNo.frmPresTent, ByVal perfil As tipoDePerfil)
            ' All the guarantee work is done by garantiasDeCliente, which receives this form, the
            ' loan row, PTent and the profile; the form exposes it through garantias.
            garantias = New garantiasDeCliente(Me, prestamoRow, PTent, perfil)
        End Sub

        Public Sub destroy()
            ' A public wrapper over Dispose for callers.
            Dispose()
        End Sub
    End Class
End Namespace
