' Declares the controls and shared working state of a Windows Forms window that lists documents
' and shows the detail of one of them. The filter inputs are a name text box and a pair of start
' and end date pickers. Rows go to grdDoc, whose table style has date, invoice, number and
' provider-name columns. grdCdx, a set of read-only labels and several context menus present
' detail values. Every field below is class-level, so event handlers in the partial class share
' it, and it keeps its type's default until some handler assigns it.
Imports CrystalDecisions.Shared
Imports CrystalDecisions.CrystalReports.Engine
Imports System.Data
Imports System.Data.SqlClient

Imports JalsaFen.ClaseCalcularDigitoVerificador

Partial Public Class frmAnr_ConsultarDocs2
    Inherits System.Windows.Forms.Form

#Region " Código generado por el Diseñador de Windows Forms "

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets handlers elsewhere in the partial class attach with Handles clauses, and
    ''' Friend lets other code in the same assembly reach these controls directly.
    ''' </summary>
    Friend WithEvents ErrorProv As System.Windows.Forms.ErrorProvider
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents lblAlm As System.Windows.Forms.Label
    Friend WithEvents chkIva As System.Windows.Forms.CheckBox
    Friend WithEvents lblIva As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents radD As System.Windows.Forms.RadioButton
    Friend WithEvents radP As System.Windows.Forms.RadioButton
    Friend WithEvents lblMon As System.Windows.Forms.Label
    Friend WithEvents lblPrv As System.Windows.Forms.Label
    Friend WithEvents fraMon As System.Windows.Forms.GroupBox
    Friend WithEvents lblTot As System.Windows.Forms.Label
    Friend WithEvents lblSub As System.Windows.Forms.Label
    Friend WithEvents lblPorIva As System.Windows.Forms.Label
    Friend WithEvents cmnuAlm As System.Windows.Forms.ContextMenu
    Friend WithEvents mnuConAlm As System.Windows.Forms.MenuItem
    Friend WithEvents mnuAltAlm As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuIva As System.Windows.Forms.ContextMenu
    Friend WithEvents mnuConIva As System.Windows.Forms.MenuItem
    Friend WithEvents mnuAltIva As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuPrv As System.Windows.Forms.ContextMenu
    Friend WithEvents mncPrv As System.Windows.Forms.MenuItem
    Friend WithEvents mnuAltPrv As System.Windows.Forms.MenuItem
    Friend WithEvents lblDom As System.Windows.Forms.Label
    Friend WithEvents lblCiu As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    ''' <summary>
    ''' grdCdx is styled by DataGridTableStyle1, and its columns use the project's own column type
    ''' rather than the standard text box column, so column behaviour comes from that type.
    ''' </summary>
    Friend WithEvents grdCdx As System.Windows.Forms.DataGrid
    Friend WithEvents DataGridTableStyle1 As System.Windows.Forms.DataGridTableStyle
    Friend WithEvents Insumo As JalsaFen.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Nombre As JalsaFen.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Cantidad As JalsaFen.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Unidad As JalsaFen.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Unitario As JalsaFen.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Extension As JalsaFen.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents cmnuIns As System.Windows.Forms.ContextMenu
    Friend WithEvents mnuConIns As System.Windows.Forms.MenuItem
    Friend WithEvents lblReg As System.Windows.Forms.Label
    ''' <summary>
    ''' TablaIva is a further column of the project's column type, declared apart from the five
    ''' grdCdx columns above.
    ''' </summary>
    Friend WithEvents TablaIva As JalsaFen.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents lblNomMes As System.Windows.Forms.Label
    Friend WithEvents cmnuCom As System.Windows.Forms.ContextMenu
    Friend WithEvents mnuConCom As System.Windows.Forms.MenuItem
    ''' <summary>
    ''' These fields carry txt, cmb and dtp prefixes but are Labels, so they only display values and
    ''' never take user input or raise edit events.
    ''' </summary>
    Friend WithEvents txtAlm As System.Windows.Forms.Label
    Friend WithEvents txtFac As System.Windows.Forms.Label
    Friend WithEvents txtPrv As System.Windows.Forms.Label
    Friend WithEvents txtTabIva As System.Windows.Forms.Label
    Friend WithEvents txtTca As System.Windows.Forms.Label
    Friend WithEvents cmbTip As System.Windows.Forms.Label
    Friend WithEvents txtPed As System.Windows.Forms.Label
    Friend WithEvents txtAdu As System.Windows.Forms.Label
    Friend WithEvents dtpFec As System.Windows.Forms.Label
    Friend WithEvents dtpFei As System.Windows.Forms.Label
    Friend WithEvents txtIva As System.Windows.Forms.Label
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' grdDoc is styled by DataGridTableStyle2, whose four columns are declared at the end of this
    ''' region.
    ''' </summary>
    Friend WithEvents grdDoc As System.Windows.Forms.DataGrid
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents txtNombre As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox6 As System.Windows.Forms.GroupBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents GroupBox7 As System.Windows.Forms.GroupBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    ''' <summary>
    ''' The two pickers bound the date range, and the string and Date fields further down are where
    ''' range values can be held once read from them.
    ''' </summary>
    Friend WithEvents dtpFechaIni As System.Windows.Forms.DateTimePicker
    Friend WithEvents dtpFechaFin As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents DataGridTableStyle2 As System.Windows.Forms.DataGridTableStyle
    Friend WithEvents Fecha As JalsaFen.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Factura As JalsaFen.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Numero As JalsaFen.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents NombreProveedor As JalsaFen.DataGridTextBoxColumnNoActiveCell

