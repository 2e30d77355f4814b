' Loads the operating parameters of one OpePrm row into shared module fields, with a separate
' default for each column, and looks up the matching OpeCiu city row as part of the same read. It
' also animates the PicLogo image: Timer2 counts ticks and starts Timer1, and Timer1 draws one
' rotation step per tick until a full turn is done. The remaining members build SQL Server
' connection strings, pick a connection mode, and test each database by opening and closing its
' connection, recording each outcome as one character in mVecCnx. Connections such as cnnBDOpe are
' shared fields that each method opens, closes and disposes, so every use must reassign
' ConnectionString first. bolExisteRegistro is also shared, and both readers write to it.
Imports System.Drawing.Imaging
Imports System.Data.SqlClient
Imports System.IO

Partial Public Class frmAnr_MenuPrincipal
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Reads the OpePrm row whose key is strClave and copies columns by ordinal position into
    ''' module fields. Each column has its own Try, so a NULL or mistyped column throws only inside
    ''' that block and gets its default while the other columns still load. bolExisteRegistro ends
    ''' True only when a row was read. A failure to open or query shows the error and leaves the
    ''' fields as they were.
    ''' </summary>
    Private Sub Leer_Parametros() 'PARA MENU PRINCIPAL
        Try
            bolExisteRegistro = False

            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()

            strPrm = "SELECT * FROM OpePrm WHERE OpePrm_Cve = @Cve"

            cmdOpe = New SqlClient.SqlCommand(strPrm, cnnBDOpe)
            ' A Nothing key is sent as an empty string.
            cmdOpe.Parameters.AddWithValue("@Cve", If(strClave, ""))
            dapOpe.SelectCommand = New SqlClient.SqlCommand(strPrm, cnnBDOpe)
            dapOpe.SelectCommand.Parameters.AddWithValue("@Cve", If(strClave, ""))

            darOpe = cmdOpe.ExecuteReader()
            If darOpe.HasRows Then
                If darOpe.Read Then
                    Try
                        modMesOpe = darOpe.GetString(7).Trim
                        ' Left-pads the month to two digits, so "3" becomes "03". A value longer
                        ' than two characters gives StrDup a negative count, which throws and
                        ' lands on "01".
                        modMesOpe = StrDup(2 - Len(modMesOpe.Trim), "0") + modMesOpe.Trim
                    Catch ex As Exception
                        modMesOpe = "01"
                    End Try
                    Try
                        modTca = darOpe.GetDecimal(13)
                    Catch ex As Exception
                        modTca = 1
                    End Try
                    Try
                        modMensaje = darOpe.GetString(14).Trim
                    Catch ex As Exception
                        modMensaje = ""
                    End Try
                    Try
                        modInteres = darOpe.GetDecimal(15)
                    Catch ex As Exception
                        modInteres = 0
                    End Try
                    Try
                        modRevAut = darOpe.GetString(16).Trim
                    Catch ex As Exception
                        modRevAut = ""
                    End Try
                    Try
                        modAlmCom = darOpe.GetString(18)
                    Catch ex As Exception
                        modAlmCom = "001"
                    End Try
                    Try
                        modAlmVta = darOpe.GetString(19)
                    Catch ex As Exception
                        modAlmVta = "001"
                    End Try
                    Try
                        modAdu = darOpe.GetString(20)
                    Catch ex As Exception
                        modAdu = ""
                    End Try
                    Try
                        modCtaIva = darOpe.GetString(21)
                    Catch ex As Exception
                        modCtaIva = ""
                    End Try
                    Try
                        modNomCtaIva = darOpe.GetString(22)
                    Catch ex As Exception
                        modNomCtaIva = ""
                    End Try
                    Try
                        modTipo = darOpe.GetString(23)
                    Catch ex As Exception
                        modTipo = ""
                    End Try
                    '>>>>>actualizar CUENTA PROVEEDOR DE COMISIONES
                    Try
                        modCtaComPrv = darOpe.GetString(24)
                    Catch ex As Exception
                        modCtaComPrv = ""
                    End Try
                    '>>>>>actualizar NOMBRE CUENTA DE PROVEEDOR DE COMISIONES
                    Try
                        modNomComPrv = darOpe.GetString(25)
                    Catch ex As Exception
                        modNomComPrv = ""
                    End Try
                    '>>>>>actualizar VECTOR de COMISIONES
                    Try
                        modVecCom = darOpe.GetString(26)
                    Catch ex As Exception
                        ' A missing vector becomes 250 "0" characters, so the Mid call below still
                        ' finds its positions.
                        modVecCom = StrDup(250, "0")
                    End Try
                    Try
                        ' Takes the 12 characters that start at position 150, ending at 161. A
                        ' shorter vector makes Mid return a shorter or empty string instead of
                        ' throwing.
                        mMesAud = Mid(modVecCom, 150, 12)
                    Catch ex As Exception
                        mMesAud = StrDup(12, "0") 'Campos:mes1, mes2, año1, año2,mes Periodo 1,mes Periodo Parcial,año Periodo Parcial,mesdia1,mesdia2,añodia1,añodia2,Status Mes de Auditoria
                    End Try
                    '>>>>>actualizar VECTOR de FACTURACION
                    Try
                        modVecFac = darOpe.GetString(32)
                    Catch ex As Exception
                        modVecFac = StrDup(250, "0")
                    End Try
                    ' modTca never stays zero: a stored 0 and an unreadable column both end as 1.
                    If modTca = 0 Then
                        modTca = 1
                    End If
                    Try
                        modLugExp = darOpe.GetString(39).Trim
                    Catch ex As Exception
                        modLugExp = ""
                    End Try
                    Try
                        modComent = darOpe.GetString(43).Trim
                    Catch ex As Exception
                        modComent = ""
                    End Try
                    Try
                        modForFac = darOpe.GetString(44).Trim
                    Catch ex As Exception
                        modForFac = ""
                    End Try
                    Try
                        modForNot = darOpe.GetString(46).Trim
                    Catch ex As Exception
                        modForNot = ""
                    End Try
                    Try
                        ' Unlike the other columns, a failure here shows the error text and keeps
                        ' whatever modVecSup held before.
                        modVecSup = darOpe.GetString(69).Trim
                    Catch ex As Exception
                        MessageBox.Show(ex.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    End Try
                    Try
                        modPathUrl = darOpe.GetString(71).Trim
                    Catch ex As Exception
                        modPathUrl = ""
                    End Try
                    Try
                        mFeSer = darOpe.GetString(82).Trim
                    Catch ex As Exception
                        mFeSer = ""
                    End Try
                    Try
                        modNum = darOpe.GetString(90).Trim
                    Catch ex As Exception
                        modNum = ""
                    End Try
                    Try
                        modCodPos = darOpe.GetString(91).Trim
                    Catch ex As Exception
                        modCodPos = ""
                    End Try
                    Try
                        modMun = darOpe.GetString(92).Trim
                    Catch ex As Exception
                        modMun = ""
                    End Try
                    Try
                        ' Leer_Ciudad opens its own connection because darOpe still holds
                        ' cnnBDOpe, and a connection with an open reader cannot run a second
                        ' command without multiple active result sets. Leer_Ciudad catches its own
                        ' errors, so this Catch blanks the city, state and country when the code
                        ' itself cannot be read.
                        strCveCiu = darOpe.GetString(93).Trim
                        modCveCiu = strCveCiu
                        Me.Leer_Ciudad()
                    Catch ex As Exception
                        strCveCiu = ""
                        modCiu = ""
                        modEdo = ""
                        modPai = ""
                    End Try
                    Try
                        mIva0 = darOpe.GetDecimal(103)
                    Catch ex As Exception
                        mIva0 = 16
                    End Try
                    Try
                        mIva1 = darOpe.GetDecimal(104)
                    Catch ex As Exception
                        mIva1 = 11
                    End Try
                    Try
                        mIva2 = darOpe.GetDecimal(105)
                    Catch ex As Exception
                        mIva2 = 0
                    End Try
                    Try
                        mIva3 = darOpe.GetDecimal(106)
                    Catch ex As Exception
                        mIva3 = 0
                    End Try
                    Try
                        mNumPac = darOpe.GetInt32(107)
                    Catch ex As Exception
                        mNumPac = 0
                    End Try
                    Try
                        mNumSuc = darOpe.GetString(119)
                    Catch ex As Exception
                        mNumSuc = "000"
                    End Try
                    Try
                        strVecVarios = darOpe.GetString(140)
                    Catch ex As Exception
                        ' The 500-space default keeps the trade-name extraction below working on a
                        ' string of known length.
                        strVecVarios = StrDup(500, " ")
                    End Try
                    Try
                        ' The trade name sits at positions 10 to 89. Zero filler is turned into
                        ' spaces and trimmed, so "SHOP0000" becomes "SHOP".
                        mNombreComercial = Mid(strVecVarios, 10, 80)
                        mNombreComercial = Replace(mNombreComercial, "0", " ").Trim
                    Catch ex As Exception
                        mNombreComercial = ""
                    End Try
                    Try
                        datFecCon1 = darOpe.GetDateTime(144)
                    Catch ex As Exception
                        ' Both dates fall back to today's date with no time part, and each is also
                        ' copied into its mdat counterpart.
                        datFecCon1 = Now.Date
                    End Try
                    mdatConFec1 = datFecCon1
                    Try
                        datFecCon2 = darOpe.GetDateTime(145)
                    Catch ex As Exception
                        datFecCon2 = Now.Date
                    End Try
                    mdatConFec2 = datFecCon2

                    ' Set last, so it replaces whatever value Leer_Ciudad left in the shared flag.
                    bolExisteRegistro = True
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' Runs on success and on failure. The reader is closed only if one was created. A
            ' disposed connection loses its connection string, which is why every method here
            ' assigns ConnectionString before Open.
            cmdOpe.Dispose()
            dapOpe.Dispose()
            If darOpe IsNot Nothing Then darOpe.Close()
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()

        End Try
    End Sub
    ''' <summary>
    ''' Fills modCiu, modEdo and modPai from columns 1 to 3 of the OpeCiu row for strCveCiu,
    ''' blanking any column that cannot be read. If no row matches, those fields keep their previous
    ''' values. It shares bolExisteRegistro with Leer_Parametros.
    ''' </summary>
    Private Sub Leer_Ciudad()
        Try
            bolExisteRegistro = False

            cnnBDOpeCiu.ConnectionString = modstrcnnBDOpe
            cnnBDOpeCiu.Open()
            strCiudades = "SELECT * FROM OpeCiu WHERE OpeCiu_Cve = @Cve"

            cmdCiudades = New SqlClient.SqlCommand(strCiudades, cnnBDOpeCiu)
            cmdCiudades.Parameters.AddWithValue("@Cve", If(strCveCiu, ""))
            dapCiudades.SelectCommand = New SqlClient.SqlCommand(strCiudades, cnnBDOpeCiu)
            dapCiudades.SelectCommand.Parameters.AddWithValue("@Cve", If(strCveCiu, ""))

            darCiudades = cmdCiudades.ExecuteReader()
            If darCiudades.HasRows Then
                If darCiudades.Read Then
                    Try
                        modCiu = darCiudades.GetString(1).Trim
                    Catch ex As Exception
                        modCiu = ""
                    End Try
                    Try
                        modEdo = darCiudades.GetString(2).Trim
                    Catch ex As Exception
                        modEdo = ""
                    End Try
                    Try
                        modPai = darCiudades.GetString(3).Trim
                    Catch ex As Exception
                        modPai = ""
                    End Try
                    bolExisteRegistro = True
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            cmdCiudades.Dispose()
            dapCiudades.Dispose()
            If darCiudades IsNot Nothing Then darCiudades.Close()
            cnnBDOpeCiu.Close()
            cnnBDOpeCiu.Dispose()

        End Try
    End Sub


    ''' <summary>
    ''' Each tick draws PicLogoF's image rotated by the current degree count into PicLogo. After the
    ''' count passes 360, the timer stops and the count restarts at 1, so one run is one full turn.
    ''' Every frame is rotated from the untouched source, so rounding never builds up.
    ''' </summary>
    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        ' rotate the graph the bitmap

        strRota = intIr

        ' The angle for this tick was captured in strRota before the increment.
        intIr = intIr + 1

        ' Get the original bitmap.
        Dim original_bm As New Bitmap(PicLogoF.Image)

        ' Find the original bitmap's center.
        Dim wid As Single = original_bm.Width
        Dim hgt As Single = original_bm.Height

        ' Make an array of points defining
        Dim corners(3) As Point
        ' Corners are upper-left, upper-right, lower-left and lower-right, in that order.
        corners(0) = New Point(0, 0)
        corners(1) = New Point(wid, 0)
        corners(2) = New Point(0, hgt)
        corners(3) = New Point(wid, hgt)

        ' Translate to center the bounding box at the
        ' origin.
        Dim cx As Single = wid / 2
        Dim cy As Single = hgt / 2
        Dim i As Long
        For i = 0 To 3
            corners(i).X -= cx
            corners(i).Y -= cy
        Next i

        ' Rotate.
        Dim theta As Single = CSng(Single.Parse(strRota) * Math.PI / 180.0)
        Dim sin_theta As Single = CSng(Math.Sin(theta))
        Dim cos_theta As Single = CSng(Math.Cos(theta))
        Dim X, Y As Single
        For i = 0 To 3
            X = corners(i).X
            Y = corners(i).Y
            ' For a 100x50 image at 90 degrees, the centered corners (-50,-25), (50,-25), (-50,25)
            ' and (50,25) become (-25,50), (-25,-50), (25,50) and (25,-50). CInt rounds them to
            ' whole pixels.
            corners(i).X = CInt(X * cos_theta + Y * sin_theta)
            corners(i).Y = CInt(-X * sin_theta + Y * cos_theta)
        Next i

        ' Translate so X >= 0 and Y >= 0 for all corners.
        Dim xmin As Single = corners(0).X
        Dim ymin As Single = corners(0).Y
        For i = 1 To 3
            If xmin > corners(i).X Then xmin = corners(i).X
            If ymin > corners(i).Y Then ymin = corners(i).Y
        Next i
        For i = 0 To 3
            corners(i).X -= xmin
            corners(i).Y -= ymin
        Next i

        ' Create an output Bitmap and Graphics object.
        Dim bm As New Bitmap(CInt(-2 * xmin), CInt(-2 * ymin))
        Dim gr As Graphics = Graphics.FromImage(bm)

        ' The three-point DrawImage overload takes the destinations of the upper-left, upper-right
        ' and lower-left corners and infers the fourth, so only the first three are kept.
        ReDim Preserve corners(2)

        ' Draw the result onto the output Bitmap.
        gr.DrawImage(original_bm, corners)
        gr.Dispose()
        original_bm.Dispose()

        Dim old_bm As Image = PicLogo.Image
        PicLogo.Image = bm
        ' The previous frame is disposed unless it is the source image, which is read again on
        ' every tick.
        If old_bm IsNot Nothing AndAlso old_bm IsNot PicLogoF.Image Then old_bm.Dispose()

        If intIr > 360 Then
            Timer1.Enabled = False
            intIr = 1
        End If
    End Sub

    ''' <summary>
    ''' Counts ticks in intJr and restarts Timer1 when the count equals intSegundos, then resets the
    ''' count to 1. With intSegundos = 5, the next start comes four ticks later (2, 3, 4, 5). The
    ''' test is an equality, so it fires only when the count lands exactly on intSegundos.
    ''' </summary>
    Private Sub Timer2_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer2.Tick
        intJr = intJr + 1

        If intJr = intSegundos Then
            Timer1.Enabled = True
            intJr = 1
        End If
    End Sub

    ''' <summary>
    ''' Opens modstrCnnBDSEG only to test it. The Finally block closes and disposes the connection
    ''' even after the Return. The result is an empty string on success or when the connection is
    ''' already open; otherwise it shows a message and returns the error text.
    ''' </summary>
    Public Function PruebaConexion_BDSeg(Optional ByVal UserName As String = "", _
                                   Optional ByVal Password As String = "", _
                                   Optional ByVal DataSource As String = "") As String

        If cnnBDSEG.State <> ConnectionState.Open Then
            Try
                cnnBDSEG.ConnectionString = modstrCnnBDSEG
                cnnBDSEG.Open()
                Return ""
            Catch Ex As Exception
                MessageBox.Show("No puede abrir la Base de Datos " + vbCr + cnnBDSEG.Database, _
                                "Error...", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return Ex.Message
            Finally
                cnnBDSEG.Close()
                cnnBDSEG.Dispose()
            End Try
        Else
            Return ""
        End If

    End Function
    Public Function PruebaConexion_BDOpe(Optional ByVal UserName As String = "", _
                                     Optional ByVal Password As String = "", _
                                     Optional ByVal DataSource As String = "") As String
        ' Character 2 of mVecCnx flags BDOpe. It is cleared first and set to "1" only after Open
        ' succeeds. Mid used as a statement replaces that one character in place.
        Mid(mVecCnx, 2, 1) = "0"

        If cnnBDOpe.State <> ConnectionState.Open Then
            Try
                cnnBDOpe.ConnectionString = modstrcnnBDOpe
                cnnBDOpe.Open()
                Mid(mVecCnx, 2, 1) = "1"
                Return ""
            Catch Ex As Exception
                MessageBox.Show(Ex.Message, _
                          "Error...", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return Ex.Message
            Finally
                cnnBDOpe.Close()
                cnnBDOpe.Dispose()
            End Try
        Else
            Return ""
        End If

    End Function

    Public Function PruebaConexion_BDPdv(Optional ByVal UserName As String = "", _
                                  Optional ByVal Password As String = "", _
                                  Optional ByVal DataSource As String = "") As String
        ' Character 1 flags BDPdv. Unlike the BDOpe test, a failure returns the error text without
        ' a message box.
        Mid(mVecCnx, 1, 1) = "0"

        If cnnBDPdv.State <> ConnectionState.Open Then
            Try
                cnnBDPdv.ConnectionString = modstrcnnBDPdv
                cnnBDPdv.Open()
                Mid(mVecCnx, 1, 1) = "1"
                Return ""
            Catch Ex As Exception
                Return Ex.Message
            Finally
                cnnBDPdv.Close()
                cnnBDPdv.Dispose()
            End Try
        Else
            Return ""
        End If
    End Function
    ''' <summary>
    ''' claLic.Leer_servidor is called before the BDSeg and BDOpe strings are built from modSvrSql
    ''' and modPswSql. Asigna_modCnx must run before the status bar update because it sets
    ''' strNomSvr. Panels 4 and 5 are zero-based indexes.
    ''' </summary>
    Private Sub Define_conexion()
        claLic.Leer_servidor()
        modstrBDSEG = "BDSeg"
        modstrCnnBDSEG = "Data Source=" + modSvrSql + ";" + _
                                  "User ID=sa;" + _
                                  "Password=" + modPswSql + ";" + _
                                  "Initial Catalog=" + modstrBDSEG
        modstrBDOpe = "BDOpe"
        modstrcnnBDOpe = "Data Source=" + modSvrSql + ";" + _
                                 "User ID=sa;" + _
                                 "Password=" + modPswSql + ";" + _
                                 "Initial Catalog=" + modstrBDOpe
        Asigna_modCnx()
        sbaPrincipal.Panels.Item(4).Text = strNomSvr
        sbaPrincipal.Panels.Item(5).Text = modSvrSql

    End Sub
    ''' <summary>
    ''' Maps the six-character modAccBD code to a mode: "010010" gives 0 and "Local", "010110" gives
    ''' 1 and "Red", "011010" gives 2 and "Internet". Any other code, empty included, falls back to
    ''' 0 and "Local". mTipCnx copies the name.
    ''' </summary>
    Private Sub Asigna_modCnx()
        Select Case modAccBD
            Case "010010" 'Wind, Ace, Nue, Nue 
                modCnx = 0  'Si esta en LOCAL
                strNomSvr = "Local"
            Case "010110" 'Wind, Ace, Acc, Nue 
                modCnx = 1  'Si esta en RED
                strNomSvr = "Red"
            Case "011010" 'Wind, Ace, Nue, Acc 
                modCnx = 2  'Si esta en INTERNET
                strNomSvr = "Internet"
            Case Else
                modCnx = 0  'Si esta en LOCAL
                strNomSvr = "Local"
        End Select
        mTipCnx = strNomSvr
    End Sub
    Private Sub Modifica_LicSvr() 'Baja del Licenciamiento el servidor
        claLic.Leer_servidor()
        ' Connection strings built earlier still carry the old password until Define_conexion
        ' builds them again.
        modPswSql = modPswSqlNew ' servidor Sql se obtiena el ultimoi introducido
    End Sub
    ''' <summary>
    ''' Creates the two fixed folders on drive C only when they are missing. CreateDirectory builds
    ''' every missing level, so Prueba2 and SubPrueba come from one call.
    ''' </summary>
    Private Sub Crear_carpeta()
        Dim myDirInfo As DirectoryInfo
        If Not System.IO.Directory.Exists("c:\Prueba") Then
            myDirInfo = System.IO.Directory.CreateDirectory("c:\Prueba")
        End If
        'Crear carpeta con subcarpeta
        If Not System.IO.Directory.Exists("c:\Prueba2\SubPrueba") Then
            myDirInfo = System.IO.Directory.CreateDirectory("c:\Prueba2\SubPrueba")
        End If

    End Sub
    ''' <summary>
    ''' Runs sp_password over the BDOpe connection to change the password of the login in modSa from
    ''' modPswSql to modPswSqlNew, sending Nothing values as SQL NULL. It connects with
    ''' modstrcnnBDOpe, so that string must still hold a working login. Errors only show a message
    ''' box.
    ''' </summary>
    Private Sub ModificaPasswordSql()
        Try
            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()

            strParametros = "EXEC sp_password @old, @new, @loginame"

            cmdParametros = New SqlClient.SqlCommand(strParametros, cnnBDOpe)
            cmdParametros.Parameters.AddWithValue("@old", If(CObj(modPswSql), DBNull.Value))
            cmdParametros.Parameters.AddWithValue("@new", If(CObj(modPswSqlNew), DBNull.Value))
            cmdParametros.Parameters.AddWithValue("@loginame", If(CObj(modSa), DBNull.Value))
            dapParametros.UpdateCommand = New SqlClient.SqlCommand(strParametros, cnnBDOpe)
            dapParametros.UpdateCommand.Parameters.AddWithValue("@old", If(CObj(modPswSql), DBNull.Value))
            dapParametros.UpdateCommand.Parameters.AddWithValue("@new", If(CObj(modPswSqlNew), DBNull.Value))
            dapParametros.UpdateCommand.Parameters.AddWithValue("@loginame", If(CObj(modSa), DBNull.Value))

            cmdParametros.ExecuteNonQuery()

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapParametros.Dispose()
            cmdParametros.Dispose()
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Blank or all-space input returns the word NULL. Any other input has its single quotes
    ''' removed and is trimmed, so " O'Neil " becomes "ONeil". A Nothing argument throws on Trim.
    ''' </summary>
    Private Function EliminaComillas(ByVal strValor As String) As String
        If strValor.Trim = "" Then
            Return "NULL"
        Else
            Return Replace(strValor, "'", "").Trim
        End If
    End Function
    Public Function PruebaConexion_BDCnt(Optional ByVal UserName As String = "", _
                                      Optional ByVal Password As String = "", _
                                      Optional ByVal DataSource As String = "") As String
        ' Character 3 of mVecCnx flags BDCnt. modstrcnnBDCnt is used as it already stands, and a
        ' failure returns the error text without a message box.
        Mid(mVecCnx, 3, 1) = "0"
        If cnnBDCnt.State <> ConnectionState.Open Then
            Try
                cnnBDCnt.ConnectionString = modstrcnnBDCnt
                cnnBDCnt.Open()
                Mid(mVecCnx, 3, 1) = "1"
                Return ""
            Catch Ex As Exception
                Return Ex.Message
            Finally
                cnnBDCnt.Close()
                cnnBDCnt.Dispose()
            End Try
        Else
            Return ""
        End If
    End Function

End Class
