' Declares the state that a Windows Forms window keeps between events. This partial class merges
' with every other Partial declaration of frmPresTent into one type that inherits Form. Its fields
' cover configuration and the current contract and employee, record sets and rows, a set of Thread
' references, counters and Boolean flags, three public events, and the menu items, buttons, timers
' and tab controls it binds as WithEvents. These fields are the only channel between the form's
' handlers, its timers and its worker threads, so any of that code can read or change them.
Imports System.Threading
Imports coreTech
Imports loanBase
Imports CoreDB.prestamosDS
Imports CoreDB.RecursosHDS
Imports CoreBase
Imports CoreBase.frmConfirmDatos
Imports ProBase
Imports CoreDB
Imports loanBase.plazoCollection
Imports Respaldos
Imports DocPortes
Imports PresTion


<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmPresTent
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Public fields can be read and replaced by any code that holds a reference to the form; apart
    ''' from aContract, each starts as Nothing, so callers must check for Nothing before use.
    ''' </summary>
    Public oConfig As Config.curConf
    ''' <summary>
    ''' As New builds one unContrato as part of constructing each form instance, so the field is not
    ''' Nothing unless code later assigns Nothing to it.
    ''' </summary>
    Public aContract As New unContrato
    Public curEmpleadoRow As coreTech.Empleado
    ''' <summary>
    ''' Declared with empty parentheses and no size, the array is Nothing until assigned; reading
    ''' Length or looping over it before then throws NullReferenceException.
    ''' </summary>
    Public prestamosReport() As loanBase.cLoan
    Public oEmbargoSet As embargoSet
    Public oFuerzaPublicaSet As fuerzaPublicaSet
    Public oEdictoSet As edictoSet
    Public oSubastaSet As subastaSet
    Public oAlguacilRow As spEmpleadosRow
    Public oDacionEnPago As dacionEnPagoSet
    ''' <summary>
    ''' Holds a reference to a frmLogin instance; the field starts as Nothing, so code that shows
    ''' the login window through it must assign it first.
    ''' </summary>
    Public oLogin As frmLogin

    'Threads
    Public createContractThread As Threading.Thread
    ''' <summary>
    ''' A Thread object can be started only once, and a second Start throws ThreadStateException, so
    ''' each run of a background task needs a new Thread assigned to its field; code on these
    ''' threads must reach the form's controls through Invoke or BeginInvoke.
    ''' </summary>
    Private createCobroReportThread As Threading.Thread
    Private listaDeClientesThread As Threading.Thread
    Private ajusteDeBalancesThread As Threading.Thread
    Private reporteCrediticioThread As Threading.Thread
    Private crearFacturasThread As Threading.Thread
    Private recobrarTread As Threading.Thread
    Private updateFilesThread As Threading.Thread
    Private updateThread As Threading.Thread
    Private copyPresTentMLThread As Threading.Thread

    ''' <summary>
    ''' The String fields start as Nothing, not an empty string, so comparisons and Length calls
    ''' must allow for Nothing.
    ''' </summary>
    Public descripcionDeOposicion As String
    Public palabrasPersonalizadas As String
    Public cuotaPrestamoID As String
    Private verInfoDePrestamo As Boolean
    ''' <summary>
    ''' Integer fields start at 0 and Boolean fields at False until assigned.
    ''' </summary>
    Private currentLoans As Integer
    Public nombreEmpresa As String
    Private actualizarThread As Threading.Thread
    ''' <summary>
    ''' At class level Dim declares a Private field, so this field and the other Dim fields below
    ''' are visible only inside frmPresTent.
    ''' </summary>
    Dim loadParametrosThread As Threading.Thread
    ''' <summary>
    ''' A typed DataTable, Nothing until code assigns a table to it.
    ''' </summary>
    Dim curTiposDePrestamos As prestamosDS.spTiposDePrestamosDataTable
    Dim foundGarante As Boolean
    ''' <summary>
    ''' Decimal stores base-10 amounts exactly, so sums of currency values such as 0.10 + 0.20 give
    ''' exactly 0.30, with no binary rounding.
    ''' </summary>
    Dim costosDeCierre As Decimal
    Dim AutoInfoResumida As Boolean

    ''' <summary>
    ''' A Long of 0 and a Boolean of False until assigned.
    ''' </summary>
    Dim showOfferInterval As Long
    Dim offerShown As Boolean

    ''' <summary>
    ''' Thread reference paired with the doAdDisplay flag on the next line; like the other Thread
    ''' fields, it needs a new Thread object for each start.
    ''' </summary>
    Dim displayAdsThread As Thread
    Dim doAdDisplay As Boolean

    Dim isRetirandoUsuario As Boolean

    ''' <summary>
    ''' Like the other Thread fields, these two need a new Thread object for each start.
    ''' </summary>
    Dim ImplementarAutorizacionesThread As Thread
    Dim showSupportDialogThred As Thread
    Dim impuestosThread As Threading.Thread

    ''' <summary>
    ''' RaiseEvent on an event with no attached handler does nothing, so the form can raise these
    ''' events whether or not any listener subscribed; the handler signatures come from the named
    ''' delegate types.
    ''' </summary>
    Public Event updateMaxloans As updateMaxloansEventHandler
    Public Event showCompartir As showCompartirEventHandler
    Public Event checkSoporte As checkSoporteEventHandler

    Dim respaldoThread As Threading.Thread
    Dim importThread As Threading.Thread

    ''' <summary>
    ''' A Long that starts at 0 until assigned.
    ''' </summary>
    Dim PreviousMsgIndex As Long

    ''' <summary>
    ''' The dialog field is Nothing until an OpenFileDialog is created and assigned.
    ''' </summary>
    Dim oFileOpen As OpenFileDialog

    Dim recalcularMorasThread As Threading.Thread
    Dim actualizacionManual As Boolean

    ''' <summary>
    ''' The link array is Nothing and its two Integer companions are 0 until assigned; an index kept
    ''' between 0 and the array's upper bound avoids IndexOutOfRangeException.
    ''' </summary>
    Dim EntrenamientoLinks() As String
    Dim EntrenamientoLinkString As String
    Dim entrenamientoIndex As Integer
    Dim maxEntrenamientoIndex As Integer

    ''' <summary>
    ''' The same layout as the training fields above: an array, a string and two Integers, each at
    ''' its default until assigned.
    ''' </summary>
    Dim GuiaLinks() As String
    Dim GuiaLinkString As String
    Dim GuiaIndex As Integer
    Dim maxGuiaIndex As Integer

    ''' <summary>
    ''' Nothing until assigned, so path operations on it need a prior assignment.
    ''' </summary>
    Dim folderForLocalBackup As String
    ''' <summary>
    ''' Counts tmrBackup's ticks; -1 until the first tick loads the backup folder and makes the
    ''' day's first backup.
    ''' </summary>
    Dim backupMinutes As Integer = -1

    ''' <summary>
    ''' An Integer that starts at 0 until assigned.
    ''' </summary>
    Dim maxLoans As Integer

    Dim copyDBThread As Threading.Thread

    ''' <summary>
    ''' These six Boolean fields all start False and stay False until code assigns True.
    ''' </summary>
    Private editarTipoDeMonedas As Boolean
    Private agregarTipoDeMonedas As Boolean
    Private anularComprobante As Boolean
    Private cambiarEstadoTipoDeMonedas As Boolean
    Private revisarCambios As Boolean
    Private editarTasa As Boolean

    ''' <summary>
    ''' Like the other Thread fields, this one needs a new Thread object for each start.
    ''' </summary>
    Private seguimientosThread As Threading.Thread

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets methods bind to these controls' events with Handles clauses; assigning a
    ''' different control to one of these fields moves those handlers to the new instance and
    ''' detaches them from the old one. Friend limits access to the same assembly.
    ''' </summary>
    Friend WithEvents EstadosAlCorteToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ActivosToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PorSucursalesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PorEncargadoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator49 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents CambiarWebToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TipoDeCostosToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ServiciosToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RespaldosFTPToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents HospedajeDeDatosToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SolicitudesWebToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CajasToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator50 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents MonedasToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator51 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ManejarCréditosToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator52 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents MontosAlCorteToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TabContabilidad As System.Windows.Forms.TabPage
    ''' <summary>
    ''' A CoreBase.ContabilidadControl held as a WithEvents field, so its events can be handled with
    ''' Handles clauses like the menu items.
    ''' </summary>
    Friend WithEvents oContabilidadControl As CoreBase.ContabilidadControl
    Friend WithEvents ContabilidadToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TransaccionesDesglosadasToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TransaccionesResumidasToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents reportarDataCredito As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator53 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator54 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents DatosToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ExtraerDatosToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator55 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents RespaldarDatosToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RestaurarDatosToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' A Windows Forms Timer raises Tick on the UI thread, so its handler can touch controls
    ''' directly, but ticks wait while that thread is busy.
    ''' </summary>
    Friend WithEvents ldrTimer As System.Windows.Forms.Timer
    Friend WithEvents RespaldosCreadosToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator8 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ArchivosGuardadosToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AyudaToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents VideosDeEntrenamientosToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ManualDeUsoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AsistenciaRemotaToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ContactarnosToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator25 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ParticiparEnMejorarToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ACercaDeToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ServiciosWebToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents EstadoDeUsoSMSToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents HistorialDeCréditosCortoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ActivarEquipoMóvilToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents EstadoDeEmpleadosToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator68 As ToolStripSeparator
    Friend WithEvents ImportarDatosMenuItem As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' The numbered menu items and separators carry only generated names, so their captions and
    ''' handlers come from wherever they are set up.
    ''' </summary>
    Friend WithEvents ToolStripMenuItem3 As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem4 As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem7 As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator78 As ToolStripSeparator
    Friend WithEvents ToolStripMenuItem8 As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem9 As ToolStripMenuItem
    Friend WithEvents ToolStripImportarDeudores As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator79 As ToolStripSeparator
    Friend WithEvents ToolStripMenuItem15 As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem16 As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem17 As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem18 As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem19 As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem20 As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator80 As ToolStripSeparator
    Friend WithEvents ToolStripMenuItem21 As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem22 As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem23 As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem24 As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem25 As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem26 As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem27 As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem28 As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem29 As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator81 As ToolStripSeparator
    Friend WithEvents ToolStripMenuItem30 As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem31 As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem32 As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator82 As ToolStripSeparator
    Friend WithEvents ToolStripMenuItem33 As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem34 As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem35 As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem36 As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem37 As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem38 As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator83 As ToolStripSeparator
    Friend WithEvents ToolStripMenuItem39 As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem40 As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem41 As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem42 As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem43 As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem44 As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem45 As ToolStripMenuItem
    Friend WithEvents InicioToolStripMenuItem As ToolStripMenuItem
    ''' <summary>
    ''' The numbered buttons, like the numbered menu items, carry only generated names.
    ''' </summary>
    Friend WithEvents Button27 As Button
    Friend WithEvents Button28 As Button
    Friend WithEvents Button29 As Button
    Friend WithEvents CopyDBsToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents EntradasDesglosadasToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents CatálogoDeCuentasToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents Label2 As Label
    Friend WithEvents cmdCotizacion As Button
    Friend WithEvents AnuladosToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ActivarAppDEMOToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator34 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents DesgloseExcelToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ProcesarPréstamoToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ProcesarPréstamosExcelToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ImportarPréstamoCompletoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator63 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator64 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents CatálogoDeBalancesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents EstadoDeResultadosHastaToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator65 As ToolStripSeparator
    Friend WithEvents reporteDeCartera As ToolStripMenuItem
    Friend WithEvents EntradasAutomatizablesToolStripMenuItem As ToolStripMenuItem
    ''' <summary>
    ''' Like ldrTimer, this Windows Forms Timer ticks on the UI thread only, and only while it is
    ''' enabled.
    ''' </summary>
    Friend WithEvents tmrWordCleanUp As System.Windows.Forms.Timer

End Class
