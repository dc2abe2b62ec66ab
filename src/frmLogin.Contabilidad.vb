Partial Public Class frmLogin
    ''' <summary>Sistema › Reiniciar Contabilidad: after confirmation, removes every journal entry of the company; the accounts stay.</summary>
    Private Sub ReiniciarContabiliadToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ReiniciarContabiliadToolStripMenuItem.Click
        Try
            ' Any answer but Yes leaves both tables untouched.
            If MsgBox("Se borrarán todas las entradas de la contabilidad de la empresa.  ¿Desea reiniciar la contabilidad?", MsgBoxStyle.YesNo, "Reiniciar Contabilidad") = MsgBoxResult.Yes Then
                ' Lines are removed before their entries; no transaction joins the two statements,
                ' so a failure in the second leaves the lines already gone.
                CoreDB.accesoDatos.ejecutar("DELETE FROM entradas_lineas")
                CoreDB.accesoDatos.ejecutar("DELETE FROM entradas")
                Debug.debugg.handleMessage("La contabilidad ha sido reiniciada.")
            End If
        Catch ex As Exception
            ' Errors from either DELETE end here, so the success message is skipped.
            Debug.debugg.debugLog(ex, True)
        End Try
    End Sub
End Class
