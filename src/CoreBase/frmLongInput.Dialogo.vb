Imports System.Globalization

Namespace Global.CoreBase
    ''' <summary>
    ''' Asks for a longer text: a country (suggested from the countries where Spanish is spoken),
    ''' an e-mail or a server address. lblMonto says which, txtPais takes it.
    ''' </summary>
    Partial Public Class frmLongInput
        ''' <summary>True unless the dialog was closed with Aceptar.</summary>
        Public operacioCancelada As Boolean = True
        Friend WithEvents cmdAceptar As New Button
        Friend WithEvents cmdCancelar As New Button

        Public Sub New()
            lblMonto.Text = "País:"
            componer(Me, lblMonto, txtPais, cmdAceptar, cmdCancelar)
            For Each cultura As CultureInfo In CultureInfo.GetCultures(CultureTypes.SpecificCultures)
                If cultura.TwoLetterISOLanguageName = "es" Then txtPais.AutoCompleteCustomSource.Add(New RegionInfo(cultura.Name).NativeName)
            Next
            txtPais.AutoCompleteSource = AutoCompleteSource.CustomSource
            txtPais.AutoCompleteMode = AutoCompleteMode.SuggestAppend
        End Sub

        Private Sub frmLongInput_Shown(sender As Object, e As EventArgs) Handles Me.Shown
            operacioCancelada = True
        End Sub

        Private Sub cmdAceptar_Click(sender As Object, e As EventArgs) Handles cmdAceptar.Click
            operacioCancelada = False
            Close()
        End Sub

        Private Sub cmdCancelar_Click(sender As Object, e As EventArgs) Handles cmdCancelar.Click
            operacioCancelada = True
            Close()
        End Sub
    End Class
End Namespace
