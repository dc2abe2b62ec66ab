Imports System.IO

Partial Public Class frmPresTent
    ''' <summary>Cuentas de Aportes Excel: writes the template to the Imports folder and opens it.</summary>
    Private Sub ToolStripMenuItem34_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem34.Click
        abrirPlantilla("CuentasAportes.xls", ProBase.FileResources.CuentasAportes)
    End Sub

    ''' <summary>Transacciones de Aportes Excel: writes the template to the Imports folder and opens it.</summary>
    Private Sub ToolStripMenuItem37_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem37.Click
        abrirPlantilla("TransaccionesAportes.xls", ProBase.FileResources.TransaccionesAportes)
    End Sub

    Private Sub ToolStripMenuItem35_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem35.Click
        importarAportes("Importar cuentas de aportes", Function(i) AddressOf i.ImportarCuentasAportes)
    End Sub

    Private Sub ToolStripMenuItem38_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem38.Click
        importarAportes("Importar transacciones de aportes", Function(i) AddressOf i.ImportarTransaccionesAportes)
    End Sub

    Private Sub abrirPlantilla(ByVal nombre As String, ByVal plantilla As Byte())
        Try
            Dim carpeta As String = CoreDB.IOBase.templateDir & "\Imports"
            If Not Directory.Exists(carpeta) Then Directory.CreateDirectory(carpeta)
            File.WriteAllBytes(carpeta & "\" & nombre, plantilla)
            Shell("Explorer.exe """ & carpeta & "\" & nombre & """", AppWinStyle.NormalFocus, False, -1)
        Catch ex As Exception
            debugLog(ex)
        End Try
    End Sub

    ''' <summary>As the other imports: without a licence the purchase is offered; otherwise the chosen workbook is imported on its own thread.</summary>
    Private Sub importarAportes(ByVal titulo As String, ByVal metodo As Func(Of loanBase.importarDatos, Threading.ThreadStart))
        Try
            If oPlanControl.checkCurrentLicencia = CoreDB.PlanControl.sinLicencia Then
                If MsgBox("Las funciones de importación requieren la licencia. ¿Desea comprar una licencia para retirar esta restricción?", MsgBoxStyle.YesNo, "Importar") = MsgBoxResult.Yes Then
                    Shell("Explorer.exe https://tienda.example/ComprarTalteNoOferta.aspx", AppWinStyle.NormalFocus, False, -1)
                End If
                Exit Sub
            End If
            ' As the other imports, only this licence value lets the import go on.
            If oPlanControl.checkCurrentLicencia <> 547626865897 Then Exit Sub
            Dim importar As New loanBase.importarDatos(oLoans.oLoans, Me, nombreEmpresa)
            Using archivo As New OpenFileDialog With {.Multiselect = False, .Title = titulo, .CheckFileExists = True, .Filter = "Excel|*.xls*|*.xlsx|*.*"}
                If archivo.ShowDialog() = DialogResult.OK Then
                    importar.FileLocation = archivo.FileName
                    importThread = New Threading.Thread(metodo(importar))
                    importThread.Start()
                End If
            End Using
        Catch ex As Exception
            debugLog(ex)
        End Try
    End Sub
End Class
