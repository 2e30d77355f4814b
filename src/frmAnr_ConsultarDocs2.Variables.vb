' Declares the form's constructor, its Dispose override and a large set of class-level fields.
' Most of the fields are ADO.NET objects: SQL connections, commands, data adapters, DataSets,
' DataViews and DataTables, grouped by a shared suffix. Because they are fields of a partial
' class, every part of frmAnr_ConsultarDocs2 shares the same instances for as long as the form
' lives. The rest are error-message slots, checkbox slots, limits and byte buffers.
Imports System.Data.SqlClient
Imports System.Math

Partial Public Class frmAnr_ConsultarDocs2
    Inherits System.Windows.Forms.Form


#Region " Windows Form Designer generated code "

    ''' <summary>
    ''' Field initializers run right after MyBase.New and before InitializeComponent, so every
    ''' object declared below already exists when the designer code runs.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        'Llamada requerida por el Diseñador de Windows Forms.
        InitializeComponent()

        'Agregar cualquier inicialización después de la llamada a InitializeComponent()

    End Sub

    'Form reemplaza a Dispose para limpiar la lista de componentes.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The designer components are released only on an explicit Dispose call (disposing True).
        ' On the finalizer path they are skipped, because those objects may already have been
        ' finalized.
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        ' The base form is disposed on both paths, after the components.
        MyBase.Dispose(disposing)
    End Sub

    'Requerido por el Diseñador de Windows Forms

    'NOTA: el Diseñador de Windows Forms requiere el siguiente procedimiento
    'Se puede modificar utilizando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
#End Region

#Region " Definición de variables de la Clase "


    'Code Inventory Print (CIP)
    Private claExhibeLogo As New claseExhibeLogo
    ''' <summary>
    ''' Each connection is created without a connection string, so one must be assigned before Open
    ''' is called. Otherwise Open throws.
    ''' </summary>
    Dim cnnBDOpe As New SqlClient.SqlConnection
    Dim cnnBDOpePrv As New SqlClient.SqlConnection
    Dim cnnBDOpeCom As New SqlClient.SqlConnection
    Dim cnnBDOpeDoc As New SqlClient.SqlConnection
    Dim cnnBDOpeCdx As New SqlClient.SqlConnection
    Dim cnnBDOpeCdxIns As New SqlClient.SqlConnection
    Dim cnnBDOpePorIva As New SqlClient.SqlConnection
    Dim cnnBDOpeIva As New SqlClient.SqlConnection
    Dim cnnBDOpeAlm As New SqlClient.SqlConnection
    Dim cnnBDOpeCiu As New SqlClient.SqlConnection
    Dim cnnBDOpeFec As New SqlClient.SqlConnection
    Dim cnnBDEti As New SqlClient.SqlConnection
    Dim cnnBDOpeFol As New SqlClient.SqlConnection

    Dim claImpTxt As New claseImporteAtexto

    Dim cmdSum As New SqlClient.SqlCommand

    ''' <summary>
    ''' Each suffix groups the objects for one query: a command, an adapter that fills a DataSet,
    ''' and in some groups a DataView and DataTable for working with the results.
    ''' </summary>
    Dim dapFec As New SqlClient.SqlDataAdapter
    Dim dasFec As New DataSet
    Dim cmdFec As New SqlClient.SqlCommand
    Dim davFec As New DataView
    Dim datFec As New DataTable
    Dim dapRen As New SqlClient.SqlDataAdapter
    Dim dasRen As New DataSet
    Dim cmdRen As New SqlClient.SqlCommand
    Dim davRen As New DataView
    Dim datRen As New DataTable
    Dim dapMov As New SqlClient.SqlDataAdapter
    Dim dasMov As New DataSet
    Dim cmdMov As New SqlClient.SqlCommand
    Dim davMov As New DataView
    Dim datMov As New DataTable


    Dim dapIns As New SqlClient.SqlDataAdapter
    Dim cmdIns As New SqlClient.SqlCommand
    Dim dasIns As New DataSet

    Dim davCdx As New DataView
    Dim dapCdx As New SqlClient.SqlDataAdapter
    Dim dasCdx As New DataSet
    Dim datCdx As New DataTable
    Dim cmdCdx As New SqlClient.SqlCommand

    Dim davCdxIns As New DataView
    Dim dapCdxIns As New SqlClient.SqlDataAdapter
    Dim dasCdxIns As New DataSet
    Dim datCdxIns As New DataTable
    Dim cmdCdxIns As New SqlClient.SqlCommand

    Dim dapAlm As New SqlClient.SqlDataAdapter
    Dim cmdAlm As New SqlClient.SqlCommand
    Dim dasAlm As New DataSet

    Dim davDoc As New DataView
    Dim dapDoc As New SqlClient.SqlDataAdapter
    Dim dasDoc As New DataSet
    Dim datDoc As New DataTable
    Dim cmdDoc As New SqlClient.SqlCommand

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

    Dim davEti As New DataView
    Dim dapEti As New SqlClient.SqlDataAdapter
    Dim dasEti As New DataSet
    Dim datEti As New DataTable
    Dim cmdEti As New SqlClient.SqlCommand

    Dim dapFol As New SqlClient.SqlDataAdapter
    Dim cmdFol As New SqlClient.SqlCommand
    Dim dasFol As New DataSet

    ''' <summary>
    ''' In VB the number is the upper bound, so MsgErr and ctrlSel each hold 11 slots, indexed 0
    ''' through 10.
    ''' </summary>
    Dim MsgErr(10) As String     'Definición del Arreglo de los Mensajes de Error
    Dim strZfac As String = "ZFACTURA"
    Dim ctrlSel(10) As CheckBox
    ''' <summary>
    ''' intMax matches the upper bound of ctrlSel and MsgErr. strMax holds the same value written as
    ''' three zero-padded digits, so the two must be changed together.
    ''' </summary>
    Dim intMax As Integer = 10
    Dim strMax As String = "010"

    ''' <summary>
    ''' Starts True on every new instance of the form.
    ''' </summary>
    Private bLoad As Boolean = True
    Private claRegSeg As New claseRegistraSeguridad
    Dim strDirSie As String = "\\Programas Cumbre"

    ''' <summary>
    ''' Each buffer has upper bound 255, so it holds 256 bytes, indexed 0 through 255, and all start
    ''' at zero.
    ''' </summary>
    Dim bytImg1(255) As Byte
    Dim bytImg2(255) As Byte


#End Region

End Class
