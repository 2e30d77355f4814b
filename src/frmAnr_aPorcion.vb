' Declares the fields of a Windows Forms form class split with the Partial keyword: the controls
' it shows and a large set of class-level working variables, with no methods among them. Every
' control field is Friend WithEvents, so any method of the class can attach to its events through
' a Handles clause, and Friend makes the control reachable from the rest of the assembly. The
' working variables are instance fields shared by all methods of one form instance, so a value set
' during one call stays until another call overwrites it. Each SqlDataReader field sits next to a
' String field with the same stem, grouped into named regions, four of which hold no declarations.
Imports System.Data.SqlClient
Imports CrystalDecisions.CrystalReports.Engine
Imports System.Drawing.Printing
Imports System.IO
Imports System.Management
Imports JalsaFen.ClaseUtilitarios
Imports ControlTextBoxEntero
Imports ControlTextBoxString
Imports ControlTextBoxDecimal
Imports ControlTextBoxStringNup

Partial Public Class frmAnr_aPorcion
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Components added to this container are disposed when the container itself is disposed, so
    ''' their lifetime follows it rather than any single control.
    ''' </summary>
    Private components As System.ComponentModel.IContainer '''''' es el contenedor que tendra el autoayuda "ToolTip1"
    ''' <summary>
    ''' One ErrorProvider holds a separate icon and message for each control it is given, so this
    ''' single instance can flag any number of input boxes at once.
    ''' </summary>
    Friend WithEvents ErrorProv As System.Windows.Forms.ErrorProvider
    ''' <summary>
    ''' A ToolTip stores its hint text per control, so this one instance serves every control that
    ''' receives a hint.
    ''' </summary>
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    ''' <summary>
    ''' A DateTimePicker's Value is always a DateTime between its MinDate and MaxDate, so reading it
    ''' never yields Nothing even before the user picks a date.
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
    ''' The MenuItem fields declared after each ContextMenu are not bound to that menu by the
    ''' declaration; an item appears in a menu only once it is added to that menu's MenuItems
    ''' collection.
    ''' </summary>
    Friend WithEvents cmnuAlm As System.Windows.Forms.ContextMenu
    Friend WithEvents mnuConAlm As System.Windows.Forms.MenuItem
    Friend WithEvents mnuAltAlm As System.Windows.Forms.MenuItem
    Friend WithEvents btnGrabar As System.Windows.Forms.Button
    Friend WithEvents cmnuIva As System.Windows.Forms.ContextMenu
    Friend WithEvents mnuConIva As System.Windows.Forms.MenuItem
    Friend WithEvents mnuAltIva As System.Windows.Forms.MenuItem
    ''' <summary>
    ''' Unlike the other text inputs, this one is declared with the imported clase_TextBoxString
    ''' type instead of the standard TextBox, so code using this field works with that type's
    ''' members.
    ''' </summary>
    Friend WithEvents txtFac As ControlTextBoxString.clase_TextBoxString
    ''' <summary>
    ''' A DataGrid lays out columns only through a DataGridTableStyle whose MappingName matches the
    ''' bound table's name, so column fields declared here take effect only after they are added to
    ''' such a style.
    ''' </summary>
    Friend WithEvents grdCdx As System.Windows.Forms.DataGrid
    Friend WithEvents cmnuIns As System.Windows.Forms.ContextMenu
    Friend WithEvents mnuConIns As System.Windows.Forms.MenuItem
    Friend WithEvents mnuAltIns As System.Windows.Forms.MenuItem
    Friend WithEvents lblReg As System.Windows.Forms.Label
    Friend WithEvents lblNomMes As System.Windows.Forms.Label
    Friend WithEvents cmnuCom As System.Windows.Forms.ContextMenu
    Friend WithEvents lblImporteTexto As System.Windows.Forms.Label
    Friend WithEvents Cuenta As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Descripcion As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Concepto As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Debe As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Haber As DataGridTextBoxColumnNoActiveCell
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
    Friend WithEvents MenuItem1 As System.Windows.Forms.MenuItem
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
    Friend WithEvents lblPorMer As System.Windows.Forms.Label
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents lblUniY As System.Windows.Forms.Label
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents InsX As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents DesX As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents CantX As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents UniX As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents UnitarioX As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents ExtensionX As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents lblExtY As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents lblTotPeso As System.Windows.Forms.Label
    Friend WithEvents cmnuInsX As System.Windows.Forms.ContextMenu
    Friend WithEvents mnuConInsX As System.Windows.Forms.MenuItem
    Friend WithEvents mnuAltInsX As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem4 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuConGpoX As System.Windows.Forms.MenuItem
    Friend WithEvents txtUni As System.Windows.Forms.TextBox
    ''' <summary>
    ''' An ImageList scales every image it holds to its single ImageSize, which is 16 by 16 pixels
    ''' unless set otherwise.
    ''' </summary>
    Friend WithEvents imlToolBar As System.Windows.Forms.ImageList
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents lblPesUniX As System.Windows.Forms.Label
    Friend WithEvents mnuConGpo As System.Windows.Forms.MenuItem
    ''' <summary>
    ''' A NumericUpDown keeps Value as a Decimal held between Minimum and Maximum; with the defaults
    ''' of 0, 100 and Increment 1, clicking up from 99 gives 100 and a further click leaves it at
    ''' 100.
    ''' </summary>
    Friend WithEvents nudF As System.Windows.Forms.NumericUpDown
    Friend WithEvents mnuConDoc As System.Windows.Forms.MenuItem
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents cmnuRec100 As System.Windows.Forms.ContextMenu
    Friend WithEvents lblNomMes2 As System.Windows.Forms.Label
    Friend WithEvents lblMsgBD As System.Windows.Forms.Label
    Friend WithEvents fraPoliza2 As System.Windows.Forms.GroupBox
    Friend WithEvents lblReg2 As System.Windows.Forms.Label
    Friend WithEvents lblHaber As System.Windows.Forms.Label
    Friend WithEvents lblDebe As System.Windows.Forms.Label
    Friend WithEvents fraPoliza As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' This second DataGrid is a separate control with its own DataSource and table styles, so
    ''' binding or restyling one grid does not change the other.
    ''' </summary>
    Friend WithEvents grdCdx2 As System.Windows.Forms.DataGrid
    Friend WithEvents DataGridTableStyle2 As System.Windows.Forms.DataGridTableStyle
    Friend WithEvents Cta As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Des As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Con As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Deb As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Hab As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents GroupBox11 As System.Windows.Forms.GroupBox

