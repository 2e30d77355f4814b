' Declares the state of a Windows Forms form, with no method bodies. It holds designer controls
' exposed Friend WithEvents, ADO.NET objects grouped by a shared suffix (connection, adapter,
' command, reader, dataset, view and SQL text per data area), and scalar working fields. Every
' field starts at its language default when the form is built: references and Strings are Nothing,
' Decimals and Integers 0, Booleans False. Being instance fields, values set by one handler stay
' visible to later handlers on the same form until overwritten.
#Region "Librerias Generales"
Imports System.Data.SqlClient
Imports System.IO
Imports Enrutador.Enrutador
Imports Crystal = CrystalDecisions.CrystalReports.Engine
Imports Cte = CrystalDecisions.Shared.ConnectionInfo

#End Region

Partial Public Class frmAnr_PorPeso

    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets methods attach to these controls' events through Handles clauses. Friend
    ''' makes each control reachable from any code in the same assembly, not only from this form.
    ''' </summary>
    Friend WithEvents ErrorProv As System.Windows.Forms.ErrorProvider
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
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
    ''' Uses the older ContextMenu and MenuItem types rather than ContextMenuStrip. A ContextMenu
    ''' shows only when it is assigned to a control's ContextMenu property or shown explicitly.
    ''' </summary>
    Friend WithEvents cmnuAlm As System.Windows.Forms.ContextMenu
    Friend WithEvents mnuConAlm As System.Windows.Forms.MenuItem
    Friend WithEvents mnuAltAlm As System.Windows.Forms.MenuItem
    Friend WithEvents btnGrabar As System.Windows.Forms.Button
    Friend WithEvents cmnuIva As System.Windows.Forms.ContextMenu
    Friend WithEvents mnuConIva As System.Windows.Forms.MenuItem
    Friend WithEvents mnuAltIva As System.Windows.Forms.MenuItem
    Friend WithEvents txtFac As ControlTextBoxString.clase_TextBoxString
    ''' <summary>
    ''' A DataGrid applies a DataGridTableStyle only when the style's MappingName equals the name of
    ''' the bound table. A column style is used only when its MappingName equals a column name, so
    ''' renaming a table or column silently drops that style.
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
    ''' These column styles use a custom DataGridTextBoxColumn-derived type instead of the stock
    ''' one. Each field becomes a column only after it is added to a table style's GridColumnStyles
    ''' collection.
    ''' </summary>
    Friend WithEvents Cuenta As JalsaFen.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Descripcion As JalsaFen.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Concepto As JalsaFen.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Debe As JalsaFen.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Haber As JalsaFen.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents DataGridTableStyle1 As System.Windows.Forms.DataGridTableStyle
    Friend WithEvents Insumo As JalsaFen.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Desc As JalsaFen.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Can As JalsaFen.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Unid As JalsaFen.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Unit As JalsaFen.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Ext As JalsaFen.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Iva As JalsaFen.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents fraTipo As System.Windows.Forms.GroupBox
    Friend WithEvents fraTipCam As System.Windows.Forms.GroupBox
    Friend WithEvents txtTca As System.Windows.Forms.TextBox
    Friend WithEvents MenuItem1 As System.Windows.Forms.MenuItem
    Friend WithEvents InsumoX As JalsaFen.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents DescX As JalsaFen.DataGridTextBoxColumnNoActiveCell

    Dim claExhibeLogo As claseExhibeLogo
#Region "Coneccion a la Base de Datos via ADO.NET"
    ''' <summary>
    ''' A SqlConnection allows one open SqlDataReader at a time unless MultipleActiveResultSets is
    ''' on. A reader kept open on one of these connections blocks further commands on that same
    ''' connection until the reader is closed.
    ''' </summary>
    Dim cnnBDOpe As SqlConnection
    Dim cnnBDOpeIns As SqlConnection
    Dim cnnBDOpeIns2 As SqlConnection
    Dim cnnBDOpeCli As SqlConnection
    Dim cnnBDOpeIfi As SqlConnection
    Dim cnnBDOpeFol As SqlConnection
    Dim cnnBDOpeCom As SqlConnection
    Dim cnnBDOpeMov As SqlConnection
    Dim cnnBDOpeDoc As SqlConnection
    Dim cnnBDOpeIni As SqlConnection
    Dim cnnBDOpeCiu As SqlConnection
    Dim cnnBDOpeCdx As SqlConnection
    Dim cnnBDOpeCdx3 As SqlConnection
    Dim cnnBDOpeCdxIns As SqlConnection
    Dim cnnBDOpePorIva As SqlConnection
    Dim claImpTxt As claseImporteAtexto
    Dim claCtoPrm As claseCtoPrm


    ''' <summary>
    ''' Each suffix group pairs an adapter, which fills a DataSet with disconnected rows, with a
    ''' command and a reader, which stream rows forward-only over an open connection. It also holds
    ''' the SQL text as a String.
    ''' </summary>
    Dim dapCnt As SqlDataAdapter
    Dim dasCnt As DataSet
    ''' <summary>
    ''' The reader is Nothing until ExecuteReader returns. It must be closed before its connection
    ''' can run another command.
    ''' </summary>
    Dim darCnt As SqlDataReader
    Dim cmdCnt As SqlCommand
    ''' <summary>
    ''' A DataView reflects later changes to its table. Setting RowFilter or Sort re-evaluates the
    ''' visible rows without copying them.
    ''' </summary>
    Dim davCnt As DataView
    ''' <summary>
    ''' Starts as Nothing, not an empty string. VB's = operator still treats Nothing and "" as
    ''' equal, but String methods called on Nothing throw NullReferenceException.
    ''' </summary>
    Dim strCnt As String
    Dim dapCnt5 As SqlDataAdapter
    Dim strCnt5 As String

    Dim dapTipPol As SqlDataAdapter
    Dim cmdTipPol As SqlCommand
    Dim darTipPol As SqlDataReader
    Dim dasTipPol As DataSet
    Dim strTipPol As String

    Dim dapIfi As SqlDataAdapter
    Dim cmdIfi As SqlCommand
    Dim darIfi As SqlDataReader
    Dim dasIfi As DataSet
    Dim strIfi As String

    Dim dapIns As SqlDataAdapter
    Dim cmdIns As SqlCommand
    Dim darIns As SqlDataReader
    Dim dasIns As DataSet
    Dim strIns As String

    Dim dapIns2 As SqlDataAdapter
    Dim cmdIns2 As SqlCommand
    Dim darIns2 As SqlDataReader
    Dim dasIns2 As DataSet
    Dim strIns2 As String

    Dim dapIni As SqlDataAdapter
    Dim dasIni As DataSet
    Dim cmdIni As SqlCommand
    Dim strIni As String
    Dim davIni As DataView
    Dim datIni As DataTable
    Dim darIni As SqlDataReader

    Dim dapMov As SqlDataAdapter
    Dim dasMov As DataSet
    Dim cmdMov As SqlCommand
    Dim strMov As String
    Dim davMov As DataView
    Dim datMov As DataTable
    Dim darMov As SqlDataReader

    Dim davCdx As DataView
    Dim dapCdx As SqlDataAdapter
    Dim dasCdx As DataSet
    Dim datCdx As DataTable
    Dim strCdx As String
    Dim cmdCdx As SqlCommand
    Dim darCdx As SqlDataReader

    Dim davCdxR As DataView
    Dim dapCdxR As SqlDataAdapter
    Dim dasCdxR As DataSet
    Dim datCdxR As DataTable
    Dim strCdxR As String
    Dim cmdCdxR As SqlCommand
    Dim darCdxR As SqlDataReader

    Dim davCdx2 As DataView
    Dim dapCdx2 As SqlDataAdapter
    Dim dasCdx2 As DataSet
    Dim datCdx2 As DataTable
    Dim strCdx2 As String
    Dim cmdCdx2 As SqlCommand
    Dim darCdx2 As SqlDataReader

    Dim davCdx3 As DataView
    Dim dapCdx3 As SqlDataAdapter
    Dim dasCdx3 As DataSet
    Dim datCdx3 As DataTable
    Dim strCdx3 As String
    Dim cmdCdx3 As SqlCommand
    Dim darCdx3 As SqlDataReader

    Dim davCdxIns As DataView
    Dim dapCdxIns As SqlDataAdapter
    Dim dasCdxIns As DataSet
    Dim datCdxIns As DataTable
    Dim strCdxIns As String
    Dim cmdCdxIns As SqlCommand
    Dim darCdxIns As SqlDataReader


    Dim dapAlm As SqlDataAdapter
    Dim cmdAlm As SqlCommand
    Dim darAlm As SqlDataReader
    Dim dasAlm As DataSet
    Dim strAlm As String

    Dim dapOc As SqlDataAdapter
    Dim strOc As String

    Dim dapDoc As SqlDataAdapter
    Dim cmdDoc As SqlCommand
    Dim darDoc As SqlDataReader
    Dim dasDoc As DataSet
    Dim strDoc As String

    Dim dapFol As SqlDataAdapter
    Dim cmdFol As SqlCommand
    Dim darFol As SqlDataReader
    Dim dasFol As DataSet
    Dim strFol As String

    Dim dapCompras As SqlDataAdapter
    Dim cmdCompras As SqlCommand
    Dim darCompras As SqlDataReader
    Dim dasCompras As DataSet
    Dim strCompras As String

    Dim dapCiudades As SqlDataAdapter
    Dim darCiudades As SqlDataReader
    Dim cmdCiudades As SqlCommand
    Dim strCiudades As String
    Dim strDatos As String
    Dim cmdDatos As SqlCommand

    Dim cmdIva As SqlCommand
    Dim darIva As SqlDataReader
    Dim dasIva As DataSet
    Dim dapIva As SqlDataAdapter
    Dim strIva As String

    Dim cmdPorIva As SqlCommand
    Dim darPorIva As SqlDataReader
    Dim dasPorIva As DataSet
    Dim dapPorIva As SqlDataAdapter
    Dim strPorIva As String

    Dim dapProveedores As SqlDataAdapter
    Dim cmdProveedores As SqlCommand
    Dim darProveedores As SqlDataReader
    Dim dasProveedores As DataSet
    Dim strProveedores As String


    Dim dapSel As SqlDataAdapter
    Dim cmdSel As SqlCommand
    Dim darSel As SqlDataReader
    Dim dasSel As DataSet
    Dim datSel As DataTable
    Dim davSel As DataView
    Dim strSel As String


    Dim dapGpo As SqlDataAdapter
    Dim cmdGpo As SqlCommand
    Dim darGpo As SqlDataReader
    Dim dasGpo As DataSet
    Dim strGpo As String
#End Region

    Dim datTabla As DataTable
    ''' <summary>
    ''' Each name in this list carries its own As clause, so all five are typed DataRow.
    ''' </summary>
    Dim dr1 As DataRow, dr2 As DataRow, dr3 As DataRow, dr4 As DataRow, dr5 As DataRow
    Dim strInsX As String, strDesX As String, strCanX As String, strUcoX As String, strUniX As String
    Dim strExtX As String
    Dim strTivX As String
    Dim strFac As String, strFiltro As String, strFilTip As String
    Dim strFilAld As String, strFilIns As String
    Dim strFilAlm As String
    ''' <summary>
    ''' These flags start False and keep whatever the last handler set on the same form, so each
    ''' check needs its flag set or reset first.
    ''' </summary>
    Dim bolExisteDoc As Boolean, bolNuevoCdx As Boolean, bolExisteGpo As Boolean
    Dim bolError As Boolean, bolExisteAlm As Boolean, bolExisteIva As Boolean
    Dim bolExisteCli As Boolean, bolExisteIns As Boolean, bolExisteCiu As Boolean
    ''' <summary>
    ''' Respuesta is typed Object, so anything stored in it is boxed. Comparing it with a typed
    ''' value relies on late-bound conversion.
    ''' </summary>
    Dim intMensaje As Integer, Respuesta As Object, intI As Integer, intJ As Integer
    Dim intReg As Integer, intDoc As Integer, intMes As Integer, intCveAlm As Integer
    Dim strGrupo As String, strTemporal As String, strCiu As String
    Dim strTip As String, strMon As String, strClave As String, strClaveIns As String
    Dim strAlmacen As String, strCveAlm As String, strClaveTra As String, strClaveTra2 As String
    ''' <summary>
    ''' A dynamic array with no bounds stays Nothing until ReDim or assignment. Indexing it earlier
    ''' throws NullReferenceException.
    ''' </summary>
    Dim MsgErr() As String
    Dim strZfac As String
    ''' <summary>
    ''' Like MsgErr, this CheckBox array is Nothing until it is dimensioned. Controls placed in it
    ''' must also be added to a Controls collection before they appear.
    ''' </summary>
    Dim ctrlSel() As CheckBox
    Dim intMax As Integer, strMax As String


