' Declares the designer-managed half of a Windows Forms form, plus the form-level state that the
' rest of the class works with. The constructor builds the controls through InitializeComponent,
' and Dispose later releases the designer's component container before the base form cleans up.
' Below the control declarations are nine separate SqlConnection fields and several groups of
' command, adapter, reader, data-set and SQL-text fields. Because these fields live at form level,
' every event handler in the class shares the same objects, so one query's reader or data set
' stays in place until another routine overwrites it.
Imports Microsoft.VisualBasic
Imports System
Imports System.AppDomain
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports Microsoft.Win32
Imports System.Drawing.Printing
Imports System.Threading
Imports System.Data.SqlClient


<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmAnr_ProdRen
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' InitializeComponent must run first, because every WithEvents control field below stays
    ''' Nothing until it does. Code that touches a control before this call would fail with a null
    ''' reference.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form reemplaza a Dispose para limpiar la lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Try/Finally makes sure the base form is disposed even if releasing the component
        ' container throws.
        Try
            ' Managed components are released only on the explicit-dispose path (disposing =
            ' True). On the finalizer path they may already be collected, and components is
            ' Nothing when the designer added no container-owned component.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' Called in every case so the window handle and the base form's own resources are
            ' freed.
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' The designer creates, positions and wires these control fields inside InitializeComponent.
    ''' Because they are declared WithEvents, Handles clauses elsewhere in the class can attach to
    ''' their events.
    ''' </summary>
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents GroupBox9 As System.Windows.Forms.GroupBox
    Friend WithEvents txtRec As System.Windows.Forms.TextBox
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents txtCan As System.Windows.Forms.TextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents lblGpo As System.Windows.Forms.Label
    Friend WithEvents txtGpo As System.Windows.Forms.Label
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents btnTur3 As System.Windows.Forms.Button
    Friend WithEvents btnTur2 As System.Windows.Forms.Button
    Friend WithEvents btnTur1 As System.Windows.Forms.Button
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents lblLoc As System.Windows.Forms.Label
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents ErrorProv As System.Windows.Forms.ErrorProvider
    Friend WithEvents grdCdx As System.Windows.Forms.DataGrid
    Friend WithEvents DataGridTableStyle1 As System.Windows.Forms.DataGridTableStyle
    ''' <summary>
    ''' Each grid column field is bound to a data column by its MappingName, which is set in
    ''' InitializeComponent. Renaming a source column in a query therefore needs a matching change
    ''' there.
    ''' </summary>
    Friend WithEvents Fol As JalsaFen.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Fec As JalsaFen.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Gpo As JalsaFen.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Des As JalsaFen.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Loc As JalsaFen.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Tur As JalsaFen.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Dia As JalsaFen.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Alo As JalsaFen.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Ald As JalsaFen.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Can As JalsaFen.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents lblMerma As System.Windows.Forms.Label
    Friend WithEvents lblRec As System.Windows.Forms.Label
    Friend WithEvents lblCan As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents lblPorc As System.Windows.Forms.Label
    Friend WithEvents lblCanPorGpo As System.Windows.Forms.Label
    Friend WithEvents lblIns As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents GroupBox6 As System.Windows.Forms.GroupBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents lblCtoUniPes As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents lblTot As System.Windows.Forms.Label
    Friend WithEvents lblTot2 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents lblCtoPorUni As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents lblPesPorUni As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    ''' <summary>
    ''' A WinForms Timer raises its Tick event on the UI thread, so its handlers can update labels
    ''' such as lblMsgBD directly.
    ''' </summary>
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents lblFol As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents lblMsgBD As System.Windows.Forms.Label
    Friend WithEvents grdCdx2 As System.Windows.Forms.DataGrid
    Friend WithEvents lblDia As System.Windows.Forms.Label
    Friend WithEvents btnRend As System.Windows.Forms.Button
    Friend WithEvents lblUnidad As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Ins As JalsaFen.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Unid As JalsaFen.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents PictureBox3 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents PicLogo As System.Windows.Forms.PictureBox
    ''' <summary>
    ''' panCnt and lblBDCnt form a separate display area next to the cnnBDCnt connection fields.
    ''' </summary>
    Friend WithEvents panCnt As System.Windows.Forms.Panel
    Friend WithEvents lblBDCnt As System.Windows.Forms.Label
    Friend WithEvents PictureBox4 As System.Windows.Forms.PictureBox
    ''' <summary>
    ''' These toolbar buttons are the form's command entry points. Their enabled state and Click
    ''' handlers are set up outside the designer declarations.
    ''' </summary>
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents NuevoToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents ImprimirToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ActualizarToolStripButton1 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ModificarToolStripButton1 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents SalirToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents GuardarToolStripButton As System.Windows.Forms.ToolStripButton

    ''' <summary>
    ''' Each SqlConnection is a separate object. A connection can have only one open SqlDataReader
    ''' at a time unless multiple active result sets are enabled, so a reader must be closed before
    ''' its connection is reused for another command.
    ''' </summary>
    Private cnnBDOpe As New SqlConnection
    Private cnnBDOpeIns2 As New SqlConnection
    Private cnnBDOpeCdx As New SqlConnection
    Private cnnBDCdx2 As New SqlConnection
    Private cnnBDOpeFol As New SqlConnection
    Private cnnBDCnt As New SqlConnection
    Private cnnBDCntCdx As New SqlConnection
    Private cnnBDCntFolio As New SqlConnection
    Private cnnBDOpeCdxIns As New SqlConnection

    ''' <summary>
    ''' This single helper instance is shared by every routine in the form that needs it.
    ''' </summary>
    Private claImpTxt As New claseImporteAtexto

    ''' <summary>
    ''' The generic data fields (strDatos, cmdDatos, dapDatos) are reused by several queries, so
    ''' each use overwrites the previous SQL text and command.
    ''' </summary>
    Private strDatos As String
    Private cmdDatos As New SqlCommand
    Private dapDatos As New SqlDataAdapter

    ''' <summary>
    ''' Each group keeps the SQL string, the command, an adapter to fill the DataSet, a DataTable,
    ''' and a DataView over that table for grid binding and filtering.
    ''' </summary>
    Private davCdx As New DataView
    Private dapCdx As New SqlDataAdapter
    Private dasCdx As New DataSet
    Private datCdx As New DataTable
    Private strCdx As String
    Private cmdCdx As New SqlCommand
    ''' <summary>
    ''' Readers are declared without New because they can only come from ExecuteReader. Each one
    ''' stays Nothing until a query runs.
    ''' </summary>
    Private darCdx As SqlDataReader

    ''' <summary>
    ''' This group mirrors the one above and serves the second grid, grdCdx2.
    ''' </summary>
    Private davCdx2 As New DataView
    Private dapCdx2 As New SqlDataAdapter
    Private dasCdx2 As New DataSet
    Private datCdx2 As New DataTable
    Private strCdx2 As String
    Private cmdCdx2 As New SqlCommand
    Private darCdx2 As SqlDataReader

    ''' <summary>
    ''' A third, independent group, so its query results do not replace the data shown in the two
    ''' grids.
    ''' </summary>
    Private davCdxIns As New DataView
    Private dapCdxIns As New SqlDataAdapter
    Private dasCdxIns As New DataSet
    Private datCdxIns As New DataTable
    Private strCdxIns As String
    Private cmdCdxIns As New SqlCommand
    Private darCdxIns As SqlDataReader

    ''' <summary>
    ''' The lookup groups that follow (Loc, Gpo, Alm, Ins, Pol, TipPol, Compras, Ins2, Fol) each
    ''' pair an adapter or reader with a DataSet and SQL text, so lookups can run without disturbing
    ''' the grid data sets.
    ''' </summary>
    Private dapLoc As New SqlDataAdapter
    Private cmdLoc As New SqlCommand
    Private darLoc As SqlDataReader
    Private dasLoc As New DataSet
    Private strLoc As String
    ''' <summary>
    ''' The folio command and integer fields hold values read back while folio numbers are being
    ''' assigned.
    ''' </summary>
    Private cmdFolio As New SqlCommand
    Private strFolio As String
    Private intFolio As Integer
    Private intFolioCheque As Integer

    Private dapGpo As New SqlDataAdapter
    Private cmdGpo As New SqlCommand
    Private darGpo As SqlDataReader
    Private dasGpo As New DataSet
    Private strGpo As String

    Private dapAlm As New SqlDataAdapter
    Private cmdAlm As New SqlCommand
    Private darAlm As SqlDataReader
    Private dasAlm As New DataSet
    Private strAlm As String

    Private dapIns As New SqlDataAdapter
    Private cmdIns As New SqlCommand
    Private darIns As SqlDataReader
    Private dasIns As New DataSet
    Private strIns As String

    Private cmdPol As New SqlCommand
    Private dapPol As New SqlDataAdapter
    Private darPol As SqlDataReader
    Private strPol As String

    Private dapTipPol As New SqlDataAdapter
    Private cmdTipPol As New SqlCommand
    Private darTipPol As SqlDataReader
    Private dasTipPol As New DataSet
    Private strTipPol As String

    Private dapCompras As New SqlDataAdapter
    Private cmdCompras As New SqlCommand
    Private darCompras As SqlDataReader
    Private dasCompras As New DataSet
    Private strCompras As String

    Private dapIns2 As New SqlDataAdapter
    Private cmdIns2 As New SqlCommand
    Private darIns2 As SqlDataReader
    Private dasIns2 As New DataSet
    Private strIns2 As String

    Private dapFol As New SqlDataAdapter
    Private cmdFol As New SqlCommand
    Private darFol As SqlDataReader
    Private dasFol As New DataSet
    Private strFolX As String

    Private dapCnt As New SqlDataAdapter
    Private darCnt As SqlDataReader
    Private cmdCnt As New SqlCommand

    Private dapCnt5 As New SqlDataAdapter
    Private strCnt5 As String

    Private dapOc As New SqlDataAdapter
    Private strOc As String

    Private strPrm As String
    ''' <summary>
    ''' A fixed string, not a number, so leading zeros such as "0001" are kept when it is joined
    ''' into SQL text or compared with stored keys.
    ''' </summary>
    Private strPrmReg As String = "0001"

    ''' <summary>
    ''' VB array bounds are upper limits, so btnLoc(9) has ten slots, indexes 0 to 9.
    ''' </summary>
    Private btnLoc(9) As Button
    ''' <summary>
    ''' btnDia(7) has eight slots, indexes 0 to 7, which leaves index 0 free when days are numbered
    ''' from 1.
    ''' </summary>
    Private btnDia(7) As Button
    ''' <summary>
    ''' btnTur(3) has four slots. Only btnTur1 to btnTur3 exist as designer buttons, so index 0 has
    ''' no matching designer control.
    ''' </summary>
    Private btnTur(3) As Button

    ''' <summary>
    ''' These integers record which location, day and shift button is currently selected, as indexes
    ''' into the arrays above.
    ''' </summary>
    Private intBtnLoc As Integer
    Private intBtnDia As Integer
    Private intBtnTur As Integer
    Private intI As Integer
    Private intDia As Integer
    Private intFol As Integer
    Private intCRI As Integer
    Private intCon As Integer
    Private intC As Integer
    Private intK As Integer
    Private intSeg As Integer
    Private intFolioCnt As Integer

    Private strRojo As String
    Private strAmarillo As String
    Private strVerde As String
    Private strBlanco As String
    Private strPF As String
    Private strFechaG As String
    Private strTur As String
    Private strFol As String
    Private strTxt As String
    Private strSta As String
    Private strTem As String
    Private strGpoX As String
    Private strInsX As String
    Private strAlo As String
    Private strAld As String
    Private strNomAlm As String
    Private strAlmX As String
    Private strClave As String
    Private strClavePol As String
    Private strNomIns As String
    Private strUni As String
    Private strDescPol As String
    Private strDesIns As String
    Private staCnx As String
    Private strFolioCn As String
    Private strIncFolioCnt As String
    Private strFolioCnt As String
    Private strTip As String
    Private strCon As String
    Private strMon As String
    Private strTipRen As String
    Private strDia As String
    Private strNomCliente As String
    Private strFechaG2 As String

    Private strClaveIns As String
    Private strCtaAlm As String
    Private strCtaCnt1 As String
    Private strNomCtaCnt1 As String
    Private strCtaCnt2 As String
    Private strNomCtaCnt2 As String
    Private strCta As String
    Private strNom As String
    Private strRef As String
    Private strNomCtaAlm As String

    ''' <summary>
    ''' These Boolean flags carry results between routines, for example whether a lookup found a
    ''' row. They keep their last value until a routine resets them.
    ''' </summary>
    Private bolExisteGpo As Boolean
    Private bolError As Boolean
    Private bolExisteAlm As Boolean
    Private bolExiste As Boolean
    Private bolNvoCdx As Boolean
    Private bolExisteLoc As Boolean
    Private bolErrorPol As Boolean
    Private bolExisteRegistro As Boolean
    Private bolExisteTipPol As Boolean
    Private bolImp As Boolean
    Private bolExisteDoc As Boolean
    Private bolExisteIns As Boolean
    Private bolNuevoCdx As Boolean

    ''' <summary>
    ''' Decimal is used for quantities and amounts to avoid binary floating-point rounding. For
    ''' example, 0.1 + 0.2 gives exactly 0.3 as a Decimal.
    ''' </summary>
    Private decCan As Decimal
    Private decRec As Decimal
    Private decTotPes As Decimal
    Private decTotCto As Decimal
    Private decUnit As Decimal
    Private decCanGpo As Decimal
    Private decMer As Decimal
    Private decPorc As Decimal
    Private decTca As Decimal
    Private decPiv As Decimal
    Private decIva As Decimal
    Private decTotPesoX As Decimal
    Private decCanx As Decimal
    Private decUniX As Decimal
    Private decMerX As Decimal
    Private decPorMerX As Decimal
    Private decFco As Decimal
    Private decPan As Decimal
    Private decIvIns As Decimal
    Private decIvaIns As Decimal
    Private decDeb As Decimal
    Private decHab As Decimal
    Private decDebe As Decimal
    Private decHaber As Decimal
    Private decCanProd As Decimal

    Private strVac As String = ""
    ''' <summary>
    ''' Declared without an As clause, so its type is Object. It can hold the result of MsgBox or
    ''' any other value.
    ''' </summary>
    Private Respuesta
    ''' <summary>
    ''' A single resize helper per form instance, shared by whatever code calls it.
    ''' </summary>
    Private claResize As New claseResizeForm

    ''' <summary>
    ''' The integer literal 9 is converted implicitly to the string "9" at initialization. It stays
    ''' alongside intTipMov so both text and numeric forms of the movement type are available.
    ''' </summary>
    Private strTipoMov As String = 9
    Private intTipMov As Integer = 9
    ''' <summary>
    ''' The trailing space lets an argument be appended directly. For example, appending "15" gives
    ''' "EXEC dbo.sp_FolioRen 15".
    ''' </summary>
    Private strIncFolio As String = "EXEC dbo.sp_FolioRen "

    ''' <summary>
    ''' These R-suffixed fields hold one item's values at a time and are overwritten on each pass.
    ''' </summary>
    Private strInsR As String
    Private strDesR As String
    Private decCanR As Decimal
    Private decUniR As Decimal
    Private decIvaR As Decimal
    Private decPes As Decimal
    Private decUni As Decimal

    ''' <summary>
    ''' Kept as a five-character string so the leading zeros survive when it is concatenated into
    ''' SQL or written to a text column.
    ''' </summary>
    Private strNumCliente As String = "00000"

End Class
