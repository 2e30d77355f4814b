' Declares the state of a Windows Forms form: the controls it exposes with WithEvents, plus
' private SQL Server data-access objects, working strings, flags and decimal accumulators. The
' controls are Friend, so other code in the same assembly can reach them. Because they are
' WithEvents, any method of the class can attach to their events with a Handles clause. The
' data-access fields come in groups that share a name suffix (for example Ins, Cdx, Iva): an
' adapter, command, reader, dataset or view and a query string, so a query, the command built from
' it and its results sit side by side. No field has an initializer, so every one starts at its
' type default (Nothing for references and arrays, 0 for numbers, False for Booleans) and must be
' assigned before it is used.
Imports System.Data.SqlClient
Imports System.Management
Partial Public Class frmAnr_PorPorcion
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Holds Nothing until assigned. An IContainer collects components so that disposing the
    ''' container disposes each component added to it.
    ''' </summary>
    Private components As System.ComponentModel.IContainer
    ''' <summary>
    ''' An ErrorProvider shows an icon and message next to any control passed to SetError. Passing
    ''' an empty message to SetError removes the icon for that control.
    ''' </summary>
    Friend WithEvents ErrorProv As System.Windows.Forms.ErrorProvider
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    ''' <summary>
    ''' The chosen date is read from Value as a DateTime, which includes a time part. Comparing it
    ''' with stored dates without taking Date first can therefore miss equal days.
    ''' </summary>
    Friend WithEvents dtpFec As System.Windows.Forms.DateTimePicker
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents btnBorrar As System.Windows.Forms.Button
    Friend WithEvents GroupBox9 As System.Windows.Forms.GroupBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents txtIns As System.Windows.Forms.TextBox
    Friend WithEvents txtTipIns As System.Windows.Forms.TextBox
    Friend WithEvents lblIns As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents lblUni As System.Windows.Forms.Label
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtAlm As System.Windows.Forms.TextBox
    Friend WithEvents lblAlm As System.Windows.Forms.Label
    Friend WithEvents cmbTip As System.Windows.Forms.ComboBox
    Friend WithEvents lblMon As System.Windows.Forms.Label
    Friend WithEvents txtCan As System.Windows.Forms.TextBox
    Friend WithEvents lblTot As System.Windows.Forms.Label
    ''' <summary>
    ''' A ContextMenu shows its MenuItems when its owning control is right-clicked. Each MenuItem
    ''' declared WithEvents below raises Click independently, so each item needs its own handler.
    ''' </summary>
    Friend WithEvents cmnuAlm As System.Windows.Forms.ContextMenu
    Friend WithEvents mnuConAlm As System.Windows.Forms.MenuItem
    Friend WithEvents mnuAltAlm As System.Windows.Forms.MenuItem
    Friend WithEvents btnGrabar As System.Windows.Forms.Button
    Friend WithEvents cmnuIva As System.Windows.Forms.ContextMenu
    Friend WithEvents mnuConIva As System.Windows.Forms.MenuItem
    Friend WithEvents mnuAltIva As System.Windows.Forms.MenuItem
    ''' <summary>
    ''' Declared WithEvents like the standard controls, so any events that this type raises can be
    ''' bound with Handles.
    ''' </summary>
    Friend WithEvents txtFac As ControlTextBoxString.clase_TextBoxString
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' A DataGrid shows its DataSource using the DataGridTableStyle whose MappingName matches the
    ''' bound table's name. If no style matches, it falls back to one column per table column.
    ''' </summary>
    Friend WithEvents grdCdx As System.Windows.Forms.DataGrid
    Friend WithEvents cmnuIns As System.Windows.Forms.ContextMenu
    Friend WithEvents mnuConIns As System.Windows.Forms.MenuItem
    Friend WithEvents mnuAltIns As System.Windows.Forms.MenuItem
    Friend WithEvents lblReg As System.Windows.Forms.Label
    Friend WithEvents lblNomMes As System.Windows.Forms.Label
    Friend WithEvents cmnuCom As System.Windows.Forms.ContextMenu
    Friend WithEvents lblImporteTexto As System.Windows.Forms.Label
    ''' <summary>
    ''' The column styles come in sets that share a type: Cuenta through Haber (five), Insumo
    ''' through Iva (seven), InsumoX through IvaX (seven), InsX through ExtensionX (eight) and Cta
    ''' through Hab (five). Each style shows one table column, chosen by its MappingName.
    ''' </summary>
    Friend WithEvents Cuenta As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Descripcion As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Concepto As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Debe As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Haber As DataGridTextBoxColumnNoActiveCell
    ''' <summary>
    ''' A table style takes effect only after it is added to a grid's TableStyles collection and its
    ''' MappingName equals the name of the table the grid is bound to.
    ''' </summary>
    Friend WithEvents DataGridTableStyle1 As System.Windows.Forms.DataGridTableStyle
    Friend WithEvents Insumo As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Desc As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Can As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Unid As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Unit As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Ext As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Iva As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents fraTipo As System.Windows.Forms.GroupBox
    Friend WithEvents fraTipCam As System.Windows.Forms.GroupBox
    Friend WithEvents txtTca As System.Windows.Forms.TextBox
    Friend WithEvents InsumoX As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents DescX As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents CanX As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents UnidX As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents UnitX As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents ExtX As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents IvaX As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents btnLimpiar As System.Windows.Forms.Button
    Friend WithEvents cmnuCli As System.Windows.Forms.ContextMenu
    Friend WithEvents mncCli As System.Windows.Forms.MenuItem
    Friend WithEvents mnuAltCli As System.Windows.Forms.MenuItem
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox7 As System.Windows.Forms.GroupBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents lblAld As System.Windows.Forms.Label
    Friend WithEvents txtAld As System.Windows.Forms.TextBox
    Friend WithEvents cmnuAld As System.Windows.Forms.ContextMenu
    Friend WithEvents mnuConAld As System.Windows.Forms.MenuItem
    Friend WithEvents mnuAltAld As System.Windows.Forms.MenuItem
    Friend WithEvents GroupBox6 As System.Windows.Forms.GroupBox
    Friend WithEvents lblAlmOri As System.Windows.Forms.Label
    Friend WithEvents lblAlmDes As System.Windows.Forms.Label
    Friend WithEvents lblExiTit2 As System.Windows.Forms.Label
    Friend WithEvents lblExi2 As System.Windows.Forms.Label
    Friend WithEvents imlToolBar As System.Windows.Forms.ImageList
    Friend WithEvents GroupBox8 As System.Windows.Forms.GroupBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents lblExiX As System.Windows.Forms.Label
    Friend WithEvents txtUniX As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents txtCanX As System.Windows.Forms.TextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents txtInsX As System.Windows.Forms.TextBox
    Friend WithEvents txtTipInsX As System.Windows.Forms.TextBox
    Friend WithEvents lblInsX As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents lblUniX As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents lblExtX As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents GroupBox10 As System.Windows.Forms.GroupBox
    Friend WithEvents txtRec As System.Windows.Forms.TextBox
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents lblMer As System.Windows.Forms.Label
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtPes As System.Windows.Forms.TextBox
    Friend WithEvents lblPorMer As System.Windows.Forms.Label
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents lblUniY As System.Windows.Forms.Label
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents InsX As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents DesX As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents CantX As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents UniX As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents PesoX As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents PesoUniX As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents UnitarioX As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents ExtensionX As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents lblExtY As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents lblTotPeso As System.Windows.Forms.Label
    Friend WithEvents cmnuInsX As System.Windows.Forms.ContextMenu
    Friend WithEvents mnuConInsX As System.Windows.Forms.MenuItem
    Friend WithEvents mnuAltInsX As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem2 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuConGpo As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem1 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuConDoc As System.Windows.Forms.MenuItem
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents mnuRec100 As System.Windows.Forms.MenuItem
    Friend WithEvents fraPoliza As System.Windows.Forms.GroupBox
    Friend WithEvents grdCdx2 As System.Windows.Forms.DataGrid
    Friend WithEvents fraPoliza2 As System.Windows.Forms.GroupBox
    Friend WithEvents lblReg2 As System.Windows.Forms.Label
    Friend WithEvents lblHaber As System.Windows.Forms.Label
    Friend WithEvents lblDebe As System.Windows.Forms.Label
    Friend WithEvents lblMsgBD As System.Windows.Forms.Label
    ''' <summary>
    ''' Second table style. Its MappingName must differ from DataGridTableStyle1's when both are
    ''' added to one grid, since a grid picks a style by that name.
    ''' </summary>
    Friend WithEvents DataGridTableStyle2 As System.Windows.Forms.DataGridTableStyle
    Friend WithEvents Cta As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Des As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Con As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Deb As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Hab As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents GroupBox11 As System.Windows.Forms.GroupBox
    Friend WithEvents Label5 As System.Windows.Forms.Label

    Private claExhibeLogo As claseExhibeLogo
    ''' <summary>
    ''' Fifteen operational connections follow. Without MARS, a SqlConnection allows only one open
    ''' SqlDataReader at a time. A reader left open on one connection therefore blocks other
    ''' commands on that same connection, while separate connections let reads and commands overlap.
    ''' </summary>
    Private cnnBDOpe As SqlConnection
    Private cnnBDOpeCli As SqlConnection
    Private cnnBDOpeIns As SqlConnection
    Private cnnBDOpeIns2 As SqlConnection
    Private cnnBDOpeIfi As SqlConnection
    Private cnnBDOpeFol As SqlConnection
    Private cnnBDOpeCom As SqlConnection
    Private cnnBDOpeMov As SqlConnection
    Private cnnBDOpeDoc As SqlConnection
    Private cnnBDOpeIni As SqlConnection
    Private cnnBDOpeCiu As SqlConnection
    Private cnnBDOpeCdx As SqlConnection
    Private cnnBDOpeCdx3 As SqlConnection
    Private cnnBDOpeCdxIns As SqlConnection
    Private cnnBDOpePorIva As SqlConnection
    Private claImpTxt As claseImporteAtexto
    Private claCtoPrm As claseCtoPrm
    ''' <summary>
    ''' SqlDataAdapter.Fill opens a closed connection and closes it again when done, but it leaves
    ''' an already open connection open. A SqlDataReader, by contrast, needs an open connection and
    ''' holds it until the reader is closed.
    ''' </summary>
    Private dapCnt As SqlDataAdapter
    Private dasCnt As DataSet
    Private darCnt As SqlDataReader
    Private cmdCnt As SqlCommand
    ''' <summary>
    ''' A DataView is a live filtered and sorted window over one DataTable. Changing RowFilter or
    ''' Sort re-evaluates it at once, and rows edited in the table show up in the view.
    ''' </summary>
    Private davCnt As DataView
    Private strCnt As String
    Private dapCnt5 As SqlDataAdapter
    Private strCnt5 As String
    Private dapTipPol As SqlDataAdapter
    Private cmdTipPol As SqlCommand
    Private darTipPol As SqlDataReader
    Private dasTipPol As DataSet
    Private strTipPol As String
    Private dapIfi As SqlDataAdapter
    Private cmdIfi As SqlCommand
    Private darIfi As SqlDataReader
    Private dasIfi As DataSet
    Private strIfi As String
    Private dapIns As SqlDataAdapter
    Private cmdIns As SqlCommand
    Private darIns As SqlDataReader
    Private dasIns As DataSet
    Private strIns As String
    Private dapIns2 As SqlDataAdapter
    Private cmdIns2 As SqlCommand
    Private darIns2 As SqlDataReader
    Private dasIns2 As DataSet
    Private strIns2 As String
    Private dapIni As SqlDataAdapter
    Private dasIni As DataSet
    Private cmdIni As SqlCommand
    Private strIni As String
    Private davIni As DataView
    Private datIni As DataTable
    Private darIni As SqlDataReader
    Private dapMov As SqlDataAdapter
    Private dasMov As DataSet
    Private cmdMov As SqlCommand
    Private strMov As String
    Private davMov As DataView
    Private datMov As DataTable
    Private darMov As SqlDataReader
    Private davCdx As DataView
    Private dapCdx As SqlDataAdapter
    Private dasCdx As DataSet
    Private datCdx As DataTable
    Private strCdx As String
    Private cmdCdx As SqlCommand
    Private darCdx As SqlDataReader
    Private davCdxR As DataView
    Private dapCdxR As SqlDataAdapter
    Private dasCdxR As DataSet
    Private datCdxR As DataTable
    Private strCdxR As String
    Private cmdCdxR As SqlCommand
    Private darCdxR As SqlDataReader
    Private davCdx2 As DataView
    Private dapCdx2 As SqlDataAdapter
    Private dasCdx2 As DataSet
    Private datCdx2 As DataTable
    Private strCdx2 As String
    Private cmdCdx2 As SqlCommand
    Private darCdx2 As SqlDataReader
    Private davCdx3 As DataView
    Private dapCdx3 As SqlDataAdapter
    Private dasCdx3 As DataSet
    Private datCdx3 As DataTable
    Private strCdx3 As String
    Private cmdCdx3 As SqlCommand
    Private darCdx3 As SqlDataReader
    Private davCdxIns As DataView
    Private dapCdxIns As SqlDataAdapter
    Private dasCdxIns As DataSet
    Private datCdxIns As DataTable
    Private strCdxIns As String
    Private cmdCdxIns As SqlCommand
    Private darCdxIns As SqlDataReader
    Private dapAlm As SqlDataAdapter
    Private cmdAlm As SqlCommand
    Private darAlm As SqlDataReader
    Private dasAlm As DataSet
    Private strAlm As String
    Private dapOc As SqlDataAdapter
    Private strOc As String
    Private dapDoc As SqlDataAdapter
    Private cmdDoc As SqlCommand
    Private darDoc As SqlDataReader
    Private dasDoc As DataSet
    Private strDoc As String
    Private dapFol As SqlDataAdapter
    Private cmdFol As SqlCommand
    Private darFol As SqlDataReader
    Private dasFol As DataSet
    Private strFol As String
    Private dapCompras As SqlDataAdapter
    Private cmdCompras As SqlCommand
    Private darCompras As SqlDataReader
    Private dasCompras As DataSet
    Private strCompras As String
    Private dapCiudades As SqlDataAdapter
    Private darCiudades As SqlDataReader
    Private cmdCiudades As SqlCommand
    Private strCiudades As String
    Private strDatos As String
    Private cmdDatos As SqlCommand
    Private cmdIva As SqlCommand
    Private darIva As SqlDataReader
    Private dasIva As DataSet
    Private dapIva As SqlDataAdapter
    Private strIva As String
    Private cmdPorIva As SqlCommand
    Private darPorIva As SqlDataReader
    Private dasPorIva As DataSet
    Private dapPorIva As SqlDataAdapter
    Private strPorIva As String
    Private dapProveedores As SqlDataAdapter
    Private cmdProveedores As SqlCommand
    Private darProveedores As SqlDataReader
    Private dasProveedores As DataSet
    Private strProveedores As String
    ''' <summary>
    ''' Same grouping as the others, with both a DataTable and a DataView. A view built on datSel
    ''' reflects whatever rows that table holds when the view is read.
    ''' </summary>
    Private dapSel As SqlDataAdapter
    Private cmdSel As SqlCommand
    Private darSel As SqlDataReader
    Private dasSel As DataSet
    Private datSel As DataTable
    Private davSel As DataView
    Private strSel As String
    Private dapGpo As SqlDataAdapter
    Private cmdGpo As SqlCommand
    Private darGpo As SqlDataReader
    Private dasGpo As DataSet
    Private strGpo As String
    ''' <summary>
    ''' A DataRow belongs to the table that created it. A row made with NewRow stays detached until
    ''' passed to Rows.Add, and adding it to another table raises an ArgumentException.
    ''' </summary>
    Private datTabla As DataTable
    Private dr1 As DataRow
    Private dr2 As DataRow
    Private dr3 As DataRow
    Private dr4 As DataRow
    Private dr5 As DataRow
    Private strInsX As String
    Private strDesX As String
    Private strCanX As String
    Private strUcoX As String
    Private strUniX As String
    Private strExtX As String
    Private strTivX As String
    Private strFac As String
    Private strFiltro As String
    Private strFilTip As String
    Private strFilAld As String
    Private strFilIns As String
    Private strFilAlm As String
    ''' <summary>
    ''' These Boolean flags start False. A flag set True by one pass keeps that value until it is
    ''' reset, since fields outlive a single method call.
    ''' </summary>
    Private bolExisteDoc As Boolean
    Private bolNuevoCdx As Boolean
    Private bolExisteGpo As Boolean
    Private bolError As Boolean
    Private bolExisteAlm As Boolean
    Private bolExisteIva As Boolean
    Private bolExisteCli As Boolean
    Private bolExisteIns As Boolean
    Private bolExisteCiu As Boolean
    Private intMensaje As Integer
    ''' <summary>
    ''' Typed Object, so any value stored here is boxed. Comparing it with a MsgBoxResult or other
    ''' enum needs a conversion or late binding.
    ''' </summary>
    Private Respuesta As Object
    Private intI As Integer
    Private intJ As Integer
    Private intReg As Integer
    Private intDoc As Integer
    Private intMes As Integer
    Private intCveAlm As Integer
    Private strGrupo As String
    Private strTemporal As String
    Private strCiu As String
    Private strTip As String
    Private strMon As String
    Private strClave As String
    Private strClaveIns As String
    Private strAlmacen As String
    Private strCveAlm As String
    Private strClaveTra As String
    Private strClaveTra2 As String
    ''' <summary>
    ''' Declared without bounds, so the array is Nothing until ReDim or an assignment gives it
    ''' elements. Indexing it before then throws NullReferenceException.
    ''' </summary>
    Private MsgErr() As String
    Private strZfac As String
    ''' <summary>
    ''' Array of CheckBox references. It is Nothing until sized, and each element is Nothing until a
    ''' CheckBox is stored in it.
    ''' </summary>
    Private ctrlSel() As System.Windows.Forms.CheckBox
    Private intMax As Integer
    Private strMax As String
    Private strNumCliente As String
    Private strNomCliente As String
    ''' <summary>
    ''' Decimal arithmetic is base ten, so 0.1 + 0.2 gives exactly 0.3, unlike Double. Dividing a
    ''' Decimal by zero throws DivideByZeroException rather than producing infinity.
    ''' </summary>
    Private decIva As Decimal
    Private decPiv As Decimal
    Private decTca As Decimal
    Private decCan As Decimal
    Private decCanA As Decimal
    Private decSur As Decimal
    Private decUni As Decimal
    Private decExt As Decimal
    ''' <summary>
    ''' Accumulators start at 0 only once, when the form object is created. Running totals must be
    ''' reset to 0 before each new summation, or a second pass adds onto the first.
    ''' </summary>
    Private decTotSub As Decimal
    Private decTotIva As Decimal
    Private decTotTot As Decimal
    Private decCto As Decimal
    Private strTabIva As String
    Private strTiv As String
    Private strFechaG As String
    Private strFechaG2 As String
    Private strAlo As String
    Private strAld As String
    Private decPorIva As Decimal
    Private decTem As Decimal
    Private decIvaIns As Decimal
    Private decMin As Decimal
    Private decMax As Decimal
    Private decRec As Decimal
    Private decPeso As Decimal
    Private decPesUni As Decimal
    Private decPan As Decimal
    Private decFco As Decimal
    Private strCtaAlm As String
    Private strCtaIva As String
    Private strCtaCli As String
    Private strCtaCli2 As String
    Private strDes As String
    Private strUni As String
    Private strNomAlm As String
    Private strNomIva As String
    Private strNomCli As String
    Private strNomCli2 As String
    Private strPrm As String
    Private strCta As String
    Private strNom As String
    Private strRef As String
    Private strCon As String
    ''' <summary>
    ''' Decimal pair fields. When two sums are compared for equality, Decimal avoids rounding drift:
    ''' 100.10 plus 200.20 equals 300.30 exactly.
    ''' </summary>
    Private decDeb As Decimal
    Private decHab As Decimal
    Private decDebe As Decimal
    Private decHaber As Decimal
    ''' <summary>
    ''' Decimal subtraction is exact. For example, 300.30 minus 300.30 yields 0 with no residual
    ''' fraction, so a test against 0 is reliable.
    ''' </summary>
    Private decDif As Decimal
    Private decCanInvFisicoInicial As Decimal
    Private decPes As Decimal
    Private decMer As Decimal
    Private decIni As Decimal
    Private decEnt As Decimal
    Private decSal As Decimal
    Private decExi As Decimal
    Private decCanEntIni As Decimal
    Private decCanSalIni As Decimal
    Private decInvFisMes As Decimal
    Private strInsR As String
    Private strDesR As String
    Private strUcoR As String
    Private strTivR As String
    Private decCanR As Decimal
    Private decUniR As Decimal
    Private decExtR As Decimal
    Private decIvaR As Decimal
    Private decTotPeso As Decimal
    Private decCanX As Decimal
    Private decUniX As Decimal
    Private decRecX As Decimal
    Private decUniY As Decimal
    Private decMerX As Decimal
    Private decPorMerX As Decimal
    ''' <summary>
    ''' Five more SqlConnection fields, separate from the operational ones above. Each connection
    ''' keeps its own open or closed state and its own limit of one active reader.
    ''' </summary>
    Private cnnBDCnt As SqlConnection
    Private cnnBDCnt2 As SqlConnection
    Private cnnBDCntCdx As SqlConnection
    Private cnnBDCntNomCta As SqlConnection
    Private cnnBDCntfolio As SqlConnection
    Private cmdNomCta As SqlConnection
    Private strNomCta As String
    Private strCtaM123 As String
    Private strCtaContab As String
    Private strDesc As String
    Private strDescX As String
    Private strCtaContabAnt As String
    Private strCtaContabX As String
    Private staCnx As String
    Private strClavePol As String
    Private strTipRen As String
    Private strAgr As String
    Private bolExisteNivInf As Boolean
    Private bolExisteCnt As Boolean
    Private bolExisteRegistro As Boolean
    Private bolImp As Boolean
    Private strVac As String
    Private dapCuenta As SqlDataAdapter
    Private cmdCuenta As SqlCommand
    Private darCuenta As SqlDataReader
    Private strCuenta As String
    Private dapPol As SqlDataAdapter
    Private cmdPol As SqlCommand
    Private darPol As SqlDataReader
    Private strPol As String
    Private dapNivInf As SqlDataAdapter
    Private cmdNivInf As SqlCommand
    Private darNivInf As SqlDataReader
    Private strNivInf As String
    Private strIncFolioCnt As String
    Private cmdFolio As SqlCommand
    Private strFolio As String
    ''' <summary>
    ''' Integer holds values up to 2,147,483,647. Visual Basic checks integer overflow by default,
    ''' so adding 1 to that value throws OverflowException instead of wrapping.
    ''' </summary>
    Private intFolio As Integer
    Private intFolioCheque As Integer
    Private strTipoMov As String
    Private intTipMov As Integer
    Private intAut As Integer
    Private intMaxOpc As Integer
    Private ctrlMenu() As System.Windows.Forms.MenuItem
    ''' <summary>
    ''' ShowDialog returns DialogResult.OK only when the user confirms a file. FileName and OpenFile
    ''' are meaningful only after that result.
    ''' </summary>
    Private opfExplorador As System.Windows.Forms.OpenFileDialog
    ''' <summary>
    ''' A Stream holds an operating-system handle until it is closed or disposed. Until then, the
    ''' file may stay locked against other writers.
    ''' </summary>
    Private stmRuta As System.IO.Stream
    Private strPdf As String
    ''' <summary>
    ''' Process.Start can return Nothing when the request is handed to a process that is already
    ''' running. Any use of this field after a start call needs a Nothing check.
    ''' </summary>
    Private proProc As System.Diagnostics.Process
    Private strClaveCnt As String
    Private strCtaCnt1 As String
    Private strNomCtaCnt1 As String
    Private strCtaCnt2 As String
    Private strNomCtaCnt2 As String
    Private strDescPol As String
    Private bolErrorPol As Boolean
    Private bolExisteTipPol As Boolean
    Private strIncFolio As String
    Private strFolioCnt As String
    Private strNomIns As String
    Private intFolioCnt As Integer
    ''' <summary>
    ''' Holds Nothing until an instance is assigned. Any member call on it before that throws
    ''' NullReferenceException.
    ''' </summary>
    Private claRegSeg As claseRegistraSeguridad
End Class
