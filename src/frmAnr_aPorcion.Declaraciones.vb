' Declares the form-level state of frmAnr_aPorcion, a Windows Forms window that imports the
' Crystal Reports engine and shared namespaces. Its fields give each kind of query its own
' SqlConnection, SqlCommand, SqlDataAdapter and DataSet, and some also get a DataTable and
' DataView. Because these are instance fields, every method of the partial class can share them
' across calls without passing them around. Every field with a New initializer is created when the
' form is instantiated, before the constructor body calls InitializeComponent. The constructor and
' Dispose follow the standard designer pattern.
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Partial Public Class frmAnr_aPorcion
    Inherits System.Windows.Forms.Form

    Dim claExhibeLogo As New claseExhibeLogo
    ''' <summary>
    ''' With a separate SqlConnection per purpose, a reader left open on one connection does not
    ''' block a query on another, since one connection allows only one open data reader at a time by
    ''' default.
    ''' </summary>
    Dim cnnBDOpe As New SqlClient.SqlConnection
    Dim cnnBDOpeIns As New SqlClient.SqlConnection
    Dim cnnBDOpeIns2 As New SqlClient.SqlConnection
    Dim cnnBDOpeCli As New SqlClient.SqlConnection
    Dim cnnBDOpeIfi As New SqlClient.SqlConnection
    Dim cnnBDOpeFol As New SqlClient.SqlConnection
    Dim cnnBDOpeCom As New SqlClient.SqlConnection
    Dim cnnBDOpeMov As New SqlClient.SqlConnection
    Dim cnnBDOpeDoc As New SqlClient.SqlConnection
    Dim cnnBDOpeIni As New SqlClient.SqlConnection
    Dim cnnBDOpeCiu As New SqlClient.SqlConnection
    Dim cnnBDOpeCdx As New SqlClient.SqlConnection
    Dim cnnBDOpeCdx3 As New SqlClient.SqlConnection
    Dim cnnBDOpeCdxIns As New SqlClient.SqlConnection
    Dim cnnBDOpePorIva As New SqlClient.SqlConnection
    Dim claImpTxt As New claseImporteAtexto
    Dim claCtoPrm As New claseCtoPrm
    Dim dapCnt As New SqlClient.SqlDataAdapter
    Dim dasCnt As New DataSet
    Dim cmdCnt As New SqlClient.SqlCommand
    Dim davCnt As New DataView
    Dim dapCnt5 As New SqlClient.SqlDataAdapter
    Dim dapTipPol As New SqlClient.SqlDataAdapter
    Dim cmdTipPol As New SqlClient.SqlCommand
    Dim dasTipPol As New DataSet
    Dim dapIfi As New SqlClient.SqlDataAdapter
    Dim cmdIfi As New SqlClient.SqlCommand
    Dim dasIfi As New DataSet
    Dim dapIns As New SqlClient.SqlDataAdapter
    Dim cmdIns As New SqlClient.SqlCommand
    Dim dasIns As New DataSet
    Dim dapIns2 As New SqlClient.SqlDataAdapter
    Dim cmdIns2 As New SqlClient.SqlCommand
    Dim dasIns2 As New DataSet
    Dim dapIni As New SqlClient.SqlDataAdapter
    Dim dasIni As New DataSet
    Dim cmdIni As New SqlClient.SqlCommand
    Dim davIni As New DataView
    Dim datIni As New DataTable
    Dim dapMov As New SqlClient.SqlDataAdapter
    Dim dasMov As New DataSet
    Dim cmdMov As New SqlClient.SqlCommand
    Dim davMov As New DataView
    Dim datMov As New DataTable
    Dim davCdx As New DataView
    Dim dapCdx As New SqlClient.SqlDataAdapter
    Dim dasCdx As New DataSet
    Dim datCdx As New DataTable
    Dim cmdCdx As New SqlClient.SqlCommand
    Dim davCdxR As New DataView
    Dim dapCdxR As New SqlClient.SqlDataAdapter
    Dim dasCdxR As New DataSet
    Dim datCdxR As New DataTable
    Dim cmdCdxR As New SqlClient.SqlCommand
    Dim davCdx2 As New DataView
    Dim dapCdx2 As New SqlClient.SqlDataAdapter
    Dim dasCdx2 As New DataSet
    Dim datCdx2 As New DataTable
    Dim cmdCdx2 As New SqlClient.SqlCommand
    Dim davCdx3 As New DataView
    Dim dapCdx3 As New SqlClient.SqlDataAdapter
    Dim dasCdx3 As New DataSet
    Dim datCdx3 As New DataTable
    Dim cmdCdx3 As New SqlClient.SqlCommand
    Dim davCdxIns As New DataView
    Dim dapCdxIns As New SqlClient.SqlDataAdapter
    Dim dasCdxIns As New DataSet
    Dim datCdxIns As New DataTable
    Dim cmdCdxIns As New SqlClient.SqlCommand
    Dim dapAlm As New SqlClient.SqlDataAdapter
    Dim cmdAlm As New SqlClient.SqlCommand
    Dim dasAlm As New DataSet
    Dim dapOc As New SqlClient.SqlDataAdapter
    Dim dapDoc As New SqlClient.SqlDataAdapter
    Dim cmdDoc As New SqlClient.SqlCommand
    Dim dasDoc As New DataSet
    Dim dapFol As New SqlClient.SqlDataAdapter
    Dim cmdFol As New SqlClient.SqlCommand
    Dim dasFol As New DataSet
    Dim dapCompras As New SqlClient.SqlDataAdapter
    Dim cmdCompras As New SqlClient.SqlCommand
    Dim dasCompras As New DataSet
    Dim dapCiudades As New SqlClient.SqlDataAdapter
    Dim cmdCiudades As New SqlClient.SqlCommand
    Dim cmdDatos As New SqlClient.SqlCommand
    Dim cmdIva As New SqlClient.SqlCommand
    Dim dasIva As New DataSet
    Dim dapIva As New SqlClient.SqlDataAdapter
    Dim cmdPorIva As New SqlClient.SqlCommand
    Dim dasPorIva As New DataSet
    Dim dapPorIva As New SqlClient.SqlDataAdapter
    Dim dapProveedores As New SqlClient.SqlDataAdapter
    Dim cmdProveedores As New SqlClient.SqlCommand
    Dim dasProveedores As New DataSet
    Dim dapSel As New SqlClient.SqlDataAdapter
    Dim cmdSel As New SqlClient.SqlCommand
    Dim dasSel As New DataSet
    Dim datSel As New DataTable
    Dim davSel As New DataView
    Dim dapGpo As New SqlClient.SqlDataAdapter
    Dim cmdGpo As New SqlClient.SqlCommand
    Dim dasGpo As New DataSet
    Dim datTabla As New DataTable
    ''' <summary>
    ''' A Visual Basic array bound is the upper index, so MsgErr(10) holds 11 strings, indices 0
    ''' through 10.
    ''' </summary>
    Dim MsgErr(10) As String
    Dim strZfac As String = "ZFACTURA"
    ''' <summary>
    ''' Like MsgErr, ctrlSel has 11 slots, 0 through 10, and intMax = 10 below is that top index.
    ''' </summary>
    Dim ctrlSel(10) As CheckBox
    Dim intMax As Integer = 10
    ''' <summary>
    ''' strMax is the same value as intMax, 10, written as a three-digit zero-padded string; change
    ''' both together.
    ''' </summary>
    Dim strMax As String = "010"
    ''' <summary>
    ''' strNumCliente starts as five zeros, so it keeps a fixed five-character width.
    ''' </summary>
    Dim strNumCliente As String = "00000"
    Dim cnnBDCnt As New SqlClient.SqlConnection
    Dim cnnBDCnt2 As New SqlClient.SqlConnection
    Dim cnnBDCntCdx As New SqlClient.SqlConnection
    Dim cnnBDCntNomCta As New SqlClient.SqlConnection
    Dim cnnBDCntfolio As New SqlClient.SqlConnection
    Dim cmdNomCta As New SqlClient.SqlConnection
    Dim strVac As String = ""
    Dim dapCuenta As New SqlClient.SqlDataAdapter
    Dim cmdCuenta As New SqlClient.SqlCommand
    Dim dapPol As New SqlClient.SqlDataAdapter
    Dim cmdPol As New SqlClient.SqlCommand
    Dim dapNivInf As New SqlClient.SqlDataAdapter
    Dim cmdNivInf As New SqlClient.SqlCommand
    ''' <summary>
    ''' The trailing space lets an argument be appended straight after the procedure name, so
    ''' strIncFolioCnt &amp; x yields EXEC dbo.FolioCnt x.
    ''' </summary>
    Dim strIncFolioCnt As String = "EXEC dbo.FolioCnt "
    Dim cmdFolio As New SqlClient.SqlCommand
    ''' <summary>
    ''' strTipoMov and intTipMov hold the same value, 9, as text and as an integer, since CStr(9)
    ''' yields "9"; if one changes, the other must change with it.
    ''' </summary>
    Dim strTipoMov As String = CStr(9)
    Dim intTipMov As Integer = 9
    Dim intMaxOpc As Integer = 2
    ''' <summary>
    ''' ctrlMenu(2) has three slots, 0 through 2, so intMaxOpc = 2 is its top index.
    ''' </summary>
    Dim ctrlMenu(2) As MenuItem
    Dim opfExplorador As New OpenFileDialog
    Dim proProc As New Process
    Dim strClaveCnt As String = "0001"
    Dim claRegSeg As New claseRegistraSeguridad

    ''' <summary>
    ''' InitializeComponent builds the designer controls; the field initializers above have already
    ''' run by then, so those objects exist when it executes.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' disposing is True for an explicit Dispose call and False during finalization, and
        ' managed components are released only in the first case; the Nothing check covers a form
        ' whose designer created no components container.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' The base Form cleanup runs in both cases, after the designer components.
        MyBase.Dispose(disposing)
    End Sub

End Class
