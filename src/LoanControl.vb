Imports CoreDB
Imports Config
Imports coreTypes
Imports CoreBase
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class LoanControl
    Inherits coreCredits
    ''' <summary>
    ''' Each WithEvents field below can be named in Handles clauses. Renaming or removing one means
    ''' changing every Handles clause and reference that uses it, or the build fails. This container
    ''' holds the non-visual components created with the control.
    ''' </summary>
    Private components As System.ComponentModel.IContainer
    ''' <summary>
    ''' Images in an ImageList are looked up by index or by key. Inserting or removing an image
    ''' shifts every index after it, so items that use ImageIndex start showing the wrong picture
    ''' while key lookups keep working.
    ''' </summary>
    Public WithEvents PresTentImageList As System.Windows.Forms.ImageList
    ''' <summary>
    ''' Assigning a new strip to a WithEvents field detaches the Handles-wired handlers from the old
    ''' instance and attaches them to the new one. Setting it to Nothing leaves those handlers with
    ''' nothing to fire on.
    ''' </summary>
    Public WithEvents ContextMenuPrestamos As ContextMenuStrip
    ''' <summary>
    ''' A ToolStripMenuItem raises Click only while Enabled is True, so disabling it silences its
    ''' Handles handler without unhooking it. Setting Visible to False hides the item, but it stays
    ''' in its owner's Items collection and keeps its index there.
    ''' </summary>
    Public WithEvents AdvertenciaLegalToolStripMenuItem As ToolStripMenuItem
    ''' <summary>
    ''' While AutoSize is True, a Label widens to fit its Text on a single line unless MaximumSize
    ''' limits the width. A long status message can therefore run past the edge of its container
    ''' instead of wrapping.
    ''' </summary>
    Public WithEvents lblstatus As Label
    ''' <summary>
    ''' A ToolStrip holds ToolStripItem objects, not controls. An item belongs to one owner at a
    ''' time, so adding one of the labels or combo boxes below to another strip's Items removes it
    ''' from this one.
    ''' </summary>
    Public WithEvents DirectoresToolStrip As ToolStrip
    ''' <summary>
    ''' A ToolStripLabel is not a Control and has no Invoke of its own. An update that comes from
    ''' another thread has to be marshalled through the owning ToolStrip or through the containing
    ''' control.
    ''' </summary>
    Public WithEvents lblDirectorEjecutivo As ToolStripLabel
    ''' <summary>
    ''' A ToolStripComboBox reports SelectedIndex as -1 when nothing is chosen. Reading
    ''' Items(SelectedIndex) without checking for -1 throws ArgumentOutOfRangeException.
    ''' </summary>
    Public WithEvents cbxSucursalesToolStrip As ToolStripComboBox
    ''' <summary>
    ''' Setting IsLink to True makes a ToolStripLabel draw like a hyperlink. Its Click event fires
    ''' on any click either way, so IsLink changes only how the label looks.
    ''' </summary>
    Public WithEvents lblDirectorFinanciero As ToolStripLabel
    ''' <summary>
    ''' SelectedIndexChanged on a ToolStripComboBox fires when SelectedIndex or SelectedItem is
    ''' assigned from code, not only when the user picks an entry. A handler on it therefore also
    ''' runs while the list is being filled or reset.
    ''' </summary>
    Public WithEvents cbxRepPrestamosToolStrip As ToolStripComboBox
    ''' <summary>
    ''' Setting Enabled to False on a GroupBox disables every child inside it. While the box is
    ''' disabled, each child reports Enabled as False even if its own setting is True, and
    ''' re-enabling the box brings back each child's own value.
    ''' </summary>
    Public WithEvents cuotasBox As GroupBox
    ''' <summary>
    ''' SubItems indexes follow the order in which the headers are added to Columns, not the order
    ''' of these declarations. The item's own Text is index 0, so moving one column shifts every
    ''' SubItems index read after it.
    ''' </summary>
    Public WithEvents ListCuotas As ListView
    ''' <summary>
    ''' A ColumnHeader's Index is its position in Columns, and SubItems follow that position.
    ''' DisplayIndex only changes where the column is drawn, so when AllowColumnReorder is True a
    ''' user can drag columns around without changing any SubItems index.
    ''' </summary>
    Public WithEvents listCuotaID As ColumnHeader
    ''' <summary>
    ''' A Width of -1 sizes a column to its longest item text, and -2 sizes it to its header text. A
    ''' Width of 0 hides the column on screen, but its SubItems values can still be read.
    ''' </summary>
    Public WithEvents listCuotaNumero As ColumnHeader
    ''' <summary>
    ''' A SubItem holds only text. An amount in this column is a formatted string, and a comparer
    ''' that compares text puts "100" before "20", so sorting by amount needs the value parsed back
    ''' into a number.
    ''' </summary>
    Public WithEvents listCuotaMonto As ColumnHeader
    ''' <summary>
    ''' Dates in a column are text as well. Comparing them as strings matches date order only when
    ''' the format starts with the year, so "02/01" comes before "12/01" whatever years they belong
    ''' to.
    ''' </summary>
    Public WithEvents listCuotaVence As ColumnHeader
    ''' <summary>
    ''' An item with fewer SubItems than there are columns throws ArgumentOutOfRangeException when
    ''' SubItems(n) is read beyond its count. Every row added to this list therefore has to fill
    ''' each column up to the last one any code reads.
    ''' </summary>
    Public WithEvents listCuotaPagada As ColumnHeader
    Public WithEvents listCuotaSaldada As ColumnHeader
    Public WithEvents listRecibo As ColumnHeader
    Public WithEvents listCuotaImpuesto As ColumnHeader
    ''' <summary>
    ''' TextAlign can be set on every ColumnHeader except the first. The ListView always draws its
    ''' first column left-aligned, whatever that header's setting says.
    ''' </summary>
    Public WithEvents listCuotaPrestamoID As ColumnHeader
    ''' <summary>
    ''' Controls inside a GroupBox have a Location measured from the box, not from the form. Moving
    ''' or resizing the box carries its children along with it.
    ''' </summary>
    Public WithEvents prestamosBox As GroupBox
    ''' <summary>
    ''' The same column-order rule applies here. Code that reads a loan row by SubItems index
    ''' depends on the header order of this list.
    ''' </summary>
    Public WithEvents ListPrestamos As ListView
    ''' <summary>
    ''' In Details view with FullRowSelect False, only the text of this first column selects the row
    ''' when clicked. A click on any other cell of that row selects nothing.
    ''' </summary>
    Public WithEvents listPrestamosCodigo As ColumnHeader
    ''' <summary>
    ''' Value must stay between Minimum and Maximum, or the setter throws
    ''' ArgumentOutOfRangeException. Like every control here, it may only be touched from the thread
    ''' that created it, so progress reported from a worker thread has to go through Invoke or
    ''' BeginInvoke.
    ''' </summary>
    Public WithEvents ProgressBar As ProgressBar
    ''' <summary>
    ''' SelectedIndexChanged on a TabControl fires when SelectedIndex or SelectedTab is set from
    ''' code as well as when a tab is clicked. Selecting and Deselecting fire before the switch, and
    ''' setting e.Cancel to True in either one stops it.
    ''' </summary>
    Public WithEvents TabLoanTech As TabControl
    Public WithEvents ComparaciónAEmbargoToolStripMenuItem As ToolStripMenuItem
    Public WithEvents FijaciónDeEdictoToolStripMenuItem As ToolStripMenuItem
    Public WithEvents SolicitudDeFurezaPúblicaToolStripMenuItem As ToolStripMenuItem
    Public WithEvents AñadirAGrupoToolStripMenuItem1 As ToolStripMenuItem
    ''' <summary>
    ''' A combo box hosted inside a menu item keeps its selection after the menu closes. Code that
    ''' reads it later gets whatever was chosen last, not necessarily something chosen in the
    ''' current menu session.
    ''' </summary>
    Public WithEvents ToolStripAddGrupoBox As ToolStripComboBox
    Public WithEvents RetirarDeGrupoToolStripMenuItem As ToolStripMenuItem
    ''' <summary>
    ''' A ToolStripComboBox wraps a real ComboBox, which its ComboBox property returns. Members that
    ''' the strip item does not expose, such as DataSource, DisplayMember and ValueMember, have to
    ''' be reached through that property.
    ''' </summary>
    Public WithEvents ToolStripSubtractGrupoBox As ToolStripComboBox
    Public WithEvents RetirarDeGruposToolStripMenuItem As ToolStripMenuItem
    ''' <summary>
    ''' Separators are entries in their strip's Items collection. Code that reaches menu entries by
    ''' index has to count them, and inserting or removing one shifts the index of every entry after
    ''' it.
    ''' </summary>
    Public WithEvents ToolStripSeparator44 As ToolStripSeparator
    Public WithEvents ToolStripSeparator43 As ToolStripSeparator
    Public WithEvents PonerEnColecciónToolStripMenuItem As ToolStripMenuItem
    Public WithEvents ToolStripSeparator45 As ToolStripSeparator
    ''' <summary>
    ''' A MenuStrip is a ToolStrip whose top-level items open dropdowns. Items added at run time
    ''' appear at the end of Items unless they are placed with Insert.
    ''' </summary>
    Public WithEvents EquiposMenu As MenuStrip
    ''' <summary>
    ''' When CheckOnClick is True, each click toggles Checked and raises CheckedChanged. Checked
    ''' items in one dropdown are not exclusive of each other, so a one-of-many choice among these
    ''' entries has to be enforced in code.
    ''' </summary>
    Public WithEvents TodosToolStripMenuItem1 As ToolStripMenuItem
    Public WithEvents EjecutivosToolStripMenuItem1 As ToolStripMenuItem
    Public WithEvents DirectivosToolStripMenuItem1 As ToolStripMenuItem
    Public WithEvents AbogadosToolStripMenuItem1 As ToolStripMenuItem
    Public WithEvents GerentesToolStripMenuItem As ToolStripMenuItem
    ''' <summary>
    ''' A TabPage's Visible property has no effect on whether its tab shows. Hiding a page means
    ''' removing it from TabPages and inserting it again later, and that changes the index of every
    ''' page after it.
    ''' </summary>
    Public WithEvents TabCrearPrestamo As System.Windows.Forms.TabPage
    ''' <summary>
    ''' With DropDownStyle set to DropDownList, the user can only pick from Items and Text always
    ''' matches the selection. With DropDown, the user can type text that matches no item, and
    ''' SelectedIndex then stays -1.
    ''' </summary>
    Public WithEvents cbxIncurrimiento As System.Windows.Forms.ComboBox
    ''' <summary>
    ''' Setting DataSource on a ComboBox selects the first row and raises SelectedIndexChanged right
    ''' away. The handler runs before any code after that assignment has prepared the rest of the
    ''' screen.
    ''' </summary>
    Public WithEvents cbxTipoActo As System.Windows.Forms.ComboBox
    ''' <summary>
    ''' Label.UseMnemonic is True by default, so an ampersand in Text marks an access key and is not
    ''' drawn. A literal ampersand has to be written as two.
    ''' </summary>
    Public WithEvents Label19 As System.Windows.Forms.Label
    ''' <summary>
    ''' Items.Add accepts any object and, when no DisplayMember applies, shows the result of that
    ''' object's ToString. An object whose type does not override ToString shows up as its type
    ''' name.
    ''' </summary>
    Public WithEvents cbxModoDePrestamo As System.Windows.Forms.ComboBox
    ''' <summary>
    ''' TextBox.Text is never Nothing; it is "" when the box is empty. CDec("") throws
    ''' InvalidCastException, while Decimal.TryParse returns False. Both parse with the current
    ''' culture. Under a culture whose group separator is "." and decimal separator is ",", "1.500"
    ''' reads as 1500 rather than 1.5.
    ''' </summary>
    Public WithEvents txtMontoTotal As System.Windows.Forms.TextBox
    Public WithEvents Label12 As System.Windows.Forms.Label
    ''' <summary>
    ''' The Text of this box is a string like the others. It has to be converted to a whole number
    ''' before it can serve as a count, and the same empty-text and culture rules apply.
    ''' </summary>
    Public WithEvents txtCuotas As System.Windows.Forms.TextBox
    ''' <summary>
    ''' Setting Text from code raises TextChanged just as typing does. A handler that recalculates
    ''' on TextChanged therefore also runs while several boxes are being filled in turn, possibly
    ''' before the boxes it reads hold their new values.
    ''' </summary>
    Public WithEvents txtMontoAprobado As System.Windows.Forms.TextBox
    Public WithEvents Label71 As System.Windows.Forms.Label
    ''' <summary>
    ''' With ReadOnly set to True, the user can still select and copy the text, and code that
    ''' assigns Text still raises TextChanged. With Enabled set to False, the box is greyed out and
    ''' cannot be selected at all.
    ''' </summary>
    Public WithEvents txtMontoPrestamo As System.Windows.Forms.TextBox
    ''' <summary>
    ''' Parsed as Decimal, an amount keeps its decimal digits exactly. Parsed with CDbl, it becomes
    ''' binary floating point: 0.1 + 0.2 is not exactly 0.3 as a Double, but it is exactly 0.3 as a
    ''' Decimal.
    ''' </summary>
    Public WithEvents txtCostoDeCierre As TextBox
    Public WithEvents Label76 As Label
    Public WithEvents lblTermino As Label
    Public WithEvents Label66 As Label
    ''' <summary>
    ''' FindStringExact returns the index of the first item whose text matches, ignoring case, or -1
    ''' when none does. It does not change the selection; that index has to be assigned to
    ''' SelectedIndex.
    ''' </summary>
    Public WithEvents cbxPresRepresentante As ComboBox
    Public WithEvents Label33 As Label
    ''' <summary>
    ''' When Sorted is True, Items.Add inserts each entry in alphabetical order and returns the
    ''' index where it landed. An item's index then cannot be worked out from the order of the Add
    ''' calls.
    ''' </summary>
    Public WithEvents cbxPresEncargado As ComboBox
    Public WithEvents Label64 As Label
    ''' <summary>
    ''' The Opening event of a ContextMenuStrip fires before the menu shows, and setting e.Cancel to
    ''' True stops it from showing. When the menu has no items, Cancel starts out True.
    ''' SourceControl tells which control opened the menu when several controls share it.
    ''' </summary>
    Public WithEvents ContextMenuGarantia As ContextMenuStrip
    Public WithEvents ToolStripSeparator16 As ToolStripSeparator
    Public WithEvents CondiciónToolStripMenuItem As ToolStripMenuItem
    Public WithEvents EstadoToolStripMenuItem1 As ToolStripMenuItem
    ''' <summary>
    ''' Checking one of these condition or state entries does nothing to the others. Nothing in the
    ''' menu keeps only one of them checked, so code has to clear Checked on the rest.
    ''' </summary>
    Public WithEvents ActivaToolStripMenuItem As ToolStripMenuItem
    Public WithEvents InactivaToolStripMenuItem As ToolStripMenuItem
    Public WithEvents ToolStripSeparator49 As ToolStripSeparator
    Public WithEvents EmbargadaToolStripMenuItem As ToolStripMenuItem
    Public WithEvents SubastadaToolStripMenuItem As ToolStripMenuItem
    Public WithEvents ExcelenteToolStripMenuItem As ToolStripMenuItem
    Public WithEvents MuyBuenaToolStripMenuItem As ToolStripMenuItem
    Public WithEvents ToolStripSeparator50 As ToolStripSeparator
    Public WithEvents BuenaToolStripMenuItem As ToolStripMenuItem
    Public WithEvents MediaBuenaToolStripMenuItem As ToolStripMenuItem
    Public WithEvents AcabadaToolStripMenuItem As ToolStripMenuItem
    Public WithEvents GarantiaClienteBox As GroupBox
    ''' <summary>
    ''' Text is a column's caption. Columns(key) looks up a header by its Name and returns Nothing
    ''' when no header has that Name, rather than throwing.
    ''' </summary>
    Public WithEvents garantiaListGarantiaID As ColumnHeader
    Public WithEvents garantiaListUnidad As ColumnHeader
    Public WithEvents garantiaListArticulo As ColumnHeader
    Public WithEvents GarantiaListCondicion As ColumnHeader
    Public WithEvents GarantiaListValor As ColumnHeader
    Public WithEvents garantiaListTotal As ColumnHeader
    Public WithEvents GarantiaGaranteBox As GroupBox
    Public WithEvents garantiaGaranteGarantiaID As ColumnHeader
    Public WithEvents garantiaGaranteUnidad As ColumnHeader
    Public WithEvents ColumnHeader1 As ColumnHeader
    Public WithEvents GarantiaGaranteCondicion As ColumnHeader
    Public WithEvents GarantiaGaranteValor As ColumnHeader
    Public WithEvents garantiaGaranteTotal As ColumnHeader
    Public WithEvents ManejarGarantíaToolStripMenuItem As ToolStripMenuItem
    Public WithEvents GarantiaListGaranteArticulo As ColumnHeader
    Public WithEvents GarantiaListGaranteValor As ColumnHeader
    Public WithEvents GarantiaGaranteArticulo As ColumnHeader
    Public WithEvents GarantiaGaranteeValor As ColumnHeader
    Public WithEvents RectificarPagoToolStripMenuItem As ToolStripMenuItem
    ''' <summary>
    ''' A LinkLabel signals activation through LinkClicked, whose e.Link tells which link area was
    ''' hit. Clicking does not set LinkVisited; code has to set it.
    ''' </summary>
    Public WithEvents lnkGaratiasDeGarante As LinkLabel
    Public WithEvents lnkGarantiasDeCliente As LinkLabel
    Public WithEvents txtGraciaMoratoriaCuota As TextBox
    ''' <summary>
    ''' LinkClicked fires only when the click lands inside LinkArea, while Click fires anywhere on
    ''' the control. If LinkArea covers only part of Text, clicking the rest does not raise
    ''' LinkClicked.
    ''' </summary>
    Public WithEvents lnkCalcular As LinkLabel
    Public WithEvents txtMontoMesMoratorio As TextBox
    Public WithEvents txtGraciaMoratoria As TextBox
    Public WithEvents GarantiaArticulo As ColumnHeader
    Public WithEvents GarantiaValor As ColumnHeader
    Public WithEvents GarantiaArticulollll As ColumnHeader
    Public WithEvents GarantiaValorllll As ColumnHeader
    Public WithEvents EnGarantíaToolStripMenuItem As ToolStripMenuItem
    Public WithEvents ToolStripSeparator8 As ToolStripSeparator
    Public WithEvents txtIntereses As TextBox
    ''' <summary>
    ''' Integer.TryParse rejects "12.5" and returns False. CInt("12.5"), under a culture that uses
    ''' "." as its decimal separator, rounds half to even instead: 12.5 becomes 12 and 13.5 becomes
    ''' 14.
    ''' </summary>
    Public WithEvents txtTermino As TextBox
    ''' <summary>
    ''' When CheckOnClick is True, a ToolStripButton flips Checked before its Click handler runs, so
    ''' the handler sees the new state. When CheckOnClick is False, Checked changes only when code
    ''' sets it.
    ''' </summary>
    Public WithEvents NuevoPrestamoButton As ToolStripButton
    Public WithEvents cbxTestigoSegundo As ComboBox
    ''' <summary>
    ''' Two combo boxes filled from the same list are independent of each other. Nothing stops the
    ''' same entry from being chosen in both, so any rule that they must differ has to be checked
    ''' where they are read.
    ''' </summary>
    Public WithEvents cbxTestigoPrimero As ComboBox
    ''' <summary>
    ''' If two ComboBoxes are bound to the same DataSource object and share a BindingContext, both
    ''' follow one CurrencyManager. Choosing an entry in one then moves the selection in the other
    ''' as well.
    ''' </summary>
    Public WithEvents cbxSucursal As ComboBox
    Public WithEvents Label6 As Label
    Public WithEvents VerCopiaDeReciboToolStripMenuItem As ToolStripMenuItem
    Public WithEvents ToolStripSeparator17 As ToolStripSeparator
    Public WithEvents PagaréNotarialToolStripMenuItem As ToolStripMenuItem
    Public WithEvents ActoNotarialToolStripMenuItem As ToolStripMenuItem
    Public WithEvents ActoHipotecarioToolStripMenuItem As ToolStripMenuItem
    Public WithEvents ContratoPrendarioToolStripMenuItem As ToolStripMenuItem
    Public WithEvents ContratoDePréstamoToolStripMenuItem As ToolStripMenuItem
    Public WithEvents ContratoSimpleToolStripMenuItem As ToolStripMenuItem
    Public WithEvents ToolStripSeparator34 As ToolStripSeparator
    Public WithEvents ToolStripSeparator51 As ToolStripSeparator
    Public WithEvents ManejoToolStripMenuItem As ToolStripMenuItem
    Public WithEvents ReasignarRepToolStripMenuItem1 As ToolStripMenuItem
    ''' <summary>
    ''' These combo boxes sit inside menu items. Their Items have to be filled before the menu
    ''' opens, or the user sees an empty dropdown.
    ''' </summary>
    Public WithEvents ReasignarToolStrip As ToolStripComboBox
    ''' <summary>
    ''' With DropDownStyle set to DropDown, a user can type a name that is not in Items, and
    ''' SelectedItem is then Nothing even though Text is not empty.
    ''' </summary>
    Public WithEvents ReasignarEncargadosToolStrip As ToolStripComboBox
    ''' <summary>
    ''' Items.AddRange adds many entries with a single redraw. Repeated Items.Add calls placed
    ''' between BeginUpdate and EndUpdate give the same result.
    ''' </summary>
    Public WithEvents AsignarNotarioToolStrip As ToolStripComboBox
    Public WithEvents ToolStripSeparator47 As ToolStripSeparator
    Public WithEvents DaciónEnPagoToolStripMenuItem As ToolStripMenuItem
    Public WithEvents ActoDeVentaToolStripMenuItem As ToolStripMenuItem
    Public WithEvents GerentesEjecutivosToolStripMenuItem As ToolStripMenuItem
    Public WithEvents OfertaDeSaldoToolStripMenuItem As ToolStripMenuItem
    Public WithEvents CertificaciónDeDescuentoToolStripMenuItem As ToolStripMenuItem
    Public WithEvents ToolStripSeparator52 As ToolStripSeparator
    Public WithEvents RegisraciónDeActoToolStripMenuItem As ToolStripMenuItem
    Public WithEvents CompulsaDePagareNotarialToolStripMenuItem As ToolStripMenuItem
    Public WithEvents CalcularSaldoToolStripMenuItem As ToolStripMenuItem
    Public WithEvents MorasToolStripMenuItem As ToolStripMenuItem
    Public WithEvents ToolStripSeparator53 As ToolStripSeparator
    Public WithEvents CobrarToolStripMenuItem As ToolStripMenuItem
    ''' <summary>
    ''' A percentage typed here is plain text, and the code that reads it decides whether it is
    ''' divided by 100. For 1000 at 5, dividing once gives 50, while not dividing gives 5000.
    ''' </summary>
    Public WithEvents txtPorcentageMoratorio As TextBox
    Public WithEvents lnkCalcularMoras As LinkLabel
    ''' <summary>
    ''' PerformClick raises Click only when CanSelect is True, which needs the button to be Enabled
    ''' and Visible. On a disabled button the call does nothing.
    ''' </summary>
    Public WithEvents cmdAnotaciones As Button
    Public WithEvents ReactivarGarantíasToolStripMenuItem As ToolStripMenuItem
    Public WithEvents DemandaDePagoSimpleToolStripMenuItem As ToolStripMenuItem
    Public WithEvents ToolStripSeparator28 As ToolStripSeparator
    ''' <summary>
    ''' A standard Button raises Click on each press, so a double-click raises Click twice. An
    ''' action started from this button can run twice unless the button is disabled while the action
    ''' runs.
    ''' </summary>
    Public WithEvents cmdCobros As Button
    Public WithEvents DescuentoManualToolStripMenuItem As ToolStripMenuItem
    Public WithEvents AsignarAbogadoComboBox As ToolStripComboBox
    Public WithEvents AsignarAlguacilComboBox As ToolStripComboBox
    Public WithEvents ToolStripSeparator54 As ToolStripSeparator
    Public WithEvents ClienteToolStripMenuItem1 As ToolStripMenuItem
    Public WithEvents TodosLosPréstamosToolStripMenuItem As ToolStripMenuItem
    Public WithEvents MásInformaciónToolStripMenuItem As ToolStripMenuItem
    Public WithEvents CoDeudorToolStripMenuItem As ToolStripMenuItem
    Public WithEvents TodosLosPréstamosToolStripMenuItem1 As ToolStripMenuItem
    Public WithEvents MásInformaciónToolStripMenuItem1 As ToolStripMenuItem
    Public WithEvents AnotacionesToolStripMenuItem As ToolStripMenuItem
    Public WithEvents CostoLegalToolStripMenuItem As ToolStripMenuItem
    Public WithEvents CertificadoDeCargasToolStripMenuItem As ToolStripMenuItem
    Public WithEvents MensajeDeTextoToolStripMenuItem As ToolStripMenuItem
    Public WithEvents MoratorioToolStripMenuItem As ToolStripMenuItem
    Public WithEvents PagosAtrasadosToolStripMenuItem As ToolStripMenuItem
    Public WithEvents ToolStripSeparator57 As ToolStripSeparator
    Public WithEvents DescripciónMoratoriaToolStripMenuItem As ToolStripMenuItem
    Public WithEvents ReciboPorEmailToolStripMenuItem As ToolStripMenuItem
    Public WithEvents ToolStripSeparator59 As ToolStripSeparator
    Public WithEvents ToolStripSeparator60 As ToolStripSeparator
    Public WithEvents ActoDeVentaCondicionalToolStripMenuItem As ToolStripMenuItem
    Public WithEvents ToolStripSeparator61 As ToolStripSeparator
    Public WithEvents AsignarAlguacilToolStripMenuItem As ToolStripMenuItem
    Public WithEvents ReasignarRepresentanteToolStripMenuItem As ToolStripMenuItem
    Public WithEvents ReasignarCobradorToolStripMenuItem As ToolStripMenuItem
    Public WithEvents AsignarNotarioToolStripMenuItem As ToolStripMenuItem
    Public WithEvents AsignarFirmaLegalOAbogadoToolStripMenuItem As ToolStripMenuItem
    Public WithEvents MostrarGrupoToolStripMenuItem As ToolStripMenuItem
    Public WithEvents MostrarGrupoToolStripComboBox3 As ToolStripComboBox
    Public WithEvents FacturasRelacionadasToolStripMenuItem As ToolStripMenuItem
    Public WithEvents CoDeudorToolStripMenuItem1 As ToolStripMenuItem
    Public WithEvents ToolStripSeparator62 As ToolStripSeparator
    Public WithEvents listCuotaTipoDeCobro As ColumnHeader
    ''' <summary>
    ''' A ToolStripSplitButton raises ButtonClick when its main part is pressed and
    ''' DropDownItemClicked when an entry in its dropdown is chosen. Handling those two events keeps
    ''' the two parts apart.
    ''' </summary>
    Public WithEvents ApartarToolStripSplitButton As ToolStripSplitButton
    ''' <summary>
    ''' When DefaultItem is set on a split button, pressing the button part also raises that
    ''' dropdown entry's Click. The entry's handler then runs without the dropdown ever being
    ''' opened.
    ''' </summary>
    Public WithEvents ReapartarToolStripSplitButton As ToolStripSplitButton
    Public WithEvents SucursalToolStripMenuItem As ToolStripMenuItem
    Public WithEvents ToolStripSeparator30 As ToolStripSeparator
    Public WithEvents MesToolStripMenuItem2 As ToolStripMenuItem
    Public WithEvents AñoToolStripMenuItem2 As ToolStripMenuItem
    Public WithEvents FechaToolStripMenuItem As ToolStripMenuItem
    Public WithEvents ToolStripSeparator33 As ToolStripSeparator
    Public WithEvents PrestadoToolStripMenuItem2 As ToolStripMenuItem
    Public WithEvents PréstamoToolStripMenuItem As ToolStripMenuItem
    Public WithEvents MenorDeToolStripMenuItem As ToolStripMenuItem
    Public WithEvents MayorDeToolStripMenuItem As ToolStripMenuItem
    Public WithEvents BalancesToolStripMenuItem As ToolStripMenuItem
    Public WithEvents MenorDeToolStripMenuItem1 As ToolStripMenuItem
    Public WithEvents MayorDeToolStripMenuItem1 As ToolStripMenuItem
    Public WithEvents MontoVencidoToolStripMenuItem As ToolStripMenuItem
    Public WithEvents MenorDeToolStripMenuItem2 As ToolStripMenuItem
    Public WithEvents MayorDeToolStripMenuItem2 As ToolStripMenuItem
    Public WithEvents ToolStripSeparator63 As ToolStripSeparator
    Public WithEvents ToolStripSeparator64 As ToolStripSeparator
    Public WithEvents CobradoToolStripMenuItem As ToolStripMenuItem
    Public WithEvents SinPagarToolStripMenuItem As ToolStripMenuItem
    Public WithEvents SinSaldarToolStripMenuItem As ToolStripMenuItem
    Public WithEvents ToolStripSeparator65 As ToolStripSeparator
    Public WithEvents ConGaranteToolStripMenuItem As ToolStripMenuItem
    Public WithEvents EmpatadosToolStripMenuItem As ToolStripMenuItem
    Public WithEvents EstadosToolStripMenuItem As ToolStripMenuItem
    Public WithEvents EnNotificacionesToolStripMenuItem As ToolStripMenuItem
    Public WithEvents EnNotificaciónToolStripMenuItem As ToolStripMenuItem
    Public WithEvents EnAdvertenciaToolStripMenuItem As ToolStripMenuItem
    Public WithEvents EnDemandaToolStripMenuItem As ToolStripMenuItem
    Public WithEvents EnInticaciónToolStripMenuItem As ToolStripMenuItem
    Public WithEvents PendientesToolStripMenuItem As ToolStripMenuItem
    Public WithEvents NotificacionesToolStripMenuItem As ToolStripMenuItem
    Public WithEvents NotificadoToolStripMenuItem As ToolStripMenuItem
    Public WithEvents AdvertidoToolStripMenuItem As ToolStripMenuItem
    Public WithEvents DemandadoToolStripMenuItem As ToolStripMenuItem
    Public WithEvents IntimadoToolStripMenuItem As ToolStripMenuItem
    Public WithEvents ConfirmadasToolStripMenuItem As ToolStripMenuItem
    Public WithEvents AnulacionesToolStripMenuItem As ToolStripMenuItem
    Public WithEvents NotificaciónAnuladaToolStripMenuItem As ToolStripMenuItem
    Public WithEvents AdvertenciaAnuladaToolStripMenuItem As ToolStripMenuItem
    Public WithEvents DemandaAnuladaToolStripMenuItem As ToolStripMenuItem
    Public WithEvents IntimaciónAnuladaToolStripMenuItem As ToolStripMenuItem
    Public WithEvents AnuladasToolStripMenuItem As ToolStripMenuItem
    Public WithEvents ToolStripSeparator19 As ToolStripSeparator
    Public WithEvents CorrientesToolStripMenuItem As ToolStripMenuItem
    Public WithEvents CumpliendoToolStripMenuItem As ToolStripMenuItem
    Public WithEvents AtrasadoToolStripMenuItem As ToolStripMenuItem
    Public WithEvents ToolStripSeparator18 As ToolStripSeparator
    Public WithEvents IncumpliendoToolStripMenuItem As ToolStripMenuItem
    Public WithEvents ActoEnProcesoToolStripMenuItem As ToolStripMenuItem
    Public WithEvents EmitidoToolStripMenuItem As ToolStripMenuItem
    Public WithEvents SaldadosToolStripMenuItem As ToolStripMenuItem
    Public WithEvents SaldadosCumpliendoToolStripMenuItem As ToolStripMenuItem
    Public WithEvents SaldadosPrematurosToolStripMenuItem As ToolStripMenuItem
    Public WithEvents SaldadosAtrasadosToolStripMenuItem As ToolStripMenuItem
    Public WithEvents SaldadosNotificadosToolStripMenuItem As ToolStripMenuItem
    Public WithEvents SaldadosAdvertidosToolStripMenuItem As ToolStripMenuItem
    Public WithEvents SaldadosDemandadosToolStripMenuItem As ToolStripMenuItem
    Public WithEvents SaldadosIntimadosToolStripMenuItem As ToolStripMenuItem
    Public WithEvents SaldadosEmbargadosToolStripMenuItem As ToolStripMenuItem
    Public WithEvents SaldadosColectandoToolStripMenuItem As ToolStripMenuItem
    Public WithEvents LegalesToolStripMenuItem As ToolStripMenuItem
    Public WithEvents EnEmbargoToolStripMenuItem As ToolStripMenuItem
    Public WithEvents EmbargadoToolStripMenuItem As ToolStripMenuItem
    Public WithEvents ToolStripSeparator41 As ToolStripSeparator
    Public WithEvents EnFijaciónDeEdictoToolStripMenuItem As ToolStripMenuItem
    Public WithEvents EnSubastaToolStripMenuItem As ToolStripMenuItem
    Public WithEvents EnLegalToolStripMenuItem As ToolStripMenuItem
    Public WithEvents TérminoVencidoToolStripMenuItem As ToolStripMenuItem
    Public WithEvents EnTérminoToolStripMenuItem As ToolStripMenuItem
    Public WithEvents FormaDePagoToolStripMenuItem As ToolStripMenuItem
    Public WithEvents SemanalToolStripMenuItem As ToolStripMenuItem
    Public WithEvents DecenalToolStripMenuItem As ToolStripMenuItem
    Public WithEvents QuincenalToolStripMenuItem As ToolStripMenuItem
    Public WithEvents MensualToolStripMenuItem As ToolStripMenuItem
    Public WithEvents ToolStripSeparator32 As ToolStripSeparator
    Public WithEvents CuotasToolStripMenuItem1 As ToolStripMenuItem
    Public WithEvents PagosToolStripMenuItem1 As ToolStripMenuItem
    Public WithEvents PrestadoToolStripMenuItem1 As ToolStripMenuItem
    Public WithEvents ToolStripSeparator42 As ToolStripSeparator
    Public WithEvents FechaActivosToolStripMenuItem As ToolStripMenuItem
    Public WithEvents FechaToolStripMenuItem1 As ToolStripMenuItem
    Public WithEvents ToolStripSeparator66 As ToolStripSeparator
    Public WithEvents MesToolStripMenuItem1 As ToolStripMenuItem
    Public WithEvents AñoToolStripMenuItem As ToolStripMenuItem
    Public WithEvents TérminoToolStripMenuItem1 As ToolStripMenuItem
    Public WithEvents ToolStripSeparator67 As ToolStripSeparator
    Public WithEvents BalancesGeneralToolStripMenuItem As ToolStripMenuItem
    Public WithEvents BalanceCorrienteToolStripMenuItem As ToolStripMenuItem
    Public WithEvents BalanceMoratorioToolStripMenuItem As ToolStripMenuItem
    Public WithEvents BalancesOficinaToolStripMenuItem As ToolStripMenuItem
    Public WithEvents SucursalMoratorioCorrienteToolStripMenuItem As ToolStripMenuItem
    Public WithEvents SucursalCorrienteToolStripMenuItem As ToolStripMenuItem
    Public WithEvents DiarioToolStripMenuItem As ToolStripMenuItem
    ''' <summary>
    ''' In Details view, columns are drawn in DisplayIndex order. A header added after the others
    ''' appears at the right edge unless its DisplayIndex is changed.
    ''' </summary>
    Public WithEvents listCuotaPrincipal As ColumnHeader
    Public WithEvents listCuotaIntereses As ColumnHeader
    Public WithEvents listCuotaCobrado As ColumnHeader
    Public WithEvents ExportarDatosAExcelToolStripMenuItem As ToolStripMenuItem
    Public WithEvents lnkFecha As LinkLabel
    Public WithEvents CorrientesToolStripMenuItem1 As ToolStripMenuItem
    ''' <summary>
    ''' A numbered item like this one is reached by its field name in Handles clauses and code. The
    ''' caption the user sees is its Text, which can change without touching any handler.
    ''' </summary>
    Public WithEvents ToolStripMenuItem1 As ToolStripMenuItem
    Public WithEvents ToolStripMenuItem2 As ToolStripMenuItem
    Public WithEvents ToolStripMenuItem3 As ToolStripMenuItem
    Public WithEvents ToolStripMenuItem4 As ToolStripMenuItem
    Public WithEvents ToolStripMenuItem5 As ToolStripMenuItem
    Public WithEvents ToolStripMenuItem6 As ToolStripMenuItem
    Public WithEvents ToolStripMenuItem7 As ToolStripMenuItem
    Public WithEvents ToolStripMenuItem8 As ToolStripMenuItem
    Public WithEvents ToolStripMenuItem9 As ToolStripMenuItem
    Public WithEvents ToolStripMenuItem10 As ToolStripMenuItem
    Public WithEvents ToolStripMenuItem11 As ToolStripMenuItem
    Public WithEvents ToolStripMenuItem12 As ToolStripMenuItem
    Public WithEvents ToolStripMenuItem13 As ToolStripMenuItem
    Public WithEvents ToolStripMenuItem14 As ToolStripMenuItem
    Public WithEvents ToolStripMenuItem15 As ToolStripMenuItem
    Public WithEvents ToolStripMenuItem16 As ToolStripMenuItem
    Public WithEvents ToolStripMenuItem17 As ToolStripMenuItem
    Public WithEvents ToolStripMenuItem18 As ToolStripMenuItem
    Public WithEvents ToolStripMenuItem19 As ToolStripMenuItem
    Public WithEvents ToolStripSeparator25 As ToolStripSeparator
    Public WithEvents ToolStripMenuItem20 As ToolStripMenuItem
    Public WithEvents ToolStripMenuItem21 As ToolStripMenuItem
    Public WithEvents ToolStripMenuItem22 As ToolStripMenuItem
    Public WithEvents ToolStripMenuItem23 As ToolStripMenuItem
    Public WithEvents ToolStripMenuItem24 As ToolStripMenuItem
    Public WithEvents ToolStripSeparator37 As ToolStripSeparator
    Public WithEvents ToolStripMenuItem25 As ToolStripMenuItem
    Public WithEvents ToolStripMenuItem26 As ToolStripMenuItem
    Public WithEvents ToolStripMenuItem27 As ToolStripMenuItem
    Public WithEvents ToolStripMenuItem28 As ToolStripMenuItem
    Public WithEvents ToolStripMenuItem29 As ToolStripMenuItem
    Public WithEvents ToolStripMenuItem30 As ToolStripMenuItem
    Public WithEvents ToolStripSeparator38 As ToolStripSeparator
    Public WithEvents ToolStripMenuItem31 As ToolStripMenuItem
    Public WithEvents ToolStripMenuItem32 As ToolStripMenuItem
    Public WithEvents ToolStripMenuItem33 As ToolStripMenuItem
    Public WithEvents ToolStripSeparator68 As ToolStripSeparator
    Public WithEvents ToolStripMenuItem34 As ToolStripMenuItem
    Public WithEvents ToolStripMenuItem35 As ToolStripMenuItem
    Public WithEvents ToolStripMenuItem36 As ToolStripMenuItem
    Public WithEvents ToolStripSeparator69 As ToolStripSeparator
    Public WithEvents ToolStripMenuItem37 As ToolStripMenuItem
    Public WithEvents ToolStripMenuItem38 As ToolStripMenuItem
    Public WithEvents ToolStripMenuItem39 As ToolStripMenuItem
    Public WithEvents ToolStripSeparator70 As ToolStripSeparator
    Public WithEvents ToolStripMenuItem40 As ToolStripMenuItem
    Public WithEvents ToolStripMenuItem41 As ToolStripMenuItem
    Public WithEvents ToolStripMenuItem42 As ToolStripMenuItem
    Public WithEvents ToolStripSeparator71 As ToolStripSeparator
    ''' <summary>
    ''' Items with the same caption in different menus are separate objects with separate Click
    ''' events. Setting Enabled, Visible or Text on one of them does not carry over to the other.
    ''' </summary>
    Public WithEvents VerCopiaDeSolicitudToolStripMenuItem As ToolStripMenuItem
    Public WithEvents VerCopiaDeSolicitudToolStripMenuItem1 As ToolStripMenuItem
    Public WithEvents ModificarTérminoToolStripMenuItem As ToolStripMenuItem
    Public WithEvents ToolStripSeparator72 As ToolStripSeparator
    Public WithEvents ToolStripSeparator73 As ToolStripSeparator
    Public WithEvents MostrarGarantíasToolStripMenuItem As ToolStripMenuItem
    Public WithEvents ToolStripSeparator74 As ToolStripSeparator
    Public WithEvents MostrarGarantíasToolStripMenuItem1 As ToolStripMenuItem
    Public WithEvents RefinanciarToolStripMenuItem As ToolStripMenuItem
    Public WithEvents ToolStripMenuItem43 As ToolStripMenuItem
    Public WithEvents ReporteDeGarantíasToolStripMenuItem As ToolStripMenuItem
    Public WithEvents ToolStripSeparator76 As ToolStripSeparator
    ''' <summary>
    ''' LinkColor, ActiveLinkColor and VisitedLinkColor apply only to the link area.
    ''' DisabledLinkColor is used while Enabled is False, and LinkClicked does not fire then.
    ''' </summary>
    Public WithEvents lnkCodigoDePrestamo As LinkLabel
    Public WithEvents AgregarCuotasToolStripMenuItem As ToolStripMenuItem
    Public WithEvents FechaDeVencimientoCortaToolStripMenuItem As ToolStripMenuItem
    Public WithEvents FechaDeSaldoCortaToolStripMenuItem As ToolStripMenuItem
    Public WithEvents ToolStripSeparator35 As ToolStripSeparator
    Public WithEvents ModificarMontoToolStripMenuItem As ToolStripMenuItem
    Public WithEvents ToolStripSeparator77 As ToolStripSeparator
    Public WithEvents ExpedienteDelPréstamoToolStripMenuItem As ToolStripMenuItem
    Public WithEvents ToolStripSeparator81 As ToolStripSeparator
    Public WithEvents AgregarCopiaDeContratoToolStripMenuItem As ToolStripMenuItem
    Public WithEvents VerCopiasDeContratosToolStripMenuItem As ToolStripMenuItem
    Public WithEvents AgregarDocumentosToolStripMenuItem As ToolStripMenuItem
    Public WithEvents VerCopiasDeDocumentosToolStripMenuItem As ToolStripMenuItem
    Public WithEvents ToolStripSeparator78 As ToolStripSeparator
    Public WithEvents VerDocumentosDeGarantíasToolStripMenuItem As ToolStripMenuItem
    Public WithEvents VerImágenesDeGarantíaToolStripMenuItem As ToolStripMenuItem
    Public WithEvents VerImágenesDeGarantíaToolStripMenuItem1 As ToolStripMenuItem
    Public WithEvents VerDocumentosDeGarantíasToolStripMenuItem1 As ToolStripMenuItem
    Public WithEvents VerCopiaDeDocumentoToolStripMenuItem As ToolStripMenuItem
    Public WithEvents AgregarDocumentoToolStripMenuItem As ToolStripMenuItem
    Public WithEvents ToolStripSeparator80 As ToolStripSeparator
    Public WithEvents ToolStripSeparator82 As ToolStripSeparator
    Public WithEvents txtMontoCuotaMoratoria As TextBox
    Public WithEvents Label7 As Label
    Public WithEvents listCuotaMoras As ColumnHeader
    Public WithEvents DesgloseDeRecibosToolStripMenuItem As ToolStripMenuItem
    Public WithEvents DesgloseDeRecibosToolStripMenuItem1 As ToolStripMenuItem
    Public WithEvents RecalcularMontosToolStripMenuItem As ToolStripMenuItem
    Public WithEvents NotificacionesPorEmailToolStripMenuItem As ToolStripMenuItem
    Public WithEvents mnuNotificacionPorEmail As ToolStripMenuItem
    Public WithEvents mnuAdvertenciaPorEmail As ToolStripMenuItem
    Public WithEvents NotificaciónManualToolStripMenuItem As ToolStripMenuItem
    Public WithEvents AlertaDeAtrasoToolStripMenuItem As ToolStripMenuItem
    Public WithEvents AlertaDeAtrasoPorEmailMenuItem As ToolStripMenuItem
    Public WithEvents SuspenderToolStripButton As ToolStripButton
    Public WithEvents FechasEnCuotasToolStripMenuItem As ToolStripMenuItem
    Public WithEvents ModificarEstadoToolStripMenuItem As ToolStripMenuItem
    Public WithEvents AnularToolStripMenuItem As ToolStripMenuItem
    Public WithEvents CancelarToolStripMenuItem As ToolStripMenuItem
    Public WithEvents ReactivarToolStripMenuItem As ToolStripMenuItem
    Public WithEvents ToolStripSeparator75 As ToolStripSeparator
    Public WithEvents RetirarComoPerdidoToolStripMenuItem As ToolStripMenuItem
    Public WithEvents RetirarPerdiendoToolStripMenuItem As ToolStripMenuItem
    Public WithEvents RetirarPorBancaRotaToolStripMenuItem As ToolStripMenuItem
    Public WithEvents ToolStripSeparator24 As ToolStripSeparator
    Public WithEvents RefinanciarManualmenteToolStripMenuItem As ToolStripMenuItem
    Public WithEvents RenegociarManualmenteToolStripMenuItem As ToolStripMenuItem
    Public WithEvents VerCopiaDeChequeToolStripMenuItem As ToolStripMenuItem
    Public WithEvents RecursoHumanoToolStripMenuItem As ToolStripMenuItem
    ''' <summary>
    ''' Text on a ToolStripComboBox returns typed text even when it matches no item. A non-empty
    ''' Text therefore does not prove that an entry is selected; SelectedIndex has to be checked.
    ''' </summary>
    Public WithEvents RecursoHumanoComboBox As ToolStripComboBox
    ''' <summary>
    ''' Each entry in a split button's dropdown is a ToolStripMenuItem with its own Click event.
    ''' That event fires whether or not the split button's DropDownItemClicked is also handled.
    ''' </summary>
    Public WithEvents GaranteToolStripButton As ToolStripSplitButton
    Public WithEvents PrimeroCoDeudorToolStripMenuItem As ToolStripMenuItem
    Public WithEvents SegundoCoDeudorToolStripMenuItem As ToolStripMenuItem
    Public WithEvents TramitarToolStripMenuItem As ToolStripMenuItem
    Public WithEvents AprobarToolStripMenuItem As ToolStripMenuItem
    Public WithEvents AprobarYDesembolsarToolStripMenuItem As ToolStripMenuItem
    Public WithEvents DesembolsarToolStripMenuItem As ToolStripMenuItem
    Public WithEvents ToolStripSeparator84 As ToolStripSeparator
    Public WithEvents RevisarToolStripMenuItem As ToolStripMenuItem
    Public WithEvents DeclinarToolStripMenuItem As ToolStripMenuItem
    Public WithEvents ToolStripSeparator85 As ToolStripSeparator
    Public WithEvents SegundoCoDeudorToolStripMenuItem1 As ToolStripMenuItem
    Public WithEvents MostrarPréstamosToolStripMenuItem As ToolStripMenuItem
    Public WithEvents MásInformaciónToolStripMenuItem2 As ToolStripMenuItem
    Public WithEvents ToolStripSeparator86 As ToolStripSeparator
    Public WithEvents MostrarGarantíasToolStripMenuItem2 As ToolStripMenuItem
    Public WithEvents VerImágenesDeGarantíasToolStripMenuItem As ToolStripMenuItem
    Public WithEvents VerDocumentosDeGarantíasToolStripMenuItem2 As ToolStripMenuItem
    Public WithEvents ReporteDeGarantíasToolStripMenuItem1 As ToolStripMenuItem
    Public WithEvents ToolStripSeparator87 As ToolStripSeparator
    Public WithEvents VerCopiaDeSolicitudToolStripMenuItem2 As ToolStripMenuItem
    Public WithEvents ToolStripSeparator88 As ToolStripSeparator
    Public WithEvents VerCopiaDeDocumentoToolStripMenuItem1 As ToolStripMenuItem
    Public WithEvents AgregarDocumentoToolStripMenuItem1 As ToolStripMenuItem
    Public WithEvents EliminarMoraToolStripMenuItem As ToolStripMenuItem
    Public WithEvents ImprimirReciboToolStripMenuItem As ToolStripMenuItem
    Public WithEvents CambiarFechaToolStripMenuItem As ToolStripMenuItem
    Public WithEvents lnkCostosDeTramites As LinkLabel
    Public WithEvents lnkOpcionesMoratorias As LinkLabel
    Public WithEvents ToolStripSeparator89 As ToolStripSeparator
    Public WithEvents TipoDePréstamoToolStripMenuItem As ToolStripMenuItem
    Public WithEvents MétodoDeCálculoToolStripMenuItem As ToolStripMenuItem
    Public WithEvents lnkFormaDePago As LinkLabel
    Public WithEvents lnkSeguros As LinkLabel
    ''' <summary>
    ''' A ContextMenuStrip can be opened from code with Show(control, point) without being assigned
    ''' to any control's ContextMenuStrip property. When opened that way, SourceControl is the
    ''' control passed to Show.
    ''' </summary>
    Public WithEvents FormaDePagoContextMenu As ContextMenuStrip
    Public WithEvents DiarioToolStripMenuItem1 As ToolStripMenuItem
    Public WithEvents SemanalToolStripMenuItem1 As ToolStripMenuItem
    Public WithEvents ToolStripSeparator90 As ToolStripSeparator
    Public WithEvents DecenalToolStripMenuItem1 As ToolStripMenuItem
    Public WithEvents QuincenalToolStripMenuItem1 As ToolStripMenuItem
    Public WithEvents MensualToolStripMenuItem1 As ToolStripMenuItem
    Public WithEvents ToolStripSeparator91 As ToolStripSeparator
    Public WithEvents BimestralToolStripMenuItem As ToolStripMenuItem
    Public WithEvents TrimestralToolStripMenuItem As ToolStripMenuItem
    Public WithEvents SemestralToolStripMenuItem As ToolStripMenuItem
    Public WithEvents ToolStripSeparator92 As ToolStripSeparator
    Public WithEvents AnualToolStripMenuItem As ToolStripMenuItem
    Public WithEvents txtSeguros As TextBox
    Public WithEvents listCuotaSeguro As ColumnHeader
    ''' <summary>
    ''' A total in a SubItem is whatever text was last written there. The ListView does not
    ''' recompute it when other cells in the same row change.
    ''' </summary>
    Public WithEvents listCuotaTotal As ColumnHeader
    Public WithEvents AgregarSeguroToolStripMenuItem As ToolStripMenuItem
    Public WithEvents Label3 As Label
    Public WithEvents Label8 As Label
    Public WithEvents lnkCuotaInicial As LinkLabel
    Public WithEvents lnkFormula As LinkLabel
    Public WithEvents FormulasContextMenu As ContextMenuStrip
    ''' <summary>
    ''' Choosing one of these formula entries does not uncheck the others. A one-of-four choice
    ''' needs code that sets Checked on the chosen entry and clears it on the other three.
    ''' </summary>
    Public WithEvents AmortizadoToolStripMenuItem As ToolStripMenuItem
    Public WithEvents AmortizaciónCmptaToolStripMenuItem As ToolStripMenuItem
    Public WithEvents SóloAInterésToolStripMenuItem As ToolStripMenuItem
    Public WithEvents LinearToolStripMenuItem As ToolStripMenuItem
    Public WithEvents AnularCuotaDeSeguroToolStripMenuItem As ToolStripMenuItem
    Public WithEvents EliminarCostoToolStripMenuItem As ToolStripMenuItem
    Public WithEvents EliminarPagoToolStripMenuItem As ToolStripMenuItem
    Public WithEvents lnkMoneda As LinkLabel
    Public WithEvents MonedasContextMenu As ContextMenuStrip
    Public WithEvents MonedaNacionalToolStripMenuItem As ToolStripMenuItem
    Public WithEvents MonedaExtrangeraToolStripMenuItem As ToolStripMenuItem
    Public WithEvents cmdTipoDeMoneda As ToolStripSplitButton
    ''' <summary>
    ''' cmdMonedaNacional and cmdMonedaExtragera here, and MonedaNacionalToolStripMenuItem and
    ''' MonedaExtrangeraToolStripMenuItem in MonedasContextMenu, are four separate items. Setting
    ''' Checked on one pair leaves the other pair unchanged.
    ''' </summary>
    Public WithEvents cmdMonedaNacional As ToolStripMenuItem
    Public WithEvents cmdMonedaExtragera As ToolStripMenuItem
    Public WithEvents RevolverToolStripMenuItem As ToolStripMenuItem
    Public WithEvents CambiarASaldadoToolStripMenuItem As ToolStripMenuItem
    ''' <summary>
    ''' CheckedChanged fires when Checked is set from code as well as by a click. Assigning this box
    ''' while loading settings runs its handler just as a user action would.
    ''' </summary>
    Public WithEvents chkAutoLoad As CheckBox
    Public WithEvents EditarPréstamoToolStripMenuItem As ToolStripMenuItem
    Public WithEvents ToolStripSeparator96 As ToolStripSeparator
    Public WithEvents ReacreditarCuotaToolStripMenuItem As ToolStripMenuItem
    Public WithEvents ToolStripSeparator97 As ToolStripSeparator
    Public WithEvents EliminarSegurosActivosToolStripMenuItem As ToolStripMenuItem
    Public WithEvents ToolStripSeparator100 As ToolStripSeparator
    Public WithEvents InsolutoCapitalIgualInterésDescendienteToolStripMenuItem As ToolStripMenuItem
    Public WithEvents ToolStripSeparator99 As ToolStripSeparator
    Public WithEvents lnkTipoDePrestamos As LinkLabel
    ''' <summary>
    ''' A ToolStripComboBox supports AutoCompleteMode and AutoCompleteSource. With
    ''' AutoCompleteSource set to ListItems, it suggests matches from its own Items as the user
    ''' types.
    ''' </summary>
    Public WithEvents busquedaComboBox As ToolStripComboBox
    Public WithEvents SometidosToolStripMenuItem As ToolStripMenuItem
    Public WithEvents AprobadosToolStripMenuItem As ToolStripMenuItem
    Public WithEvents DeclinadosToolStripMenuItem As ToolStripMenuItem
    ''' <summary>
    ''' Toolbar buttons on one strip do not act as a radio group. If one filter button is meant to
    ''' stay pressed, code has to set its Checked state and clear the others'.
    ''' </summary>
    Public WithEvents ClieteCuotasToolStripB As ToolStripButton
    Public WithEvents allContractsToolStripB As ToolStripButton
    Public WithEvents TodoConToolStripB As ToolStripButton
    Public WithEvents ToolStripSaldados As ToolStripButton
    Public WithEvents ToolStripRenegociado As ToolStripButton
    Public WithEvents EstadosSplitButton As ToolStripSplitButton
    Public WithEvents EnColeciconToolStripButton As ToolStripButton
    Public WithEvents ToolStrCancelado As ToolStripButton
    Public WithEvents ToolStrAnulados As ToolStripButton
    Public WithEvents GruoposPrestamosToolStripBox As ToolStripComboBox
    Public WithEvents tipoDePrestamosBtn As ToolStripButton
    Public WithEvents ToolStripSeparator48 As ToolStripSeparator
    Public WithEvents cuotasNuevasBox As GroupBox
    ''' <summary>
    ''' The SubItems order of this list comes from the order its headers are added to Columns. The
    ''' tax column declared further down is read by its position in that order.
    ''' </summary>
    Public WithEvents listCuotasNuevas As ListView
    Public WithEvents listCuotaNuevaNumero As ColumnHeader
    Public WithEvents listCuotaNuevaPagos As ColumnHeader
    Public WithEvents listCuotaNuevaVencimiento As ColumnHeader
    Public WithEvents listCuotaNuevaCapital As ColumnHeader
    Public WithEvents listCuotaNuevaIntereses As ColumnHeader
    Public WithEvents txtPagos As TextBox
    ''' <summary>
    ''' Hiding one GroupBox and showing another keeps both lists and their items in memory. Visible
    ''' False only stops drawing; the hidden controls keep their data and can still raise events
    ''' from code.
    ''' </summary>
    Public WithEvents lnkSwitchCuotas As LinkLabel
    Public WithEvents InterdiarioToolStripMenuItem As ToolStripMenuItem
    Public WithEvents DocumentosToolStripMenuItem As ToolStripMenuItem
    Public WithEvents EstadoDePréstamosToolStripMenuItem As ToolStripMenuItem
    Public WithEvents CalendarioDePagosToolStripMenuItem As ToolStripMenuItem
    Public WithEvents DescripciónDePréstamoToolStripMenuItem As ToolStripMenuItem
    Public WithEvents ToolStripSeparator58 As ToolStripSeparator
    Public WithEvents CertificaciónDeSaldoToolStripMenuItem As ToolStripMenuItem
    ''' <summary>
    ''' Setting Selected on each item raises ItemSelectionChanged and SelectedIndexChanged once per
    ''' item. Wrapping the loop in BeginUpdate and EndUpdate cuts the redraws but not those events.
    ''' </summary>
    Public WithEvents SeleccionarTodosToolStripMenuItem As ToolStripMenuItem
    ''' <summary>
    ''' This menu item and chkExcluirDiasFestivos are separate controls. Checking one does not
    ''' change the other, so keeping them in step takes code.
    ''' </summary>
    Public WithEvents ExcluirDíasFeriadosToolStripMenuItem As ToolStripMenuItem
    Public WithEvents CambiarTipoDePréstamoToolStripMenuItem As ToolStripMenuItem
    Public WithEvents ReasignarSucursalToolStripMenuItem As ToolStripMenuItem
    Public WithEvents ResumenDePréstamoToolStripMenuItem As ToolStripMenuItem
    Public WithEvents InformeDeCobrosToolStripMenuItem As ToolStripMenuItem
    Public WithEvents SeguimientosDePréstamosToolStripMenuItem As ToolStripMenuItem
    Public WithEvents ToolStripSeparator55 As ToolStripSeparator
    Public WithEvents ToolStripSeparator56 As ToolStripSeparator
    Public WithEvents ToolStripSeparator98 As ToolStripSeparator
    Public WithEvents ToolStripSeparator101 As ToolStripSeparator
    Public WithEvents AgregarCopiaDeDocumentoToolStripMenuItem As ToolStripMenuItem
    Public WithEvents VerCopiasDeDocumentosToolStripMenuItem1 As ToolStripMenuItem
    Public WithEvents ToolStripSeparator79 As ToolStripSeparator
    Public WithEvents ItinerarioDePagosSimpleToolStripMenuItem As ToolStripMenuItem
    Public WithEvents ToolStripSeparator102 As ToolStripSeparator
    Public WithEvents PagaréSimpleCapitalToolStripMenuItem As ToolStripMenuItem
    Public WithEvents EstadoDePréstamoYDesgloseToolStripMenuItem As ToolStripMenuItem
    Public WithEvents EstadoDePréstamosEnToolStripMenuItem As ToolStripMenuItem
    Public WithEvents ToolStripSeparator103 As ToolStripSeparator
    Public WithEvents EstadoDePréstamosYDesgloseEnToolStripMenuItem As ToolStripMenuItem
    Public WithEvents estiloDeImportesContextMenu As ContextMenuStrip
    Public WithEvents PrestadoEstimadoCobradoToolStripMenuItem As ToolStripMenuItem
    Public WithEvents ToolStripSeparator106 As ToolStripSeparator
    Public WithEvents PrestadoCorrienteVencidoToolStripMenuItem As ToolStripMenuItem
    Public WithEvents ToolStripSeparator104 As ToolStripSeparator
    Public WithEvents PrestadoVencidoCobradoToolStripMenuItem As ToolStripMenuItem
    Public WithEvents ToolStripSeparator105 As ToolStripSeparator
    Public WithEvents lnkDetallesDeImportes As LinkLabel
    Public WithEvents PrestadoVencidoAtrasado90CobradoToolStripMenuItem As ToolStripMenuItem
    Public WithEvents ToolStripSeparator107 As ToolStripSeparator
    Public WithEvents PrestadoVencidoCapital90Costos90Seguros90CobradoToolStripMenuItem As ToolStripMenuItem
    Public WithEvents ToolStripSeparator108 As ToolStripSeparator
    Public WithEvents EtapaToolStripMenuItem As ToolStripMenuItem
    Public WithEvents EtapaToolStripMenuItem1 As ToolStripMenuItem
    Public WithEvents ActivosToolStripMenuItem As ToolStripMenuItem
    Public WithEvents InactivosToolStripMenuItem As ToolStripMenuItem
    Public WithEvents SaldadosToolStripMenuItem1 As ToolStripMenuItem
    Public WithEvents VigentesToolStripMenuItem As ToolStripMenuItem
    Public WithEvents ToolStripSeparator109 As ToolStripSeparator
    Public WithEvents DesactivarGastoToolStripMenuItem As ToolStripMenuItem
    Public WithEvents PrestadoVencidoCapitalCostosVencidosCobradoToolStripMenuItem As ToolStripMenuItem
    Public WithEvents ToolStripSeparator110 As ToolStripSeparator
    Public WithEvents ToolStripSeparator111 As ToolStripSeparator
    Public WithEvents CerrarPorDaciónEnPagoToolStripMenuItem As ToolStripMenuItem
    Public WithEvents ToolStripSeparator112 As ToolStripSeparator
    Public WithEvents ToolStripSeparator113 As ToolStripSeparator
    Public WithEvents PasarALegalToolStripMenuItem As ToolStripMenuItem
    Public WithEvents ReporteDeCobrosActivosToolStripMenuItem As ToolStripMenuItem
    Public WithEvents ReporteDeCobrosActivosToolStripMenuItem1 As ToolStripMenuItem
    Public WithEvents ReporteDeCobrosActivosToolStripMenuItem2 As ToolStripMenuItem
    Public WithEvents ToolStripSeparator114 As ToolStripSeparator
    Public WithEvents CálculosPersonalizadosToolStripMenuItem As ToolStripMenuItem
    ''' <summary>
    ''' Label text is display only. Reading an amount back out of it requires parsing with the same
    ''' culture that formatted it.
    ''' </summary>
    Public WithEvents lblMontoPorPago As Label
    Public WithEvents ModificarMorasToolStripMenuItem As ToolStripMenuItem
    Public WithEvents ManejarMorasToolStripMenuItem As ToolStripMenuItem
    Public WithEvents AgregarMorasToolStripMenuItem As ToolStripMenuItem
    Public WithEvents RecalcularMorasToolStripMenuItem As ToolStripMenuItem
    Public WithEvents ToolStripSeparator83 As ToolStripSeparator
    Public WithEvents PorcentajeMoratorioToolStripMenuItem As ToolStripMenuItem
    Public WithEvents RecalcularFechaInicialToolStripMenuItem As ToolStripMenuItem
    Public WithEvents PerfilDePréstamosToolStripMenuItem As ToolStripMenuItem
    Public WithEvents ToolStripSeparator115 As ToolStripSeparator
    Public WithEvents PerfilDePréstamoPorEmailToolStripMenuItem As ToolStripMenuItem
    ''' <summary>
    ''' This field is a ToolStripButton. It has Checked and CheckOnClick but no DropDownItems, and
    ''' its clicks arrive through Click.
    ''' </summary>
    Public WithEvents incobrablesMenuItem As ToolStripButton
    Public WithEvents CapitalSinTérminoToolStripMenuItem As ToolStripMenuItem
    Public WithEvents MúltiplesCodeudoresToolStripMenuItem As ToolStripMenuItem
    Public WithEvents OtrosDeudoresToolStripMenuItem As ToolStripMenuItem
    Public WithEvents ToolStripSeparator116 As ToolStripSeparator
    Public WithEvents ToolStripSeparator117 As ToolStripSeparator
    Public WithEvents InfoCorrienteToolStripMenuItem As ToolStripMenuItem
    Public WithEvents Label1 As Label
    ''' <summary>
    ''' When an amount box and a percentage box are each computed from the other in TextChanged,
    ''' every assignment that changes Text raises TextChanged on the other box. Without a guard
    ''' flag, the two handlers can keep re-entering each other.
    ''' </summary>
    Public WithEvents txtCostoDeCierrePercent As TextBox
    Public WithEvents ReducirCapitalToolStripMenuItem As ToolStripMenuItem
    Public WithEvents CuotasAtrasadasToolStripMenuItem As ToolStripMenuItem
    Public WithEvents MayorDeToolStripMenuItem3 As ToolStripMenuItem
    Public WithEvents MenorDeToolStripMenuItem3 As ToolStripMenuItem
    Public WithEvents MétodoDeCálculoToolStripMenuItem1 As ToolStripMenuItem
    Public WithEvents AmortizadoToolStripMenuItem1 As ToolStripMenuItem
    Public WithEvents AmortizadoCompToolStripMenuItem As ToolStripMenuItem
    Public WithEvents ToolStripSeparator120 As ToolStripSeparator
    Public WithEvents CapitalLinealToolStripMenuItem As ToolStripMenuItem
    Public WithEvents SaldoInsolutoToolStripMenuItem As ToolStripMenuItem
    Public WithEvents ToolStripSeparator121 As ToolStripSeparator
    Public WithEvents CapitalAlTérminoToolStripMenuItem As ToolStripMenuItem
    Public WithEvents CapitalSinTérminoToolStripMenuItem1 As ToolStripMenuItem
    Public WithEvents ToolStripSeparator119 As ToolStripSeparator
    Public WithEvents PersonalizadoToolStripMenuItem As ToolStripMenuItem
    Public WithEvents ToolStripSeparator118 As ToolStripSeparator
    Public WithEvents CastigadosMenuItem As ToolStripButton
    Public WithEvents AlquilerToolStripMenuItem As ToolStripMenuItem
    Public WithEvents ItinerarioDePagosImpuestosToolStripMenuItem As ToolStripMenuItem
    Public WithEvents FinanciamientoDeVehículoToolStripMenuItem As ToolStripMenuItem
    Public WithEvents EntregaVoluntariaToolStripMenuItem As ToolStripMenuItem
    Public WithEvents listCuotaNuevaImpuesto As ColumnHeader
    Public WithEvents SeguimientosPorWhatsAppToolStripMenuItem As ToolStripMenuItem
    ''' <summary>
    ''' Setting Checked in code raises CheckedChanged here too, so a handler on this box also runs
    ''' during programmatic loads.
    ''' </summary>
    Public WithEvents chkIVA As CheckBox
    Public WithEvents CapitalPendienteToolStripMenuItem As ToolStripMenuItem
    Public WithEvents lblInteres As LinkLabel
    Public WithEvents CiclosDeInteresesToolStripMenuItem As ToolStripMenuItem
    ''' <summary>
    ''' A Label keeps its last Text until code assigns another. Any total in this group that is not
    ''' written during a refresh keeps showing the earlier value.
    ''' </summary>
    Public WithEvents grpDetallesBox As GroupBox
    Public WithEvents lblBalanceAlTermino As Label
    Public WithEvents lblElTotalAtrasado As Label
    Public WithEvents Label2 As Label
    Public WithEvents Label56 As Label
    Public WithEvents Label4 As Label
    Public WithEvents lblTotalCobradoTop As Label
    Public WithEvents Label9 As Label
    Public WithEvents lblPagosVencidos As Label
    Public WithEvents lblBalanceCorriente As Label
    Public WithEvents lblPagosVencidos2 As Label
    ''' <summary>
    ''' A GroupBox draws its Text inside its border. With an empty Text, the caption disappears and
    ''' the frame line runs unbroken.
    ''' </summary>
    Public WithEvents grpCapital As GroupBox
    Public WithEvents Label72 As Label
    Public WithEvents lblCapitalPendiente As Label
    Public WithEvents Label74 As Label
    Public WithEvents lblCapitalIncurridoTotal As Label
    Public WithEvents lblCapitalNoIncurrido As Label
    Public WithEvents Label78 As Label
    Public WithEvents Label80 As Label
    Public WithEvents Label81 As Label
    Public WithEvents lblCapitalPagado As Label
    Public WithEvents Label84 As Label
    Public WithEvents lblCapitalAtrasado As Label
    Public WithEvents lblCapitalPrestado As Label
    Public WithEvents grpCobros As GroupBox
    Public WithEvents lblPagosImpuestosCobrados As Label
    Public WithEvents Label67 As Label
    Public WithEvents lblSegurosCobrados As Label
    Public WithEvents Label65 As Label
    Public WithEvents lblCargosCobrados As Label
    Public WithEvents Label63 As Label
    Public WithEvents lblCuotasMoratoriasCobradas As Label
    Public WithEvents Label47 As Label
    Public WithEvents Label10 As Label
    Public WithEvents lblImpuestosCobrados As Label
    Public WithEvents lblCuotasCobradas As Label
    Public WithEvents lblSegurosTotalCobrado As Label
    Public WithEvents Label11 As Label
    Public WithEvents Label17 As Label
    Public WithEvents Label15 As Label
    Public WithEvents Label16 As Label
    Public WithEvents lblMontoCobrado As Label
    Public WithEvents Label18 As Label
    Public WithEvents lblMorasCobradas As Label
    Public WithEvents lblCostosLegalesCobrados As Label
    Public WithEvents lblPagosAIntereses As Label
    Public WithEvents lblCapitalCobrado As Label
    Public WithEvents Label59 As Label
    Public WithEvents Label21 As Label
    Public WithEvents lblAtrassadoInterses As Label
    Public WithEvents grpAtrasado As GroupBox
    Public WithEvents lblAtrassadoImpuestos As Label
    Public WithEvents Label25 As Label
    Public WithEvents Label13 As Label
    Public WithEvents lblAtrassadoMoras As Label
    Public WithEvents Label27 As Label
    Public WithEvents lblAtrassadoGastos As Label
    Public WithEvents Label37 As Label
    Public WithEvents lblAtrassadoSeguros As Label
    Public WithEvents lblAtrassadoSegurosA As Label
    Public WithEvents lblAtrassadoCantidadCuotas As Label
    Public WithEvents lblAtrassadoMorasAtr As Label
    Public WithEvents lblAtrassadoCargos As Label
    Public WithEvents lblAtrassadoCuotas As Label
    Public WithEvents Label50 As Label
    Public WithEvents Label51 As Label
    Public WithEvents Label52 As Label
    Public WithEvents Label53 As Label
    Public WithEvents Label54 As Label
    Public WithEvents Label35 As Label
    Public WithEvents lblAtrassadoCapital As Label
    Public WithEvents Label55 As Label
    Public WithEvents btnManejarPrestamos As Button
    Public WithEvents btnGestionarPrestamos As Button
    Public WithEvents btnOffColor As Button
    ''' <summary>
    ''' While UseVisualStyleBackColor is True, visual styles draw the button face and BackColor does
    ''' not show. FlatStyle System also ignores BackColor.
    ''' </summary>
    Public WithEvents btnOnColor As Button
    Public WithEvents lnkDetallesDeSaldos As LinkLabel
    Public WithEvents lnkFormaDesembolso As LinkLabel
    Public WithEvents Label20 As Label
    Public WithEvents txtDesembolsoTrans As TextBox
    Public WithEvents Label22 As Label
    Public WithEvents CopiadeTransToolStripMenuItem As ToolStripMenuItem
    Public WithEvents CartaDeRutaToolStripMenuItem44 As ToolStripMenuItem
    Public WithEvents CartaRecuperacionVehiculoToolStripMenuItem44 As ToolStripMenuItem
    Public WithEvents DocumentoPersonalizadoToolStripMenuItem44 As ToolStripMenuItem
    Public WithEvents DocumentoPersonalizadoDosToolStripMenuItem44 As ToolStripMenuItem
    Public WithEvents DocumentoPersonalizadoTresToolStripMenuItem44 As ToolStripMenuItem
    Public WithEvents ToolStripSeparator122 As ToolStripSeparator
    Public WithEvents ContratoPersonalizadoUnoToolStripMenuItem44 As ToolStripMenuItem
    Public WithEvents ContratoPersonalizadoDosToolStripMenuItem45 As ToolStripMenuItem
    Public WithEvents contratoPersonalizadoTresToolStripMenuItem46 As ToolStripMenuItem
    Public WithEvents ToolStripSeparator123 As ToolStripSeparator
    Public WithEvents ActoPersonalizadoUnoToolStripMenuItem44 As ToolStripMenuItem
    Public WithEvents ActoPersonalizadoDosToolStripMenuItem45 As ToolStripMenuItem
    Public WithEvents ActoPersonalizadoTresToolStripMenuItem46 As ToolStripMenuItem
    Public WithEvents ActoPersonalizadoCuatroToolStripMenuItem44 As ToolStripMenuItem
    Public WithEvents ActoPersonalizadoCincoToolStripMenuItem45 As ToolStripMenuItem
    Public WithEvents ToolStripSeparator124 As ToolStripSeparator
    Public WithEvents ContratoDeAlquilerToolStripMenuItem44 As ToolStripMenuItem
    Public WithEvents SubscripcionToolStripMenuItem As ToolStripMenuItem
    Public WithEvents administrarGarantiaDePrestamoMenuItem As ToolStripMenuItem
    Public WithEvents ToolStripSeparator126 As ToolStripSeparator
    Public WithEvents ArrendamientoToolStripMenuItem As ToolStripMenuItem
    Public WithEvents ToolStripSeparator125 As ToolStripSeparator
    Public WithEvents PrestadoPendienteAtrasado90PromedioCp180ToolStripMenuItem As ToolStripMenuItem
    Public WithEvents ActualizarPlacaToolStripMenuItem As ToolStripMenuItem
    Public WithEvents ToolStripSeparator127 As ToolStripSeparator
    ''' <summary>
    ''' The same CheckedChanged rule holds for this box.
    ''' </summary>
    Public WithEvents chkExcluirDiasFestivos As CheckBox
    Public WithEvents mnuWhatsApp As ToolStripMenuItem
    Public WithEvents MnuWhatsAppPagoAtrasado As ToolStripMenuItem
    Public WithEvents MnuWhatsAppEstadoPrestamo As ToolStripMenuItem
    Public WithEvents MnuWhatsAppSaldosCorrietes As ToolStripMenuItem
    Public WithEvents ToolStripSeparator128 As ToolStripSeparator
    Public WithEvents MnuWhatsAppCartaDeSaldo As ToolStripMenuItem
    Public WithEvents MnuWhatsAppHistorialPrestamo As ToolStripMenuItem
    Public WithEvents ToolStripSeparator129 As ToolStripSeparator
    Public WithEvents MnuWhatsAppCronogramaDeta As ToolStripMenuItem
    Public WithEvents MnuWhatsAppCronogramaImpuestos As ToolStripMenuItem
    Public WithEvents MnuEnviarReciboPorWhatsApp As ToolStripMenuItem
    Public WithEvents DetallesDeSaldosMenuItem As ToolStripMenuItem
    Public WithEvents DirectoToolStripMenuItem As ToolStripMenuItem
    Public WithEvents PagoAtrasadoToolStripMenuItem As ToolStripMenuItem
    Public WithEvents SistemaDedicadoToolStripMenuItem As ToolStripMenuItem
    Public WithEvents NotificaciónDeCobrosToolStripMenuItem As ToolStripMenuItem
    Public WithEvents ToolStripSeparator130 As ToolStripSeparator
    Public WithEvents AlertasDeRecargosToolStripMenuItem As ToolStripMenuItem
    Public WithEvents ToolStripSeparator131 As ToolStripSeparator
    Public WithEvents AdvertenciaLegalToolStripMenuItem1 As ToolStripMenuItem
    Public WithEvents NotificaciónLegalToolStripMenuItem As ToolStripMenuItem
    Public WithEvents ToolStripSeparator132 As ToolStripSeparator
    Public WithEvents ToolStripMenuItem44 As ToolStripMenuItem
    Public WithEvents ToolStripMenuItem45 As ToolStripMenuItem
    Public WithEvents ToolStripMenuItem46 As ToolStripMenuItem
    Public WithEvents ToolStripSeparator133 As ToolStripSeparator
    Public WithEvents ToolStripMenuItem47 As ToolStripMenuItem
    Public WithEvents ToolStripSeparator134 As ToolStripSeparator
    Public WithEvents ToolStripMenuItem48 As ToolStripMenuItem
    Public WithEvents ToolStripMenuItem49 As ToolStripMenuItem
    Public WithEvents ToolStripSeparator135 As ToolStripSeparator
    Public WithEvents ToolStripMenuItem50 As ToolStripMenuItem
    Public WithEvents ToolStripMenuItem51 As ToolStripMenuItem
    Public WithEvents ToolStripSeparator136 As ToolStripSeparator
    ''' <summary>
    ''' Friend limits access to code in the same assembly, while the Public fields around it can be
    ''' reached from any assembly that references this one. Handles clauses inside the class work
    ''' with either.
    ''' </summary>
    Friend WithEvents ToolStripSeparator137 As ToolStripSeparator
    Friend WithEvents ToolStripSeparator138 As ToolStripSeparator
    Public WithEvents ToolStripSeparator139 As ToolStripSeparator
    Public WithEvents ToolStripSeparator140 As ToolStripSeparator
    Public WithEvents AgregarToolStripMenuItem As ToolStripMenuItem
    Public WithEvents DirecciónToolStripMenuItem As ToolStripMenuItem
    Public WithEvents TeléfonoToolStripMenuItem As ToolStripMenuItem
    Public WithEvents EmailCuentaSocialToolStripMenuItem As ToolStripMenuItem
    Public WithEvents ToolStripSeparator141 As ToolStripSeparator
    Public WithEvents FormaDeIngresoToolStripMenuItem As ToolStripMenuItem
    Public WithEvents ReferenciaToolStripMenuItem As ToolStripMenuItem
    Public WithEvents ToolStripMenuItem52 As ToolStripMenuItem
    Public WithEvents ToolStripMenuItem53 As ToolStripMenuItem
    Public WithEvents ToolStripMenuItem54 As ToolStripMenuItem
    Public WithEvents ToolStripMenuItem55 As ToolStripMenuItem
    Public WithEvents ToolStripSeparator142 As ToolStripSeparator
    Public WithEvents ToolStripMenuItem56 As ToolStripMenuItem
    Public WithEvents ToolStripMenuItem57 As ToolStripMenuItem
    Public WithEvents ToolStripMenuItem64 As ToolStripMenuItem
    Public WithEvents ToolStripMenuItem65 As ToolStripMenuItem
    Public WithEvents ToolStripMenuItem66 As ToolStripMenuItem
    Public WithEvents ToolStripMenuItem67 As ToolStripMenuItem
    Public WithEvents ToolStripSeparator144 As ToolStripSeparator
    Public WithEvents ToolStripMenuItem68 As ToolStripMenuItem
    Public WithEvents ToolStripMenuItem69 As ToolStripMenuItem
    Public WithEvents ATodosLosAtrasadosToolStripMenuItem As ToolStripMenuItem
    ''' <summary>
    ''' The numeric suffix is all that tells this item apart from
    ''' ATodosLosAtrasadosToolStripMenuItem in Handles clauses. Each one is a distinct object with
    ''' its own Click event.
    ''' </summary>
    Public WithEvents ATodosLosAtrasadosToolStripMenuItem1 As ToolStripMenuItem
    ''' <summary>
    ''' This field is not WithEvents, so Handles clauses cannot name it. Any events from it must be
    ''' wired with AddHandler and released with RemoveHandler.
    ''' </summary>
    Public PTent As frmPresTent
    ''' <summary>
    ''' A Public field can be replaced by any caller. Code holding an earlier reference keeps the
    ''' old instance.
    ''' </summary>
    Public oCartera As loanBase.Cartera
    ''' <summary>
    ''' This table is paired with the thread declared next. Readers on the UI thread can see Nothing
    ''' or a half-filled table while that thread is still running.
    ''' </summary>
    Public curAbonosTable As CoreDB.cobrosDS.spAbonosDataTable
    ''' <summary>
    ''' A Thread object can be started only once; calling Start again throws ThreadStateException.
    ''' Each run needs a new Thread. IsAlive tells whether the previous run has finished.
    ''' </summary>
    Public loadCurAbonosTableThread As System.Threading.Thread
    ''' <summary>
    ''' Threads are foreground by default. An unfinished foreground thread keeps the process alive
    ''' after the window closes unless IsBackground is set to True before Start.
    ''' </summary>
    Private loadControlBoxesThread As System.Threading.Thread
    ''' <summary>
    ''' This thread follows the same rules: start it once, and set IsBackground before Start if it
    ''' must not hold the process open.
    ''' </summary>
    Private loadControlTeamsThread As System.Threading.Thread
    ''' <summary>
    ''' The single-start and foreground rules apply here as well.
    ''' </summary>
    Private loadTipoDePrestamosThread As System.Threading.Thread
    ''' <summary>
    ''' In a typed dataset, reading a column whose value is DBNull throws StrongTypingException by
    ''' default, so the generated Is...Null method has to be checked first. If the row is deleted,
    ''' reading its current values throws DeletedRowInaccessibleException. Refilling the table with
    ''' new rows leaves this field holding the old row.
    ''' </summary>
    Public curPrestamoRow As CoreDB.prestamosDS.spPrestamosRow
    ''' <summary>
    ''' This field can only be set inside the class. varfilterType, declared below with the same
    ''' type, is Public, so values can be copied between the two without conversion.
    ''' </summary>
    Private apartaciones As coreTypes.apartaciones
    ''' <summary>
    ''' Calling Join on a worker from the UI thread blocks the message loop. If the worker meanwhile
    ''' calls Invoke on a control, each thread waits on the other and the window freezes.
    ''' BeginInvoke does not wait, so it avoids that deadlock.
    ''' </summary>
    Private fillPrestamosThread As System.Threading.Thread
    ''' <summary>
    ''' An Object field boxes any value type stored in it. Is compares references, so two boxed
    ''' equal numbers are not Is-equal: CObj(5) Is CObj(5) is False.
    ''' </summary>
    Public varfilter As Object
    Public varfilterType As coreTypes.apartaciones
    ''' <summary>
    ''' With the VB = operator, a Nothing string equals "", but calling .Length on Nothing throws.
    ''' String.IsNullOrEmpty covers both cases.
    ''' </summary>
    Private procesando As String
    ''' <summary>
    ''' This thread follows the single-start and foreground rules described for the threads above.
    ''' </summary>
    Private saldosThread As System.Threading.Thread
    Public curTipoDeGestion As coreTypes.tipoDeGestion
    ''' <summary>
    ''' Point is a structure. Assigning it copies the value, so changing X on a copy leaves this
    ''' field as it was.
    ''' </summary>
    Private curLocaltion As System.Drawing.Point
    ''' <summary>
    ''' If frmSeguro is a Form, one shown with Show is disposed when it closes, and calling Show
    ''' again on the same reference throws ObjectDisposedException. IsDisposed tells whether a new
    ''' instance is needed. A form shown with ShowDialog is not disposed on closing.
    ''' </summary>
    Private oSeguros As CoreBase.frmSeguro
    Private curEstiloDeImporteEnLinea As coreTypes.OpcionesEnLineaDeImportes
    ''' <summary>
    ''' The same thread rules apply: a new Thread for each run, and IsBackground set before Start if
    ''' it must not keep the process running.
    ''' </summary>
    Private seguimientosThread As System.Threading.Thread
End Class
