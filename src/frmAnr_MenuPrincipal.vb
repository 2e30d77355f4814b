' Declares the class-level state of a Windows Forms window. This includes references to other
' forms and helper objects, several SqlConnection fields, and many fields grouped by a short tag
' such as Ope, Pdv, Rec or Bas into adapter, data set, command, reader, view, table and string
' members. It also declares scratch counters, decimals, strings and the status-bar, picture, menu
' and button controls. Every field lives at class level, so a value stored by one member persists
' and is what the next member reads until something overwrites it.
Imports System.Threading
Imports System.Management
Imports System.Data.SqlClient
Imports System.IO
Imports CrystalDecisions.Shared

Partial Public Class frmAnr_MenuPrincipal
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Declared WithEvents so that handlers using a Handles clause on this picture box are rewired
    ''' automatically whenever the field is assigned a new instance.
    ''' </summary>
    Friend WithEvents picNet As System.Windows.Forms.PictureBox

    ''' <summary>
    ''' Form references start as Nothing and need an instance assigned before any member is used. A
    ''' form that has been closed and disposed cannot be shown again through the same reference.
    ''' </summary>
    Private frmMsgConecSql As frmAnr_MsgConecSql
    Private claExhibeLogo As claseExhibeLogo
    Private claLicMacAdr As claseMacAdr
    Private claLicMacAdrVista As claseMacAdrVista
    Private claLeerSSkey As claseLeerSSkey
    Private frmSplash As frmAnr_Splash

    ''' <summary>
    ''' At class level, Dim gives the same private access as Private, so this field and the other
    ''' Dim fields below are visible only inside the class.
    ''' </summary>
    Dim frmAcceso As frmAnr_Acceso
    Private frmfin As frmAnr_Fin
    Private frmAnoOperacion As frmAnr_AnoOperacion

    Private frmAcercaDe As frmAnr_AcercaDe
    Private claValFormatoFecha As claseValidarFormatoFecha

    Private claLicsServidor As claseLicsServidor
    Private InstalaLicencia As claseInstalaLicencia
    Private ActualizaBDope As dllActualizaBDOpe.claActBDOpe
    Private ActualizaSsDat As dllActualizaSsDat.claActSsDat
    Private ActualizaSskey As dllActualizaSsKey.claActSsKey
    Private InstServSierra As dllInstServSierra.claInstServSierra

    Private claVersionAut As claseVersionAutorizada
    ''' <summary>
    ''' An SqlConnection keeps its pooled physical connection until Close or Dispose is called. It
    ''' can stream results for only one command at a time unless multiple active result sets are
    ''' enabled in its connection string.
    ''' </summary>
    Private cnnBDOpe As SqlConnection
    Private cnnBDPdv As SqlConnection 'CONEXION PARA EXTRAER LONGITUD DE DESCRIPCIÓN DE GRUPO ADMVA

    'Conexiones para realizar conexiones simultáneas a la base de datos de operacion
    Private cnnBDCnt As SqlConnection
    ''' <summary>
    ''' A string meant for SqlConnection.ConnectionString can be applied only while that connection
    ''' is closed. Setting it on an open connection throws InvalidOperationException.
    ''' </summary>
    Private strcnnBDOpe As String
    ''' <summary>
    ''' While a reader is open on cnnBDOpe, that connection cannot run another command. Separate
    ''' connection objects let a second reader or command proceed without closing the first.
    ''' </summary>
    Private cnnBDOpeCiu As SqlConnection
    Private cnnBDOpeCdx As SqlConnection

    ''' <summary>
    ''' A SqlDataReader is forward-only and read-only and exposes no row before its first Read call.
    ''' It must be closed before its connection can execute another command.
    ''' </summary>
    Private darCiudades As SqlDataReader
    ''' <summary>
    ''' A data adapter's Fill opens a closed connection itself and closes it afterwards, but leaves
    ''' an already open connection open. The connection's state after a fill therefore depends on
    ''' its state before.
    ''' </summary>
    Private dapCiudades As SqlDataAdapter
    Private dasCiudades As DataSet
    Private cmdCiudades As SqlCommand
    Private strCiudades As String

    Private windir As String
    Private strBDOpe As String
    Private strDir As String

    Private dapCnt As SqlDataAdapter
    Private darCnt As SqlDataReader
    Private cmdCnt As SqlCommand

    Private dapOpe As SqlDataAdapter
    Private dasOpe As DataSet
    Private darOpe As SqlDataReader
    Private cmdOpe As SqlCommand
    ''' <summary>
    ''' A DataView filters and sorts its DataTable without copying the rows. A change to RowFilter
    ''' or Sort shows at once in any control bound to the view.
    ''' </summary>
    Private davOpe As DataView
    Private strOpe As String

    Private dapPdv As SqlDataAdapter
    Private cmdPdv As SqlCommand
    Private darPdv As SqlDataReader
    Private dasPdv As DataSet
    Private davPdv As DataView
    Private datPdv As DataTable
    Private strPdv As String

    Private dapCdx As SqlDataAdapter
    Private dasCdx As DataSet
    Private cmdCdx As SqlCommand
    Private strCdx As String
    Private davCdx As DataView
    Private datCdx As DataTable

    Private dapRec As SqlDataAdapter
    Private dasRec As DataSet
    Private cmdRec As SqlCommand
    Private strRec As String
    Private davRec As DataView
    Private datRec As DataTable
    Private darRec As SqlDataReader

    Private dapBas As SqlDataAdapter
    Private dasBas As DataSet
    Private cmdBas As SqlCommand
    Private darBas As SqlDataReader
    Private strBas As String
    Private davBas As DataView
    Private datBas As DataTable

    Private dapIns As SqlDataAdapter
    Private dasIns As DataSet
    Private cmdIns As SqlCommand
    Private darIns As SqlDataReader
    Private strIns As String
    Private davIns As DataView
    Private datIns As DataTable

    Private dapPlu As SqlDataAdapter
    Private dasPlu As DataSet
    Private cmdPlu As SqlCommand
    Private darPlu As SqlDataReader
    Private strPlu As String
    Private davPlu As DataView
    Private datPlu As DataTable

    Private dapParametros As SqlDataAdapter
    Private dasParametros As DataSet
    Private darParametros As SqlDataReader
    Private cmdParametros As SqlCommand
    Private strParametros As String

    Private dapPrm As SqlDataAdapter
    Private dasPrm As DataSet
    Private darPrm As SqlDataReader
    Private cmdPrm As SqlCommand
    Private strPrm As String
    Private strPrmReg As String


    Private dapOpciones As SqlDataAdapter
    Private dasOpciones As DataSet
    Private strOpciones As String
    Private strNombre As String
    Private strVectorOpciones As String

    Private cnnBDSEG As SqlConnection
    Private dapAnos As SqlDataAdapter
    Private dasAnos As DataSet
    Private darTemp As SqlDataReader
    Private strAnos As String
    Private cmdAnos As SqlCommand
    Private strClaveAnos As String

    Private dapVersion As SqlDataAdapter
    Private dasVersion As DataSet
    Private cmdVersion As SqlCommand
    Private darVersion As SqlDataReader
    Private strVersion As String

    Private strVector As String
    Private strVectorZero As String
    Private intVer As Integer
    Private intKont As Integer

    Private strDatos As String
    Private cmdDatos As SqlCommand
    Private intIr As Integer
    Private intJr As Integer

    Dim intSegundos As Integer
    Dim strRota As String
    Dim bolExisteRegistro As Boolean
    Dim bolAutorizaLicencia As Boolean
    Dim bolAutorizafecha As Boolean
    Dim bolErrLicPc As Boolean

    Dim strClaveLicencia As String
    Dim strVectorAnos As String
    Dim strUsuarioSistema As String

    Dim strManual As String

    ''' <summary>
    ''' Despite the str prefix, this is typed RegistroLicencia rather than String, as are the
    ''' similarly prefixed strLicenciaTemporal and strRegTem below.
    ''' </summary>
    Dim strRegistroLicencia As RegistroLicencia
    Dim strLicenciaTemporal As LicenciaTemporal

    Dim strLicencia As String
    Dim strLicenciaSS As String
    Dim strNombreFiscalSS As String
    Dim strCodigoSS As String
    Dim strClaveSS As String
    Dim strAutorizacionesSS As String
    Dim strStatusPruebaSS As String
    Dim strFechaPruebaSS As String
    Dim strCveCiu As String
    Dim strNumeroAutSS As String
    Dim strNumeroStaSS As String


    ''' <summary>
    ''' A DataRow reference stays tied to its table. Reading a field of a row whose state is Deleted
    ''' throws DeletedRowInaccessibleException.
    ''' </summary>
    Private dr1 As DataRow
    Private dr2 As DataRow
    Private strClaveRec As String
    Private strClaveBas As String
    Private strFiltro As String
    Private strFilRad As String

    ''' <summary>
    ''' Decimal holds base-10 values exactly to 28 or 29 significant digits, so sums and products of
    ''' these fields avoid binary floating-point rounding. Each starts at zero until assigned.
    ''' </summary>
    Private decPmi As Decimal
    Private decPreVta As Decimal
    Private decPorCto1 As Decimal
    Private decPorCto2 As Decimal
    Private decCtoRec As Decimal
    Private decPde As Decimal
    Private decCtoBas As Decimal
    Private decCto As Decimal
    Private decFr As Decimal
    Private decCtoMap As Decimal
    Private decCtoMao As Decimal
    Private decCtoEqu As Decimal
    Private decCtoDir As Decimal
    Private decManInt As Decimal
    Private decUsoHer As Decimal
    Private decCtoInd As Decimal
    Private decCtoUni As Decimal

    Private intJ As Integer
    Private intI As Integer
    Private intOpc As Integer
    Private intMaxOpc As Integer
    ''' <summary>
    ''' The array starts as Nothing and needs ReDim or an assignment before any index is read. ReDim
    ''' without Preserve discards the items it already holds.
    ''' </summary>
    Private ctrlMenu() As MenuItem
    Private strClave As String

    Private strClaveCnt As String
    Private intAA As Integer
    ''' <summary>
    ''' Typed Object, so any value can be stored here. Reading it as a specific type needs a
    ''' conversion, or late binding when Option Strict is Off.
    ''' </summary>
    Private Respuesta As Object

    ''' <summary>
    ''' A Process object holds an operating-system handle once a process is started through it, and
    ''' Close or Dispose releases that handle. ExitCode can be read only after the process has
    ''' exited.
    ''' </summary>
    Private proLoc As Process
    Private strUrl As String
    Private strPathFs As String
    Private strDirSie As String
    Private strPF As String
    Private strPathWget As String
    Private str1 As String
    Private str2 As String
    Private strPathCalc As String
    Private strRegistro As String
    Private strServidor As String
    Private RegSvr As RegistroServidor
    Private bolExisteLicPc As Boolean

    Private strSelCarp As String
    Private strPathPos As String
    Private strPathTrfOpe As String
    Private strPathBdriveZBack As String
    Private strPathBdriveZBack2 As String
    Private strClaveInt As String

    Private proProc As Process

    Dim intRec As Integer
    Dim bolExisteRec As Boolean
    Dim bolError As Boolean
    Dim intSistema As Integer

    Dim strFechaPrueba As String
    Dim datFechaPrueba As DateTime
    Dim intDiasPrueba As Integer
    Dim intK As Integer
    Dim intLinea As Integer
    Dim intReg As Integer
    Dim intMax As Integer
    Dim intDias As Integer

    ''' <summary>
    ''' Nothing until assigned. If it receives a String.Split result and the separator does not
    ''' occur, the array has one element holding the whole text, so reading index 1 would throw
    ''' IndexOutOfRangeException.
    ''' </summary>
    Dim strSupT() As String

    Dim strPathOrder As String
    Dim strAscb As String
    Dim strOrder1 As String

    Dim strNumPlu As String
    Dim strNomPlu As String
    Dim strNcoPlu As String
    Dim staCnx As String
    Dim decPr1Plu As Decimal
    Dim decPr2Plu As Decimal
    Dim decPr3Plu As Decimal

    Private bolAutLicencia As Boolean
    Dim strSistema As String
    Dim strArchivo As String
    Dim strMensaje As String
    Dim strArch As String
    Dim strTem As String
    Dim strPath As String
    Dim strSft As String

    Dim strRegTem As RegistroTem
    Dim strTip2 As String
    Dim strTipDat As String

    Dim RegCarpeta As CARPETA
    Dim strPathDocs As String
    Dim intSel As Integer

    Dim strVerSO As String

    Dim strLinea As String
    Dim strCnx As String

    Private ExisteCarpeta As Boolean

    Private strManualSis As String
    Private strPathManOpe As String

    Private strDirUti As String

    Private claValUtiKeyDoc As claseValidaUtiKeyDoc
    Private FuncCls As EncDecMD5

    Private strNomSvr As String
    Private strPathSsDat As String
    ''' <summary>
    ''' StreamReader and StreamWriter keep their file open until Close or Dispose. A writer buffers
    ''' its output, so text reaches the file only on Flush, Close or Dispose.
    ''' </summary>
    Private objStreamReader As StreamReader
    ''' <summary>
    ''' The brackets only escape the keyword, so [Object] is the same System.Object type as Object
    ''' in the other declarations.
    ''' </summary>
    Private objDesencriptado As [Object]
    Private objStreamWriter As StreamWriter
    Private objEncriptado As [Object]
    Private cnnBDAut As SqlConnection
    Private strCnnBDAut As String

    Private claManUsu As claseManualUsuario
    Private claLic As claseLicenciamiento
    Private claLeerLicmacAdr As claseLeerLicMacAdr
    Private dapLic As SqlDataAdapter
    Private cmdLic As SqlCommand
    Private darLic As SqlDataReader

    Private strLic As String
    Private strAutSs As String

    Private strActSft As String

    Private strFue As String
    Private strDes As String
    Private strDoc As String

    Private strVecVarios As String

    Private strSiNo As String
    Private strKey As String

    Private strVerSft As String

    Private strSvrSqlCnx As String

    ''' <summary>
    ''' Date fields start at DateTime.MinValue until assigned. A comparison made before assignment
    ''' therefore treats them as earlier than any real date.
    ''' </summary>
    Dim datFecCon1 As Date
    Dim datFecCon2 As Date

    Dim intUsr As Integer

    Dim strLinea2 As String
    Dim datFecUsr As Date

    Dim strLicCnt As String
    Dim strLicCxp As String

    Dim strSvrCnt As String
    Dim strSvrCxp As String

    Dim strSis As String
    Dim bolexisteUso As Boolean
    ''' <summary>
    ''' These controls are also declared WithEvents, so Click handlers attached through Handles
    ''' clauses follow whatever instance the field holds.
    ''' </summary>
    Friend WithEvents fraPdr As System.Windows.Forms.GroupBox
    Friend WithEvents btnProd As System.Windows.Forms.Button
    Friend WithEvents btnProg As System.Windows.Forms.Button
    ''' <summary>
    ''' The separators are declared as ToolStripSeparator rather than ToolStripMenuItem. Code
    ''' walking a menu's DropDownItems must check each item's type before casting it to
    ''' ToolStripMenuItem.
    ''' </summary>
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents AltasToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AnalisisDeRendimientoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents AltaInsumosToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AltaAlmacenesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents AltaGruposToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AltaSeleccionesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AltaAgrupacionesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MantenimientoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
#Region " Windows Form Designer generated code "

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' A StatusBar shows its panels only when ShowPanels is True. Otherwise it displays its own
    ''' Text property and the panel texts stay hidden.
    ''' </summary>
    Friend WithEvents sbaPrincipal As System.Windows.Forms.StatusBar
    Friend WithEvents sbpNumeroEmpresa As System.Windows.Forms.StatusBarPanel
    Friend WithEvents sbpNombreEmpresa As System.Windows.Forms.StatusBarPanel
    Friend WithEvents sbpNumeroUsuario As System.Windows.Forms.StatusBarPanel
    Friend WithEvents sbpNombreUsuario As System.Windows.Forms.StatusBarPanel
    Friend WithEvents Conexion As System.Windows.Forms.StatusBarPanel
    Friend WithEvents sbpServidorAutorizado As System.Windows.Forms.StatusBarPanel
    Friend WithEvents sbpLicenciaPc As System.Windows.Forms.StatusBarPanel
    Friend WithEvents PicSierra As System.Windows.Forms.PictureBox
    Friend WithEvents PicLogo As System.Windows.Forms.PictureBox
    Friend WithEvents PicLogoF As System.Windows.Forms.PictureBox
    Friend WithEvents lblMsgBD As System.Windows.Forms.Label
    ''' <summary>
    ''' Controls refer to images in an ImageList by index or key. Reordering or removing images
    ''' changes what an index-based reference displays.
    ''' </summary>
    Friend WithEvents imlToolBar As System.Windows.Forms.ImageList

#End Region

End Class
