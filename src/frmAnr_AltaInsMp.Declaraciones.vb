' Windows Forms form whose constructor builds the designer controls and whose Dispose releases the
' designer's component container. It also holds form-level state for the form's methods: one SQL
' Server connection per data area, each with its own commands, adapters and datasets; fixed-size
' arrays of checkboxes and menu items; and document folder paths built from the current drive.
Option Strict Off
Option Explicit On
Imports System.Drawing.Color
Imports System.Environment
Imports System.Management
Imports ZXing
Imports System.Security.AccessControl
Partial Public Class frmAnr_AltaInsMp
    Inherits System.Windows.Forms.Form

#Region " Código generado por el Diseñador de Windows Forms "

    ''' <summary>
    ''' InitializeComponent runs after the base constructor, so the designer's controls exist before
    ''' any further setup.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        'El Diseñador de Windows Forms requiere esta llamada.
        InitializeComponent()

        'Agregar cualquier inicialización después de la llamada a InitializeComponent()

    End Sub

    ''' <summary>
    ''' The components container is released only when disposing is True (an explicit Dispose), not
    ''' during finalization; the base Dispose always runs.
    ''' </summary>
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub
#End Region

    Dim claExhibeLogo As New claseExhibeLogo
    Dim cnnBDOpe As New SqlClient.SqlConnection
    Dim cnnBDOpeIns As New SqlClient.SqlConnection
    Dim cnnBDOpeCdx As New SqlClient.SqlConnection
    Dim cnnBDOpeUpc As New SqlClient.SqlConnection
    Dim cnnBDOpeGpo As New SqlClient.SqlConnection
    Dim cnnBDOpeSel As New SqlClient.SqlConnection
    Dim cnnBDOpeIva As New SqlClient.SqlConnection
    Dim cnnBDOpeIesp As New SqlClient.SqlConnection
    Dim cnnBDOpeInsBas As New SqlClient.SqlConnection
    Dim dapTip As New SqlClient.SqlDataAdapter
    Dim dasTip As New DataSet
    Dim cmdTip As New SqlClient.SqlCommand
    Dim davTip As New DataView
    Dim datTip As New DataTable
    Dim dapInsBas As New SqlClient.SqlDataAdapter
    Dim cmdInsBas As New SqlClient.SqlCommand
    Dim dasInsBas As New DataSet
    Dim dapIns As New SqlClient.SqlDataAdapter
    Dim cmdIns As New SqlClient.SqlCommand
    Dim dasIns As New DataSet
    Dim dapCdx As New SqlClient.SqlDataAdapter
    Dim cmdCdx As New SqlClient.SqlCommand
    Dim dasCdx As New DataSet
    Dim dapUpc As New SqlClient.SqlDataAdapter
    Dim cmdUpc As New SqlClient.SqlCommand
    Dim dasUpc As New DataSet
    Dim dapGpo As New SqlClient.SqlDataAdapter
    Dim cmdGpo As New SqlClient.SqlCommand
    Dim dasGpo As New DataSet
    Dim dapIva As New SqlClient.SqlDataAdapter
    Dim cmdIva As New SqlClient.SqlCommand
    Dim dasIva As New DataSet
    Dim dapIesp As New SqlClient.SqlDataAdapter
    Dim cmdIesp As New SqlClient.SqlCommand
    Dim dasIesp As New DataSet
    Dim dapSel As New SqlClient.SqlDataAdapter
    Dim cmdSel As New SqlClient.SqlCommand
    Dim dasSel As New DataSet
    Dim datSel As New DataTable
    Dim davSel As New DataView
    Dim cmdDatos As New SqlClient.SqlCommand
    ''' <summary>
    ''' A VB array bound is the highest index, so this holds 11 strings, indices 0 to 10.
    ''' </summary>
    Dim MsgErr(10) As String
    Dim decPes As New Decimal
    ''' <summary>
    ''' Eleven slots, indices 0 to 10; the highest index equals intMaxSel, and strMax is that same
    ''' 10 as three zero-padded digits.
    ''' </summary>
    Dim ctrlSel(10) As System.Windows.Forms.CheckBox
    Dim intMaxSel As Integer = 10
    Dim strMax As String = "010"
    Dim proProc As New Process
    Dim intMaxOpc As Integer = 2
    ''' <summary>
    ''' The upper bound 2 equals intMaxOpc, giving three menu slots.
    ''' </summary>
    Dim ctrlMenu(2) As MenuItem
    Dim claRegSeg As New claseRegistraSeguridad
    Dim strTip2 As String = "Tip.Dat"
    Dim strTipDat As String = "00"
    ''' <summary>
    ''' Mid takes the first two characters of the current directory, so "C:\App" gives
    ''' "C:\SierraDocs"; the value is fixed when the form is created.
    ''' </summary>
    Dim strPathDocs As String = Mid(CurDir(), 1, 2) & "\SierraDocs"
    ''' <summary>
    ''' The trailing backslash lets a file name be appended directly.
    ''' </summary>
    Dim strPathDocsInv As String = Mid(CurDir(), 1, 2) & "\SierraDocs\Inventarios\"
    Dim cnnBDCntNomCta As New SqlClient.SqlConnection
    Dim cnnBDCnt As New SqlClient.SqlConnection
    Dim cnnBDCnt2 As New SqlClient.SqlConnection
    Dim cmdNomCta As New SqlClient.SqlCommand
    Dim dapCuenta As New SqlClient.SqlDataAdapter
    Dim cmdCuenta As New SqlClient.SqlCommand
    Dim dapNivInf As New SqlClient.SqlDataAdapter
    Dim cmdNivInf As New SqlClient.SqlCommand
    Dim opfExplorador As New OpenFileDialog
    ''' <summary>
    ''' WithEvents lets Handles clauses handle this process's events.
    ''' </summary>
    Friend WithEvents proLoc As New System.Diagnostics.Process

End Class
