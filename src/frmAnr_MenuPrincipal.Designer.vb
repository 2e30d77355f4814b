Partial Class frmAnr_MenuPrincipal
    Inherits System.Windows.Forms.Form

    Public Sub New()
        frmMsgConecSql = New frmAnr_MsgConecSql()
        claExhibeLogo = New claseExhibeLogo()
        claLicMacAdr = New claseMacAdr()
        claLicMacAdrVista = New claseMacAdrVista()
        claLeerSSkey = New claseLeerSSkey()
        frmSplash = New frmAnr_Splash()
        frmAcceso = New frmAnr_Acceso()
        frmfin = New frmAnr_Fin()
        frmAnoOperacion = New frmAnr_AnoOperacion()
        frmAcercaDe = New frmAnr_AcercaDe()
        claValFormatoFecha = New claseValidarFormatoFecha()
        claLicsServidor = New claseLicsServidor()
        InstalaLicencia = New claseInstalaLicencia()
        ActualizaBDope = New dllActualizaBDOpe.claActBDOpe()
        ActualizaSsDat = New dllActualizaSsDat.claActSsDat()
        ActualizaSskey = New dllActualizaSsKey.claActSsKey()
        InstServSierra = New dllInstServSierra.claInstServSierra()
        claVersionAut = New claseVersionAutorizada()
        cnnBDOpe = New System.Data.SqlClient.SqlConnection()
        cnnBDPdv = New System.Data.SqlClient.SqlConnection()
        cnnBDCnt = New System.Data.SqlClient.SqlConnection()
        cnnBDOpeCiu = New System.Data.SqlClient.SqlConnection()
        cnnBDOpeCdx = New System.Data.SqlClient.SqlConnection()
        dapCiudades = New System.Data.SqlClient.SqlDataAdapter()
        dasCiudades = New System.Data.DataSet()
        cmdCiudades = New System.Data.SqlClient.SqlCommand()
        dapCnt = New System.Data.SqlClient.SqlDataAdapter()
        cmdCnt = New System.Data.SqlClient.SqlCommand()
        dapOpe = New System.Data.SqlClient.SqlDataAdapter()
        dasOpe = New System.Data.DataSet()
        cmdOpe = New System.Data.SqlClient.SqlCommand()
        davOpe = New System.Data.DataView()
        dapPdv = New System.Data.SqlClient.SqlDataAdapter()
        cmdPdv = New System.Data.SqlClient.SqlCommand()
        dasPdv = New System.Data.DataSet()
        davPdv = New System.Data.DataView()
        datPdv = New System.Data.DataTable()
        dapCdx = New System.Data.SqlClient.SqlDataAdapter()
        dasCdx = New System.Data.DataSet()
        cmdCdx = New System.Data.SqlClient.SqlCommand()
        davCdx = New System.Data.DataView()
        datCdx = New System.Data.DataTable()
        dapRec = New System.Data.SqlClient.SqlDataAdapter()
        dasRec = New System.Data.DataSet()
        cmdRec = New System.Data.SqlClient.SqlCommand()
        davRec = New System.Data.DataView()
        datRec = New System.Data.DataTable()
        dapBas = New System.Data.SqlClient.SqlDataAdapter()
        dasBas = New System.Data.DataSet()
        cmdBas = New System.Data.SqlClient.SqlCommand()
        davBas = New System.Data.DataView()
        datBas = New System.Data.DataTable()
        dapIns = New System.Data.SqlClient.SqlDataAdapter()
        dasIns = New System.Data.DataSet()
        cmdIns = New System.Data.SqlClient.SqlCommand()
        davIns = New System.Data.DataView()
        datIns = New System.Data.DataTable()
        dapPlu = New System.Data.SqlClient.SqlDataAdapter()
        dasPlu = New System.Data.DataSet()
        cmdPlu = New System.Data.SqlClient.SqlCommand()
        davPlu = New System.Data.DataView()
        datPlu = New System.Data.DataTable()
        dapParametros = New System.Data.SqlClient.SqlDataAdapter()
        dasParametros = New System.Data.DataSet()
        cmdParametros = New System.Data.SqlClient.SqlCommand()
        dapPrm = New System.Data.SqlClient.SqlDataAdapter()
        dasPrm = New System.Data.DataSet()
        cmdPrm = New System.Data.SqlClient.SqlCommand()
        strPrmReg = "0001"
        dapOpciones = New System.Data.SqlClient.SqlDataAdapter()
        dasOpciones = New System.Data.DataSet()
        cnnBDSEG = New System.Data.SqlClient.SqlConnection()
        dapAnos = New System.Data.SqlClient.SqlDataAdapter()
        dasAnos = New System.Data.DataSet()
        cmdAnos = New System.Data.SqlClient.SqlCommand()
        dapVersion = New System.Data.SqlClient.SqlDataAdapter()
        dasVersion = New System.Data.DataSet()
        cmdVersion = New System.Data.SqlClient.SqlCommand()
        cmdDatos = New System.Data.SqlClient.SqlCommand()
        intIr = 1
        intJr = 1
        intSegundos = 30
        intMaxOpc = 20
        ctrlMenu = New System.Windows.Forms.MenuItem(20) {}
        strClave = "0001"
        strClaveCnt = "0001"
        intAA = 21
        proLoc = New System.Diagnostics.Process()
        strUrl = "http://<usuario>:<clave>@docs.example"
        strPathFs = "/SierraDocumentacion/Pdf/Manuales/"
        strDirSie = "\Sistemas SIERRA"
        RegSvr = New Module1.RegistroServidor()
        strPathPos = "\Pos"
        strPathTrfOpe = "\TrfOpe"
        strPathBdriveZBack = "\BDrive\ZBack"
        strPathBdriveZBack2 = "\BDrive\ZBack2"
        strClaveInt = "01"
        proProc = New System.Diagnostics.Process()
        intSistema = 48
        strSupT = New String(8) {}
        strPathOrder = Mid(CurDir(), 1, 2) & "\Pos"
        strAscb = "Asc-b"
        strOrder1 = "order1.que"
        strRegTem = New Module1.RegistroTem()
        strTip2 = "Tip.Dat"
        strTipDat = "00"
        strPathDocs = Mid(CurDir(), 1, 2) & "\SierraDocs"
        strManualSis = "Man_AnalisisDeRendimiento.pdf"
        strPathManOpe = "/SierraDocumentacion/Sierra/Manuales/Software/Operacion/"
        strDirUti = "\Utilerias Sierra\Utilerias de Base de Datos SQL\"
        claValUtiKeyDoc = New claseValidaUtiKeyDoc()
        FuncCls = New EncDecMD5()
        strNomSvr = "(local)"
        cnnBDAut = New System.Data.SqlClient.SqlConnection()
        claManUsu = New claseManualUsuario()
        claLic = New claseLicenciamiento()
        claLeerLicmacAdr = New claseLeerLicMacAdr()
        dapLic = New System.Data.SqlClient.SqlDataAdapter()
        cmdLic = New System.Data.SqlClient.SqlCommand()
        strSis = "23"
        InitializeComponent()
    End Sub

    'Form reemplaza a Dispose para limpiar la lista de componentes.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Friend WithEvents MainMenu1 As System.Windows.Forms.MainMenu
    Friend WithEvents Timer2 As System.Windows.Forms.Timer
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents ParámetrosToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DefinirPeriodoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem11 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents BorrarRendimientosToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem14 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ConsultarSeguridadToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BorrarSeguridadToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem15 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripMenuItem16 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ACercaDeToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OpcionesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AdPeríodoToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AdCalculadoraToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ManualToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ManualDeoperaciónToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ManualDeactualizacionesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents picLogoM As System.Windows.Forms.PictureBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lblVer As System.Windows.Forms.Label
    Friend WithEvents lblNomMes As System.Windows.Forms.Label
    Friend WithEvents AltaPorPorciónToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AltaPorPesoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AltaInsumosAPorciónToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents AdInsumosAPorciónToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ReportesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CatálogosToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RepInsumosToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RepAlmacenesToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents RepGruposToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RepSeleccionesToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RepAgrupacionesToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem9 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripMenuItem2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents RepAnalisisDeRendimientoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents RepConsultarDocumentosToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem7 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents btnRend As System.Windows.Forms.Button

End Class