#Region "Declaraciones y Variables Globales"
#Region "VARIABLES DE CONEXION DE BASE DE DATOS"
#End Region

#Region "VARIABLES PARA LA CONEXION A CONTABILIDAD"
    ''' <summary>
    ''' A SqlDataReader keeps its connection busy until Close is called, so a second ExecuteReader
    ''' on the same SqlConnection throws while this reader is open, unless Multiple Active Result
    ''' Sets is enabled on that connection.
    ''' </summary>
    Dim darCnt As SqlDataReader
    Dim strCnt As String
    Dim strCnt5 As String '''''' variable para el catalogo por menor
    Dim darTipPol As SqlDataReader
    Dim strTipPol As String
    'Variables Contabilidad Inventarios
    Dim darIfi As SqlDataReader
    Dim strIfi As String
#End Region

#Region "VARIABLES PARA LA CONEXION A INVENTARIOS"
    ''' <summary>
    ''' Because these reader fields live at class level, a reader left open stays open after the
    ''' method that opened it returns, and it keeps its connection busy until some later code closes
    ''' it.
    ''' </summary>
    Dim darIns As SqlDataReader
    Dim strIns As String
    ''' <summary>
    ''' With two insumo reader fields, two result sets can be referenced at once; if both are open
    ''' together over one SqlConnection, that connection needs Multiple Active Result Sets enabled.
    ''' </summary>
    Dim darIns2 As SqlDataReader
    Dim strIns2 As String
    'ENVIO INVENTARIO INICIAL
    Dim strIni As String
    Dim darIni As SqlDataReader
    'ENVIO MOVIMIENTOS
    Dim strMov As String
    Dim darMov As SqlDataReader
    ' ENVIO DIR CLI
    Dim strCdx As String
    Dim darCdx As SqlDataReader
    Dim strCdxR As String
    Dim darCdxR As SqlDataReader
    ' ENVIO COMPRAS
    Dim strCdx2 As String
    Dim darCdx2 As SqlDataReader
    ' ENVIO HistInv
    Dim strCdx3 As String
    Dim darCdx3 As SqlDataReader
    ' ENVIO Insumos
    Dim strCdxIns As String
    Dim darCdxIns As SqlDataReader
#End Region

#Region "VARIABLES PARA EL ENVIO DE INV INICIAL A INVENTARIOS"
#End Region

#Region "VARIABLES PARA LA RECEPCION DE INVENTARIO A INVENTARIOS"
    Dim darAlm As SqlDataReader
    Dim strAlm As String