#End Region

#Region "---Variables---"

    'Variables de clases
    'Variables de Conexion 
    'Variables generales
    'Variables averiguar folio
    Private strSum As String
    'Vaiables para detectar fechas
    Private strFec As String
    'Variables para los renglones del encabezado
    Private strRen As String
    'Variables para los renglones del detalle
    Private strMov As String
    'Variables de Insumos 
    Private darIns As SqlDataReader
    ''' <summary>
    ''' The data fields mostly pair a SqlDataReader with a String of the same stem, and an open
    ''' SqlDataReader keeps its connection in use until it is closed.
    ''' </summary>
    Private strIns As String
    'Variables para los codigos X
    Private strCdx As String
    Private darCdx As SqlDataReader
    'Variables para los codigos XINS
    Private strCdxIns As String
    Private darCdxIns As SqlDataReader
    'Variables para las areas de almacen
    Private darAlm As SqlDataReader
    Private strAlm As String
    'Variables para el detalles de documento
    Private strDoc As String
    Private darDoc As SqlDataReader
    'Variables para las ordenes de compra
    Private darCompras As SqlDataReader
    Private strCompras As String
    'Variables para las ciudades
    Private darCiudades As SqlDataReader
    Private strCiudades As String
    ''' <summary>
    ''' strDatos sits in the city group but has no reader partner.
    ''' </summary>
    Private strDatos As String
    'Variables para las tablas de IVA
    Private darIva As SqlDataReader
    Private strIva As String
    'variables para el porcentaje del Iva
    Private darPorIva As SqlDataReader
    Private strPorIva As String
    'Variables para proveedores
    Private darProveedores As SqlDataReader
    Private strProveedores As String
    'Variables para folios de seleccion 
    Private darSel As SqlDataReader
    Private strSel As String
    'Variables para el grupo
    Private darGpo As SqlDataReader
    Private strGpo As String
    'Variables de Etiquetas
    Private strEti As String
    Private darEti As SqlDataReader
    'Variables para info sobre folios
    Private darFol As SqlDataReader
    'Variables booleanas
    Private bolExisteDoc As Boolean
    ''' <summary>
    ''' Boolean fields start as False, so a flag reads as "does not exist" or "no error" until code
    ''' sets it.
    ''' </summary>
    Private bolNuevoCdx As Boolean
    Private bolError As Boolean
    Private bolExisteAlm As Boolean
    Private bolExisteIva As Boolean
    Private bolExistePrv As Boolean
    Private bolExisteIns As Boolean
    Private bolExisteCiu As Boolean
    'Var. para los mensajes definidos
    Private intMensaje As Integer
    'Variables para los ciclos
    Private intI As Integer
    ''' <summary>
    ''' Integer counters start at 0, and being fields rather than locals, their values carry over
    ''' from one handler call to the next.
    ''' </summary>
    Private intReg As Integer
    Private intDoc As Integer
    Private strGrupo As String
    'Variables de apoyo
    Private strTemporal As String
    Private strCiu As String
    Private strTip As String  'para no dejar espacios como caracteres
    Private strMon As String
    Private strClave As String
    Private strClaveIns As String
    Private strTitTip As String
    Private strNomAlm As String
    Private strNumAlm As String
    Private strTipNum As String
    Private strClaveX As String
    Private strFac As String
    Private strClaveAnt As String
    'Variables para los checks
    'Variables para el folio
    'Variables para calculo del IVA
    Private decIva As Decimal
    ''' <summary>
    ''' Decimal holds base-ten fractions exactly, for example 0.16 or a price of 12.35, where a
    ''' Double would carry a small binary rounding error into sums. Each total starts at 0D and is
    ''' not reset unless code does so.
    ''' </summary>
    Private decPiv As Decimal
    Private decTca As Decimal
    Private decCan As Decimal
    Private decUni As Decimal
    Private decExt As Decimal
    Private decTotSub As Decimal
    Private decTotIva As Decimal
    Private decTotTot As Decimal
    Private decCto As Decimal
    Private strTabIva As String
    Private strTiv As String
    Private decPorIva As Decimal
    Private decTem As Decimal
    Private decSub As Decimal
    Private DecTipCam As Decimal
    Private decTotal As Decimal
    ''' <summary>
    ''' Both DataRow fields are Nothing until assigned, so reading a column from them before that
    ''' throws a NullReferenceException.
    ''' </summary>
    Private dr1 As DataRow
    Private dr2 As DataRow
    ' Variables online
    Private strFilNombre As String
    Private strFilTipo As String
    Private strFilFecha As String
    Private strFilFac As String
    Private strFiltro As String
    Private strClaveA As String
    Private strFechaIni As String
    Private strFechaFin As String
    Private strFecha1 As String
    Private strFecha2 As String
    Private strEdo As String
    ''' <summary>
    ''' A Date field defaults to Date.MinValue, not to the current day.
    ''' </summary>
    Private datFecha1 As Date
    Private datFecha2 As Date
    Private strAlmO As String
    Private strAlmD As String
    Private strFolX As String

    ''' <summary>
    ''' A BinaryReader closes its wrapped stream by default when it is closed, and both types, like
    ''' Image, hold unmanaged resources until they are disposed.
    ''' </summary>
    Private fs As System.IO.FileStream
    Private br As System.IO.BinaryReader
    Private strNomImg As String
    Private strPF As String
    Private strMsg As String
    Private imgImagen As System.Drawing.Image

    ''' <summary>
    ''' The 1 and 2 suffixes pair two values of the same kind, such as folio, invoice, date or
    ''' description, so the two sides can be kept side by side.
    ''' </summary>
    Private intCan As Integer
    Private intHoj As Integer
    Private intFol As Integer
    Private intJ As Integer
    Private intLin As Integer
    Private intFol2 As Integer
    ''' <summary>
    ''' Like the other string fields, each of these starts as Nothing until a handler assigns it.
    ''' </summary>
    Private strCom1 As String
    Private strCom2 As String
    Private strDes1 As String
    Private strDes2 As String
    Private strEmp1 As String
    Private strEmp2 As String
    Private strFac1 As String
    Private strFac2 As String
    Private strFec1 As String
    Private strFec2 As String
    Private strFol1 As String
    Private strFol2 As String
    Private strIns1 As String
    Private strIns2 As String
    Private strLinea As String
    Private strFol As String
    ''' <summary>
    ''' The last pair follows the same 1 and 2 pattern, and both values stay Nothing until assigned.
    ''' </summary>
    Private strFecCad1 As String
    Private strFecCad2 As String
#End Region

End Class
