' Handles the main menu's checks, settings and commands for a yield-analysis module.
' Conexion_a_Contabilidad sets the accounting link status in staCnx and modStaCnx, and updates
' lblMsgBD and its tooltip. The button and menu handlers show a dialog modally and then call
' Conexion_a_Contabilidad again, so the label matches the state after the dialog closes.
' Leer_ParametrosCnt, Leer_Instancias and Actualiza_BDOpe each open and close their own
' connection. Leer_StatusActivo and Verificar_Uso use cnnBDAut without opening it, so the caller
' must open it first. The methods share module-level fields such as modVecAud, modMesOpe, bolError
' and the reader/command objects.
Imports System.IO

Imports System.Drawing.Printing
Imports System.Data.SqlClient
Imports System.Data.Sql
Imports System.IO.File
Imports System.Management
Imports System.Math
Imports System.Security.Cryptography
Imports dllInstServSierra



Partial Public Class frmAnr_MenuPrincipal
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs three checks in a fixed order, and a later check can override an earlier one. First, a
    ''' non-empty result from PruebaConexion_BDCnt means there is no connection. Next, a connected
    ''' but audited month turns the link off. Last, the manual switch in modVecFac can turn it off
    ''' in every case. Example: the link is connected, modMesOpe is "03" and the third character of
    ''' modVecAud is "1", so staCnx ends as "0".
    ''' </summary>
    Private Sub Conexion_a_Contabilidad()
        ' The code treats an empty string from the connection test as success and any other text
        ' as failure.
        If PruebaConexion_BDCnt("", "", "") <> "" Then
            lblMsgBD.ForeColor = System.Drawing.Color.Red
            lblMsgBD.Text = "Interfase a Contabilidad Inactivada.  " & modstrBDCnt & " sin conexión."
            ToolTip1.SetToolTip(lblMsgBD, "Interfase a Contabilidad Inactivada." & Chr(13) & _
                                          "Sin conexión a la Base de Datos.")
            staCnx = "0"
        Else
            lblMsgBD.ForeColor = System.Drawing.Color.Blue
            lblMsgBD.Text = "Interfase a Contabilidad Activada.  " & modstrBDCnt & " con conexión."
            ToolTip1.SetToolTip(lblMsgBD, "Interfase a Contabilidad Activada." & Chr(13) & _
                                          "Con conexión a la Base de Datos.")
            staCnx = "1"
            '---- Lee Bases de Datos del Sie en cuestión antes de seguir ----
            Leer_ParametrosCnt()
            ' modVecAud holds one character per month, and CInt turns modMesOpe "03" into position
            ' 3. The check must follow Leer_ParametrosCnt because that call is what refreshes
            ' modVecAud.
            If Mid(modVecAud, CInt(modMesOpe), 1) = "1" Then
                lblMsgBD.ForeColor = System.Drawing.Color.Red
                lblMsgBD.Text = "Interfase a Contabilidad Inactivada. a " & modstrBDCnt & " sin conexión."
                ToolTip1.SetToolTip(lblMsgBD, "Interfase a Contabilidad Inactivada." & Chr(13) & _
                                              "Si hay conexión a la Base de Datos, " & Chr(13) & _
                                              "pero no se permiten movimientos porque" & Chr(13) & _
                                              "el mes contable está auditado.")
                staCnx = "0"
            End If
        End If
        ' Runs whether or not the database check passed, so "0" at position 10 of modVecFac forces
        ' the link off even with a working connection.
        If Mid(modVecFac, 10, 1) = "0" Then
            lblMsgBD.ForeColor = System.Drawing.Color.Red
            lblMsgBD.Text = "Interfase a Contabilidad Inactivada. m " & modstrBDCnt & " sin conexión."
            ToolTip1.SetToolTip(lblMsgBD, "Interfase a Contabilidad Inactivada." & Chr(13) & _
                                          "La conexión a la Base de Datos está " & Chr(13) & _
                                          "inactivada en forma manual." & Chr(13) & _
                                          "Opción en parámetros.")
            staCnx = "0"
        End If
        ' Copies the result into modStaCnx so code outside this form sees the same status.
        modStaCnx = staCnx
    End Sub



    ''' <summary>
    ''' Opens its own connection, looks up the CntPrm row keyed by strClaveCnt, and takes the third
    ''' column (index 2) as the monthly audit vector. If there is no row, modVecAud keeps its
    ''' previous value and bolExisteRegistro stays False. Errors are shown in a message box instead
    ''' of being raised.
    ''' </summary>
    Private Sub Leer_ParametrosCnt()
        Try
            bolExisteRegistro = False
            cnnBDCnt.ConnectionString = modstrcnnBDCnt
            cnnBDCnt.Open()
            strPrm = "SELECT * FROM CntPrm WHERE CntPrm_Cve = " & PreparaStr(strClaveCnt)
            cmdCnt = New SqlClient.SqlCommand(strPrm, cnnBDCnt)
            ' The adapter gets a select command, but only cmdCnt's reader is executed here.
            dapCnt.SelectCommand = New SqlClient.SqlCommand(strPrm, cnnBDCnt)
            darCnt = cmdCnt.ExecuteReader
            If darCnt.HasRows Then
                If darCnt.Read Then
                    Try
                        modVecAud = darCnt.GetString(2)
                        bolExisteRegistro = True
                    Catch ex As Exception
                        MessageBox.Show(ex.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    End Try
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            cmdCnt.Dispose()
            dapCnt.Dispose()
            ' The reader is closed before the connection is closed and disposed.
            If darCnt IsNot Nothing Then darCnt.Close()
            cnnBDCnt.Close()
            cnnBDCnt.Dispose()
        End Try
    End Sub 'Leer_ParametrosCnt - Lee directamente de Datos

    ''' <summary>
    ''' Writes strTipo as record 1 of the random-access file strTip2. The record length comes from
    ''' Len(RegCarpeta), so the file layout must match that structure. ChDir makes the relative file
    ''' name resolve inside strPathDocs. File number 1 is fixed, so it must not already be open when
    ''' this runs.
    ''' </summary>
    Private Sub Grabar_IntSel()
        ChDir(strPathDocs)
        FileOpen(1, strTip2, OpenMode.Random, , , Len(RegCarpeta))
        RegCarpeta.Linea = strTipo
        FilePut(1, RegCarpeta, 1)
        FileClose(1)
    End Sub

    ''' <summary>
    ''' Makes sure the folder chain SierraDocs\Rendimientos\&lt;modAno&gt; exists, one level at a
    ''' time. Creation errors are ignored. Example: with CurDir "D:\App", Mid keeps "D:" and the
    ''' final path is "D:\SierraDocs\Rendimientos\" &amp; modAno. A modCnx value other than 0, 1 or
    ''' 2 does nothing.
    ''' </summary>
    Private Sub Verificar_CarpetaRen()
        Select Case modCnx
            Case 0, 2
                strPath = Mid(CurDir(), 1, 2) & "\SierraDocs"  'Determina path en donde se guardarán los archivos
                If Not Directory.Exists(strPath) Then
                    Try
                        Directory.CreateDirectory(strPath)
                    Catch ExcepcionLocal As Exception
                    End Try
                End If
                strPath = Mid(CurDir(), 1, 2) & "\SierraDocs\Rendimientos"  'Determina path en donde se guardarán los archivos
                If Not Directory.Exists(strPath) Then
                    Try
                        Directory.CreateDirectory(strPath)
                    Catch ExcepcionLocal As Exception
                    End Try
                End If
                strPath = Mid(CurDir(), 1, 2) & "\SierraDocs\Rendimientos\" & modAno  'Determina path en donde se guardarán los archivos
                If Not Directory.Exists(strPath) Then
                    Try
                        Directory.CreateDirectory(strPath)
                    Catch ExcepcionLocal As Exception
                    End Try
                End If

            Case 1
                ' For modCnx 1 the same chain is built on the share named "c" of the machine in
                ' modNomSvrSql, not on the local drive.
                strPath = "\\" & modNomSvrSql & "\c\SierraDocs"  'Determina path en donde se guardarán los archivos
                If Not Directory.Exists(strPath) Then
                    Try
                        Directory.CreateDirectory(strPath)
                    Catch ExcepcionLocal As Exception
                    End Try
                End If
                strPath = "\\" & modNomSvrSql & "\c\SierraDocs\Rendimientos"  'Determina path en donde se guardarán los archivos
                If Not Directory.Exists(strPath) Then
                    Try
                        Directory.CreateDirectory(strPath)
                    Catch ExcepcionLocal As Exception
                    End Try
                End If
                strPath = "\\" & modNomSvrSql & "\c\SierraDocs\Rendimientos\" & modAno  'Determina path en donde se guardarán los archivos
                If Not Directory.Exists(strPath) Then
                    Try
                        Directory.CreateDirectory(strPath)
                    Catch ExcepcionLocal As Exception
                    End Try
                End If
        End Select
    End Sub 'Verificar_CarpetaRen

    ''' <summary>
    ''' Reads the first line of ss.dat from strPF &amp; strDirUti and decrypts it with
    ''' FuncCls.DecryptPassword. It then cuts the result into nine fixed fields of 10 characters
    ''' each. If the file or the decryption fails, the six fields cleared at the start stay empty.
    ''' mPswBd, mPswSrv and mFecVal are not cleared, so they keep earlier values.
    ''' </summary>
    Private Sub Leer_SsDat()
        'Determina datos de SQL Server para sus respaldos
        'Busca archivo ss.dat
        mPswUsr = ""
        mPswDoc = ""
        mPswSft = ""
        mPswUti = ""
        mPswSql = ""
        mPswLic = ""

        strVerSft = strPF & strDirUti & "ss.dat"
        Try

            objStreamReader = New StreamReader(strVerSft)
            ' Primera línea es IP y Entradas y datos de contacto
            strLinea = objStreamReader.ReadLine
            ' Desencripta
            objDesencriptado = FuncCls.DecryptPassword(strLinea)
            strLinea = objDesencriptado.ToString

            ' Field n starts at 10*(n-1)+1, so the fields start at 1, 11, 21 and so on up to 81.
            ' Mid past the end of a short line returns an empty string, so the missing trailing
            ' fields end up blank.
            mPswUsr = Mid(strLinea, 1, 10).Trim
            mPswDoc = Mid(strLinea, 11, 10).Trim
            mPswSft = Mid(strLinea, 21, 10).Trim
            mPswUti = Mid(strLinea, 31, 10).Trim
            mPswSql = Mid(strLinea, 41, 10).Trim
            mPswBd = Mid(strLinea, 51, 10).Trim
            mPswSrv = Mid(strLinea, 61, 10).Trim
            mPswLic = Mid(strLinea, 71, 10).Trim
            mFecVal = Mid(strLinea, 81, 10).Trim


            ' Both addresses put a user name and password in the user-info part of an http URL
            ' that points to mSvr. They are built only after all fields have been parsed.
            mstrPathSvrSqlSft = "http://" & mPswUsr & ":" & mPswSft & "@" & mSvr
            mstrUrl = "http://" & mPswUsr & ":" & mPswDoc & "@" & mSvr

            objStreamReader.Close()

        Catch ex As Exception
            If objStreamReader IsNot Nothing Then objStreamReader.Close()
        End Try

    End Sub 'Leer_SsDat


    ''' <summary>
    ''' Expects cnnBDAut to be open already. It looks up AutLicencias using the licence key joined
    ''' to the PC licence. bolError is cleared only when a row is read. If the query fails or
    ''' returns no row, bolError stays True and mSta keeps its old value.
    ''' </summary>
    Private Sub Leer_StatusActivo()
        bolError = True
        ' Uses SQL Server's "server,port" form with the default port 1433.
        strSvrSqlCnx = mSvr & ",1433"
        Try
            strLic = "SELECT * FROM AutLicencias WHERE AutLicencias_Cve = " & PreparaStr(modClaveLicencia & modLicPc)
            cmdLic = New SqlClient.SqlCommand(strLic, cnnBDAut)
            dapLic.SelectCommand = New SqlClient.SqlCommand(strLic, cnnBDAut)
            darLic = cmdLic.ExecuteReader
            If darLic.HasRows Then
                If darLic.Read Then
                    Try
                        ' Reads the second column as a 16-bit integer. If the value cannot be read
                        ' that way, mSta falls back to "0".
                        mSta = darLic.GetInt16(1).ToString
                    Catch ex As Exception
                        mSta = "0"
                    End Try
                    bolError = False
                End If
            End If
        Catch ex As Exception
        Finally
            cmdLic.Dispose()
            dapLic.Dispose()
            If darLic IsNot Nothing Then darLic.Close()
        End Try

    End Sub

    ''' <summary>
    ''' Records that this licence, PC and system were used: it updates the timestamp when a row
    ''' exists and inserts one otherwise. cnnBDAut must already be open. If the lookup fails,
    ''' bolexisteUso stays False, so an insert is attempted. All database errors here are ignored.
    ''' </summary>
    Private Sub Verificar_Uso()
        '---- Verifica si el uso está dado de alta
        bolexisteUso = False
        Try
            strLic = "SELECT * FROM AutUso " & _
                     "WHERE AutUso_LicSie = " & PreparaStr(modClaveLicencia) & " AND " & _
                     "AutUso_LicPc = " & PreparaStr(modLicPc) & " AND " & _
                     "AutUso_Sis = " & PreparaStr(strSis)
            cmdLic = New SqlClient.SqlCommand(strLic, cnnBDAut)
            dapLic.SelectCommand = New SqlClient.SqlCommand(strLic, cnnBDAut)
            darLic = cmdLic.ExecuteReader
            If darLic.HasRows Then
                If darLic.Read Then
                    bolexisteUso = True
                End If
            End If

        Catch ex As Exception
        Finally
            cmdLic.Dispose()
            dapLic.Dispose()
            If darLic IsNot Nothing Then darLic.Close()
        End Try
        '---- Determina si se actualiza o si se da de alta el uso del sistema
        Select Case bolexisteUso
            Case False
                Try
                    ' The insert gives no column list, so its four values must follow AutUso's
                    ' column order: licence, PC licence, system, timestamp. The timestamp uses the
                    ' pattern yyyyMMdd HH:mm:ss.
                    strLic = "INSERT INTO AutUso " & _
                    "VALUES (" & _
                    PreparaStr(modClaveLicencia) & "," & _
                    PreparaStr(modLicPc) & "," & _
                    PreparaStr(strSis) & "," & _
                    PreparaStr(Format(Now, "yyyyMMdd HH:mm:ss").ToString) & ")"
                    dapLic.InsertCommand = New SqlClient.SqlCommand(strLic, cnnBDAut)
                    cmdLic = New SqlClient.SqlCommand(strLic, cnnBDAut)
                    cmdLic.ExecuteNonQuery()
                Catch ex As Exception
                Finally
                    dapLic.Dispose()
                End Try
            Case True
                Try
                    ' Updates only the timestamp of the matching row. The key is the same three
                    ' columns used in the lookup above.
                    strLic = "UPDATE AutUso " & _
                             "SET AutUso_Fec = " & PreparaStr(Format(Now, "yyyyMMdd HH:mm:ss").ToString) & _
                             " WHERE AutUso_LicSie = " & PreparaStr(modClaveLicencia) & " AND " & _
                             "AutUso_LicPc = " & PreparaStr(modLicPc) & " AND " & _
                             "AutUso_Sis = " & PreparaStr(strSis)
                    dapLic.UpdateCommand = New SqlClient.SqlCommand(strLic, cnnBDAut)
                    cmdLic = New SqlClient.SqlCommand(strLic, cnnBDAut)
                    cmdLic.ExecuteNonQuery()
                Catch ex As Exception
                    dapLic.Dispose()
                End Try
        End Select
    End Sub

    ''' <summary>
    ''' Opens the program dialog modally, then checks the accounting link again once it closes.
    ''' </summary>
    Private Sub btnProg_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnProg.Click
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        Dim ConfiguracionIniSie As New frmAnr_ProgRen
        ConfiguracionIniSie.ShowDialog()
        Conexion_a_Contabilidad()
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub


    Private Sub btnProd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnProd.Click
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        Dim frmNvo As New frmAnr_PrepRen
        frmNvo.ShowDialog()
        Conexion_a_Contabilidad()
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub


    ''' <summary>
    ''' Checks the link before opening the form. The form is blocked only when the link is off and
    ''' the current month is marked audited. If the link is off for another reason, such as no
    ''' connection or the manual switch, the form still opens.
    ''' </summary>
    Private Sub btnRend_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRend.Click
        Conexion_a_Contabilidad()
        If staCnx = "0" Then
            ' Val followed by CInt turns a two-digit month text such as "03" into position 3 of
            ' the audit vector.
            If Mid(modVecAud, CInt(Val(modMesOpe)), 1) = "1" Then
                Beep()
                MessageBox.Show("El mes " & modMesOpe.ToString & " está auditado." & Chr(13) & _
                                "Si hay conexión a la Base de Datos, " & Chr(13) & _
                                "pero no se permite registrar documentos porque" & Chr(13) & _
                                "el mes contable está auditado.", "Movimiento no autorizado", _
                                MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If
        End If
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        Dim frmNvo As New frmAnr_ProdRen
        frmNvo.ShowDialog()
        Conexion_a_Contabilidad()
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub

    Private Sub Verifica_Version()
    End Sub

    ''' <summary>
    ''' Runs whatever SQL is in strVersion against the operations database on a fresh connection.
    ''' bolError is only cleared here, never set, so its earlier value remains when the statement
    ''' fails.
    ''' </summary>
    Private Sub Actualiza_BDOpe()
        Try
            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()
            cmdVersion = New SqlClient.SqlCommand(strVersion, cnnBDOpe)
            dapVersion.InsertCommand = New SqlClient.SqlCommand(strVersion, cnnBDOpe)
            cmdVersion.ExecuteNonQuery()
            bolError = False
        Catch ex As Exception
        Finally
            dapVersion.Dispose()
            cmdVersion.Dispose()
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Shows the operations and accounting database names, each paired with modSvrSql.
    ''' </summary>
    Private Sub PictureBox2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        MessageBox.Show(modstrBDOpe & "  -  " & modSvrSql & Chr(13) & Chr(13) & _
                        modstrBDCnt & "  -  " & modSvrSql, "Conexiones. BD e Instancia")
    End Sub
    ''' <summary>
    ''' Reads the first line of User.dat. Characters 1–4 are the user key, 5–14 are the last access
    ''' date, and the rest is the name. intUsr becomes 1 once the line is read, then goes back to 0
    ''' if the stored date is not today. So 1 means a user record already saved today.
    ''' </summary>
    Private Sub Verifica_Usr()
        intUsr = 0
        Try
            strLinea = Mid(CurDir(), 1, 2) & "\SierraDocs\User.dat"
            objStreamReader = New StreamReader(strLinea)
            ' Primera línea es Usuario y Entradas
            strLinea2 = objStreamReader.ReadLine()
            objStreamReader.Close()

            'CLave Usuario
            Try
                modClaveUsuarioAcceso = Mid(strLinea2, 1, 4)
            Catch ex As Exception
                modClaveUsuarioAcceso = ""
            End Try
            modClaveUsuario = modClaveUsuarioAcceso

            'Fecha Ultimo Acceso
            Try
                ' The 10-character text is converted to a date. It must be in the same format
                ' Actualiza_Usr writes with ToShortDateString.
                datFecUsr = Mid(strLinea2, 5, 10)
            Catch ex As Exception
                datFecUsr = Today.AddDays(-1)
            End Try

            'Nombre Usuario
            Try
                modNombreUsuarioAcceso = Mid(strLinea2, 15)
            Catch ex As Exception
                modNombreUsuarioAcceso = ""
            End Try

            modNombreUsuario = modNombreUsuarioAcceso
            intUsr = 1
        Catch ex As Exception
            objStreamReader.Close()
        End Try

        '-----> Verificar Fecha
        If datFecUsr <> Now.Date Then intUsr = 0

    End Sub

    ''' <summary>
    ''' Overwrites User.dat (append is False) with the key, today's short date and the name, in the
    ''' layout Verifica_Usr parses. The parse lines up only if the key is 4 characters and the date
    ''' is 10.
    ''' </summary>
    Private Sub Actualiza_Usr()
        Try
            objStreamWriter = My.Computer.FileSystem.OpenTextFileWriter(Mid(CurDir(), 1, 2) & "\SierraDocs\User.dat", False)
            strLinea = modClaveUsuario & Now.ToShortDateString & modNombreUsuarioAcceso
            objStreamWriter.WriteLine(strLinea)
            objStreamWriter.Close()
        Catch ex As Exception
            objStreamWriter.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Reads PdvPrm row "0001". Characters 55–60 and 61–66 of the licence vector in column 75 give
    ''' the CxP and accounting licences. Columns 91 and 92 give their server names. All four values
    ''' are cleared first, so a missing row leaves them empty.
    ''' </summary>
    Private Sub Leer_Instancias()
        Try
            strLicCnt = ""
            strLicCxp = ""
            strSvrCxp = ""
            strSvrCnt = ""
            cnnBDPdv.ConnectionString = modstrcnnBDPdv
            cnnBDPdv.Open()
            strPdv = "SELECT * FROM PdvPrm WHERE PdvPrm_Cve = " & PreparaStr("0001")
            cmdPdv = New SqlClient.SqlCommand(strPdv, cnnBDPdv)
            dapPdv.SelectCommand = New SqlClient.SqlCommand(strPdv, cnnBDPdv)
            darPdv = cmdPdv.ExecuteReader
            If darPdv.HasRows Then
                If darPdv.Read Then
                    'Lee Vector de Licencias
                    Try
                        mVecLic = darPdv.GetString(75)
                    Catch ex As Exception
                        ' If the column cannot be read, 90 spaces take its place. The Trim calls
                        ' below then turn both licence slices into empty strings.
                        mVecLic = StrDup(90, " ")
                    End Try
                    'Determina las licencias para Cuentas por Pagar y la Interfase a Contabilidad
                    Try
                        strLicCxp = Mid(mVecLic, 55, 6).Trim
                    Catch ex As Exception
                        strLicCxp = ""
                    End Try
                    Try
                        strLicCnt = Mid(mVecLic, 61, 6).Trim
                    Catch ex As Exception
                        strLicCnt = ""
                    End Try
                    'Lee los servidores a donde se conectarán la licencia de CxP y la de Cnt
                    Try
                        strSvrCxp = darPdv.GetString(91).Trim
                    Catch ex As Exception
                        strSvrCxp = ""
                    End Try
                    Try
                        strSvrCnt = darPdv.GetString(92).Trim
                    Catch ex As Exception
                        strSvrCnt = ""
                    End Try

                End If

            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            cmdPdv.Dispose()
            dapPdv.Dispose()
            If darPdv IsNot Nothing Then darPdv.Close()
            cnnBDPdv.Close()
            cnnBDPdv.Dispose()
        End Try
    End Sub 'Leer_Instancias - Lee directamente de BD

    Private Sub AdInsumosAPorciónToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AdInsumosAPorciónToolStripMenuItem.Click
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        ' When position 120 of modVecCom is "1", parameters are read again before the form opens.
        If Mid(modVecCom, 120, 1) = "1" Then
            Leer_Parametros()
        End If
        Dim ConfiguracionIniSie As New frmAnr_aPorcion
        ConfiguracionIniSie.ShowDialog()
        Conexion_a_Contabilidad()
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub

    ''' <summary>
    ''' After the period dialog closes, the month is padded to two digits, for example "3" becomes
    ''' StrDup(1,"0") &amp; "3", which is "03". Nombre_Mes and Calcular_UltDia then recompute from
    ''' the new month. The label is set again so it shows the recomputed name.
    ''' </summary>
    Private Sub AdPeríodoToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AdPeríodoToolStripMenuItem1.Click
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        Try
            Dim frmPer As New frmAnr_ManPeriodo
            frmPer.ShowDialog()
            lblNomMes.Text = modNomMes
            modMesOpe = StrDup(2 - Len(modMesOpe.Trim), "0") &
                        modMesOpe.Trim
            Nombre_Mes()
            Calcular_UltDia()
            lblNomMes.Text = modNomMes
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        End Try
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub

    ''' <summary>
    ''' Runs the same steps as the period adjustment item: dialog, two-digit month, then month name
    ''' and last day.
    ''' </summary>
    Private Sub DefinirPeriodoToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DefinirPeriodoToolStripMenuItem.Click
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        Try
            Dim frmPer As New frmAnr_ManPeriodo
            frmPer.ShowDialog()
            lblNomMes.Text = modNomMes
            modMesOpe = StrDup(2 - Len(modMesOpe.Trim), "0") &
                        modMesOpe.Trim
            Nombre_Mes()
            Calcular_UltDia()
            lblNomMes.Text = modNomMes
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        End Try

    End Sub


    ''' <summary>
    ''' Runs the same steps as the portion-adjustment item, reloading parameters when flag 120 is
    ''' on.
    ''' </summary>
    Private Sub AltaInsumosAPorciónToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AltaInsumosAPorciónToolStripMenuItem.Click
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        If Mid(modVecCom, 120, 1) = "1" Then
            Leer_Parametros()
        End If
        Dim ConfiguracionIniSie As New frmAnr_aPorcion
        ConfiguracionIniSie.ShowDialog()
        Conexion_a_Contabilidad()
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub

    Private Sub AdCalculadoraToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AdCalculadoraToolStripMenuItem.Click
        ' Starts Calc.exe from the Compras folder under strPF & strDirSie. Launch errors are shown
        ' in a message box.
        strPathCalc = strPF & strDirSie & "\Compras\Calc.exe"
        Try
            System.Diagnostics.Process.Start(strPathCalc)
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub


    ''' <summary>
    ''' Stores the manual's file name and relative path in modManualSis and modPathMan, then calls
    ''' claManUsu.Proc_ManualUsuario. Any error from that call is ignored.
    ''' </summary>
    Private Sub ManualDeoperaciónToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ManualDeoperaciónToolStripMenuItem.Click
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        Dim NomManual As String
        Dim mPathMan As String
        NomManual = "Man_AnalisisDeRendimiento.pdf"
        mPathMan = "/SierraDocumentacion/Sierra/Manuales/Software/Operacion/"
        modManualSis = NomManual
        modPathMan = mPathMan
        Try
            claManUsu.Proc_ManualUsuario()
        Catch ex As Exception
        End Try
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub

End Class
