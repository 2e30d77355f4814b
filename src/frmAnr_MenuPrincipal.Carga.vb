Option Strict Off
Option Explicit On

Imports System.IO
Imports System.Security.AccessControl
Imports System.Data.SqlClient

Partial Public Class frmAnr_MenuPrincipal
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Startup runs as a chain of checks. A failing check closes the form and exits, and later
    ''' steps use the globals that earlier steps filled, so their order matters.
    ''' </summary>
    Private Sub frmCom_MenuPrincipal_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim objLogo As claseLogoSierra
        Dim objResize As claseResizeForm
        Dim datFecVal As Date

        mVecCnx = StrDup(10, "0")

        ' If the marker file exists in strPathDocs, the single-instance test is skipped. Otherwise
        ' a second process with the same name stops here.
        If Not File.Exists(strPathDocs & "\sierra.txt") Then
            If Process.GetProcessesByName(Process.GetCurrentProcess.ProcessName).Length > 1 Then
                Beep()
                MessageBox.Show("Este sistema ya está en ejecución...", "Análisis de Rendimiento", MessageBoxButtons.OK, MessageBoxIcon.Stop)
                Me.Close()
                Exit Sub
            End If
        End If

        ' On an AMD64 processor the x86 Program Files folder is used. strPF becomes the base for
        ' ss.dat and the executable path below.
        strPF = Environment.GetEnvironmentVariable("processor_architecture")
        If strPF = "AMD64" Then
            strPF = Environment.GetEnvironmentVariable("programfiles(x86)")
        Else
            strPF = Environment.GetEnvironmentVariable("programfiles")
        End If

        claValUtiKeyDoc.ValidarUtiKeyDoc()
        ' The form closes when this flag is True.
        If mBolValUtiKeyDoc Then
            Me.Close()
            Exit Sub
        End If

        InstServSierra.Instalar_ServicioSierra()

        mPathUrl = "http://" & mSvr

        ActualizaSsDat.Instalar_SsDat()

        Leer_SsDat()

        ' The path is built after Leer_SsDat. A missing file and an empty mPswUsr both give the
        ' same message and close.
        strPathSsDat = strPF & strDirUti & "ss.dat"
        If Not File.Exists(strPathSsDat) Then
            Beep()
            MessageBox.Show("No localizó el archivo ss.dat" & Chr(13) & "Comuniquese a Sierra...", "No autorizado", MessageBoxButtons.OK, MessageBoxIcon.Stop)
            Me.Close()
            Exit Sub
        End If

        If mPswUsr = "" Then
            Beep()
            MessageBox.Show("No localizó el archivo ss.dat" & Chr(13) & "Comuniquese a Sierra...", "No autorizado", MessageBoxButtons.OK, MessageBoxIcon.Stop)
            Me.Close()
            Exit Sub
        End If

        Try
            ' A value that cannot be parsed falls back to today, so the test below passes. Only a
            ' clock set earlier than the stored date stops startup.
            datFecVal = CDate(mFecVal)
        Catch ex As Exception
            datFecVal = Today.Date
        End Try
        If Today.Date < datFecVal Then
            Beep()
            MessageBox.Show("La fecha de su computadora es incorrecta..." & Chr(13) & "Comuniquese a Sierra...", "No autorizado", MessageBoxButtons.OK, MessageBoxIcon.Stop)
            Me.Close()
            Exit Sub
        End If

        windir = Environment.GetEnvironmentVariable("windir")
        strVerSO = Environment.OSVersion.Version.Major

        strClaveAnos = "0001"
        ' modVectorAnos stays as 200 spaces until Leer_VectorAnos fills it.
        modVectorAnos = Space(200)
        Define_conexion()

        claValFormatoFecha.ValidaFormatoFecha()
        bolAutorizafecha = claValFormatoFecha.bolAutorizaFecha
        If Not bolAutorizafecha Then
            Me.Close()
            Exit Sub
        End If

        ' The connection tests return "" on success; any other text counts as a failure.
        If PruebaConexion_BDSeg("", "", "") <> "" Then
            modAccesoAutorizado = False
            Me.Close()
            Exit Sub
        End If

        Carga_ParametrosImagenes()

        Leer_LicenciaTemporal()

        Leer_Licencia_SSkey()

        If Not mExisteLicSs Then
            Me.Close()
            Exit Sub
        End If

        ' Example: licence "ABC" on PC licence "7" gives strKey "ABC_7".
        strKey = modClaveLicencia & "_" & modLicPc

        ActualizaSskey.AutSsKey(strKey, modAccBD, modClaveLicencia, modNomSvrSql)

        claLeerSSkey.LeerSSkey()

        modAutorizaciones = strAutorizacionesSS

        If modCnx = 2 Then
        Else
        End If
        InstalaLicencia.Instala_licencia()
        ' strCnx keeps modCnx from here until the licence-server block ends.
        strCnx = modCnx


        ' mSta starts as "1". Any exception in the block below is swallowed, so if the BDAut
        ' server cannot be reached, the status check is skipped and startup goes on.
        mSta = "1"

        Try

            strCnnBDAut = "Data Source=licdb.example,1433;" & "User ID=sa;" & "Password=" & modPswSql & ";Initial Catalog=BDAut"

            cnnBDAut.ConnectionString = strCnnBDAut
            cnnBDAut.Open()

            Leer_StatusActivo()

            ' Only a status of "0" stops startup.
            If mSta = "0" Then
                MessageBox.Show("Su licencia no está activa." & Chr(13) & "Comuniquese a Sistemas Sierra...", "No autorizado...", MessageBoxButtons.OK, MessageBoxIcon.Stop)
                cnnBDAut.Close()
                cnnBDAut.Dispose()
                Me.Close()
                Exit Sub
            End If

            Verificar_Uso()

            cnnBDAut.Close()
            cnnBDAut.Dispose()

        Catch ex As Exception
        End Try

        ' The value restored here is always replaced: every branch of the Select below assigns
        ' modCnx, and an unknown code gives "0".
        modCnx = strCnx

        Select Case modAccBD
            Case "010010"
                modCnx = "0"
            Case "010110"
                modCnx = "1"
            Case "011010"
                modCnx = "2"
            Case Else
                modCnx = "0"
        End Select

        claLeerLicmacAdr.Leer_LicenciaMac()

        ' Startup stops unless the PC licence read here equals the authorised PC licence.
        If mLicPc <> mLicAutPc Then
            MessageBox.Show("Este sistema no está autorizado" & Chr(13) & "para operar en esta pc." & Chr(13) & "La licencia de esta pc es " & mLicPc.ToString & "", "Sistema no autorizado ", MessageBoxButtons.OK, MessageBoxIcon.Stop)
            Me.Close()
            Exit Sub
        End If

        sbaPrincipal.Panels(6).Text = mLicPc

        modAutorizaLicencia = False

        ' All four inputs must be set before Autoriza_Licencia reads them.
        claLic.ClaveLicencia = modClaveLicencia
        claLic.NombreFiscal = modNombreEmpresa
        claLic.Codigo = modCodigo
        claLic.Sistema = modSistema
        claLic.Autoriza_Licencia()
        bolAutorizaLicencia = claLic.bolAutorizaLicencia
        If Not bolAutorizaLicencia Then
            modAccesoAutorizado = False
            Me.Close()
            Exit Sub
        End If


        claVersionAut.Validar_VersionAut()

        If Not modAccesoAutorizado Then
            Me.Close()
            Exit Sub
        End If

        Verifica_Usr()

        ' A user count of 0 opens the login dialog. A failed login closes the form, and a
        ' successful one is recorded with Actualiza_Usr.
        If intUsr = 0 Then
            frmAcceso.ShowDialog()

            If Not modPassword Then
                modAccesoAutorizado = False
                Me.Close()
                Exit Sub
            End If

            Actualiza_Usr()
        End If

        PicLogoF.Image = claExhibeLogo.clase_imgLogo
        PicSierra.Image = claExhibeLogo.clase_imgSierra
        picNet.Image = claExhibeLogo.clase_imgSierraNet

        sbaPrincipal.Panels(0).Text = modClaveLicencia
        sbaPrincipal.Panels(1).Text = modNombreEmpresa
        sbaPrincipal.Panels(2).Text = modClaveUsuarioAcceso
        sbaPrincipal.Panels(3).Text = modNombreUsuarioAcceso

        strUsuarioSistema = modClaveUsuario & modSistema

        Leer_Opciones()
        ' A user with no options stops here.
        If intOpc = 0 Then
            Dim strMsg As String
            strMsg = "No tiene opciones asignadas." & Chr(13) & _
                     "El supervisor debe autorizarle opciones, " & Chr(13) & _
                     "en el Sistema de Seguridad."

            MessageBox.Show(strMsg, "Status", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Me.Close()
            Exit Sub
        End If

        strVectorOpciones = modOpciones


        Leer_VectorAnos()

        ' Each system takes four characters of the year vector. Example: modSistema 3 reads
        ' positions 9 to 12.
        modAno = Mid(strVectorAnos, CInt(4 * (modSistema - 1) + 1), 4)

        modstrBDOpe = "BDOpe_" & modClaveLicencia & "_" & modAno
        modstrcnnBDOpe = "Data Source=" & modSvrSql & ";User ID=sa;Password=" & modPswSql & ";Initial Catalog=" & modstrBDOpe & ";POOLING=FALSE"


        modstrBDPdv = "BDPdv"


        Try
            strLinea2 = ""

            ' The first line of InstPdv.txt on the current drive names the BDPdv server. A missing
            ' file or a failed read leaves strLinea2 as "", and modSvrSql is used instead.
            strLinea = Mid(CurDir(), 1, 2) & "\SierraDocs\InstPdv.txt"

            objStreamReader = New System.IO.StreamReader(strLinea)

            strLinea2 = objStreamReader.ReadLine()

            objStreamReader.Close()
        Catch ex As Exception
            If objStreamReader IsNot Nothing Then objStreamReader.Close()
        End Try

        If strLinea2 = "" Then
            modstrcnnBDPdv = "Data Source=" & modSvrSql & ";User ID=sa;Password=" & modPswSql & ";Initial Catalog=" & modstrBDPdv & ";POOLING=FALSE"
        Else
            modstrcnnBDPdv = "Data Source=" & strLinea2 & ";User ID=sa;Password=" & modPswSql & ";Initial Catalog=" & modstrBDPdv & ";POOLING=FALSE"
        End If

        ' If BDPdv cannot be reached, the instance fields are cleared and default to this licence
        ' and modSvrSql. Otherwise Leer_Instancias fills them.
        If PruebaConexion_BDPdv("", "", "") <> "" Then

            strLicCnt = ""
            strLicCxp = ""
            strSvrCxp = ""

            strSvrCnt = ""

        Else
            Leer_Instancias()

        End If

        If strLicCnt = "" Then
            strLicCnt = modClaveLicencia
        End If

        If strSvrCnt = "" Then
            strSvrCnt = modSvrSql
        End If

        modstrBDCnt = "BDCnt_" & strLicCnt & "_" & modAno
        modstrcnnBDCnt = "Data Source=" & strSvrCnt & ";User ID=sa;Password=" & modPswSql & ";Initial Catalog=" & modstrBDCnt & ";POOLING=FALSE"

        ' These two lines replace the BDCnt name and connection just built with this licence and
        ' modSvrSql. strSvrCnt still feeds the mCnxCnt text further down.
        modstrBDCnt = "BDCnt_" & modClaveLicencia & "_" & modAno
        modstrcnnBDCnt = "Data Source=" & modSvrSql & ";User ID=sa;Password=" & modPswSql & ";Initial Catalog=" & modstrBDCnt & ";POOLING=FALSE"

        If Mid(strVectorOpciones, intAA, 1) = "1" Then
            If intUsr = 0 Then
                ' Example with a six-character licence key: Mid(..., 1, 13) keeps "BDOpe_000123_",
                ' so "BDOpe_000123_2023" becomes "BDOpe_000123_2024".
                frmAnoOperacion.ShowDialog()
            Else
                modAno = Today.Date.Year.ToString

                Try
                    modstrBDOpe = Mid(modstrBDOpe, 1, 13) & modAno
                Catch ex As Exception
                End Try
                Try
                    modstrBDCnt = Mid(modstrBDCnt, 1, 13) & modAno
                Catch ex As Exception
                End Try
                Try
                    modstrBDCxp = Mid(modstrBDCxp, 1, 13) & modAno
                Catch ex As Exception
                End Try
            End If

            ' Only the BDOpe and BDCnt connection strings are rebuilt, both on modSvrSql.
            modstrcnnBDOpe = "Data Source=" & modSvrSql & ";User ID=sa;Password=" & modPswSql & ";Initial Catalog=" & modstrBDOpe & ";POOLING=FALSE"
            modstrcnnBDCnt = "Data Source=" & modSvrSql & ";User ID=sa;Password=" & modPswSql & ";Initial Catalog=" & modstrBDCnt & ";POOLING=FALSE"
        End If

        If PruebaConexion_BDOpe("", "", "") <> "" Then
            frmMsgConecSql.Close()
            modAccesoAutorizado = False
            Me.Close()
            Exit Sub
        End If

        ' A True result means the software cannot run against this database.
        bolError = ActualizaBDope.AutVerOpe(modstrcnnBDCnt, modstrcnnBDOpe)
        If bolError Then
            Beep()
            MessageBox.Show("La versión instalada de su software no puede operar con esta Base de Datos." & Chr(13) & _
                            "Instale la versión mas actualizada de software.", "Versión de software no compatible")
            Me.Close()
            Exit Sub
        End If


        Autoriza_Opciones()

        ' The entry is logged only after every check has passed. Setting modAccesoAutorizado here
        ' lets the Closed handler log the exit.
        strTipo = "E"

        If modCnx = 2 Then
            strActividad = "Entradas"
        Else
            strActividad = "Entrada"
        End If

        Registra_seguridad()
        modAccesoAutorizado = True


        Leer_Parametros()

        Nombre_Mes()

        Calcular_UltDia()

        Autoriza_botones()

        lblNomMes.Text = modNomMes

        Conexion_a_Contabilidad()

        ' With values 0 and 2 the folders are on the current drive, and with 1 they are on the
        ' server's c share. mPathPdf adds the year folder where the yield PDFs are saved.
        Select Case modCnx
            Case 0, 2

                modPathInsumos = Mid(CurDir(), 1, 2) & "\SierraDocs\BitMaps\Insumos\"
                modPathRecetas = Mid(CurDir(), 1, 2) & "\SierraDocs\BitMaps\Recetas\"
                mPathPdf = Mid(CurDir(), 1, 2) & "\SierraDocs\Rendimientos\" & modAno & "\"

            Case 1
                modPathInsumos = "\\" & modNomSvrSql & "\c\SierraDocs\BitMaps\Insumos\"
                modPathRecetas = "\\" & modNomSvrSql & "\c\SierraDocs\BitMaps\Recetas\"
                mPathPdf = "\\" & modNomSvrSql & "\c\SierraDocs\Rendimientos\" & modAno & "\"

        End Select

        Verificar_CarpetaRen()

        strPath = "\Sistemas SIERRA\Análisis de Rendimiento\"
        strSft = "JalsaFen.Exe"

        strSft = strPF & strPath & strSft
        ' The version label is read from the executable's file version under strPF.
        lblVer.Text = "Versión  " & FileVersionInfo.GetVersionInfo(strSft).FileVersion

        If Mid(modAutorizaciones, intSistema, 1) = "1" Then
            ' The trial date takes 10 characters per system, laid out as dd/mm/yyyy. Example:
            ' "17/05/2024" gives DateSerial(2024, 5, 17).
            If Mid(strStatusPruebaSS, intSistema, 1) = "1" Then

                strFechaPrueba = Mid(strFechaPruebaSS, 10 * (intSistema - 1) + 1, 10)

                datFechaPrueba = DateSerial(Val(Mid(strFechaPrueba, 7, 4)), Val(Mid(strFechaPrueba, 4, 2)), Val(Mid(strFechaPrueba, 1, 2)))

                ' This is the number of days from today to the trial date. A value of 1 is
                ' reported as the last day, and 0 or less ends the trial.
                intDiasPrueba = DateDiff(DateInterval.Day, Today, datFechaPrueba)

                If intDiasPrueba > 0 Then
                    If intDiasPrueba = 1 Then
                        MessageBox.Show("Hoy es el último día de prueba", "Acceso de prueba autorizado!", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Else
                        MessageBox.Show("Quedan " & intDiasPrueba & " días de operación." & Chr(13) & "Comuníquese a Sierra.", "Acceso de prueba autorizado!", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    End If
                    bolAutLicencia = True
                Else
                    MessageBox.Show("El período de prueba terminó. " & Chr(13) & "Comuníquese a Sierra.", "Acceso no autorizado!", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    bolAutLicencia = False
                End If
            Else
                bolAutLicencia = True
            End If

            If bolAutLicencia Then
                fraPdr.Visible = True

                ' Option positions 25, 26 and 27 enable the three yield buttons.
                If Mid(modOpciones, 25, 1) = "1" Then
                    btnProg.Enabled = True
                Else
                    btnProg.Enabled = False
                End If

                If Mid(modOpciones, 26, 1) = "1" Then
                    btnProd.Enabled = True
                Else
                    btnProd.Enabled = False
                End If

                If Mid(modOpciones, 27, 1) = "1" Then
                    btnRend.Enabled = True
                Else
                    btnRend.Enabled = False
                End If
            Else
                fraPdr.Visible = False
            End If
        Else
            fraPdr.Visible = False
        End If


        mCnxPdv = modstrBDPdv & "  -  " & modSvrSql
        mCnxOpe = modstrBDOpe & "  -  " & modSvrSql
        mCnxCnt = modstrBDCnt & "  -  " & strSvrCnt


        Me.Text = "Sistema Análisis de Rendimiento - Menú Principal" & StrDup(20, " ") & modClaveUsuarioAcceso & "  " & modNombreUsuarioAcceso

        objResize = New claseResizeForm
        objResize.ResizeForm(Me, mWidht, mHeight)

        CenterToScreen()

        objLogo = New claseLogoSierra
        objLogo.clase_ExhibeLogo()

        Try
            picLogoM.Image = objLogo.clase_picLogo2m
        Catch ex As Exception
        End Try

        Try
            Me.Icon = objLogo.clase_icon
        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' The exit is logged only when modAccesoAutorizado is True. If mCerSes is 1, User.dat is
    ''' deleted and the log records "Si".
    ''' </summary>
    Private Sub frmCom_MenuPrincipal_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Closed

        Cursor.Current = Cursors.WaitCursor

        Dim frmAnr_CerrarSesion As New frmAnr_CerrarSesion
        frmAnr_CerrarSesion.ShowDialog()
        frmAnr_CerrarSesion.Dispose()
        Cursor.Current = Cursors.Default

        strSiNo = "No"

        If mCerSes = 1 Then

            Try
                Kill(Mid(CurDir(), 1, 2) & "\SierraDocs\User.dat")
            Catch ex As Exception

            End Try

            strSiNo = "Si"
        End If

        If modAccesoAutorizado Then
            strTipo = "S"
            strActividad = "Salida  -  CS:" & strSiNo
            Registra_seguridad()
        End If

        Me.Visible = False
        Beep()

    End Sub

    ''' <summary>
    ''' Option 3 enables the portion entry item and option 17 enables Definir período.
    ''' </summary>
    Private Sub Autoriza_botones()
        If Mid(modOpciones, 3, 1) = "1" Then
            AltaInsumosAPorciónToolStripMenuItem.Enabled = True
        Else
            AltaInsumosAPorciónToolStripMenuItem.Enabled = False
        End If

        If Mid(modOpciones, 17, 1) = "1" Then
            DefinirPeriodoToolStripMenuItem.Enabled = True
        Else
            DefinirPeriodoToolStripMenuItem.Enabled = False
        End If
    End Sub


    Private Sub Leer_VectorAnos()

        Try


            cnnBDSEG.ConnectionString = modstrCnnBDSEG
            cnnBDSEG.Open()

            ' PreparaStr quotes the key, so the clause reads SegAnos_Clave = '0001'.
            strAnos = "SELECT * FROM SegAnos WHERE SegAnos_Clave = " & PreparaStr(strClaveAnos.ToString)

            cmdDatos = New SqlClient.SqlCommand(strAnos, cnnBDSEG)
            darTemp = cmdDatos.ExecuteReader()

            If darTemp.HasRows Then
                If darTemp.Read Then
                    ' Column 1 of the SegAnos row is taken as the year vector.
                    strVectorAnos = darTemp.GetString(1)
                    modVectorAnos = strVectorAnos
                Else
                    MessageBox.Show("Error al leer registro: " & Err.Number & " " & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
            Else
                MessageBox.Show("No existe: " & Err.Number & " " & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If

        Catch ex As Exception
            MessageBox.Show("Error al leer registro: " & Err.Number & " " & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            cmdDatos.Dispose()

            If darTemp IsNot Nothing Then darTemp.Close()

            cnnBDSEG.Close()
            cnnBDSEG.Dispose()
        End Try

    End Sub

    ''' <summary>
    ''' Runs whatever SQL the caller left in strDatos against BDSeg. Actualiza_datosOpe does the
    ''' same against BDOpe.
    ''' </summary>
    Private Sub Actualiza_datos()
        Try

            cnnBDSEG.ConnectionString = modstrCnnBDSEG
            cnnBDSEG.Open()

            cmdDatos = New SqlClient.SqlCommand(strDatos, cnnBDSEG)
            cmdDatos.ExecuteNonQuery()

        Catch ex As Exception
            MessageBox.Show("Error al actualizar datos:" & Err.Number & " " & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            cmdDatos.Dispose()

            cnnBDSEG.Close()
            cmdDatos.Dispose()
        End Try
    End Sub

    Private Sub Actualiza_datosOpe()
        Try

            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()

            cmdDatos = New SqlClient.SqlCommand(strDatos, cnnBDOpe)
            cmdDatos.ExecuteNonQuery()

        Catch ex As Exception
            MessageBox.Show("Error al actualizar datos:" & Err.Number & " " & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            cmdDatos.Dispose()

            cnnBDOpe.Close()
            cmdDatos.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' A blank value becomes the unquoted literal NULL. Otherwise quotes are doubled and the
    ''' trimmed value is wrapped, so "O'Neil" becomes 'O''Neil'.
    ''' </summary>
    Private Function PreparaStr(ByVal strValor As String) As String

        If strValor.Trim = "" Then
            PreparaStr = "NULL"
        Else
            strValor = Replace(strValor, "'", "''")
            PreparaStr = "'" & strValor.Trim & "'"
        End If
    End Function

End Class
