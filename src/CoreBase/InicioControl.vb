Namespace Global.CoreBase
    Partial Public Class InicioControl
        Inherits System.Windows.Forms.UserControl
        ''' <summary>
        ''' Buttons and captions start with default bounds and no text; InicioControl's constructor
        ''' positions, captions and adds each one, and its tareas table pairs every button with its
        ''' caption.
        ''' </summary>
        Friend WithEvents bntGestionarPrestamo As New Button
        Friend WithEvents btnAdministrarMoras As New Button
        Friend WithEvents btnCompraMonedas As New Button
        ''' <summary>
        ''' btnContabilidad has no caption field; the constructor gives it a new Label of its own.
        ''' </summary>
        Friend WithEvents btnContabilidad As New Button
        Friend WithEvents btnCuentasAportes As New Button
        Friend WithEvents btnDesgloseDeCobros As New Button
        Friend WithEvents btnGestionarCobro As New Button
        Friend WithEvents btnInventario As New Button
        Friend WithEvents btnModelosdeContratos As New Button
        Friend WithEvents btnModelosdeRecibos As New Button
        Friend WithEvents btnModosdeGestión As New Button
        Friend WithEvents btnNuevoCliente As New Button
        Friend WithEvents btnOpciones As New Button
        Friend WithEvents btnRecursosHumanos As New Button
        Friend WithEvents btnRefinanciarPrestamo As New Button
        Friend WithEvents btnRegistrarIngresos As New Button
        Friend WithEvents btnSeguimientosPorWhatsApp As New Button
        Friend WithEvents btnSeguros As New Button
        Friend WithEvents btnTipoDeCargos As New Button
        Friend WithEvents btnTiposDeCobros As New Button
        Friend WithEvents lblAdministrarMoras As New Label
        Friend WithEvents lblCompraMonedas As New Label
        Friend WithEvents lblCuentasAportes As New Label
        Friend WithEvents lblDesgloseDeCobros As New Label
        Friend WithEvents lblGestionarCobro As New Label
        Friend WithEvents lblInventario As New Label
        Friend WithEvents lblModelosdeContratos As New Label
        Friend WithEvents lblModelosdeRecibos As New Label
        Friend WithEvents lblModosdeGestión As New Label
        Friend WithEvents lblNuevoCliente As New Label
        Friend WithEvents lblOpciones As New Label
        Friend WithEvents lblRecursosHumanos As New Label
        Friend WithEvents lblRefinanciarPrestamo As New Label
        Friend WithEvents lblRegistrarIngresos As New Label
        Friend WithEvents lblSeguimientosPorWhatsApp As New Label
        Friend WithEvents lblSeguros As New Label
        Friend WithEvents lblTipoDeCargos As New Label
        Friend WithEvents lblTiposDeCobros As New Label
        ''' <summary>
        ''' A LinkLabel rather than a Label: its LinkClicked runs the same handler as
        ''' bntGestionarPrestamo, and the constructor shrinks it to its text.
        ''' </summary>
        Friend WithEvents lnkGestionarPrestamo As New LinkLabel
        ''' <summary>
        ''' Read when Recursos Humanos is clicked, for curEmpleadoOficinaID, so it must be set by
        ''' then.
        ''' </summary>
        Public Property oConfig As Global.Config.curConf
        Public Property oLoans As Global.loanBase.loanManager
        ''' <summary>
        ''' A Windows Forms timer, so Tick runs on the UI thread and may touch the labels; it starts
        ''' disabled and the constructor sets only its interval, so the arrow appears only after
        ''' something enables it.
        ''' </summary>
        Friend WithEvents tmrArrowAlert As New Timer
    End Class

End Namespace
