' Declares the controls and private state of a Windows Forms dialog. The controls cover text
' entry, combo boxes, a date picker, a picture box, check boxes, a data grid and several context
' menus. All of them are declared WithEvents so that Handles clauses can bind to their events. The
' private fields hold state shared by every method of the form: SQL data readers paired with
' command strings, existence flags, decimal amounts, and many scratch strings and counters. Option
' Strict Off lets the code use late binding and implicit narrowing conversions without compile
' errors.
Option Strict Off
Option Explicit On
Imports System.Windows.Forms
Imports System.Data.SqlClient
Imports VB = Microsoft.VisualBasic
Imports System.Drawing

Partial Public Class frmAnr_AltaInsMp
    Inherits System.Windows.Forms.Form

#Region " Código generado por el Diseñador de Windows Forms "

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents makes each field raise its control's events to any method that names it in a
    ''' Handles clause. Replacing the object held in one of these fields moves those handlers to the
    ''' new object.
    ''' </summary>
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    ''' <summary>
    ''' An ErrorProvider shows an icon and message beside whichever control it is given, so one
    ''' instance can serve every input control on the form.
    ''' </summary>
    Friend WithEvents ErrorProv As System.Windows.Forms.ErrorProvider
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents txtUco As ControlTextBoxString.clase_TextBoxString
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtPco As ControlTextBoxDecimal.clase_TextBoxDecimal
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents txtIns As System.Windows.Forms.TextBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents cmbTip As System.Windows.Forms.ComboBox
    Friend WithEvents txtDes As ControlTextBoxString.clase_TextBoxString
    Friend WithEvents dtpFec As System.Windows.Forms.DateTimePicker
    Friend WithEvents txtTip As System.Windows.Forms.TextBox
    Friend WithEvents picIns As System.Windows.Forms.PictureBox
    Friend WithEvents cmbIns As System.Windows.Forms.ComboBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents txtGpo As System.Windows.Forms.TextBox
    Friend WithEvents txtPrv As ControlTextBoxString.clase_TextBoxString
    Friend WithEvents CheckBox10 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox9 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox8 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox7 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox6 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox5 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox4 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox3 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox2 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox1 As System.Windows.Forms.CheckBox
    Friend WithEvents fraSel As System.Windows.Forms.GroupBox
    Friend WithEvents lblGpo As System.Windows.Forms.Label
    ''' <summary>
    ''' The legacy DataGrid applies a DataGridTableStyle only when the style's MappingName matches
    ''' the name of the bound table or list. If the bound source is renamed, the styled columns stop
    ''' being applied.
    ''' </summary>
    Friend WithEvents grdSel As System.Windows.Forms.DataGrid
    Friend WithEvents DataGridTableStyle1 As System.Windows.Forms.DataGridTableStyle
    Friend WithEvents Cve As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Desc As DataGridTextBoxColumnNoActiveCell
    ''' <summary>
    ''' Each ContextMenu appears only on controls whose ContextMenu property points at it. Its
    ''' MenuItem entries are separate WithEvents fields so that their Click events can be handled
    ''' individually.
    ''' </summary>
    Friend WithEvents cmnuConGpo As System.Windows.Forms.ContextMenu
    Friend WithEvents cmnuGpo As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuIns As System.Windows.Forms.ContextMenu
    Friend WithEvents mnuConIns As System.Windows.Forms.MenuItem
    Friend WithEvents mnuAltGpo As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuSel As System.Windows.Forms.ContextMenu
    Friend WithEvents mnuAltSel As System.Windows.Forms.MenuItem
    Friend WithEvents lblIva As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents txtIva As System.Windows.Forms.TextBox
    Friend WithEvents cmnuIva As System.Windows.Forms.ContextMenu
    Friend WithEvents mnuConIva As System.Windows.Forms.MenuItem
    Friend WithEvents mnuAsigIns As System.Windows.Forms.MenuItem
    Friend WithEvents chkTabla As System.Windows.Forms.CheckBox
    Friend WithEvents txtUpc As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtMin As ControlTextBoxEntero.clase_TextBoxEntero
#End Region

    Private strTip As String
    ''' <summary>
    ''' Each reader field sits next to a string field with the same suffix. Because the readers are
    ''' fields, one left open persists between method calls. A SqlConnection without multiple active
    ''' result sets accepts only one open reader at a time, so a reader must be closed before
    ''' another command runs on the same connection.
    ''' </summary>
    Private darInsBas As SqlClient.SqlDataReader
    Private strInsBas As String
    Private darIns As SqlClient.SqlDataReader
    Private strIns As String
    Private darCdx As SqlClient.SqlDataReader
    Private strCdx As String
    Private darUpc As SqlClient.SqlDataReader
    Private strUpc As String
    Private darGpo As SqlClient.SqlDataReader
    Private strGpo As String
    Private darIva As SqlClient.SqlDataReader
    Private strIva As String
    Private darIesp As SqlClient.SqlDataReader
    Private strIesp As String
    Private darSel As SqlClient.SqlDataReader
    Private strSel As String
    Private strDatos As String
    ''' <summary>
    ''' In Visual Basic a comma list with a single As clause gives every name that type, so dr1 and
    ''' dr2 are both DataRow. The same holds for the other grouped declarations below.
    ''' </summary>
    Private dr1, dr2 As DataRow
    Private imgImagen As System.Drawing.Image
    Private byteImagen As Byte
    ''' <summary>
    ''' These flags are class fields, so each starts as False. A flag keeps its last value until
    ''' code assigns it again, including across separate operations on the same form.
    ''' </summary>
    Private bolExisteIns, bolExisteGpo, bolExisteIva, bolExisteUpc As Boolean
    Private intMensaje As Integer
    ''' <summary>
    ''' Declared as Object, so with Option Strict Off any member access on it is resolved at run
    ''' time rather than checked at compile time.
    ''' </summary>
    Private Respuesta As Object
    Private bolError As Boolean
    Private strTemporal As String
    Private strClave As String
    Private strFechaG As String
    Private intI, intJ As Integer
    Private strPF, strImg, strJ As String
    Private strUem As String
    ''' <summary>
    ''' Decimal fields start at zero and keep whatever value was last assigned. A calculation that
    ''' reads one before setting it will use zero or a stale value.
    ''' </summary>
    Private decPco, decPan, decFco As Decimal
    Private decMin, decMax As Decimal
    Private decPreVta, decPreRev, decPreEsp As Decimal
    Private decPorVta, decPorRev, decPorEsp As Decimal
    Private decPcd0, decPvd1, decPvd2, decPvd3, decPv4, decPv5 As Decimal
    Private decEmp As Decimal
    Private decPorIva As Decimal
    Private intMax As Integer
    Private strInsA, strTablaIva As String
    Private intAut As Integer
    Private RegCarpeta As CARPETA
    Private intSel As Integer
    Private strLinea As String
    Private strSelX As String
    Private strDesc As String
    Private strGpoX As String
    Private strVecIng As String
    Private strVecCom As String
    Private strDescComp As String
    Private bolExisteSel As Boolean
    Private darCuenta As SqlClient.SqlDataReader
    Private strCuenta As String
    Private darNivInf As SqlClient.SqlDataReader
    Private strNivInf As String
    Private strCtaContab As String
    Private strCtaM123 As String
    Private strNomCta As String
    Private strCtaContabX As String
    Private strCtaContabAnt As String
    Private strDescX As String
    Private staCnx As String
    Private bolExisteNivInf As Boolean
    Private bolExisteCnt As Boolean
    ''' <summary>
    ''' A Stream held in a field stays open, along with any file handle behind it, until code closes
    ''' or disposes it.
    ''' </summary>
    Private stmRuta As System.IO.Stream
    Private strTxt As String
    Private strLinea2 As String
    Private strArch As String
    Private strCaContab As String
    Private strMov As String
    Private strMsgErr As String
    Private strRef As String
    Private strRep As String
    Private strTp As String
    Private strTablaIesp As String
    Private intKont As Integer
    Private intErr As Integer
    Private intKP As Integer
    Private intKM As Integer
    Private intRegPolAnt As Integer
    Private intK As Integer
    Private intKT As Integer
    Private intKA As Integer
    Private bolErr As Boolean
    Private bolErrLinea As Boolean
    Private bolExisteIesp As Boolean
    ''' <summary>
    ''' A DateTime field that is never assigned holds DateTime.MinValue, not the current date.
    ''' </summary>
    Private datFec As DateTime
    Private strCveUpc As String
    Private strNomUpc As String
    Private strTabIvaUpc As String
    Private strVec As String
    Private strNomcUpc As String
    Private decPreUpc As Decimal
    Private decCms1, decCms2, decCms3 As Decimal
    Private decPorIesp As Decimal
    Private bolPri As Boolean
    Private bolExisteInsBas As Boolean
    Private strCvePrv As String
    Private strCveInsBas As String
    Private strTxtPrv As String
    Private strCveProdSat As String
    Private strCveUniSat As String
    Private strUniSatDes As String
    Private strUniSat As String
    Private strCveUnidSat As String
    Private strCveSatDes As String
    Private strCtaPredial As String
End Class