#End Region

#Region "VARIABLES PARA EL TRASPASO DE DOCUMENTOS"
    Dim strOc As String
    Dim darDoc As SqlDataReader
    Dim strDoc As String
#End Region

#Region "VARIABLES PARA EL TRASPASO DE FOLIOS"
    Dim darFol As SqlDataReader
    Dim strFol As String
#End Region

#Region "VARIABLES PARA TRASPASO DE COMPRAS DE CONTABILIDAD A INVENTARIOS"
    Dim darCompras As SqlDataReader
    Dim strCompras As String
#End Region

#Region "VARIABLES PARA TRASPASO DE TIPOS DE CAMBIO DE CONTABILIDAD A INVENTARIOS"
#End Region

#Region "VARIABLES PARA TRASPASO DE CIUDADES DE CREDITO A INVENTARIOS"
    Dim darCiudades As SqlDataReader
    Dim strCiudades As String
#End Region

    '''tabla con los datos de internet del centro de costos para poder registrar la dirección y direccion fiscal de internet
    Dim strDatos As String

#Region "VARIABLES PARA TRASPASO DE LAS TASAS DE IVA DE INVENTARIOS A CONTABILIDAD"
    Dim darIva As SqlDataReader
    Dim strIva As String
#End Region

#Region "VARIABLES PARA TRASPASO DE LAS TASAS DE IVA DE CONTABILIDAD A INVENTARIOS"
    Dim darPorIva As SqlDataReader
    Dim strPorIva As String
#End Region

    Dim darProveedores As SqlDataReader
    Dim strProveedores As String

    Dim darSel As SqlDataReader
    Dim strSel As String

    Dim darGpo As SqlDataReader
    Dim strGpo As String

    ''' <summary>
    ''' These DataRow fields start as Nothing; a row comes from a DataTable, for example through
    ''' NewRow, and becomes part of the table's data only once it is added to that table's Rows
    ''' collection.
    ''' </summary>
    Dim dr1 As DataRow
    Dim dr2 As DataRow
    Dim dr3 As DataRow
    Dim dr4 As DataRow
    Dim dr5 As DataRow

