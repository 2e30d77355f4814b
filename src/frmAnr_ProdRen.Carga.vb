' Sets up the form on load: it picks the Program Files folder that matches the processor
' architecture, builds the four button image paths, then sizes and centers the form and grid,
' applies the logo and icon, and connects to the accounting data.
Imports System.Data.SqlClient, System.Data.OleDb
Imports System.IO, System.Text

Partial Public Class frmAnr_ProdRen
    Inherits System.Windows.Forms.Form

    Private Sub frmPr3_MenuPrincipal_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        intSeg = 10
        strPF = System.Environment.GetEnvironmentVariable("processor_architecture") ' muestra x86 (en el caso de 64 bis muestra AMD64)
        ' Only an AMD64 value switches to the x86 Program Files folder; x86 or any other value
        ' uses the plain one.
        If strPF = "AMD64" Then
            strPF = System.Environment.GetEnvironmentVariable("programfiles(x86)") '('ProgramFiles(x86)')
        Else
            strPF = System.Environment.GetEnvironmentVariable("programfiles") ' ProgramFiles
        End If

        ' These paths are assigned before Cargar_Botones and Inicializar run.
        strVerde = strPF & "\Grupo Cumbre\Análisis de Rendimiento\Botones\CumbreD300_BotonC9.png"
        strRojo = strPF & "\Grupo Cumbre\Análisis de Rendimiento\Botones\CumbreD300_BotonC5.png"
        strBlanco = strPF & "\Grupo Cumbre\Análisis de Rendimiento\Botones\CumbreD300_BotonBlanco.png"
        strAmarillo = strPF & "\Grupo Cumbre\Análisis de Rendimiento\Botones\CumbreD300_BotonC7.png"
        Cargar_Botones()
        Inicializar()
        Dim cReszF As New claseResizeForm
        cReszF.ResizeForm(Me, mWidht, mHeight)
        mGrd = grdCdx
        cReszF.ResizeGrid()
        Me.CenterToScreen()
        'logo
        Dim claseLogo As New claseLogoSierra
        claseLogo.clase_ExhibeLogo()

        ' Any exception is ignored, so a missing logo never stops the load.
        Try
            PicLogo.Image = claseLogo.clase_picLogo1c
        Catch ex As Exception

        End Try

        Try
            Me.Icon = claseLogo.clase_icon
        Catch ex As Exception
        End Try

        'Conexiones con pólizas
        Conexion_a_Contabilidad()

        mTipPolT = "PT"
        ModificarToolStripButton1.Enabled = False
        ' Under Mono, an empty read-only DataGrid that takes the first focus throws; the shift button takes it.
        ActiveControl = btnTur1

    End Sub
End Class
