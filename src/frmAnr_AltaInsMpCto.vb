Imports System.Data.SqlClient

Partial Public Class frmAnr_AltaInsMpCto
    Inherits System.Windows.Forms.Form

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents ErrorProv As System.Windows.Forms.ErrorProvider
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents txtUco As ControlTextBoxString.clase_TextBoxString
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtPco As ControlTextBoxDecimal.clase_TextBoxDecimal
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents txtIns As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents cmbTip As System.Windows.Forms.ComboBox
    Friend WithEvents txtFco As ControlTextBoxDecimal.clase_TextBoxDecimal
    Friend WithEvents txtUan As ControlTextBoxString.clase_TextBoxString
    Friend WithEvents lblPan As System.Windows.Forms.Label
    Friend WithEvents txtDes As ControlTextBoxString.clase_TextBoxString
    Friend WithEvents dtpFec As System.Windows.Forms.DateTimePicker
    Friend WithEvents txtTip As System.Windows.Forms.TextBox
    Friend WithEvents mnuGpoPolCom As System.Windows.Forms.MenuItem

    Dim claExhibeLogo As New claseExhibeLogo

    'Declaramos los objetos
    Private cnnBDOpe As New SqlConnection 'Conexion con la Base de datos Ope
    ''' <summary>
    ''' A SqlConnection without MARS allows one open SqlDataReader at a time. Lookups that shared
    ''' one of these connections would each need the previous reader closed first.
    ''' </summary>
    Private cnnBDOpeIns As New SqlConnection 'Conexion con la Base de datos Ope
    Private cnnBDOpeCdx As New SqlConnection 'Conexion con la Base de datos Ope
    Private cnnBDOpeUpc As New SqlConnection 'Conexion con la Base de datos Ope
    Private cnnBDOpeGpo As New SqlConnection 'Conexion con la Base de datos Ope
    Private cnnBDOpeSel As New SqlConnection 'Conexion con la Base de datos Ope
    Private cnnBDOpeIva As New SqlConnection 'Conexion con la Base de datos Ope
    Private cnnBDOpeInsBas As New SqlConnection ''Conexion con la Base de datos Ope
    Private frmConSel As New frmAnr_ConsultaSelecciones

    Private dapTip As New SqlDataAdapter 'Jala datos de la tabla y los mete en un DataSet
    Private dasTip As New DataSet 'Datos del SELECT
    Private cmdTip As New SqlCommand 'Ejecuta el SELECT
    Private strTip As String 'Va a tener el SELECT
    Private davTip As New DataView
    Private datTip As New DataTable
    Private dapInsBas As New SqlDataAdapter 'Jala datos de la tabla y los mete en un DataSet
    Private cmdInsBas As New SqlCommand 'Ejecuta el SELECT
    ''' <summary>
    ''' Readers are not created with New. They stay Nothing until a command returns one, so they
    ''' must not be used before that call.
    ''' </summary>
    Private darInsBas As SqlDataReader 'Utilizamos esta propiedad pues se trata de un query
    Private dasInsBas As New DataSet 'Datos del SELECT
    Private strInsBas As String 'Va a tener el SELECT
    Private dapIns As New SqlDataAdapter 'Jala datos de la tabla y los mete en un DataSet
    Private cmdIns As New SqlCommand 'Ejecuta el SELECT
    Private darIns As SqlDataReader 'Utilizamos esta propiedad pues se trata de un query
    Private dasIns As New DataSet 'Datos del SELECT
    Private strIns As String 'Va a tener el SELECT
    Private dapCdx As New SqlDataAdapter 'Jala datos de la tabla y los mete en un DataSet
    Private cmdCdx As New SqlCommand 'Ejecuta el SELECT
    Private darCdx As SqlDataReader 'Utilizamos esta propiedad pues se trata de un query
    Private dasCdx As New DataSet 'Datos del SELECT
    Private strCdx As String 'Va a tener el SELECT
    Private dapUpc As New SqlDataAdapter 'Jala datos de la tabla y los mete en un DataSet
    Private cmdUpc As New SqlCommand 'Ejecuta el SELECT
    Private darUpc As SqlDataReader 'Utilizamos esta propiedad pues se trata de un query
    Private dasUpc As New DataSet 'Datos del SELECT
    Private strUpc As String 'Va a tener el SELECT
    Private dapGpo As New SqlDataAdapter 'Jala datos de la tabla y los mete en un DataSet
    Private cmdGpo As New SqlCommand 'Ejecuta el SELECT
    Private darGpo As SqlDataReader 'Utilizamos esta propiedad pues se trata de un query
    Private dasGpo As New DataSet 'Datos del SELECT
    Private strGpo As String 'Va a tener el SELECT
    Private dapIva As New SqlDataAdapter 'Jala datos de la tabla y los mete en un DataSet
    Private cmdIva As New SqlCommand 'Ejecuta el SELECT
    Private darIva As SqlDataReader 'Utilizamos esta propiedad pues se trata de un query
    Private dasIva As New DataSet 'Datos del SELECT
    Private strIva As String 'Va a tener el SELECT
    Private dapSel As New SqlDataAdapter 'Jala datos de la tabla y los mete en un DataSet
    Private cmdSel As New SqlCommand 'Ejecuta el SELECT
    Private darSel As SqlDataReader 'Utilizamos esta propiedad pues se trata de un query
    Private dasSel As New DataSet 'Datos del SELECT
    Private datSel As New DataTable
    Private davSel As New DataView
    Private strSel As String 'Va a tener el SELECT
    Private strDatos As String 'Almacena el SELECT
    Private cmdDatos As New SqlCommand 'Ejecuta el SELECT
    ''' <summary>
    ''' In VB.NET the As clause applies to every name in the list, so dr1 and dr2 are both DataRow.
    ''' The same holds for the Boolean and String lists below.
    ''' </summary>
    Private dr1, dr2 As DataRow

    'Declaramos las variables
    Private imgImagen As Image
    Private byteImagen As Byte
    ''' <summary>
    ''' All four flags are Boolean and start as False until code sets them.
    ''' </summary>
    Private bolExisteIns, bolExisteGpo, bolExisteIva, bolExisteUpc As Boolean
    Private intMensaje As Integer
    Private Respuesta As Object
    Private bolError As Boolean
    Private strTemporal, strClave, strFechaG As String
    ''' <summary>
    ''' Holds eleven strings, indices 0 through 10, because the declared number is the last index,
    ''' not the count.
    ''' </summary>
    Private MsgErr(10) As String
    Private intI, intJ As Integer
    Private strPF, strImg, strJ As String
    Private decPco, decPan, decFco As Decimal
    Private decPreVta, decPreRev, decPreEsp As Decimal
    Private decPorVta, decPorRev, decPorEsp As Decimal
    ''' <summary>
    ''' Visual Basic takes the declared bound as the last index, so this holds 11 check boxes, 0
    ''' through 10. That is one more slot than the ten CheckBox fields above, and intMax below
    ''' carries the same bound of 10.
    ''' </summary>
    Private ctrlSel(10) As System.Windows.Forms.CheckBox
    ''' <summary>
    ''' Same value as the upper bound of ctrlSel. A loop from 0 to intMax covers all 11 slots, while
    ''' a loop from 1 to intMax covers ten.
    ''' </summary>
    Private intMax As Integer = 10
    ''' <summary>
    ''' Holds the same 10 as intMax, written with three digits. If the count changes, both fields
    ''' must change together.
    ''' </summary>
    Private strMax As String = "010"
    Private proProc As New System.Diagnostics.Process
    Private strInsA As String
    Private strTablaIva As String
    Private intAut As Integer
    ''' <summary>
    ''' Equal to the upper bound of ctrlMenu, which therefore has three slots, 0 through 2.
    ''' </summary>
    Private intMaxOpc As Integer = 2
    Private ctrlMenu(2) As System.Windows.Forms.MenuItem
    Private claRegSeg As New claseRegistraSeguridad
    Private strTip2 As String = "Tip.Dat"
    Private strTipDat As String = "00"
    Private RegCarpeta As CARPETA
    ''' <summary>
    ''' Keeps only the first two characters of the working directory as it is when the form is
    ''' constructed. For example, "C:\Apps\Sie" becomes "C:" and gives "C:\SierraDocs". A working
    ''' directory that does not start with a drive letter yields a different prefix.
    ''' </summary>
    Dim strPathDocs As String = Mid(CurDir(), 1, 2) & "\SierraDocs"
    Private intSel As Integer
    Private strLinea, strDesc As String
    Private strVecIng, strVecCom, strGpoX As String
    Private bolExisteSel, bolExisteInsBas As Boolean
    Private strCvePrv, strCveInsBas As String
    Private strTxtPrv As String

    ''' <summary>
    ''' Field initializers run before this body. The connections, the frmAnr_ConsultaSelecciones
    ''' instance and strPathDocs therefore already exist before any control is created.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form reemplaza a Dispose para limpiar la lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Managed objects are released only when called through Dispose(), not from a finalizer,
        ' and only if the designer container was created.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' The base form is always released, even when disposing is False.
        MyBase.Dispose(disposing)
    End Sub

End Class