#Region "xxx"
    ''' <summary>
    ''' Decimal keeps base-ten fractions exact. For example, 0.1D + 0.2D is exactly 0.3D, where
    ''' Double arithmetic would give 0.30000000000000004.
    ''' </summary>
    Dim strNumCliente As String, strNomCliente As String, decIva As Decimal, decPiv As Decimal, decTca As Decimal
    Dim decCan As Decimal, decCanA As Decimal, decSur As Decimal, decUni As Decimal, decExt As Decimal
    Dim decTotSub As Decimal, decTotIva As Decimal, decTotTot As Decimal, decCto As Decimal
    Dim strTabIva As String, strTiv As String, strFechaG As String, strFechaG2 As String
    Dim strAlo As String, strAld As String, decPorIva As Decimal, decTem As Decimal, decIvaIns As Decimal
    Dim decMin As Decimal, decMax As Decimal, decRec As Decimal, decPan As Decimal
    Dim decFco As Decimal, strCtaAlm As String, strCtaIva As String, strCtaCli As String, strCtaCli2 As String
    Dim strDes As String, strUni As String, strNomAlm As String, strNomIva As String
    Dim strNomCli As String, strNomCli2 As String, strPrm As String, strCta As String, strNom As String, strRef As String, strCon As String
    Dim decDeb As Decimal, decHab As Decimal, decDebe As Decimal, decHaber As Decimal, decDif As Decimal
    ''' <summary>
    ''' decCanEntIni has no As of its own, so it takes the Decimal type of the As clause that
    ''' follows it in the same list. Both it and decCanSalIni are Decimal.
    ''' </summary>
    Dim decCanInvFisicoInicial As Decimal, decPes As Decimal, decMer As Decimal, decIni As Decimal, decEnt As Decimal, decSal As Decimal, decExi As Decimal, decCanEntIni, decCanSalIni As Decimal
    Dim decInvFisMes As Decimal
    Dim strInsR As String, strDesR As String, strUcoR As String, strTivR As String
    Dim decCanR As Decimal, decUniR As Decimal, decExtR As Decimal, decIvaR As Decimal


    ''' <summary>
    ''' These three Decimals start at 0D for each new form instance. Between uses on the same
    ''' instance they keep their last value unless reset.
    ''' </summary>
    Dim decTotPeso As Decimal
    Dim decPeso As Decimal
    Dim decPesUni As Decimal
    ''' <summary>
    ''' Each name here has its own As Decimal. These fields are separate from the R-suffixed and
    ''' unsuffixed Decimals above, so writing one group leaves the others untouched.
    ''' </summary>
    Dim decCanX As Decimal, decUniX As Decimal, decRecX As Decimal
    Dim decUniY As Decimal, decMerX As Decimal, decPorMerX As Decimal

    ''' <summary>
    ''' Holds Nothing until assigned. Code that needs a non-Nothing string must assign it first.
    ''' </summary>
    Dim strVac As String
#End Region

#Region "Enlace con MS Contab"
    ' Base de datos Contable
    Private cnnBDCnt As SqlConnection
    ''' <summary>
    ''' At class level Dim and Private give the same access, so these connections are no more
    ''' restricted than the Dim connection fields above.
    ''' </summary>
    Private cnnBDCnt2 As SqlConnection
    Private cnnBDCntCdx As SqlConnection
    Private cnnBDCntNomCta As SqlConnection
    Private cnnBDCntfolio As SqlConnection
    ''' <summary>
    ''' Typed SqlConnection, so it can hold only a connection object, never a SqlCommand.
    ''' </summary>
    Dim cmdNomCta As SqlConnection
    Dim strNomCta As String
    Dim strCtaM123 As String
    Dim strCtaContab As String
    Dim strDesc As String
    Dim strDescX As String
    Dim strCtaContabAnt As String
    Dim strCtaContabX As String
    Dim staCnx As String
    Dim strClavePol As String
    Dim strTipRen As String
    Dim strAgr As String
    Dim bolExisteNivInf As Boolean
    Dim bolExisteCnt As Boolean
    Dim bolExisteRegistro As Boolean
    Dim bolImp As Boolean
    Dim dapCuenta As SqlDataAdapter
    Dim cmdCuenta As SqlCommand
    Dim darCuenta As SqlDataReader
    Dim strCuenta As String
    Dim dapPol As SqlDataAdapter
    Dim cmdPol As SqlCommand
    Dim darPol As SqlDataReader
    Dim strPol As String
    Dim dapNivInf As SqlDataAdapter
    Dim cmdNivInf As SqlCommand
    Dim darNivInf As SqlDataReader
    Dim strNivInf As String
    Dim strIncFolioCnt As String
    ''' <summary>
    ''' A single Dim line with several As clauses declares each variable with the type given right
    ''' after it. Here that is one SqlCommand, one String and two Integers.
    ''' </summary>
    Dim cmdFolio As SqlCommand, strFolio As String, intFolio As Integer, intFolioCheque As Integer
    Dim strTipoMov As String, intTipMov As Integer, intAut As Integer
