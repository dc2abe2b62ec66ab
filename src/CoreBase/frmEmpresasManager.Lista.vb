Imports Microsoft.Win32

Namespace Global.CoreBase
    ''' <summary>
    ''' Chooses the company this PC works with: each company keeps its configuration in its own
    ''' registry folder (curConf.softwareRegRoot); a new name starts a new company, which the
    ''' login then prepares. The main company is the one without a folder name.
    ''' </summary>
    Partial Public Class frmEmpresasManager
        Public Const empresaPrincipal As String = "(Empresa principal)"
        ''' <summary>The folder of the company chosen; the current one when the dialog is cancelled.</summary>
        Public lastCorpSelected As String
        Friend WithEvents lstEmpresas As New ListBox
        Friend WithEvents txtNueva As New TextBox
        Friend WithEvents cmdAceptar As New Button

        Public Sub New(ByVal oDataBase As CoreDB.DataBase, ByVal oConfig As Config.curConf)
            lastCorpSelected = Config.curConf.softwareRegRoot
            Text = "Empresas"
            FormBorderStyle = FormBorderStyle.FixedDialog
            StartPosition = FormStartPosition.CenterParent
            ClientSize = New Size(300, 260)
            lstEmpresas.SetBounds(12, 12, 276, 160)
            Controls.Add(New Label With {.Text = "Nueva empresa:", .Left = 12, .Top = 183, .Width = 276})
            txtNueva.SetBounds(12, 202, 276, 22)
            cmdAceptar.SetBounds(213, 230, 75, 24)
            cmdAceptar.Text = "Aceptar"
            Controls.AddRange(New Control() {lstEmpresas, txtNueva, cmdAceptar})
            AcceptButton = cmdAceptar
            lstEmpresas.Items.Add(empresaPrincipal)
            Using producto As RegistryKey = Registry.CurrentUser.OpenSubKey("Software\" & Application.ProductName)
                If producto IsNot Nothing Then lstEmpresas.Items.AddRange(producto.GetSubKeyNames)
            End Using
            lstEmpresas.SelectedItem = If(lastCorpSelected = "", empresaPrincipal, lastCorpSelected)
        End Sub

        Private Sub cmdAceptar_Click(sender As Object, e As EventArgs) Handles cmdAceptar.Click
            If txtNueva.Text.Trim <> "" Then
                lastCorpSelected = txtNueva.Text.Trim
            ElseIf lstEmpresas.SelectedItem IsNot Nothing Then
                lastCorpSelected = If(CStr(lstEmpresas.SelectedItem) = empresaPrincipal, "", CStr(lstEmpresas.SelectedItem))
            End If
            Close()
        End Sub
    End Class
End Namespace