#Region "VARIABLES PARA TRASPASO DE GRUPOS A FAMILIAS DE INVENTARIOS"
#End Region

    'Variables Propias de la Forma
    Dim strInsX, strDesX, strCanX, strUcoX, strUniX, strExtX, strTivX, strFac As String
    ''' <summary>
    ''' In a VB.NET declarator list that ends with one As clause, every name takes that type, so all
    ''' five names here are String; the same rule applies to the Boolean, String and Decimal lists
    ''' below.
    ''' </summary>
    Dim strFiltro, strFilTip, strFilAld, strFilIns, strFilAlm As String
    ''' <summary>
    ''' Boolean fields start False on a new form and keep their last value between calls, so a test
    ''' that runs before a flag is assigned sees whatever an earlier operation left there.
    ''' </summary>
    Dim bolExisteDoc, bolNuevoCdx, bolExisteGpo, bolError, bolExisteAlm, bolExisteIva, bolExisteCli, bolExisteIns, bolExisteCiu As Boolean
    ''' <summary>
    ''' Here As Integer after intMensaje applies only to intMensaje, Respuesta is typed Object by
    ''' its own clause, and intI through intMes share the final As Integer.
    ''' </summary>
    Dim intMensaje As Integer, Respuesta As Object, intI, intJ, intReg, intDoc, intMes As Integer
    Dim intCveAlm, intNum As Integer
    Dim strGrupo, strTemporal, strCiu, strTip, strMon, strClave, strClaveIns, strAlmacen, strCveAlm As String
    Dim strClaveTra, strGpoIns As String
    Dim decGpoCan As Decimal
    Dim strClaveTra2 As String

    Dim strNomCliente As String

    ''' <summary>
    ''' Decimal fields start at 0 and use base-10 arithmetic, so 0.1 + 0.2 gives exactly 0.3, unlike
    ''' Double; dividing by a Decimal that is still 0 throws DivideByZeroException rather than
    ''' returning infinity.
    ''' </summary>
    Dim decIva, decPiv, decTca As Decimal
    Dim decCan, decCanA, decSur, decUni As Decimal
    Dim decExt, decTotSub, decTotIva As Decimal
    Dim decTotTot As Decimal 'Variable con el total de todas las partidas.
    Dim decCto As Decimal

    ''' <summary>
    ''' String fields start as Nothing; joining Nothing with the &amp; operator treats it as an
    ''' empty string, but calling a method on it, such as Trim, throws NullReferenceException.
    ''' </summary>
    Dim strTabIva, strTiv, strFechaG, strFechaG2, strAlo, strAld As String
    Dim decPorIva, decTem, decIvaIns, decMin, decMax, decRec, decUnit, decPan As Decimal
    Dim decFco As Decimal
    Dim strCtaAlm, strCtaIva, strCtaCli, strCtaCli2, strDes, strUni, strNomAlm, strNomIva, strNomCli, strNomCli2 As String

    'Variables para cuadrar las opciones de polizas con los cargos del medio ambiente
    Dim strPrm, strCta, strNom, strRef, strCon As String
    Dim decDeb, decHab, decDebe, decHaber, decDif As Decimal

    Dim decCanInvFisicoInicial As Decimal

    ''' <summary>
    ''' These Decimals all start at 0, so any sum built from them before assignment simply adds 0
    ''' rather than failing.
    ''' </summary>
    Dim decPes, decMer, decIni, decEnt, decSal, decExi As Decimal

    Dim decCanEntIni, decCanSalIni As Decimal
    Dim decInvFisMes As Decimal

    Dim strInsR As String ''''''''variable para almacenar la clave del insumo
    Dim strDesR As String ''''''''variable para almacenar la descripcion del insumo
    Dim strUcoR As String '''''''''variable para almacenar la clave de la unidad de condensación del insumo
    Dim strTivR As String '''''''''variable para almacenar la clave del tipo de insumo por iva
    Dim strAgr As String '''''''''variable para almacenar la clave del agrupador del insumo
    Dim decCanR As Decimal '''''''variable para almacenar la cantidad del insumo
    Dim decUniR As Decimal '''''''variable para almacenar el precio unitario del insumo
    Dim decExtR As Decimal '''''''variable para almacenar el precio extendido del insumo
    Dim decIvaR As Decimal '''''''variable para almacenar el monto del iva del insumo

    ''' <summary>
    ''' As instance fields, these totals are not cleared between operations; a running sum built
    ''' with += carries over whatever an earlier calculation left in it.
    ''' </summary>
    Dim decTotPeso As Decimal
    Dim decPeso As Decimal
    Dim decPesUni As Decimal
    Dim decTotPesoX As Decimal
    Dim decCanX As Decimal
    Dim decUniX As Decimal
    Dim decMerX As Decimal
    Dim decPorMerX As Decimal


    ''' <summary>
    ''' Private here and Dim elsewhere at class level give the same access: both fields are visible
    ''' only inside this class.
    ''' </summary>
    Private strNomCta As String
    Private strCtaM123 As String
    Private strCtaContab As String
    Private strDesc As String
    Private strDescX As String
    Private strCtaContabAnt As String
    Private strCtaContabX As String
    Dim staCnx As String
    Dim strClavePol As String
    Dim strTipRen As String
    Dim bolExisteNivInf As Boolean
    Dim bolExisteCnt As Boolean
    Dim bolExisteRegistro As Boolean
    Dim bolImp As Boolean
    ''' <summary>
    ''' Like the readers above, these readers stay open after the method that opened them returns,
    ''' until Close is called on them.
    ''' </summary>
    Dim darCuenta As SqlDataReader
    Dim strCuenta As String
    Dim darPol As SqlDataReader
    Dim strPol As String
    Dim darNivInf As SqlDataReader
    Dim strNivInf As String
    Dim strFolio As String
    ''' <summary>
    ''' Integer fields start at 0 and can hold up to 2,147,483,647; with VB's default overflow
    ''' checking, adding past that limit throws OverflowException instead of wrapping around.
    ''' </summary>
    Dim intFolio As Integer
    Dim intFolioCheque As Integer
    Dim intAut As Integer
    ''' <summary>
    ''' A Stream field keeps its underlying handle open until Close or Dispose is called on it; held
    ''' at class level, it stays open for the life of the form unless closed explicitly.
    ''' </summary>
    Dim stmRuta As System.IO.Stream
    Dim strPdf As String
    Dim strCtaCnt1 As String
    Dim strNomCtaCnt1 As String
    Dim strCtaCnt2 As String
    Dim strNomCtaCnt2 As String
    Dim strDescPol As String
    Dim strSta As String
    Dim bolErrorPol As Boolean
    Dim bolExisteTipPol As Boolean
    Private strIncFolio As String
    Dim strFolioCnt As String
    Dim strNomIns As String

    '''''''''contine el numero del ultimo folio correc insertado
    Dim intFolioCnt As Integer

#End Region


End Class
