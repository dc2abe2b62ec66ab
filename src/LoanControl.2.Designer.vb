Partial Class LoanControl
    Inherits CoreBase.coreCredits

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponentPart3()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(LoanControl))
        Me.AgregarToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.DirecciónToolStripMenuItem, Me.TeléfonoToolStripMenuItem, Me.EmailCuentaSocialToolStripMenuItem, Me.ToolStripSeparator141, Me.FormaDeIngresoToolStripMenuItem, Me.ReferenciaToolStripMenuItem})
        Me.AgregarToolStripMenuItem.Name = "AgregarToolStripMenuItem"
        Me.AgregarToolStripMenuItem.Size = New System.Drawing.Size(231, 22)
        Me.AgregarToolStripMenuItem.Text = "Agregar"
        '
        'DirecciónToolStripMenuItem
        '
        Me.DirecciónToolStripMenuItem.Name = "DirecciónToolStripMenuItem"
        Me.DirecciónToolStripMenuItem.Size = New System.Drawing.Size(186, 22)
        Me.DirecciónToolStripMenuItem.Text = "Dirección"
        '
        'TeléfonoToolStripMenuItem
        '
        Me.TeléfonoToolStripMenuItem.Name = "TeléfonoToolStripMenuItem"
        Me.TeléfonoToolStripMenuItem.Size = New System.Drawing.Size(186, 22)
        Me.TeléfonoToolStripMenuItem.Text = "Teléfono"
        '
        'EmailCuentaSocialToolStripMenuItem
        '
        Me.EmailCuentaSocialToolStripMenuItem.Name = "EmailCuentaSocialToolStripMenuItem"
        Me.EmailCuentaSocialToolStripMenuItem.Size = New System.Drawing.Size(186, 22)
        Me.EmailCuentaSocialToolStripMenuItem.Text = "Email - Cuenta Social"
        '
        'ToolStripSeparator141
        '
        Me.ToolStripSeparator141.Name = "ToolStripSeparator141"
        Me.ToolStripSeparator141.Size = New System.Drawing.Size(183, 6)
        '
        'FormaDeIngresoToolStripMenuItem
        '
        Me.FormaDeIngresoToolStripMenuItem.Name = "FormaDeIngresoToolStripMenuItem"
        Me.FormaDeIngresoToolStripMenuItem.Size = New System.Drawing.Size(186, 22)
        Me.FormaDeIngresoToolStripMenuItem.Text = "Forma de Ingreso"
        '
        'ReferenciaToolStripMenuItem
        '
        Me.ReferenciaToolStripMenuItem.Name = "ReferenciaToolStripMenuItem"
        Me.ReferenciaToolStripMenuItem.Size = New System.Drawing.Size(186, 22)
        Me.ReferenciaToolStripMenuItem.Text = "Referencia"
        '
        'ReporteDeCobrosActivosToolStripMenuItem
        '
        Me.ReporteDeCobrosActivosToolStripMenuItem.Name = "ReporteDeCobrosActivosToolStripMenuItem"
        Me.ReporteDeCobrosActivosToolStripMenuItem.Size = New System.Drawing.Size(231, 22)
        Me.ReporteDeCobrosActivosToolStripMenuItem.Text = "Reporte de Préstamos Activos"
        '
        'ToolStripSeparator73
        '
        Me.ToolStripSeparator73.Name = "ToolStripSeparator73"
        Me.ToolStripSeparator73.Size = New System.Drawing.Size(228, 6)
        '
        'MostrarGarantíasToolStripMenuItem
        '
        Me.MostrarGarantíasToolStripMenuItem.Name = "MostrarGarantíasToolStripMenuItem"
        Me.MostrarGarantíasToolStripMenuItem.Size = New System.Drawing.Size(231, 22)
        Me.MostrarGarantíasToolStripMenuItem.Text = "Mostrar Garantías"
        '
        'VerImágenesDeGarantíaToolStripMenuItem
        '
        Me.VerImágenesDeGarantíaToolStripMenuItem.Name = "VerImágenesDeGarantíaToolStripMenuItem"
        Me.VerImágenesDeGarantíaToolStripMenuItem.Size = New System.Drawing.Size(231, 22)
        Me.VerImágenesDeGarantíaToolStripMenuItem.Text = "Ver Imágenes de Garantía"
        '
        'VerDocumentosDeGarantíasToolStripMenuItem
        '
        Me.VerDocumentosDeGarantíasToolStripMenuItem.Name = "VerDocumentosDeGarantíasToolStripMenuItem"
        Me.VerDocumentosDeGarantíasToolStripMenuItem.Size = New System.Drawing.Size(231, 22)
        Me.VerDocumentosDeGarantíasToolStripMenuItem.Text = "Ver Documentos de Garantías"
        '
        'ToolStripMenuItem43
        '
        Me.ToolStripMenuItem43.Name = "ToolStripMenuItem43"
        Me.ToolStripMenuItem43.Size = New System.Drawing.Size(231, 22)
        Me.ToolStripMenuItem43.Text = "Reporte de Garantías"
        Me.ToolStripMenuItem43.Visible = False
        '
        'ToolStripSeparator78
        '
        Me.ToolStripSeparator78.Name = "ToolStripSeparator78"
        Me.ToolStripSeparator78.Size = New System.Drawing.Size(228, 6)
        '
        'VerCopiaDeSolicitudToolStripMenuItem
        '
        Me.VerCopiaDeSolicitudToolStripMenuItem.Name = "VerCopiaDeSolicitudToolStripMenuItem"
        Me.VerCopiaDeSolicitudToolStripMenuItem.Size = New System.Drawing.Size(231, 22)
        Me.VerCopiaDeSolicitudToolStripMenuItem.Text = "Ver Copia De Solicitud"
        '
        'ToolStripSeparator82
        '
        Me.ToolStripSeparator82.Name = "ToolStripSeparator82"
        Me.ToolStripSeparator82.Size = New System.Drawing.Size(228, 6)
        '
        'VerCopiasDeDocumentosToolStripMenuItem
        '
        Me.VerCopiasDeDocumentosToolStripMenuItem.Name = "VerCopiasDeDocumentosToolStripMenuItem"
        Me.VerCopiasDeDocumentosToolStripMenuItem.Size = New System.Drawing.Size(231, 22)
        Me.VerCopiasDeDocumentosToolStripMenuItem.Text = "Ver Copias de Documentos"
        '
        'AgregarDocumentosToolStripMenuItem
        '
        Me.AgregarDocumentosToolStripMenuItem.Name = "AgregarDocumentosToolStripMenuItem"
        Me.AgregarDocumentosToolStripMenuItem.Size = New System.Drawing.Size(231, 22)
        Me.AgregarDocumentosToolStripMenuItem.Text = "Agregar Documentos"
        '
        'CoDeudorToolStripMenuItem
        '
        Me.CoDeudorToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TodosLosPréstamosToolStripMenuItem1, Me.MásInformaciónToolStripMenuItem1, Me.ToolStripMenuItem52, Me.ReporteDeCobrosActivosToolStripMenuItem1, Me.ToolStripSeparator74, Me.MostrarGarantíasToolStripMenuItem1, Me.VerImágenesDeGarantíaToolStripMenuItem1, Me.VerDocumentosDeGarantíasToolStripMenuItem1, Me.ReporteDeGarantíasToolStripMenuItem, Me.ToolStripSeparator76, Me.VerCopiaDeSolicitudToolStripMenuItem1, Me.ToolStripSeparator80, Me.VerCopiaDeDocumentoToolStripMenuItem, Me.AgregarDocumentoToolStripMenuItem})
        Me.CoDeudorToolStripMenuItem.Name = "CoDeudorToolStripMenuItem"
        Me.CoDeudorToolStripMenuItem.Size = New System.Drawing.Size(203, 22)
        Me.CoDeudorToolStripMenuItem.Text = "Co-Deudor"
        '
        'TodosLosPréstamosToolStripMenuItem1
        '
        Me.TodosLosPréstamosToolStripMenuItem1.Name = "TodosLosPréstamosToolStripMenuItem1"
        Me.TodosLosPréstamosToolStripMenuItem1.Size = New System.Drawing.Size(231, 22)
        Me.TodosLosPréstamosToolStripMenuItem1.Text = "Mostrar Préstamo"
        '
        'MásInformaciónToolStripMenuItem1
        '
        Me.MásInformaciónToolStripMenuItem1.Name = "MásInformaciónToolStripMenuItem1"
        Me.MásInformaciónToolStripMenuItem1.Size = New System.Drawing.Size(231, 22)
        Me.MásInformaciónToolStripMenuItem1.Text = "Más Información"
        '
        'ToolStripMenuItem52
        '
        Me.ToolStripMenuItem52.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem53, Me.ToolStripMenuItem54, Me.ToolStripMenuItem55, Me.ToolStripSeparator142, Me.ToolStripMenuItem56, Me.ToolStripMenuItem57})
        Me.ToolStripMenuItem52.Name = "ToolStripMenuItem52"
        Me.ToolStripMenuItem52.Size = New System.Drawing.Size(231, 22)
        Me.ToolStripMenuItem52.Text = "Agregar"
        '
        'ToolStripMenuItem53
        '
        Me.ToolStripMenuItem53.Name = "ToolStripMenuItem53"
        Me.ToolStripMenuItem53.Size = New System.Drawing.Size(186, 22)
        Me.ToolStripMenuItem53.Text = "Dirección"
        '
        'ToolStripMenuItem54
        '
        Me.ToolStripMenuItem54.Name = "ToolStripMenuItem54"
        Me.ToolStripMenuItem54.Size = New System.Drawing.Size(186, 22)
        Me.ToolStripMenuItem54.Text = "Teléfono"
        '
        'ToolStripMenuItem55
        '
        Me.ToolStripMenuItem55.Name = "ToolStripMenuItem55"
        Me.ToolStripMenuItem55.Size = New System.Drawing.Size(186, 22)
        Me.ToolStripMenuItem55.Text = "Email - Cuenta Social"
        '
        'ToolStripSeparator142
        '
        Me.ToolStripSeparator142.Name = "ToolStripSeparator142"
        Me.ToolStripSeparator142.Size = New System.Drawing.Size(183, 6)
        '
        'ToolStripMenuItem56
        '
        Me.ToolStripMenuItem56.Name = "ToolStripMenuItem56"
        Me.ToolStripMenuItem56.Size = New System.Drawing.Size(186, 22)
        Me.ToolStripMenuItem56.Text = "Forma de Ingreso"
        '
        'ToolStripMenuItem57
        '
        Me.ToolStripMenuItem57.Name = "ToolStripMenuItem57"
        Me.ToolStripMenuItem57.Size = New System.Drawing.Size(186, 22)
        Me.ToolStripMenuItem57.Text = "Referencia"
        '
        'ReporteDeCobrosActivosToolStripMenuItem1
        '
        Me.ReporteDeCobrosActivosToolStripMenuItem1.Name = "ReporteDeCobrosActivosToolStripMenuItem1"
        Me.ReporteDeCobrosActivosToolStripMenuItem1.Size = New System.Drawing.Size(231, 22)
        Me.ReporteDeCobrosActivosToolStripMenuItem1.Text = "Reporte de Préstamos Activos"
        '
        'ToolStripSeparator74
        '
        Me.ToolStripSeparator74.Name = "ToolStripSeparator74"
        Me.ToolStripSeparator74.Size = New System.Drawing.Size(228, 6)
        '
        'MostrarGarantíasToolStripMenuItem1
        '
        Me.MostrarGarantíasToolStripMenuItem1.Name = "MostrarGarantíasToolStripMenuItem1"
        Me.MostrarGarantíasToolStripMenuItem1.Size = New System.Drawing.Size(231, 22)
        Me.MostrarGarantíasToolStripMenuItem1.Text = "Mostrar Garantías"
        '
        'VerImágenesDeGarantíaToolStripMenuItem1
        '
        Me.VerImágenesDeGarantíaToolStripMenuItem1.Name = "VerImágenesDeGarantíaToolStripMenuItem1"
        Me.VerImágenesDeGarantíaToolStripMenuItem1.Size = New System.Drawing.Size(231, 22)
        Me.VerImágenesDeGarantíaToolStripMenuItem1.Text = "Ver Imágenes de Garantía"
        '
        'VerDocumentosDeGarantíasToolStripMenuItem1
        '
        Me.VerDocumentosDeGarantíasToolStripMenuItem1.Name = "VerDocumentosDeGarantíasToolStripMenuItem1"
        Me.VerDocumentosDeGarantíasToolStripMenuItem1.Size = New System.Drawing.Size(231, 22)
        Me.VerDocumentosDeGarantíasToolStripMenuItem1.Text = "Ver Documentos de Garantías"
        '
        'ReporteDeGarantíasToolStripMenuItem
        '
        Me.ReporteDeGarantíasToolStripMenuItem.Name = "ReporteDeGarantíasToolStripMenuItem"
        Me.ReporteDeGarantíasToolStripMenuItem.Size = New System.Drawing.Size(231, 22)
        Me.ReporteDeGarantíasToolStripMenuItem.Text = "Reporte de Garantías"
        Me.ReporteDeGarantíasToolStripMenuItem.Visible = False
        '
        'ToolStripSeparator76
        '
        Me.ToolStripSeparator76.Name = "ToolStripSeparator76"
        Me.ToolStripSeparator76.Size = New System.Drawing.Size(228, 6)
        '
        'VerCopiaDeSolicitudToolStripMenuItem1
        '
        Me.VerCopiaDeSolicitudToolStripMenuItem1.Name = "VerCopiaDeSolicitudToolStripMenuItem1"
        Me.VerCopiaDeSolicitudToolStripMenuItem1.Size = New System.Drawing.Size(231, 22)
        Me.VerCopiaDeSolicitudToolStripMenuItem1.Text = "Ver Copia De Solicitud"
        '
        'ToolStripSeparator80
        '
        Me.ToolStripSeparator80.Name = "ToolStripSeparator80"
        Me.ToolStripSeparator80.Size = New System.Drawing.Size(228, 6)
        '
        'VerCopiaDeDocumentoToolStripMenuItem
        '
        Me.VerCopiaDeDocumentoToolStripMenuItem.Name = "VerCopiaDeDocumentoToolStripMenuItem"
        Me.VerCopiaDeDocumentoToolStripMenuItem.Size = New System.Drawing.Size(231, 22)
        Me.VerCopiaDeDocumentoToolStripMenuItem.Text = "Ver Copia de Documento"
        '
        'AgregarDocumentoToolStripMenuItem
        '
        Me.AgregarDocumentoToolStripMenuItem.Name = "AgregarDocumentoToolStripMenuItem"
        Me.AgregarDocumentoToolStripMenuItem.Size = New System.Drawing.Size(231, 22)
        Me.AgregarDocumentoToolStripMenuItem.Text = "Agregar Documento"
        '
        'SegundoCoDeudorToolStripMenuItem1
        '
        Me.SegundoCoDeudorToolStripMenuItem1.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MostrarPréstamosToolStripMenuItem, Me.MásInformaciónToolStripMenuItem2, Me.ToolStripMenuItem64, Me.ReporteDeCobrosActivosToolStripMenuItem2, Me.ToolStripSeparator86, Me.MostrarGarantíasToolStripMenuItem2, Me.VerImágenesDeGarantíasToolStripMenuItem, Me.VerDocumentosDeGarantíasToolStripMenuItem2, Me.ReporteDeGarantíasToolStripMenuItem1, Me.ToolStripSeparator87, Me.VerCopiaDeSolicitudToolStripMenuItem2, Me.ToolStripSeparator88, Me.VerCopiaDeDocumentoToolStripMenuItem1, Me.AgregarDocumentoToolStripMenuItem1})
        Me.SegundoCoDeudorToolStripMenuItem1.Name = "SegundoCoDeudorToolStripMenuItem1"
        Me.SegundoCoDeudorToolStripMenuItem1.Size = New System.Drawing.Size(203, 22)
        Me.SegundoCoDeudorToolStripMenuItem1.Text = "Segundo Co-Deudor"
        '
        'MostrarPréstamosToolStripMenuItem
        '
        Me.MostrarPréstamosToolStripMenuItem.Name = "MostrarPréstamosToolStripMenuItem"
        Me.MostrarPréstamosToolStripMenuItem.Size = New System.Drawing.Size(231, 22)
        Me.MostrarPréstamosToolStripMenuItem.Text = "Mostrar Préstamo"
        '
        'MásInformaciónToolStripMenuItem2
        '
        Me.MásInformaciónToolStripMenuItem2.Name = "MásInformaciónToolStripMenuItem2"
        Me.MásInformaciónToolStripMenuItem2.Size = New System.Drawing.Size(231, 22)
        Me.MásInformaciónToolStripMenuItem2.Text = "Más Información"
        '
        'ToolStripMenuItem64
        '
        Me.ToolStripMenuItem64.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem65, Me.ToolStripMenuItem66, Me.ToolStripMenuItem67, Me.ToolStripSeparator144, Me.ToolStripMenuItem68, Me.ToolStripMenuItem69})
        Me.ToolStripMenuItem64.Name = "ToolStripMenuItem64"
        Me.ToolStripMenuItem64.Size = New System.Drawing.Size(231, 22)
        Me.ToolStripMenuItem64.Text = "Agregar"
        '
        'ToolStripMenuItem65
        '
        Me.ToolStripMenuItem65.Name = "ToolStripMenuItem65"
        Me.ToolStripMenuItem65.Size = New System.Drawing.Size(186, 22)
        Me.ToolStripMenuItem65.Text = "Dirección"
        '
        'ToolStripMenuItem66
        '
        Me.ToolStripMenuItem66.Name = "ToolStripMenuItem66"
        Me.ToolStripMenuItem66.Size = New System.Drawing.Size(186, 22)
        Me.ToolStripMenuItem66.Text = "Teléfono"
        '
        'ToolStripMenuItem67
        '
        Me.ToolStripMenuItem67.Name = "ToolStripMenuItem67"
        Me.ToolStripMenuItem67.Size = New System.Drawing.Size(186, 22)
        Me.ToolStripMenuItem67.Text = "Email - Cuenta Social"
        '
        'ToolStripSeparator144
        '
        Me.ToolStripSeparator144.Name = "ToolStripSeparator144"
        Me.ToolStripSeparator144.Size = New System.Drawing.Size(183, 6)
        '
        'ToolStripMenuItem68
        '
        Me.ToolStripMenuItem68.Name = "ToolStripMenuItem68"
        Me.ToolStripMenuItem68.Size = New System.Drawing.Size(186, 22)
        Me.ToolStripMenuItem68.Text = "Forma de Ingreso"
        '
        'ToolStripMenuItem69
        '
        Me.ToolStripMenuItem69.Name = "ToolStripMenuItem69"
        Me.ToolStripMenuItem69.Size = New System.Drawing.Size(186, 22)
        Me.ToolStripMenuItem69.Text = "Referencia"
        '
        'ReporteDeCobrosActivosToolStripMenuItem2
        '
        Me.ReporteDeCobrosActivosToolStripMenuItem2.Name = "ReporteDeCobrosActivosToolStripMenuItem2"
        Me.ReporteDeCobrosActivosToolStripMenuItem2.Size = New System.Drawing.Size(231, 22)
        Me.ReporteDeCobrosActivosToolStripMenuItem2.Text = "Reporte de Préstamos Activos"
        '
        'ToolStripSeparator86
        '
        Me.ToolStripSeparator86.Name = "ToolStripSeparator86"
        Me.ToolStripSeparator86.Size = New System.Drawing.Size(228, 6)
        '
        'MostrarGarantíasToolStripMenuItem2
        '
        Me.MostrarGarantíasToolStripMenuItem2.Name = "MostrarGarantíasToolStripMenuItem2"
        Me.MostrarGarantíasToolStripMenuItem2.Size = New System.Drawing.Size(231, 22)
        Me.MostrarGarantíasToolStripMenuItem2.Text = "Mostrar Garantías"
        '
        'VerImágenesDeGarantíasToolStripMenuItem
        '
        Me.VerImágenesDeGarantíasToolStripMenuItem.Name = "VerImágenesDeGarantíasToolStripMenuItem"
        Me.VerImágenesDeGarantíasToolStripMenuItem.Size = New System.Drawing.Size(231, 22)
        Me.VerImágenesDeGarantíasToolStripMenuItem.Text = "Ver Imágenes de Garantías"
        '
        'VerDocumentosDeGarantíasToolStripMenuItem2
        '
        Me.VerDocumentosDeGarantíasToolStripMenuItem2.Name = "VerDocumentosDeGarantíasToolStripMenuItem2"
        Me.VerDocumentosDeGarantíasToolStripMenuItem2.Size = New System.Drawing.Size(231, 22)
        Me.VerDocumentosDeGarantíasToolStripMenuItem2.Text = "Ver Documentos de Garantías"
        '
        'ReporteDeGarantíasToolStripMenuItem1
        '
        Me.ReporteDeGarantíasToolStripMenuItem1.Name = "ReporteDeGarantíasToolStripMenuItem1"
        Me.ReporteDeGarantíasToolStripMenuItem1.Size = New System.Drawing.Size(231, 22)
        Me.ReporteDeGarantíasToolStripMenuItem1.Text = "Reporte de Garantías"
        Me.ReporteDeGarantíasToolStripMenuItem1.Visible = False
        '
        'ToolStripSeparator87
        '
        Me.ToolStripSeparator87.Name = "ToolStripSeparator87"
        Me.ToolStripSeparator87.Size = New System.Drawing.Size(228, 6)
        '
        'VerCopiaDeSolicitudToolStripMenuItem2
        '
        Me.VerCopiaDeSolicitudToolStripMenuItem2.Name = "VerCopiaDeSolicitudToolStripMenuItem2"
        Me.VerCopiaDeSolicitudToolStripMenuItem2.Size = New System.Drawing.Size(231, 22)
        Me.VerCopiaDeSolicitudToolStripMenuItem2.Text = "Ver Copia de Solicitud"
        '
        'ToolStripSeparator88
        '
        Me.ToolStripSeparator88.Name = "ToolStripSeparator88"
        Me.ToolStripSeparator88.Size = New System.Drawing.Size(228, 6)
        '
        'VerCopiaDeDocumentoToolStripMenuItem1
        '
        Me.VerCopiaDeDocumentoToolStripMenuItem1.Name = "VerCopiaDeDocumentoToolStripMenuItem1"
        Me.VerCopiaDeDocumentoToolStripMenuItem1.Size = New System.Drawing.Size(231, 22)
        Me.VerCopiaDeDocumentoToolStripMenuItem1.Text = "Ver Copia de Documento"
        '
        'AgregarDocumentoToolStripMenuItem1
        '
        Me.AgregarDocumentoToolStripMenuItem1.Name = "AgregarDocumentoToolStripMenuItem1"
        Me.AgregarDocumentoToolStripMenuItem1.Size = New System.Drawing.Size(231, 22)
        Me.AgregarDocumentoToolStripMenuItem1.Text = "Agregar Documento"
        '
        'OtrosDeudoresToolStripMenuItem
        '
        Me.OtrosDeudoresToolStripMenuItem.Name = "OtrosDeudoresToolStripMenuItem"
        Me.OtrosDeudoresToolStripMenuItem.Size = New System.Drawing.Size(203, 22)
        Me.OtrosDeudoresToolStripMenuItem.Text = "Otros Deudores"
        '
        'ToolStripSeparator14
        '
        Me.ToolStripSeparator14.Name = "ToolStripSeparator14"
        Me.ToolStripSeparator14.Size = New System.Drawing.Size(200, 6)
        '
        'NotificacionesPorEmailToolStripMenuItem
        '
        Me.NotificacionesPorEmailToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AlertaDeAtrasoPorEmailMenuItem, Me.mnuNotificacionPorEmail, Me.mnuAdvertenciaPorEmail, Me.ToolStripSeparator46, Me.NotificaciónManualToolStripMenuItem})
        Me.NotificacionesPorEmailToolStripMenuItem.Enabled = False
        Me.NotificacionesPorEmailToolStripMenuItem.Name = "NotificacionesPorEmailToolStripMenuItem"
        Me.NotificacionesPorEmailToolStripMenuItem.Size = New System.Drawing.Size(203, 22)
        Me.NotificacionesPorEmailToolStripMenuItem.Text = "Notificaciones por Email"
        '
        'AlertaDeAtrasoPorEmailMenuItem
        '
        Me.AlertaDeAtrasoPorEmailMenuItem.Name = "AlertaDeAtrasoPorEmailMenuItem"
        Me.AlertaDeAtrasoPorEmailMenuItem.Size = New System.Drawing.Size(191, 22)
        Me.AlertaDeAtrasoPorEmailMenuItem.Text = "Alerta De Atraso"
        '
        'mnuNotificacionPorEmail
        '
        Me.mnuNotificacionPorEmail.Name = "mnuNotificacionPorEmail"
        Me.mnuNotificacionPorEmail.Size = New System.Drawing.Size(191, 22)
        Me.mnuNotificacionPorEmail.Text = "Notificación de Cobro"
        '
        'mnuAdvertenciaPorEmail
        '
        Me.mnuAdvertenciaPorEmail.Name = "mnuAdvertenciaPorEmail"
        Me.mnuAdvertenciaPorEmail.Size = New System.Drawing.Size(191, 22)
        Me.mnuAdvertenciaPorEmail.Text = "Advertencia Legal"
        '
        'ToolStripSeparator46
        '
        Me.ToolStripSeparator46.Name = "ToolStripSeparator46"
        Me.ToolStripSeparator46.Size = New System.Drawing.Size(188, 6)
        '
        'NotificaciónManualToolStripMenuItem
        '
        Me.NotificaciónManualToolStripMenuItem.Name = "NotificaciónManualToolStripMenuItem"
        Me.NotificaciónManualToolStripMenuItem.Size = New System.Drawing.Size(191, 22)
        Me.NotificaciónManualToolStripMenuItem.Text = "Notificación Manual"
        Me.NotificaciónManualToolStripMenuItem.Visible = False
        '
        'NotifcacionesToolStripMenuItem
        '
        Me.NotifcacionesToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AlertaDeAtrasoToolStripMenuItem, Me.NotificacionDeCobroToolStripMenuItem, Me.AdvertenciaLegalToolStripMenuItem, Me.ToolStripSeparator4, Me.DemandaDePagoSimpleToolStripMenuItem, Me.DemandaDePagoToolStripMenuItem, Me.ToolStripSeparator28, Me.IntimacionDePagoToolStripMenuItem, Me.ToolStripSeparator5, Me.ConfirmarNotificaciónToolStripMenuItem, Me.AnularNotificaciónToolStripMenuItem, Me.ToolStripSeparator3, Me.OfertaDeSaldoToolStripMenuItem, Me.CertificaciónDeDescuentoToolStripMenuItem})
        Me.NotifcacionesToolStripMenuItem.Enabled = False
        Me.NotifcacionesToolStripMenuItem.Name = "NotifcacionesToolStripMenuItem"
        Me.NotifcacionesToolStripMenuItem.Size = New System.Drawing.Size(203, 22)
        Me.NotifcacionesToolStripMenuItem.Text = "Notifcaciones"
        '
        'AlertaDeAtrasoToolStripMenuItem
        '
        Me.AlertaDeAtrasoToolStripMenuItem.Name = "AlertaDeAtrasoToolStripMenuItem"
        Me.AlertaDeAtrasoToolStripMenuItem.Size = New System.Drawing.Size(216, 22)
        Me.AlertaDeAtrasoToolStripMenuItem.Text = "Alerta De Atraso"
        '
        'NotificacionDeCobroToolStripMenuItem
        '
        Me.NotificacionDeCobroToolStripMenuItem.Name = "NotificacionDeCobroToolStripMenuItem"
        Me.NotificacionDeCobroToolStripMenuItem.Size = New System.Drawing.Size(216, 22)
        Me.NotificacionDeCobroToolStripMenuItem.Text = "Notificación de Cobro"
        '
        'AdvertenciaLegalToolStripMenuItem
        '
        Me.AdvertenciaLegalToolStripMenuItem.Name = "AdvertenciaLegalToolStripMenuItem"
        Me.AdvertenciaLegalToolStripMenuItem.Size = New System.Drawing.Size(216, 22)
        Me.AdvertenciaLegalToolStripMenuItem.Text = "Advertencia Legal"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(213, 6)
        '
        'DemandaDePagoSimpleToolStripMenuItem
        '
        Me.DemandaDePagoSimpleToolStripMenuItem.Name = "DemandaDePagoSimpleToolStripMenuItem"
        Me.DemandaDePagoSimpleToolStripMenuItem.Size = New System.Drawing.Size(216, 22)
        Me.DemandaDePagoSimpleToolStripMenuItem.Text = "Demanda de Pago Simple"
        '
        'DemandaDePagoToolStripMenuItem
        '
        Me.DemandaDePagoToolStripMenuItem.Name = "DemandaDePagoToolStripMenuItem"
        Me.DemandaDePagoToolStripMenuItem.Size = New System.Drawing.Size(216, 22)
        Me.DemandaDePagoToolStripMenuItem.Text = "Demanda de Pago"
        '
        'ToolStripSeparator28
        '
        Me.ToolStripSeparator28.Name = "ToolStripSeparator28"
        Me.ToolStripSeparator28.Size = New System.Drawing.Size(213, 6)
        '
        'IntimacionDePagoToolStripMenuItem
        '
        Me.IntimacionDePagoToolStripMenuItem.Name = "IntimacionDePagoToolStripMenuItem"
        Me.IntimacionDePagoToolStripMenuItem.Size = New System.Drawing.Size(216, 22)
        Me.IntimacionDePagoToolStripMenuItem.Text = "Mandamiento de Pago"
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(213, 6)
        '
        'ConfirmarNotificaciónToolStripMenuItem
        '
        Me.ConfirmarNotificaciónToolStripMenuItem.Name = "ConfirmarNotificaciónToolStripMenuItem"
        Me.ConfirmarNotificaciónToolStripMenuItem.Size = New System.Drawing.Size(216, 22)
        Me.ConfirmarNotificaciónToolStripMenuItem.Text = "Confirmar Notificación"
        '
        'AnularNotificaciónToolStripMenuItem
        '
        Me.AnularNotificaciónToolStripMenuItem.Name = "AnularNotificaciónToolStripMenuItem"
        Me.AnularNotificaciónToolStripMenuItem.Size = New System.Drawing.Size(216, 22)
        Me.AnularNotificaciónToolStripMenuItem.Text = "Anular Notificación"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(213, 6)
        '
        'OfertaDeSaldoToolStripMenuItem
        '
        Me.OfertaDeSaldoToolStripMenuItem.Name = "OfertaDeSaldoToolStripMenuItem"
        Me.OfertaDeSaldoToolStripMenuItem.Size = New System.Drawing.Size(216, 22)
        Me.OfertaDeSaldoToolStripMenuItem.Text = "Oferta De Saldo"
        Me.OfertaDeSaldoToolStripMenuItem.Visible = False
        '
        'CertificaciónDeDescuentoToolStripMenuItem
        '
        Me.CertificaciónDeDescuentoToolStripMenuItem.Name = "CertificaciónDeDescuentoToolStripMenuItem"
        Me.CertificaciónDeDescuentoToolStripMenuItem.Size = New System.Drawing.Size(216, 22)
        Me.CertificaciónDeDescuentoToolStripMenuItem.Text = "Certificación de Descuento"
        Me.CertificaciónDeDescuentoToolStripMenuItem.Visible = False
        '
        'ActosToolStripMenuItem
        '
        Me.ActosToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.OposicionATransferenciaToolStripMenuItem, Me.CertificadoDeCargasToolStripMenuItem, Me.ToolStripSeparator40, Me.SolicitudDeFurezaPúblicaToolStripMenuItem, Me.FijaciónDeEdictoToolStripMenuItem, Me.ToolStripSeparator39, Me.EmbargoEjecutivoToolStripMenuItem, Me.ConfirmarEmbargoToolStripMenuItem, Me.ToolStripSeparator47, Me.VentaPorSubastaToolStripMenuItem, Me.DaciónEnPagoToolStripMenuItem, Me.ActoDeCarenciaToolStripMenuItem, Me.ToolStripSeparator52, Me.ActoDeVentaToolStripMenuItem, Me.ActoDeVentaCondicionalToolStripMenuItem, Me.ToolStripSeparator61, Me.ActoPersonalizadoUnoToolStripMenuItem44, Me.ActoPersonalizadoDosToolStripMenuItem45, Me.ActoPersonalizadoTresToolStripMenuItem46, Me.ActoPersonalizadoCuatroToolStripMenuItem44, Me.ActoPersonalizadoCincoToolStripMenuItem45, Me.ToolStripSeparator124})
        Me.ActosToolStripMenuItem.Enabled = False
        Me.ActosToolStripMenuItem.Name = "ActosToolStripMenuItem"
        Me.ActosToolStripMenuItem.Size = New System.Drawing.Size(203, 22)
        Me.ActosToolStripMenuItem.Text = "Actos Legales"
        '
        'OposicionATransferenciaToolStripMenuItem
        '
        Me.OposicionATransferenciaToolStripMenuItem.Name = "OposicionATransferenciaToolStripMenuItem"
        Me.OposicionATransferenciaToolStripMenuItem.Size = New System.Drawing.Size(215, 22)
        Me.OposicionATransferenciaToolStripMenuItem.Text = "Oposicion a Transferencia"
        '
        'CertificadoDeCargasToolStripMenuItem
        '
        Me.CertificadoDeCargasToolStripMenuItem.Name = "CertificadoDeCargasToolStripMenuItem"
        Me.CertificadoDeCargasToolStripMenuItem.Size = New System.Drawing.Size(215, 22)
        Me.CertificadoDeCargasToolStripMenuItem.Text = "Certificado de Cargas"
        Me.CertificadoDeCargasToolStripMenuItem.Visible = False
        '
        'ToolStripSeparator40
        '
        Me.ToolStripSeparator40.Name = "ToolStripSeparator40"
        Me.ToolStripSeparator40.Size = New System.Drawing.Size(212, 6)
        '
        'SolicitudDeFurezaPúblicaToolStripMenuItem
        '
        Me.SolicitudDeFurezaPúblicaToolStripMenuItem.Name = "SolicitudDeFurezaPúblicaToolStripMenuItem"
        Me.SolicitudDeFurezaPúblicaToolStripMenuItem.Size = New System.Drawing.Size(215, 22)
        Me.SolicitudDeFurezaPúblicaToolStripMenuItem.Text = "Solicitud de Fureza Pública"
        '
        'FijaciónDeEdictoToolStripMenuItem
        '
        Me.FijaciónDeEdictoToolStripMenuItem.Name = "FijaciónDeEdictoToolStripMenuItem"
        Me.FijaciónDeEdictoToolStripMenuItem.Size = New System.Drawing.Size(215, 22)
        Me.FijaciónDeEdictoToolStripMenuItem.Text = "Fijación de Edicto"
        '
        'ToolStripSeparator39
        '
        Me.ToolStripSeparator39.Name = "ToolStripSeparator39"
        Me.ToolStripSeparator39.Size = New System.Drawing.Size(212, 6)
        '
        'EmbargoEjecutivoToolStripMenuItem
        '
        Me.EmbargoEjecutivoToolStripMenuItem.Name = "EmbargoEjecutivoToolStripMenuItem"
        Me.EmbargoEjecutivoToolStripMenuItem.Size = New System.Drawing.Size(215, 22)
        Me.EmbargoEjecutivoToolStripMenuItem.Text = "Embargo Ejecutivo"
        '
        'ConfirmarEmbargoToolStripMenuItem
        '
        Me.ConfirmarEmbargoToolStripMenuItem.Name = "ConfirmarEmbargoToolStripMenuItem"
        Me.ConfirmarEmbargoToolStripMenuItem.Size = New System.Drawing.Size(215, 22)
        Me.ConfirmarEmbargoToolStripMenuItem.Text = "Confirmar Embargo"
        '
        'ToolStripSeparator47
        '
        Me.ToolStripSeparator47.Name = "ToolStripSeparator47"
        Me.ToolStripSeparator47.Size = New System.Drawing.Size(212, 6)
        '
        'VentaPorSubastaToolStripMenuItem
        '
        Me.VentaPorSubastaToolStripMenuItem.Name = "VentaPorSubastaToolStripMenuItem"
        Me.VentaPorSubastaToolStripMenuItem.Size = New System.Drawing.Size(215, 22)
        Me.VentaPorSubastaToolStripMenuItem.Text = "Venta Por Subasta"
        '
        'DaciónEnPagoToolStripMenuItem
        '
        Me.DaciónEnPagoToolStripMenuItem.Name = "DaciónEnPagoToolStripMenuItem"
        Me.DaciónEnPagoToolStripMenuItem.Size = New System.Drawing.Size(215, 22)
        Me.DaciónEnPagoToolStripMenuItem.Text = "Dación En Pago"
        '
        'ActoDeCarenciaToolStripMenuItem
        '
        Me.ActoDeCarenciaToolStripMenuItem.Name = "ActoDeCarenciaToolStripMenuItem"
        Me.ActoDeCarenciaToolStripMenuItem.Size = New System.Drawing.Size(215, 22)
        Me.ActoDeCarenciaToolStripMenuItem.Text = "Acto de Carencia"
        Me.ActoDeCarenciaToolStripMenuItem.Visible = False
        '
        'ToolStripSeparator52
        '
        Me.ToolStripSeparator52.Name = "ToolStripSeparator52"
        Me.ToolStripSeparator52.Size = New System.Drawing.Size(212, 6)
        '
        'ActoDeVentaToolStripMenuItem
        '
        Me.ActoDeVentaToolStripMenuItem.Name = "ActoDeVentaToolStripMenuItem"
        Me.ActoDeVentaToolStripMenuItem.Size = New System.Drawing.Size(215, 22)
        Me.ActoDeVentaToolStripMenuItem.Text = "Acto De Venta"
        '
        'ActoDeVentaCondicionalToolStripMenuItem
        '
        Me.ActoDeVentaCondicionalToolStripMenuItem.Name = "ActoDeVentaCondicionalToolStripMenuItem"
        Me.ActoDeVentaCondicionalToolStripMenuItem.Size = New System.Drawing.Size(215, 22)
        Me.ActoDeVentaCondicionalToolStripMenuItem.Text = "Acto De Venta Condicional"
        '
        'ToolStripSeparator61
        '
        Me.ToolStripSeparator61.Name = "ToolStripSeparator61"
        Me.ToolStripSeparator61.Size = New System.Drawing.Size(212, 6)
        '
        'ActoPersonalizadoUnoToolStripMenuItem44
        '
        Me.ActoPersonalizadoUnoToolStripMenuItem44.Name = "ActoPersonalizadoUnoToolStripMenuItem44"
        Me.ActoPersonalizadoUnoToolStripMenuItem44.Size = New System.Drawing.Size(215, 22)
        Me.ActoPersonalizadoUnoToolStripMenuItem44.Text = "Acto Personalizado Uno"
        '
        'ActoPersonalizadoDosToolStripMenuItem45
        '
        Me.ActoPersonalizadoDosToolStripMenuItem45.Name = "ActoPersonalizadoDosToolStripMenuItem45"
        Me.ActoPersonalizadoDosToolStripMenuItem45.Size = New System.Drawing.Size(215, 22)
        Me.ActoPersonalizadoDosToolStripMenuItem45.Text = "Acto Personalizado Dos"
        '
        'ActoPersonalizadoTresToolStripMenuItem46
        '
        Me.ActoPersonalizadoTresToolStripMenuItem46.Name = "ActoPersonalizadoTresToolStripMenuItem46"
        Me.ActoPersonalizadoTresToolStripMenuItem46.Size = New System.Drawing.Size(215, 22)
        Me.ActoPersonalizadoTresToolStripMenuItem46.Text = "Acto Personalizado Tres"
        '
        'ActoPersonalizadoCuatroToolStripMenuItem44
        '
        Me.ActoPersonalizadoCuatroToolStripMenuItem44.Name = "ActoPersonalizadoCuatroToolStripMenuItem44"
        Me.ActoPersonalizadoCuatroToolStripMenuItem44.Size = New System.Drawing.Size(215, 22)
        Me.ActoPersonalizadoCuatroToolStripMenuItem44.Text = "Acto Personalizado Cuatro"
        '
        'ActoPersonalizadoCincoToolStripMenuItem45
        '
        Me.ActoPersonalizadoCincoToolStripMenuItem45.Name = "ActoPersonalizadoCincoToolStripMenuItem45"
        Me.ActoPersonalizadoCincoToolStripMenuItem45.Size = New System.Drawing.Size(215, 22)
        Me.ActoPersonalizadoCincoToolStripMenuItem45.Text = "Acto Personalizado Cinco"
        '
        'ToolStripSeparator124
        '
        Me.ToolStripSeparator124.Name = "ToolStripSeparator124"
        Me.ToolStripSeparator124.Size = New System.Drawing.Size(212, 6)
        '
        'ToolStripSeparator20
        '
        Me.ToolStripSeparator20.Name = "ToolStripSeparator20"
        Me.ToolStripSeparator20.Size = New System.Drawing.Size(200, 6)
        '
        'GruposToolStripMenuItem
        '
        Me.GruposToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AñadirAGrupoToolStripMenuItem1, Me.ToolStripSeparator45, Me.RetirarDeGrupoToolStripMenuItem, Me.RetirarDeGruposToolStripMenuItem, Me.MostrarGrupoToolStripMenuItem})
        Me.GruposToolStripMenuItem.Name = "GruposToolStripMenuItem"
        Me.GruposToolStripMenuItem.Size = New System.Drawing.Size(203, 22)
        Me.GruposToolStripMenuItem.Text = "Carteras"
        '
        'AñadirAGrupoToolStripMenuItem1
        '
        Me.AñadirAGrupoToolStripMenuItem1.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripAddGrupoBox})
        Me.AñadirAGrupoToolStripMenuItem1.Name = "AñadirAGrupoToolStripMenuItem1"
        Me.AñadirAGrupoToolStripMenuItem1.Size = New System.Drawing.Size(170, 22)
        Me.AñadirAGrupoToolStripMenuItem1.Text = "Añadir a Cartera"
        '
        'ToolStripAddGrupoBox
        '
        Me.ToolStripAddGrupoBox.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.ToolStripAddGrupoBox.MaxLength = 32
        Me.ToolStripAddGrupoBox.Name = "ToolStripAddGrupoBox"
        Me.ToolStripAddGrupoBox.Size = New System.Drawing.Size(150, 23)
        '
        'ToolStripSeparator45
        '
        Me.ToolStripSeparator45.Name = "ToolStripSeparator45"
        Me.ToolStripSeparator45.Size = New System.Drawing.Size(167, 6)
        '
        'RetirarDeGrupoToolStripMenuItem
        '
        Me.RetirarDeGrupoToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripSubtractGrupoBox})
        Me.RetirarDeGrupoToolStripMenuItem.Name = "RetirarDeGrupoToolStripMenuItem"
        Me.RetirarDeGrupoToolStripMenuItem.Size = New System.Drawing.Size(170, 22)
        Me.RetirarDeGrupoToolStripMenuItem.Text = "Retirar de Cartera"
        '
        'ToolStripSubtractGrupoBox
        '
        Me.ToolStripSubtractGrupoBox.Name = "ToolStripSubtractGrupoBox"
        Me.ToolStripSubtractGrupoBox.Size = New System.Drawing.Size(150, 23)
        '
        'RetirarDeGruposToolStripMenuItem
        '
        Me.RetirarDeGruposToolStripMenuItem.Name = "RetirarDeGruposToolStripMenuItem"
        Me.RetirarDeGruposToolStripMenuItem.Size = New System.Drawing.Size(170, 22)
        Me.RetirarDeGruposToolStripMenuItem.Text = "Retirar de Carteras"
        '
        'MostrarGrupoToolStripMenuItem
        '
        Me.MostrarGrupoToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MostrarGrupoToolStripComboBox3})
        Me.MostrarGrupoToolStripMenuItem.Name = "MostrarGrupoToolStripMenuItem"
        Me.MostrarGrupoToolStripMenuItem.Size = New System.Drawing.Size(170, 22)
        Me.MostrarGrupoToolStripMenuItem.Text = "Mostrar Cartera"
        Me.MostrarGrupoToolStripMenuItem.Visible = False
        '
        'MostrarGrupoToolStripComboBox3
        '
        Me.MostrarGrupoToolStripComboBox3.Name = "MostrarGrupoToolStripComboBox3"
        Me.MostrarGrupoToolStripComboBox3.Size = New System.Drawing.Size(150, 23)
        '
        'ApartarToolStripMenuItem
        '
        Me.ApartarToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ClienteToolStripMenuItem, Me.CoDeudorToolStripMenuItem1, Me.ToolStripSeparator62, Me.EstadoToolStripMenuItem, Me.EtapaToolStripMenuItem, Me.TérminoToolStripMenuItem, Me.FrecuenciaToolStripMenuItem, Me.ToolStripSeparator9, Me.PrestadoToolStripMenuItem, Me.CuotasToolStripMenuItem, Me.PagosToolStripMenuItem, Me.ToolStripSeparator10, Me.MesToolStripMenuItem, Me.AñoToolStripMenuItem1, Me.ToolStripSeparator89, Me.TipoDePréstamoToolStripMenuItem, Me.MétodoDeCálculoToolStripMenuItem})
        Me.ApartarToolStripMenuItem.Name = "ApartarToolStripMenuItem"
        Me.ApartarToolStripMenuItem.Size = New System.Drawing.Size(203, 22)
        Me.ApartarToolStripMenuItem.Text = "Apartar Este"
        Me.ApartarToolStripMenuItem.Visible = False
        '
        'ClienteToolStripMenuItem
        '
        Me.ClienteToolStripMenuItem.Name = "ClienteToolStripMenuItem"
        Me.ClienteToolStripMenuItem.Size = New System.Drawing.Size(175, 22)
        Me.ClienteToolStripMenuItem.Text = "Cliente"
        '
        'CoDeudorToolStripMenuItem1
        '
        Me.CoDeudorToolStripMenuItem1.Name = "CoDeudorToolStripMenuItem1"
        Me.CoDeudorToolStripMenuItem1.Size = New System.Drawing.Size(175, 22)
        Me.CoDeudorToolStripMenuItem1.Text = "Co-Deudor"
        '
        'ToolStripSeparator62
        '
        Me.ToolStripSeparator62.Name = "ToolStripSeparator62"
        Me.ToolStripSeparator62.Size = New System.Drawing.Size(172, 6)
        '
        'EstadoToolStripMenuItem
        '
        Me.EstadoToolStripMenuItem.Name = "EstadoToolStripMenuItem"
        Me.EstadoToolStripMenuItem.Size = New System.Drawing.Size(175, 22)
        Me.EstadoToolStripMenuItem.Text = "Estado"
        '
        'EtapaToolStripMenuItem
        '
        Me.EtapaToolStripMenuItem.Name = "EtapaToolStripMenuItem"
        Me.EtapaToolStripMenuItem.Size = New System.Drawing.Size(175, 22)
        Me.EtapaToolStripMenuItem.Text = "Etapa"
        '
        'TérminoToolStripMenuItem
        '
        Me.TérminoToolStripMenuItem.Name = "TérminoToolStripMenuItem"
        Me.TérminoToolStripMenuItem.Size = New System.Drawing.Size(175, 22)
        Me.TérminoToolStripMenuItem.Text = "Término"
        '
        'FrecuenciaToolStripMenuItem
        '
        Me.FrecuenciaToolStripMenuItem.Name = "FrecuenciaToolStripMenuItem"
        Me.FrecuenciaToolStripMenuItem.Size = New System.Drawing.Size(175, 22)
        Me.FrecuenciaToolStripMenuItem.Text = "Ciclo De Pagos"
        '
        'ToolStripSeparator9
        '
        Me.ToolStripSeparator9.Name = "ToolStripSeparator9"
        Me.ToolStripSeparator9.Size = New System.Drawing.Size(172, 6)
        '
        'PrestadoToolStripMenuItem
        '
        Me.PrestadoToolStripMenuItem.Name = "PrestadoToolStripMenuItem"
        Me.PrestadoToolStripMenuItem.Size = New System.Drawing.Size(175, 22)
        Me.PrestadoToolStripMenuItem.Text = "Prestado"
        '
        'CuotasToolStripMenuItem
        '
        Me.CuotasToolStripMenuItem.Name = "CuotasToolStripMenuItem"
        Me.CuotasToolStripMenuItem.Size = New System.Drawing.Size(175, 22)
        Me.CuotasToolStripMenuItem.Text = "Cuotas"
        '
        'PagosToolStripMenuItem
        '
        Me.PagosToolStripMenuItem.Name = "PagosToolStripMenuItem"
        Me.PagosToolStripMenuItem.Size = New System.Drawing.Size(175, 22)
        Me.PagosToolStripMenuItem.Text = "Pagos"
        '
        'ToolStripSeparator10
        '
        Me.ToolStripSeparator10.Name = "ToolStripSeparator10"
        Me.ToolStripSeparator10.Size = New System.Drawing.Size(172, 6)
        '
        'MesToolStripMenuItem
        '
        Me.MesToolStripMenuItem.Name = "MesToolStripMenuItem"
        Me.MesToolStripMenuItem.Size = New System.Drawing.Size(175, 22)
        Me.MesToolStripMenuItem.Text = "Mes Gestionado"
        '
        'AñoToolStripMenuItem1
        '
        Me.AñoToolStripMenuItem1.Name = "AñoToolStripMenuItem1"
        Me.AñoToolStripMenuItem1.Size = New System.Drawing.Size(175, 22)
        Me.AñoToolStripMenuItem1.Text = "Año Gestionado"
        '
        'ToolStripSeparator89
        '
        Me.ToolStripSeparator89.Name = "ToolStripSeparator89"
        Me.ToolStripSeparator89.Size = New System.Drawing.Size(172, 6)
        '
        'TipoDePréstamoToolStripMenuItem
        '
        Me.TipoDePréstamoToolStripMenuItem.Name = "TipoDePréstamoToolStripMenuItem"
        Me.TipoDePréstamoToolStripMenuItem.Size = New System.Drawing.Size(175, 22)
        Me.TipoDePréstamoToolStripMenuItem.Text = "Tipo de Contrato"
        '
        'MétodoDeCálculoToolStripMenuItem
        '
        Me.MétodoDeCálculoToolStripMenuItem.Name = "MétodoDeCálculoToolStripMenuItem"
        Me.MétodoDeCálculoToolStripMenuItem.Size = New System.Drawing.Size(175, 22)
        Me.MétodoDeCálculoToolStripMenuItem.Text = "Método de Cálculo"
        '
        'ToolStripSeparator11
        '
        Me.ToolStripSeparator11.Name = "ToolStripSeparator11"
        Me.ToolStripSeparator11.Size = New System.Drawing.Size(200, 6)
        '
        'ManejoToolStripMenuItem
        '
        Me.ManejoToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ReasignarRepToolStripMenuItem1, Me.ReasignarRepresentanteToolStripMenuItem, Me.ReasignarEncargadosToolStrip, Me.ReasignarCobradorToolStripMenuItem, Me.ReasignarToolStrip, Me.AsignarNotarioToolStripMenuItem, Me.AsignarNotarioToolStrip, Me.AsignarFirmaLegalOAbogadoToolStripMenuItem, Me.AsignarAbogadoComboBox, Me.AsignarAlguacilToolStripMenuItem, Me.AsignarAlguacilComboBox, Me.RecursoHumanoToolStripMenuItem, Me.RecursoHumanoComboBox})
        Me.ManejoToolStripMenuItem.Name = "ManejoToolStripMenuItem"
        Me.ManejoToolStripMenuItem.Size = New System.Drawing.Size(203, 22)
        Me.ManejoToolStripMenuItem.Text = "Recursos Humanos"
        '
        'ReasignarRepToolStripMenuItem1
        '
        Me.ReasignarRepToolStripMenuItem1.Enabled = False
        Me.ReasignarRepToolStripMenuItem1.Name = "ReasignarRepToolStripMenuItem1"
        Me.ReasignarRepToolStripMenuItem1.Size = New System.Drawing.Size(340, 22)
        Me.ReasignarRepToolStripMenuItem1.Text = "Reasignar Rep"
        Me.ReasignarRepToolStripMenuItem1.Visible = False
        '
        'ReasignarRepresentanteToolStripMenuItem
        '
        Me.ReasignarRepresentanteToolStripMenuItem.BackColor = System.Drawing.SystemColors.GradientActiveCaption
        Me.ReasignarRepresentanteToolStripMenuItem.Enabled = False
        Me.ReasignarRepresentanteToolStripMenuItem.Name = "ReasignarRepresentanteToolStripMenuItem"
        Me.ReasignarRepresentanteToolStripMenuItem.Size = New System.Drawing.Size(340, 22)
        Me.ReasignarRepresentanteToolStripMenuItem.Text = "Encargados"
        '
        'ReasignarEncargadosToolStrip
        '
        Me.ReasignarEncargadosToolStrip.Enabled = False
        Me.ReasignarEncargadosToolStrip.Name = "ReasignarEncargadosToolStrip"
        Me.ReasignarEncargadosToolStrip.Size = New System.Drawing.Size(280, 23)
        Me.ReasignarEncargadosToolStrip.Text = "Reasignar Gerente"
        '
        'ReasignarCobradorToolStripMenuItem
        '
        Me.ReasignarCobradorToolStripMenuItem.BackColor = System.Drawing.SystemColors.GradientActiveCaption
        Me.ReasignarCobradorToolStripMenuItem.Enabled = False
        Me.ReasignarCobradorToolStripMenuItem.Name = "ReasignarCobradorToolStripMenuItem"
        Me.ReasignarCobradorToolStripMenuItem.Size = New System.Drawing.Size(340, 22)
        Me.ReasignarCobradorToolStripMenuItem.Text = "Cobradores"
        '
        'ReasignarToolStrip
        '
        Me.ReasignarToolStrip.Enabled = False
        Me.ReasignarToolStrip.Name = "ReasignarToolStrip"
        Me.ReasignarToolStrip.Size = New System.Drawing.Size(280, 23)
        Me.ReasignarToolStrip.Text = "Reasignar Cobrador"
        '
        'AsignarNotarioToolStripMenuItem
        '
        Me.AsignarNotarioToolStripMenuItem.BackColor = System.Drawing.SystemColors.GradientActiveCaption
        Me.AsignarNotarioToolStripMenuItem.Enabled = False
        Me.AsignarNotarioToolStripMenuItem.Name = "AsignarNotarioToolStripMenuItem"
        Me.AsignarNotarioToolStripMenuItem.Size = New System.Drawing.Size(340, 22)
        Me.AsignarNotarioToolStripMenuItem.Text = "Notarios"
        '
        'AsignarNotarioToolStrip
        '
        Me.AsignarNotarioToolStrip.Enabled = False
        Me.AsignarNotarioToolStrip.Name = "AsignarNotarioToolStrip"
        Me.AsignarNotarioToolStrip.Size = New System.Drawing.Size(280, 23)
        Me.AsignarNotarioToolStrip.Text = "Asignar Notario"
        '
        'AsignarFirmaLegalOAbogadoToolStripMenuItem
        '
        Me.AsignarFirmaLegalOAbogadoToolStripMenuItem.BackColor = System.Drawing.SystemColors.GradientActiveCaption
        Me.AsignarFirmaLegalOAbogadoToolStripMenuItem.Enabled = False
        Me.AsignarFirmaLegalOAbogadoToolStripMenuItem.Name = "AsignarFirmaLegalOAbogadoToolStripMenuItem"
        Me.AsignarFirmaLegalOAbogadoToolStripMenuItem.Size = New System.Drawing.Size(340, 22)
        Me.AsignarFirmaLegalOAbogadoToolStripMenuItem.Text = "Abogados"
        '
        'AsignarAbogadoComboBox
        '
        Me.AsignarAbogadoComboBox.Enabled = False
        Me.AsignarAbogadoComboBox.Name = "AsignarAbogadoComboBox"
        Me.AsignarAbogadoComboBox.Size = New System.Drawing.Size(280, 23)
        Me.AsignarAbogadoComboBox.Text = "Asignar Abogado"
        '
        'AsignarAlguacilToolStripMenuItem
        '
        Me.AsignarAlguacilToolStripMenuItem.BackColor = System.Drawing.SystemColors.GradientActiveCaption
        Me.AsignarAlguacilToolStripMenuItem.Enabled = False
        Me.AsignarAlguacilToolStripMenuItem.Name = "AsignarAlguacilToolStripMenuItem"
        Me.AsignarAlguacilToolStripMenuItem.Size = New System.Drawing.Size(340, 22)
        Me.AsignarAlguacilToolStripMenuItem.Text = "Alguaciles"
        '
        'AsignarAlguacilComboBox
        '
        Me.AsignarAlguacilComboBox.Enabled = False
        Me.AsignarAlguacilComboBox.Name = "AsignarAlguacilComboBox"
        Me.AsignarAlguacilComboBox.Size = New System.Drawing.Size(280, 23)
        Me.AsignarAlguacilComboBox.Text = "Asignar Alguacil"
        '
        'RecursoHumanoToolStripMenuItem
        '
        Me.RecursoHumanoToolStripMenuItem.BackColor = System.Drawing.SystemColors.GradientActiveCaption
        Me.RecursoHumanoToolStripMenuItem.Enabled = False
        Me.RecursoHumanoToolStripMenuItem.Name = "RecursoHumanoToolStripMenuItem"
        Me.RecursoHumanoToolStripMenuItem.Size = New System.Drawing.Size(340, 22)
        Me.RecursoHumanoToolStripMenuItem.Text = "Recurso Humano"
        Me.RecursoHumanoToolStripMenuItem.Visible = False
        '
        'RecursoHumanoComboBox
        '
        Me.RecursoHumanoComboBox.Enabled = False
        Me.RecursoHumanoComboBox.Name = "RecursoHumanoComboBox"
        Me.RecursoHumanoComboBox.Size = New System.Drawing.Size(280, 23)
        Me.RecursoHumanoComboBox.Visible = False
        '
        'ModificarToolStripMenuItem
        '
        Me.ModificarToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.EditarPréstamoToolStripMenuItem, Me.RevolverToolStripMenuItem, Me.ToolStripSeparator96, Me.RefinanciarToolStripMenuItem, Me.RenegociarToolStripMenuItem, Me.ToolStripSeparator72, Me.ModificarPagosToolStripMenuItem, Me.CambiarFechaToolStripMenuItem, Me.FechasEnCuotasToolStripMenuItem, Me.SaltarFechaDeCuotaToolStripMenuItem, Me.RecalcularFechaInicialToolStripMenuItem, Me.ToolStripSeparator36, Me.EliminarSegurosActivosToolStripMenuItem, Me.AgregarCuotasToolStripMenuItem, Me.ModificarTérminoToolStripMenuItem})
        Me.ModificarToolStripMenuItem.Name = "ModificarToolStripMenuItem"
        Me.ModificarToolStripMenuItem.Size = New System.Drawing.Size(203, 22)
        Me.ModificarToolStripMenuItem.Text = "Modificar"
        '
        'EditarPréstamoToolStripMenuItem
        '
        Me.EditarPréstamoToolStripMenuItem.Enabled = False
        Me.EditarPréstamoToolStripMenuItem.Name = "EditarPréstamoToolStripMenuItem"
        Me.EditarPréstamoToolStripMenuItem.Size = New System.Drawing.Size(214, 22)
        Me.EditarPréstamoToolStripMenuItem.Text = "Editar Préstamo"
        '
        'RevolverToolStripMenuItem
        '
        Me.RevolverToolStripMenuItem.Enabled = False
        Me.RevolverToolStripMenuItem.Name = "RevolverToolStripMenuItem"
        Me.RevolverToolStripMenuItem.Size = New System.Drawing.Size(214, 22)
        Me.RevolverToolStripMenuItem.Text = "Reacreditar Préstamo"
        '
        'ToolStripSeparator96
        '
        Me.ToolStripSeparator96.Name = "ToolStripSeparator96"
        Me.ToolStripSeparator96.Size = New System.Drawing.Size(211, 6)
        '
        'RefinanciarToolStripMenuItem
        '
        Me.RefinanciarToolStripMenuItem.Enabled = False
        Me.RefinanciarToolStripMenuItem.Name = "RefinanciarToolStripMenuItem"
        Me.RefinanciarToolStripMenuItem.Size = New System.Drawing.Size(214, 22)
        Me.RefinanciarToolStripMenuItem.Text = "Refinanciar Préstamo"
        '
        'RenegociarToolStripMenuItem
        '
        Me.RenegociarToolStripMenuItem.Enabled = False
        Me.RenegociarToolStripMenuItem.Name = "RenegociarToolStripMenuItem"
        Me.RenegociarToolStripMenuItem.Size = New System.Drawing.Size(214, 22)
        Me.RenegociarToolStripMenuItem.Text = "Renegociar Préstamo"
        '
        'ToolStripSeparator72
        '
        Me.ToolStripSeparator72.Name = "ToolStripSeparator72"
        Me.ToolStripSeparator72.Size = New System.Drawing.Size(211, 6)
        '
        'ModificarPagosToolStripMenuItem
        '
        Me.ModificarPagosToolStripMenuItem.Enabled = False
        Me.ModificarPagosToolStripMenuItem.Name = "ModificarPagosToolStripMenuItem"
        Me.ModificarPagosToolStripMenuItem.Size = New System.Drawing.Size(214, 22)
        Me.ModificarPagosToolStripMenuItem.Text = "Modificar Pagos"
        '
        'CambiarFechaToolStripMenuItem
        '
        Me.CambiarFechaToolStripMenuItem.Enabled = False
        Me.CambiarFechaToolStripMenuItem.Name = "CambiarFechaToolStripMenuItem"
        Me.CambiarFechaToolStripMenuItem.Size = New System.Drawing.Size(214, 22)
        Me.CambiarFechaToolStripMenuItem.Text = "Cambiar Fecha"
        '
        'FechasEnCuotasToolStripMenuItem
        '
        Me.FechasEnCuotasToolStripMenuItem.Enabled = False
        Me.FechasEnCuotasToolStripMenuItem.Name = "FechasEnCuotasToolStripMenuItem"
        Me.FechasEnCuotasToolStripMenuItem.Size = New System.Drawing.Size(214, 22)
        Me.FechasEnCuotasToolStripMenuItem.Text = "Cambiar Fechas En Cuotas"
        Me.FechasEnCuotasToolStripMenuItem.ToolTipText = "Modificar fechas en cuotas activas sin vencerse"
        '
        'SaltarFechaDeCuotaToolStripMenuItem
        '
        Me.SaltarFechaDeCuotaToolStripMenuItem.Enabled = False
        Me.SaltarFechaDeCuotaToolStripMenuItem.Name = "SaltarFechaDeCuotaToolStripMenuItem"
        Me.SaltarFechaDeCuotaToolStripMenuItem.Size = New System.Drawing.Size(214, 22)
        Me.SaltarFechaDeCuotaToolStripMenuItem.Text = "Saltar Fecha De Cuota"
        '
        'RecalcularFechaInicialToolStripMenuItem
        '
        Me.RecalcularFechaInicialToolStripMenuItem.Name = "RecalcularFechaInicialToolStripMenuItem"
        Me.RecalcularFechaInicialToolStripMenuItem.Size = New System.Drawing.Size(214, 22)
        Me.RecalcularFechaInicialToolStripMenuItem.Text = "Recalcular Fecha Inicial"
        '
        'ToolStripSeparator36
        '
        Me.ToolStripSeparator36.Name = "ToolStripSeparator36"
        Me.ToolStripSeparator36.Size = New System.Drawing.Size(211, 6)
        '
        'EliminarSegurosActivosToolStripMenuItem
        '
        Me.EliminarSegurosActivosToolStripMenuItem.Enabled = False
        Me.EliminarSegurosActivosToolStripMenuItem.Name = "EliminarSegurosActivosToolStripMenuItem"
        Me.EliminarSegurosActivosToolStripMenuItem.Size = New System.Drawing.Size(214, 22)
        Me.EliminarSegurosActivosToolStripMenuItem.Text = "Eliminar Seguros Activos"
        '
        'AgregarCuotasToolStripMenuItem
        '
        Me.AgregarCuotasToolStripMenuItem.Enabled = False
        Me.AgregarCuotasToolStripMenuItem.Name = "AgregarCuotasToolStripMenuItem"
        Me.AgregarCuotasToolStripMenuItem.Size = New System.Drawing.Size(214, 22)
        Me.AgregarCuotasToolStripMenuItem.Text = "Agregar Cuotas"
        Me.AgregarCuotasToolStripMenuItem.Visible = False
        '
        'ModificarTérminoToolStripMenuItem
        '
        Me.ModificarTérminoToolStripMenuItem.Enabled = False
        Me.ModificarTérminoToolStripMenuItem.Name = "ModificarTérminoToolStripMenuItem"
        Me.ModificarTérminoToolStripMenuItem.Size = New System.Drawing.Size(214, 22)
        Me.ModificarTérminoToolStripMenuItem.Text = "Modificar Término"
        Me.ModificarTérminoToolStripMenuItem.Visible = False
        '
        'ModificarEstadoToolStripMenuItem
        '
        Me.ModificarEstadoToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AnularToolStripMenuItem, Me.CancelarToolStripMenuItem, Me.ReactivarToolStripMenuItem, Me.ToolStripSeparator75, Me.PasarALegalToolStripMenuItem, Me.RetirarComoPerdidoToolStripMenuItem, Me.RetirarPerdiendoToolStripMenuItem, Me.ToolStripSeparator111, Me.RetirarPorBancaRotaToolStripMenuItem, Me.CerrarPorDaciónEnPagoToolStripMenuItem, Me.ToolStripSeparator24, Me.CambiarASaldadoToolStripMenuItem, Me.RefinanciarManualmenteToolStripMenuItem, Me.RenegociarManualmenteToolStripMenuItem})
        Me.ModificarEstadoToolStripMenuItem.Name = "ModificarEstadoToolStripMenuItem"
        Me.ModificarEstadoToolStripMenuItem.Size = New System.Drawing.Size(203, 22)
        Me.ModificarEstadoToolStripMenuItem.Text = "Modificar Estado"
        '
        'AnularToolStripMenuItem
        '
        Me.AnularToolStripMenuItem.Enabled = False
        Me.AnularToolStripMenuItem.Name = "AnularToolStripMenuItem"
        Me.AnularToolStripMenuItem.Size = New System.Drawing.Size(213, 22)
        Me.AnularToolStripMenuItem.Text = "Anular Préstamo"
        '
        'CancelarToolStripMenuItem
        '
        Me.CancelarToolStripMenuItem.Enabled = False
        Me.CancelarToolStripMenuItem.Name = "CancelarToolStripMenuItem"
        Me.CancelarToolStripMenuItem.Size = New System.Drawing.Size(213, 22)
        Me.CancelarToolStripMenuItem.Text = "Suspender Préstamo"
        '
        'ReactivarToolStripMenuItem
        '
        Me.ReactivarToolStripMenuItem.Enabled = False
        Me.ReactivarToolStripMenuItem.Name = "ReactivarToolStripMenuItem"
        Me.ReactivarToolStripMenuItem.Size = New System.Drawing.Size(213, 22)
        Me.ReactivarToolStripMenuItem.Text = "Reactivar Préstamo"
        '
        'ToolStripSeparator75
        '
        Me.ToolStripSeparator75.Name = "ToolStripSeparator75"
        Me.ToolStripSeparator75.Size = New System.Drawing.Size(210, 6)
        '
        'PasarALegalToolStripMenuItem
        '
        Me.PasarALegalToolStripMenuItem.Name = "PasarALegalToolStripMenuItem"
        Me.PasarALegalToolStripMenuItem.Size = New System.Drawing.Size(213, 22)
        Me.PasarALegalToolStripMenuItem.Text = "Pasar a Legal"
        '
        'RetirarComoPerdidoToolStripMenuItem
        '
        Me.RetirarComoPerdidoToolStripMenuItem.Enabled = False
        Me.RetirarComoPerdidoToolStripMenuItem.Name = "RetirarComoPerdidoToolStripMenuItem"
        Me.RetirarComoPerdidoToolStripMenuItem.Size = New System.Drawing.Size(213, 22)
        Me.RetirarComoPerdidoToolStripMenuItem.Text = "Retirar Como Perdido"
        '
        'RetirarPerdiendoToolStripMenuItem
        '
        Me.RetirarPerdiendoToolStripMenuItem.Enabled = False
        Me.RetirarPerdiendoToolStripMenuItem.Name = "RetirarPerdiendoToolStripMenuItem"
        Me.RetirarPerdiendoToolStripMenuItem.Size = New System.Drawing.Size(213, 22)
        Me.RetirarPerdiendoToolStripMenuItem.Text = "Retirar Perdiendo"
        '
        'ToolStripSeparator111
        '
        Me.ToolStripSeparator111.Name = "ToolStripSeparator111"
        Me.ToolStripSeparator111.Size = New System.Drawing.Size(210, 6)
        '
        'RetirarPorBancaRotaToolStripMenuItem
        '
        Me.RetirarPorBancaRotaToolStripMenuItem.Enabled = False
        Me.RetirarPorBancaRotaToolStripMenuItem.Name = "RetirarPorBancaRotaToolStripMenuItem"
        Me.RetirarPorBancaRotaToolStripMenuItem.Size = New System.Drawing.Size(213, 22)
        Me.RetirarPorBancaRotaToolStripMenuItem.Text = "Cerrar Por Banca Rota"
        '
        'CerrarPorDaciónEnPagoToolStripMenuItem
        '
        Me.CerrarPorDaciónEnPagoToolStripMenuItem.Enabled = False
        Me.CerrarPorDaciónEnPagoToolStripMenuItem.Name = "CerrarPorDaciónEnPagoToolStripMenuItem"
        Me.CerrarPorDaciónEnPagoToolStripMenuItem.Size = New System.Drawing.Size(213, 22)
        Me.CerrarPorDaciónEnPagoToolStripMenuItem.Text = "Cerrar Por Dación En Pago"
        '
        'ToolStripSeparator24
        '
        Me.ToolStripSeparator24.Name = "ToolStripSeparator24"
        Me.ToolStripSeparator24.Size = New System.Drawing.Size(210, 6)
        '
        'CambiarASaldadoToolStripMenuItem
        '
        Me.CambiarASaldadoToolStripMenuItem.Enabled = False
        Me.CambiarASaldadoToolStripMenuItem.Name = "CambiarASaldadoToolStripMenuItem"
        Me.CambiarASaldadoToolStripMenuItem.Size = New System.Drawing.Size(213, 22)
        Me.CambiarASaldadoToolStripMenuItem.Text = "Cambiar a Saldado"
        '
        'RefinanciarManualmenteToolStripMenuItem
        '
        Me.RefinanciarManualmenteToolStripMenuItem.Enabled = False
        Me.RefinanciarManualmenteToolStripMenuItem.Name = "RefinanciarManualmenteToolStripMenuItem"
        Me.RefinanciarManualmenteToolStripMenuItem.Size = New System.Drawing.Size(213, 22)
        Me.RefinanciarManualmenteToolStripMenuItem.Text = "Refinanciar Manualmente"
        '
        'RenegociarManualmenteToolStripMenuItem
        '
        Me.RenegociarManualmenteToolStripMenuItem.Enabled = False
        Me.RenegociarManualmenteToolStripMenuItem.Name = "RenegociarManualmenteToolStripMenuItem"
        Me.RenegociarManualmenteToolStripMenuItem.Size = New System.Drawing.Size(213, 22)
        Me.RenegociarManualmenteToolStripMenuItem.Text = "Renegociar Manualmente"
        '
        'ToolStripSeparator15
        '
        Me.ToolStripSeparator15.Name = "ToolStripSeparator15"
        Me.ToolStripSeparator15.Size = New System.Drawing.Size(200, 6)
        '
        'MensajeDeTextoToolStripMenuItem
        '
        Me.MensajeDeTextoToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.PagosAtrasadosToolStripMenuItem, Me.MoratorioToolStripMenuItem})
        Me.MensajeDeTextoToolStripMenuItem.Name = "MensajeDeTextoToolStripMenuItem"
        Me.MensajeDeTextoToolStripMenuItem.Size = New System.Drawing.Size(203, 22)
        Me.MensajeDeTextoToolStripMenuItem.Text = "Mensaje De Texto"
        Me.MensajeDeTextoToolStripMenuItem.Visible = False
        '
        'PagosAtrasadosToolStripMenuItem
        '
        Me.PagosAtrasadosToolStripMenuItem.Name = "PagosAtrasadosToolStripMenuItem"
        Me.PagosAtrasadosToolStripMenuItem.Size = New System.Drawing.Size(161, 22)
        Me.PagosAtrasadosToolStripMenuItem.Text = "Pagos Atrasados"
        '
        'MoratorioToolStripMenuItem
        '
        Me.MoratorioToolStripMenuItem.Name = "MoratorioToolStripMenuItem"
        Me.MoratorioToolStripMenuItem.Size = New System.Drawing.Size(161, 22)
        Me.MoratorioToolStripMenuItem.Text = "Moratorio"
        '
        'ToolStripSeparator57
        '
        Me.ToolStripSeparator57.Name = "ToolStripSeparator57"
        Me.ToolStripSeparator57.Size = New System.Drawing.Size(200, 6)
        Me.ToolStripSeparator57.Visible = False
        '
        'MorasToolStripMenuItem
        '
        Me.MorasToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ManejarMorasToolStripMenuItem, Me.ModificarMorasToolStripMenuItem, Me.ToolStripSeparator53, Me.AgregarMorasToolStripMenuItem, Me.RecalcularMorasToolStripMenuItem, Me.ToolStripSeparator83, Me.PorcentajeMoratorioToolStripMenuItem})
        Me.MorasToolStripMenuItem.Name = "MorasToolStripMenuItem"
        Me.MorasToolStripMenuItem.Size = New System.Drawing.Size(203, 22)
        Me.MorasToolStripMenuItem.Text = "Moras"
        '
        'ManejarMorasToolStripMenuItem
        '
        Me.ManejarMorasToolStripMenuItem.Enabled = False
        Me.ManejarMorasToolStripMenuItem.Name = "ManejarMorasToolStripMenuItem"
        Me.ManejarMorasToolStripMenuItem.Size = New System.Drawing.Size(186, 22)
        Me.ManejarMorasToolStripMenuItem.Text = "Manejar Moras"
        '
        'ModificarMorasToolStripMenuItem
        '
        Me.ModificarMorasToolStripMenuItem.Enabled = False
        Me.ModificarMorasToolStripMenuItem.Name = "ModificarMorasToolStripMenuItem"
        Me.ModificarMorasToolStripMenuItem.Size = New System.Drawing.Size(186, 22)
        Me.ModificarMorasToolStripMenuItem.Text = "Modificar Moras"
        Me.ModificarMorasToolStripMenuItem.Visible = False
        '
        'ToolStripSeparator53
        '
        Me.ToolStripSeparator53.Name = "ToolStripSeparator53"
        Me.ToolStripSeparator53.Size = New System.Drawing.Size(183, 6)
        '
        'AgregarMorasToolStripMenuItem
        '
        Me.AgregarMorasToolStripMenuItem.Enabled = False
        Me.AgregarMorasToolStripMenuItem.Name = "AgregarMorasToolStripMenuItem"
        Me.AgregarMorasToolStripMenuItem.Size = New System.Drawing.Size(186, 22)
        Me.AgregarMorasToolStripMenuItem.Text = "Agregar Moras"
        '
        'RecalcularMorasToolStripMenuItem
        '
        Me.RecalcularMorasToolStripMenuItem.Enabled = False
        Me.RecalcularMorasToolStripMenuItem.Name = "RecalcularMorasToolStripMenuItem"
        Me.RecalcularMorasToolStripMenuItem.Size = New System.Drawing.Size(186, 22)
        Me.RecalcularMorasToolStripMenuItem.Text = "Recalcular Moras"
        '
        'ToolStripSeparator83
        '
        Me.ToolStripSeparator83.Name = "ToolStripSeparator83"
        Me.ToolStripSeparator83.Size = New System.Drawing.Size(183, 6)
        '
        'PorcentajeMoratorioToolStripMenuItem
        '
        Me.PorcentajeMoratorioToolStripMenuItem.Name = "PorcentajeMoratorioToolStripMenuItem"
        Me.PorcentajeMoratorioToolStripMenuItem.Size = New System.Drawing.Size(186, 22)
        Me.PorcentajeMoratorioToolStripMenuItem.Text = "Porcentaje Moratorio"
        '
        'ColecciónToolStripMenuItem
        '
        Me.ColecciónToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.DeudaEnColecciónToolStripMenuItem, Me.ComparaciónDeColecciónToolStripMenuItem, Me.ToolStripSeparator44, Me.DeudaEnEmbargoToolStripMenuItem, Me.ComparaciónAEmbargoToolStripMenuItem, Me.ToolStripSeparator43, Me.PonerEnColecciónToolStripMenuItem})
        Me.ColecciónToolStripMenuItem.Enabled = False
        Me.ColecciónToolStripMenuItem.Name = "ColecciónToolStripMenuItem"
        Me.ColecciónToolStripMenuItem.Size = New System.Drawing.Size(203, 22)
        Me.ColecciónToolStripMenuItem.Text = "Colección"
        Me.ColecciónToolStripMenuItem.Visible = False
        '
        'DeudaEnColecciónToolStripMenuItem
        '
        Me.DeudaEnColecciónToolStripMenuItem.Enabled = False
        Me.DeudaEnColecciónToolStripMenuItem.Name = "DeudaEnColecciónToolStripMenuItem"
        Me.DeudaEnColecciónToolStripMenuItem.Size = New System.Drawing.Size(218, 22)
        Me.DeudaEnColecciónToolStripMenuItem.Text = "Deuda en Colección"
        '
        'ComparaciónDeColecciónToolStripMenuItem
        '
        Me.ComparaciónDeColecciónToolStripMenuItem.Enabled = False
        Me.ComparaciónDeColecciónToolStripMenuItem.Name = "ComparaciónDeColecciónToolStripMenuItem"
        Me.ComparaciónDeColecciónToolStripMenuItem.Size = New System.Drawing.Size(218, 22)
        Me.ComparaciónDeColecciónToolStripMenuItem.Text = "Comparación de Colección"
        '
        'ToolStripSeparator44
        '
        Me.ToolStripSeparator44.Name = "ToolStripSeparator44"
        Me.ToolStripSeparator44.Size = New System.Drawing.Size(215, 6)
        '
        'DeudaEnEmbargoToolStripMenuItem
        '
        Me.DeudaEnEmbargoToolStripMenuItem.Enabled = False
        Me.DeudaEnEmbargoToolStripMenuItem.Name = "DeudaEnEmbargoToolStripMenuItem"
        Me.DeudaEnEmbargoToolStripMenuItem.Size = New System.Drawing.Size(218, 22)
        Me.DeudaEnEmbargoToolStripMenuItem.Text = "Deuda en Embargo"
        '
        'ComparaciónAEmbargoToolStripMenuItem
        '
        Me.ComparaciónAEmbargoToolStripMenuItem.Enabled = False
        Me.ComparaciónAEmbargoToolStripMenuItem.Name = "ComparaciónAEmbargoToolStripMenuItem"
        Me.ComparaciónAEmbargoToolStripMenuItem.Size = New System.Drawing.Size(218, 22)
        Me.ComparaciónAEmbargoToolStripMenuItem.Text = "Comparación a Embargo"
        '
        'ToolStripSeparator43
        '
        Me.ToolStripSeparator43.Name = "ToolStripSeparator43"
        Me.ToolStripSeparator43.Size = New System.Drawing.Size(215, 6)
        '
        'PonerEnColecciónToolStripMenuItem
        '
        Me.PonerEnColecciónToolStripMenuItem.Name = "PonerEnColecciónToolStripMenuItem"
        Me.PonerEnColecciónToolStripMenuItem.Size = New System.Drawing.Size(218, 22)
        Me.PonerEnColecciónToolStripMenuItem.Text = "Poner En Colección"
        '
        'PresTentImageList
        '
        Me.PresTentImageList.ImageStream = CType(resources.GetObject("PresTentImageList.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.PresTentImageList.TransparentColor = System.Drawing.Color.Transparent
        Me.PresTentImageList.Images.SetKeyName(0, "")
        Me.PresTentImageList.Images.SetKeyName(1, "CLIP06.ICO")
        Me.PresTentImageList.Images.SetKeyName(2, "cash_pile1.jpg")
        Me.PresTentImageList.Images.SetKeyName(3, "billonline_ico.gif")
        Me.PresTentImageList.Images.SetKeyName(4, "ico_make_money_002.gif")
        Me.PresTentImageList.Images.SetKeyName(5, "ico_savethousands.gif")
        Me.PresTentImageList.Images.SetKeyName(6, "GRAPH14.ICO")
        Me.PresTentImageList.Images.SetKeyName(7, "shoulderFace3.JPG")
        Me.PresTentImageList.Images.SetKeyName(8, "EMPLY.ICO")
        Me.PresTentImageList.Images.SetKeyName(9, "globe calendar.ICO")
        Me.PresTentImageList.Images.SetKeyName(10, "NOTEL.ICO")
        Me.PresTentImageList.Images.SetKeyName(11, "NOTE18.ICO")
        Me.PresTentImageList.Images.SetKeyName(12, "100_141.ico")
        Me.PresTentImageList.Images.SetKeyName(13, "134_21.ico")
        Me.PresTentImageList.Images.SetKeyName(14, "NOTE13.ICO")
        Me.PresTentImageList.Images.SetKeyName(15, "c101.ico")
        Me.PresTentImageList.Images.SetKeyName(16, "CHECKMRK.ICO")
        Me.PresTentImageList.Images.SetKeyName(17, "DISTLSTL.ICO")
        Me.PresTentImageList.Images.SetKeyName(18, "DRAG2PG.ICO")
        Me.PresTentImageList.Images.SetKeyName(19, "HANDSHAK.ICO")
        Me.PresTentImageList.Images.SetKeyName(20, "c102.ico")
        Me.PresTentImageList.Images.SetKeyName(21, "DRAG2PG.ICO")
        Me.PresTentImageList.Images.SetKeyName(22, "FRIENDS.ICO")
        Me.PresTentImageList.Images.SetKeyName(23, "ShoulderFace48.ico")
        Me.PresTentImageList.Images.SetKeyName(24, "status_success.gif")
        Me.PresTentImageList.Images.SetKeyName(25, "status_outbid.gif")
        Me.PresTentImageList.Images.SetKeyName(26, "currency sign.jpg")
        Me.PresTentImageList.Images.SetKeyName(27, "Chat.ico")
        Me.PresTentImageList.Images.SetKeyName(28, "Chat_01.ico")
        Me.PresTentImageList.Images.SetKeyName(29, "User.ico")
        Me.PresTentImageList.Images.SetKeyName(30, "ERASE01.ICO")
        Me.PresTentImageList.Images.SetKeyName(31, "9_5.ico")
        Me.PresTentImageList.Images.SetKeyName(32, "BOOK01A.ICO")
        '
        'ContextMenuGarantia
        '
        Me.ContextMenuGarantia.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.ContextMenuGarantia.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ReactivarGarantíasToolStripMenuItem, Me.ManejarGarantíaToolStripMenuItem, Me.ToolStripSeparator16, Me.CondiciónToolStripMenuItem, Me.EstadoToolStripMenuItem1})
        Me.ContextMenuGarantia.MinimumSize = New System.Drawing.Size(175, 98)
        Me.ContextMenuGarantia.Name = "ContextMenuGarantia"
        Me.ContextMenuGarantia.RenderMode = System.Windows.Forms.ToolStripRenderMode.Professional
        Me.ContextMenuGarantia.Size = New System.Drawing.Size(175, 98)
        '
        'ReactivarGarantíasToolStripMenuItem
        '
        Me.ReactivarGarantíasToolStripMenuItem.Name = "ReactivarGarantíasToolStripMenuItem"
        Me.ReactivarGarantíasToolStripMenuItem.Size = New System.Drawing.Size(174, 22)
        Me.ReactivarGarantíasToolStripMenuItem.Text = "Reactivar Garantías"
        Me.ReactivarGarantíasToolStripMenuItem.Visible = False
        '
        'ManejarGarantíaToolStripMenuItem
        '
        Me.ManejarGarantíaToolStripMenuItem.Name = "ManejarGarantíaToolStripMenuItem"
        Me.ManejarGarantíaToolStripMenuItem.Size = New System.Drawing.Size(174, 22)
        Me.ManejarGarantíaToolStripMenuItem.Text = "Manejar Garantía"
        '
        'ToolStripSeparator16
        '
        Me.ToolStripSeparator16.Name = "ToolStripSeparator16"
        Me.ToolStripSeparator16.Size = New System.Drawing.Size(171, 6)
        '
        'CondiciónToolStripMenuItem
        '
        Me.CondiciónToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ExcelenteToolStripMenuItem, Me.MuyBuenaToolStripMenuItem, Me.ToolStripSeparator50, Me.BuenaToolStripMenuItem, Me.MediaBuenaToolStripMenuItem, Me.AcabadaToolStripMenuItem})
        Me.CondiciónToolStripMenuItem.Name = "CondiciónToolStripMenuItem"
        Me.CondiciónToolStripMenuItem.Size = New System.Drawing.Size(174, 22)
        Me.CondiciónToolStripMenuItem.Text = "Condición"
        '
        'ExcelenteToolStripMenuItem
        '
        Me.ExcelenteToolStripMenuItem.Name = "ExcelenteToolStripMenuItem"
    End Sub

End Class
