Partial Public Class LoanControl
    Inherits CoreBase.coreCredits

    Private Sub BiSemanalToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles BiSemanalToolStripMenuItem1.Click
        apartarFrecuencia(coreTypes.FrecuenciaDePagos.Catorcenal)
    End Sub

    Private Sub BiMestralToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles BiMestralToolStripMenuItem1.Click
        apartarFrecuencia(coreTypes.FrecuenciaDePagos.Bimensual)
    End Sub

    Private Sub TriMestralToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles TriMestralToolStripMenuItem1.Click
        apartarFrecuencia(coreTypes.FrecuenciaDePagos.Trimestrales)
    End Sub

    Private Sub SemestralToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles SemestralToolStripMenuItem1.Click
        apartarFrecuencia(coreTypes.FrecuenciaDePagos.Semestrales)
    End Sub

    Private Sub AnualToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles AnualToolStripMenuItem1.Click
        apartarFrecuencia(coreTypes.FrecuenciaDePagos.Anual)
    End Sub

    ''' <summary>Lists the loans paid with a frequency, as the other Forma De Pago items do.</summary>
    Private Sub apartarFrecuencia(ByVal frecuencia As coreTypes.FrecuenciaDePagos)
        Try
            downloadPrestamos(frecuencia, coreTypes.apartaciones.frecuencia)
        Catch ex As Exception
            Debug.debugg.debugLog(ex)
        End Try
    End Sub

    ''' <summary>Apartar Este › Tipo de Contrato: the loans of the focused loan's type.</summary>
    Private Sub TipoDePréstamoToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles TipoDePréstamoToolStripMenuItem.Click
        Try
            downloadPrestamos(curPrestamosTable.FindByPrestamoID(ListPrestamos.FocusedItem.Text).TipoDePrestamo, coreTypes.apartaciones.tipoDePrestamo, 0, True)
        Catch ex As Exception
            Debug.debugg.debugLog(ex, True)
        End Try
    End Sub

    ''' <summary>Switches the installments' due dates between the short and the long form and shows the loan again.</summary>
    Private Sub FechaDeVencimientoCortaToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles FechaDeVencimientoCortaToolStripMenuItem.Click
        Try
            Config.curConf.fechaDeVencimientoLarga = Not Config.curConf.fechaDeVencimientoLarga
            mostrarFechas()
        Catch ex As Exception
            Debug.debugg.debugLog(ex, True)
        End Try
    End Sub

    ''' <summary>Switches the installments' paid dates between the short and the long form and shows the loan again.</summary>
    Private Sub FechaDeSaldoCortaToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles FechaDeSaldoCortaToolStripMenuItem.Click
        Try
            Config.curConf.fechaDeSaldoLarga = Not Config.curConf.fechaDeSaldoLarga
            mostrarFechas()
        Catch ex As Exception
            Debug.debugg.debugLog(ex, True)
        End Try
    End Sub

    ''' <summary>Captions and headers follow the date forms (as the screen's load sets them), then the installments are listed again.</summary>
    Private Sub mostrarFechas()
        FechaDeSaldoCortaToolStripMenuItem.Text = If(Config.curConf.fechaDeSaldoLarga, "Fecha De Saldo Corta", "Fecha De Saldo Larga")
        listCuotaSaldada.Text = If(Config.curConf.fechaDeSaldoLarga, "                Saldada El", "Saldada El")
        FechaDeVencimientoCortaToolStripMenuItem.Text = If(Config.curConf.fechaDeVencimientoLarga, "Fecha De Vencimiento Corta", "Fecha De Vencimiento Larga")
        listCuotaVence.Text = If(Config.curConf.fechaDeVencimientoLarga, "                Vence El", "Vence El")
        If curPrestamoRow IsNot Nothing Then distributeCuotas(curPrestamoRow)
    End Sub
End Class
