' Loads licence data and per-user menu permissions for the main menu form, and derives calendar
' values for the working month. Two encrypted key files are read in order. The temporary key
' supplies modClaveLicencia, which names the second key file whose fixed-width fields fill the
' licence globals. Leer_mLicPc then checks mLicPc against up to ten machine codes, Leer_Opciones
' loads the user's option string from SegOpciones, and Autoriza_Opciones enables each menu item
' from one character of that string. The methods pass data through shared module-level variables
' rather than return values.
Imports System.Data.SqlClient
Imports System.IO

Partial Public Class frmAnr_MenuPrincipal
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Builds full image paths by appending fixed file names to modPathImag; no file is opened or
    ''' checked here, so a wrong folder only shows up where the paths are used.
    ''' </summary>
    Private Sub Carga_ParametrosImagenes()
        'Path Imagenes
        modLogoChico = modPathImag & "\Sierra1x.png"
        modLogoGrande = modPathImag & "\Sierra1.png"
        modLogoSolo = modPathImag & "\Sierra6.jpg"
        modLogoSierra = modPathImag & "\Sierra4.jpg"
        modSierraNet = modPathImag & "\SierraNet.png"
        modWelneNor = modPathImag & "\WelneNor.png"
    End Sub

    Private Sub Leer_LicenciaTemporal()
        ' Mid(CurDir, 1, 2) keeps the drive part of the current directory, e.g. "C:" from
        ' "C:\App\Bin", so the key is looked for in that drive's WinLic folder whatever the folder
        ' depth.
        strLicencia = Mid(CurDir, 1, 2) & "\WinLic\" & "SS" & "000000" & ".key"
        Try
            objStreamReader = New StreamReader(strLicencia)
            strLinea = objStreamReader.ReadLine()
            ' The first line is decrypted and cut into fixed-width fields: characters 1-6 give the
            ' licence key, 7-86 the company name and 87-94 the code, each trimmed.
            objDesencriptado = Me.FuncCls.DecryptPassword(strLinea)
            strLinea = objDesencriptado.ToString
            ' modClaveLicencia must be set here before Leer_Licencia_SSkey runs, because that
            ' method builds its file name from it.
            modClaveLicencia = Mid(strLinea, 1, 6).Trim
            modNombreEmpresa = Mid(strLinea, 7, 80).Trim
            modCodigo = Mid(strLinea, 87, 8).Trim
            objStreamReader.Close()
        Catch ex As Exception
            ' On failure the globals keep their previous values and only a message is shown; no
            ' flag records the failure, unlike Leer_Licencia_SSkey.
            If objStreamReader IsNot Nothing Then objStreamReader.Close()
            MessageBox.Show(ex.Message.ToString & vbCr & "Licencia temporal.", "Acceso no autorizado...", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub Leer_Licencia_SSkey()
        strClaveLicencia = modClaveLicencia
        'path Licencia
        strLicencia = modPathLics & "\" & "SS" & strClaveLicencia & ".key"
        Try
            objStreamReader = New StreamReader(strLicencia)
            strLinea = objStreamReader.ReadLine()
            objDesencriptado = Me.FuncCls.DecryptPassword(strLinea)
            strLinea = objDesencriptado.ToString
            ' Decrypted layout: 1-6 licence, 7-86 fiscal name, 87-94 code, 95-102 key, 103-152
            ' authorisations, 153-202 strStatusPruebaSS, 203-702 strFechaPruebaSS, 703-704 and
            ' 705-706 two counts, 707-709 modCnr, 710-715 PC licence. Mid returns only what
            ' exists, so a short line leaves later fields empty rather than failing.
            strLicenciaSS = Mid(strLinea, 1, 6).Trim
            strNombreFiscalSS = Mid(strLinea, 7, 80).Trim
            strCodigoSS = Mid(strLinea, 87, 8).Trim
            strClaveSS = Mid(strLinea, 95, 8).Trim
            strAutorizacionesSS = Mid(strLinea, 103, 50).Trim
            strStatusPruebaSS = Mid(strLinea, 153, 50).Trim
            strFechaPruebaSS = Mid(strLinea, 203, 500).Trim
            strNumeroAutSS = Mid(strLinea, 703, 2).Trim
            strNumeroStaSS = Mid(strLinea, 705, 2).Trim
            ' mLicAutPc and modLicPc receive the same slice, as do the authorisation, code and key
            ' pairs below, so each pair starts out identical.
            mLicAutPc = Mid(strLinea, 710, 6).Trim
            modLicPc = Mid(strLinea, 710, 6).Trim
            modAutorizaciones = Mid(strLinea, 103, 50).Trim
            modAutorizacionesDemo = Mid(strLinea, 153, 50).Trim
            modCnr = Mid(strLinea, 707, 3).Trim
            mCod = Mid(strLinea, 87, 8).Trim
            mCve = Mid(strLinea, 95, 8).Trim
            objStreamReader.Close()
            ' mExisteLicSs becomes True only when every step above succeeded; any exception,
            ' including a missing file or failed decryption, sets it False in the handler.
            mExisteLicSs = True
        Catch ex As Exception
            mExisteLicSs = False
            MessageBox.Show(ex.Message.ToString, "Acceso no autorizado...", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Sets bolExisteLicPc True as soon as one of the ten entries of modLicMacAdr equals mLicPc;
    ''' when modCnx is 1 the check is skipped and the flag is set True directly.
    ''' </summary>
    Private Sub Leer_mLicPc()
        bolExisteLicPc = False
        If modCnx <> 1 Then
            'Leer Licencia de PC con tarjeta de red. Autolim y Sierra
            'Se lee la Ley_MacAdr() siempre y cuando sea Windows XP
            claLicMacAdr.Licencia_MacAdr()
            ' The loop reads modLicMacAdr(1) to (10) right after Licencia_MacAdr runs; Exit Sub
            ' stops at the first match and leaves the flag True.
            For intI = 1 To 10
                If modLicMacAdr(intI) = mLicPc Then
                    bolExisteLicPc = True
                    Exit Sub
                End If
            Next intI
            'Lee mLicPc en Vista
            If strVerSO >= "6" Then
                ' Only when the first pass found no match and strVerSO compares as text at or
                ' above "6" (e.g. "6.1", not "5.1") is the array refilled by the second class and
                ' scanned again.
                claLicMacAdrVista.Licencia_MacAdrVista()
                For intI = 1 To 10
                    If modLicMacAdr(intI) = mLicPc Then
                        bolExisteLicPc = True
                        Exit Sub
                    End If
                Next intI
            End If
        Else
            'Leer Licencia sin tarjeta de red. SierraOne y Web
            bolExisteLicPc = True
        End If
    End Sub

    ''' <summary>
    ''' Reads the current user's row from SegOpciones, keeps column 1 as strNombre and column 2 as
    ''' the option string, and counts granted options into intOpc.
    ''' </summary>
    Private Sub Leer_Opciones()
        Try
            cnnBDSEG.ConnectionString = modstrCnnBDSEG
            cnnBDSEG.Open()
            strOpciones = "SELECT * FROM SegOpciones WHERE SegOpciones_ClaveUsuarioSistema = @ClaveUsuarioSistema"
            cmdDatos = New SqlCommand(strOpciones, cnnBDSEG)
            ' The user key is passed as a parameter rather than joined into the SQL text.
            cmdDatos.Parameters.AddWithValue("@ClaveUsuarioSistema", strUsuarioSistema.ToString)
            darTemp = cmdDatos.ExecuteReader
            If darTemp.HasRows = True Then
                If darTemp.Read Then
                    strNombre = darTemp.GetString(1).Trim
                    strVectorOpciones = darTemp.GetString(2)
                    intOpc = 0
                    ' Each of the first intMaxOpc characters goes through Val and is summed, so
                    ' "1101" with intMaxOpc 4 gives intOpc 3; non-digit characters add 0.
                    For intI = 1 To intMaxOpc
                        intOpc += Val(Mid(strVectorOpciones, intI, 1))
                    Next intI
                Else
                    MessageBox.Show("Error al leer registro: " & (Err.Number).ToString & " " & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
            Else
                intOpc = 0
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' Cleanup runs whether or not the query failed: the command is disposed, the reader
            ' closed, then the connection closed and disposed.
            If cmdDatos IsNot Nothing Then cmdDatos.Dispose()
            If darTemp IsNot Nothing Then darTemp.Close()
            cnnBDSEG.Close()
            cnnBDSEG.Dispose()
        End Try

        ' An empty strNombre is taken as no user row: the option string becomes 100 zeros, which
        ' disables every menu item checked by Autoriza_Opciones.
        If strNombre = "" Then
            bolExisteRegistro = False
            strVectorOpciones = StrDup(100, "0")
        Else
            bolExisteRegistro = True
            ' A user row with an empty option string gets the same 100 zeros, so bolExisteRegistro
            ' is the only difference between the two cases.
            If strVectorOpciones = "" Then strVectorOpciones = StrDup(100, "0")
        End If

        ' modOpciones receives the final string, so other code sees the defaulted value rather
        ' than the raw column.
        modOpciones = strVectorOpciones
    End Sub

    ''' <summary>
    ''' Values of modMesOpe outside 1 to 12, or non-numeric text (Val gives 0), match no case and
    ''' leave modNomMes unchanged.
    ''' </summary>
    Private Sub Nombre_Mes()
        Select Case Val(modMesOpe)
            Case 1 : modNomMes = "Enero"
            Case 2 : modNomMes = "Febrero"
            Case 3 : modNomMes = "Marzo"
            Case 4 : modNomMes = "Abril"
            Case 5 : modNomMes = "Mayo"
            Case 6 : modNomMes = "Junio"
            Case 7 : modNomMes = "Julio"
            Case 8 : modNomMes = "Agosto"
            Case 9 : modNomMes = "Septiembre"
            Case 10 : modNomMes = "Octubre"
            Case 11 : modNomMes = "Noviembre"
            Case 12 : modNomMes = "Diciembre"
        End Select
    End Sub

    ''' <summary>
    ''' Sets modDia to the last day of month modMesOpe in year modAno; a month outside 1 to 12
    ''' leaves modDia unchanged.
    ''' </summary>
    Private Sub Calcular_UltDia()
        Select Case Val(modMesOpe)
            Case 1, 3, 5, 7, 8, 10, 12
                modDia = 31
            Case 4, 6, 9, 11
                modDia = 30
            Case 2
                ' Subtracting 1900 keeps the remainder mod 4 because 1900 is divisible by 4: for
                ' 2024, 124 Mod 4 = 0 gives 29; for 2023, 123 Mod 4 = 3 gives 28.
                Select Case (Val(modAno) - 1900) Mod 4
                    Case 0 : modDia = 29
                    Case Else : modDia = 28
                End Select
        End Select
    End Sub

    ''' <summary>
    ''' Position n of strVectorOpciones, for n from 1 to 20, controls one menu item. Exactly "1"
    ''' enables it; any other character, or a string shorter than n (Mid returns ""), disables it.
    ''' It relies on Leer_Opciones having set the string first.
    ''' </summary>
    Private Sub Autoriza_Opciones()
        If Mid(strVectorOpciones, 1, 1) = "1" Then
            Me.AltaPorPorciónToolStripMenuItem.Enabled = True
        Else
            Me.AltaPorPorciónToolStripMenuItem.Enabled = False
        End If

        If Mid(strVectorOpciones, 2, 1) = "1" Then
            Me.AltaPorPesoToolStripMenuItem.Enabled = True
        Else
            Me.AltaPorPesoToolStripMenuItem.Enabled = False
        End If

        If Mid(strVectorOpciones, 3, 1) = "1" Then
            Me.AltaInsumosAPorciónToolStripMenuItem.Enabled = True
        Else
            Me.AltaInsumosAPorciónToolStripMenuItem.Enabled = False
        End If

        If Mid(strVectorOpciones, 4, 1) = "1" Then
            Me.AltaInsumosToolStripMenuItem.Enabled = True
        Else
            Me.AltaInsumosToolStripMenuItem.Enabled = False
        End If

        If Mid(strVectorOpciones, 5, 1) = "1" Then
            Me.AltaAlmacenesToolStripMenuItem.Enabled = True
        Else
            Me.AltaAlmacenesToolStripMenuItem.Enabled = False
        End If

        If Mid(strVectorOpciones, 6, 1) = "1" Then
            Me.AltaGruposToolStripMenuItem.Enabled = True
        Else
            Me.AltaGruposToolStripMenuItem.Enabled = False
        End If

        If Mid(strVectorOpciones, 7, 1) = "1" Then
            Me.AltaSeleccionesToolStripMenuItem.Enabled = True
        Else
            Me.AltaSeleccionesToolStripMenuItem.Enabled = False
        End If

        If Mid(strVectorOpciones, 8, 1) = "1" Then
            Me.AltaAgrupacionesToolStripMenuItem.Enabled = True
        Else
            Me.AltaAgrupacionesToolStripMenuItem.Enabled = False
        End If

        If Mid(strVectorOpciones, 9, 1) = "1" Then
            Me.RepInsumosToolStripMenuItem1.Enabled = True
        Else
            Me.RepInsumosToolStripMenuItem1.Enabled = False
        End If

        If Mid(strVectorOpciones, 10, 1) = "1" Then
            Me.RepAlmacenesToolStripMenuItem1.Enabled = True
        Else
            Me.RepAlmacenesToolStripMenuItem1.Enabled = False
        End If

        If Mid(strVectorOpciones, 11, 1) = "1" Then
            Me.RepGruposToolStripMenuItem1.Enabled = True
        Else
            Me.RepGruposToolStripMenuItem1.Enabled = False
        End If

        If Mid(strVectorOpciones, 12, 1) = "1" Then
            Me.RepSeleccionesToolStripMenuItem1.Enabled = True
        Else
            Me.RepSeleccionesToolStripMenuItem1.Enabled = False
        End If

        If Mid(strVectorOpciones, 13, 1) = "1" Then
            Me.RepAgrupacionesToolStripMenuItem1.Enabled = True
        Else
            Me.RepAgrupacionesToolStripMenuItem1.Enabled = False
        End If

        If Mid(strVectorOpciones, 14, 1) = "1" Then
            Me.RepAnalisisDeRendimientoToolStripMenuItem.Enabled = True
        Else
            Me.RepAnalisisDeRendimientoToolStripMenuItem.Enabled = False
        End If

        If Mid(strVectorOpciones, 15, 1) = "1" Then
            Me.RepConsultarDocumentosToolStripMenuItem.Enabled = True
        Else
            Me.RepConsultarDocumentosToolStripMenuItem.Enabled = False
        End If

        If Mid(strVectorOpciones, 16, 1) = "1" Then
            Me.ParámetrosToolStripMenuItem.Enabled = True
        Else
            Me.ParámetrosToolStripMenuItem.Enabled = False
        End If

        If Mid(strVectorOpciones, 17, 1) = "1" Then
            Me.DefinirPeriodoToolStripMenuItem.Enabled = True
        Else
            Me.DefinirPeriodoToolStripMenuItem.Enabled = False
        End If

        If Mid(strVectorOpciones, 18, 1) = "1" Then
            Me.BorrarRendimientosToolStripMenuItem.Enabled = True
        Else
            Me.BorrarRendimientosToolStripMenuItem.Enabled = False
        End If

        If Mid(strVectorOpciones, 19, 1) = "1" Then
            Me.ConsultarSeguridadToolStripMenuItem.Enabled = True
        Else
            Me.ConsultarSeguridadToolStripMenuItem.Enabled = False
        End If

        If Mid(strVectorOpciones, 20, 1) = "1" Then
            Me.BorrarSeguridadToolStripMenuItem.Enabled = True
        Else
            Me.BorrarSeguridadToolStripMenuItem.Enabled = False
        End If
    End Sub

End Class