#End Region

    ''' <summary>
    ''' ctrlMenu is an unbounded MenuItem array. Like the other dynamic arrays here, it is Nothing
    ''' until it is dimensioned.
    ''' </summary>
    Dim intMaxOpc As Integer
    Dim ctrlMenu() As System.Windows.Forms.MenuItem
    ''' <summary>
    ''' OpenFileDialog holds native resources until Dispose. The field is Nothing until a dialog is
    ''' created and assigned to it.
    ''' </summary>
    Private opfExplorador As System.Windows.Forms.OpenFileDialog
    ''' <summary>
    ''' A Stream keeps its underlying handle open until Close or Dispose. A stream left in this
    ''' field keeps its file locked for the life of the form unless it is closed.
    ''' </summary>
    Private stmRuta As System.IO.Stream
    ''' <summary>
    ''' A Process object holds a handle to the started process. It stays Nothing until Process.Start
    ''' or New assigns one.
    ''' </summary>
    Private strPdf As String, proProc As System.Diagnostics.Process     'Abre Explorador de Windows

    Private strClaveCnt As String
    Private strCtaCnt1 As String
    Private strNomCtaCnt1 As String
    Private strCtaCnt2 As String
    Private strNomCtaCnt2 As String
    Private strDescPol As String
    ''' <summary>
    ''' Starts False like the other flags. Its value carries over between handler calls on the same
    ''' form instance.
    ''' </summary>
    Private bolErrorPol As Boolean
    Private bolExisteTipPol As Boolean
    ''' <summary>
    ''' intFolioCnt starts at 0. The three Strings on this line start as Nothing.
    ''' </summary>
    Dim strIncFolio As String, strFolioCnt As String, strNomIns As String, intFolioCnt As Integer


#Region "Inserta Control de Seguridad"
    ''' <summary>
    ''' Declared but not created here. It is Nothing until an instance is assigned, so members
    ''' called through it before then throw NullReferenceException.
    ''' </summary>
    Private claRegSeg As claseRegistraSeguridad
#End Region
End Class
