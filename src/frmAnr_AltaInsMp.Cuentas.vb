' Handlers and helpers for entering a ledger account key split across four digit boxes, each level
' looked up by name as soon as its box is full, plus a second set of boxes suffixed x that repeats
' the pattern for another account. Every segment check shares form-level state: the caller sets
' strCtaContab (the key with single spaces between 4-digit segments, up to 19 characters) and
' strNomCta, then calls Leer_NomCta, which leaves the name in strCtaM123. Verifica_Cc rebuilds the
' key from all boxes, fills the level labels and sets bolExisteNivInf and bolExisteCnt for the
' Enter handlers. Conexion_a_Contabilidad tests the ledger database and publishes the result in
' several status fields.
Imports System.Data.SqlClient
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports System.Math

Partial Public Class frmAnr_AltaInsMp
    Inherits System.Windows.Forms.Form

#Region "Constructores"
#End Region

#Region " Funciones asignadas a los eventos "

    ''' <summary>
    ''' Fires on every edit; the lookup runs only once the box holds MaxLength characters, with the
    ''' key formed from the first two segments, e.g. "1105" and "0001" give "1105 0001".
    ''' </summary>
    Private Sub txtCc2_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCc2.TextChanged

        If Len(Me.txtCc2.Text) = txtCc2.MaxLength Then
            strCtaContab = txtCc1.Text + " " + txtCc2.Text
            strNomCta = "EXEC sp_NomSub @Clave"
            Leer_NomCta()
            ' Comparing a String with Nothing in VB treats Nothing as "", so a missing row, a
            ' failed query or an empty name all take the error branch.
            If strCtaM123 <> Nothing Then
                lblSub1.Text = strCtaM123.Trim
                txtCc3.Focus()
            Else
                MessageBox.Show("No existe la cuenta contable " + strCtaContab, "Cuenta contable no autorizada", MessageBoxButtons.OK, MessageBoxIcon.Error)
                ' Clearing the text fires this handler again, but the length test stops a second
                ' lookup.
                txtCc2.Text = ""
                txtCc2.SelectAll()
                txtCc2.Focus()
            End If
        End If

    End Sub

    Private Sub txtCc2_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCc2.KeyUp
        If (e.KeyCode = Keys.Up) Or (e.KeyCode = Keys.Escape) Then txtCc1.Focus()
    End Sub

    Private Sub txtCc2_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCc2.KeyDown
        ' Enter on an empty second box means the user tried to post to the major account alone,
        ' which is refused after reading its description for the message.
        If e.KeyCode = Keys.Enter Then
            Dim strLen As Integer
            strLen = Len(Me.txtCc2.Text)
            If strLen = 0 Then
                ' Leer_CtaContab looks up an exact key, so the major segment alone is passed to
                ' get its name into strDesc.
                strCtaContab = txtCc1.Text
                Leer_CtaContab()
                MessageBox.Show("No se permiten movimientos a nivel cuenta de mayor. " & vbCr & _
                    "La cuenta " + txtCc1.Text + " " + strDesc + vbCr & "es una cuenta de mayor. ", _
                    "Cuenta contable no autorizada", MessageBoxButtons.OK, MessageBoxIcon.Error)
                txtCc2.Focus()
            ElseIf strLen = 1 Or strLen = 2 Or strLen = 3 Then
                ' Left-pads short input with zeros to four digits, e.g. "7" becomes "0007"; if
                ' MaxLength is 4 the new text fires the TextChanged lookup.
                Me.txtCc2.Text = StrDup(4 - Len(Me.txtCc2.Text), "0") + Me.txtCc2.Text
            ElseIf strLen = txtCc2.MaxLength Then
                txtCc3.Focus()
            End If
        End If
    End Sub

    Private Sub txtCc2_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCc2.KeyPress

        ' Enter, Tab and Escape are swallowed here because navigation for them is done in KeyDown
        ' and KeyUp.
        If e.KeyChar = ChrW(Keys.Enter) Or e.KeyChar = ChrW(Keys.Tab) Or e.KeyChar = ChrW(Keys.Escape) Then
            e.Handled = True
        ElseIf Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Then
            Exit Sub
        Else
            e.Handled = True
        End If

    End Sub

    Private Sub txtCc2_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCc2.GotFocus
        ' Keeps entry in order: the second segment cannot be reached while the first is empty.
        If Len(txtCc1.Text) = 0 Then txtCc1.Focus()
    End Sub

    Private Sub txtCc3_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCc3.TextChanged

        ' Same lookup as the second box, one level deeper, using a three-segment key of 14
        ' characters.
        If Len(Me.txtCc3.Text) = txtCc3.MaxLength Then
            strCtaContab = txtCc1.Text + " " + txtCc2.Text + " " + txtCc3.Text
            strNomCta = "EXEC sp_NomSubSub @Clave"
            Leer_NomCta()
            If strCtaM123 <> Nothing Then
                lblSub2.Text = strCtaM123.Trim
                txtCc4.Focus()
            Else
                MessageBox.Show("No existe la cuenta contable " + strCtaContab, "Cuenta contable no autorizada", MessageBoxButtons.OK, MessageBoxIcon.Error)
                txtCc3.Text = ""
                txtCc3.SelectAll()
                txtCc3.Focus()
            End If
        End If

    End Sub

    Private Sub txtCc3_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCc3.KeyUp
        If (e.KeyCode = Keys.Up) Or (e.KeyCode = Keys.Escape) Then txtCc2.Focus()
    End Sub

    Private Sub txtCc3_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCc3.KeyDown
        If e.KeyCode = Keys.Enter Then
            Dim strLen As Integer
            strLen = Len(Me.txtCc3.Text)
            ' With the third box empty, Verifica_Cc judges the two-segment account: with both
            ' first boxes full, the concatenated key has 8 digits and the query looks for
            ' 14-character keys below it.
            If strLen = 0 Then
                Verifica_Cc()
                ' No children found: the account is acceptable only if its exact key exists in
                ' CntCat; otherwise the second segment is cleared for re-entry.
                If Not (bolExisteNivInf) Then
                    If Not (bolExisteCnt) Then
                        MessageBox.Show("No existe la cuenta contable " + strCtaContab, "Cuenta contable no autorizada", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        txtCc2.Text = ""
                        txtCc2.Focus()
                    End If
                Else
                    MessageBox.Show("Sólo se permiten movimientos a último nivel." & vbCr & "La cuenta " + vbCr + strCtaContab + " " + strDesc + vbCr + "tiene subcuentas. ", "Cuenta contable no autorizada", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    txtCc3.Focus()
                End If

            ElseIf strLen = 1 Or strLen = 2 Or strLen = 3 Then
                Me.txtCc3.Text = StrDup(4 - Len(Me.txtCc3.Text), "0") + Me.txtCc3.Text
            ElseIf strLen = txtCc3.MaxLength Then
                txtCc4.Focus()
            End If
        End If
    End Sub

    Private Sub txtCc3_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCc3.KeyPress

        If e.KeyChar = ChrW(Keys.Enter) Or e.KeyChar = ChrW(Keys.Tab) Or e.KeyChar = ChrW(Keys.Escape) Then
            e.Handled = True
        ElseIf Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Then
            Exit Sub
        Else
            e.Handled = True
        End If

    End Sub

    Private Sub txtCc3_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCc3.GotFocus
        ' Redirects focus to the first segment that still needs input; a first segment not exactly
        ' 4 long forces the second to be retyped.
        If Len(txtCc2.Text) = 0 Then
            If Len(txtCc1.Text) = 0 Then
                txtCc1.Focus()
            ElseIf Len(txtCc1.Text) = 4 Then
                txtCc2.Focus()
            Else
                txtCc2.Text = ""
                txtCc2.Focus()
            End If
        Else
            If Len(txtCc1.Text) = 4 Then
                txtCc3.Focus()
            Else
                txtCc2.Text = ""
                txtCc2.Focus()
            End If
        End If
    End Sub

    Private Sub txtCc4_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCc4.TextChanged

        ' Fourth-level lookup; unlike the other levels the name is also kept in strDesc and focus
        ' stays here, since this is the last segment.
        If Len(Me.txtCc4.Text) = txtCc4.MaxLength Then
            strCtaContab = txtCc1.Text + " " + txtCc2.Text + " " + txtCc3.Text + " " + txtCc4.Text
            strNomCta = "EXEC sp_NomSubSubSub @Clave"
            Leer_NomCta()
            If strCtaM123 <> Nothing Then
                lblSub3.Text = strCtaM123.Trim
                strDesc = strCtaM123.Trim
            Else
                MessageBox.Show("No existe la cuenta contable " + strCtaContab, "Cuenta contable no autorizada", MessageBoxButtons.OK, MessageBoxIcon.Error)
                txtCc4.Text = ""
                txtCc4.SelectAll()
                txtCc4.Focus()
            End If
        End If

    End Sub

    Private Sub txtCc4_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCc4.KeyUp
        If (e.KeyCode = Keys.Up) Or (e.KeyCode = Keys.Escape) Then txtCc3.Focus()
    End Sub

    Private Sub txtCc4_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCc4.KeyDown
        If e.KeyCode = Keys.Enter Then
            Dim strLen As Integer
            strLen = Len(Me.txtCc4.Text)
            ' Empty fourth box: same check as the third box, now on the three-segment key, whose
            ' children are 19-character keys.
            If strLen = 0 Then
                Verifica_Cc()
                If Not (bolExisteNivInf) Then
                    If Not (bolExisteCnt) Then
                        MessageBox.Show("No existe la cuenta contable " + strCtaContab, "Cuenta contable no autorizada", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        txtCc4.Text = ""
                        txtCc4.Focus()
                    End If
                Else
                    MessageBox.Show("Sólo se permiten movimientos a último nivel." & vbCr & "La cuenta " + vbCr + strCtaContab + " " + strDesc + vbCr + "tiene subcuentas. ", "Cuenta contable no autorizada", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    txtCc4.Focus()
                End If

            ElseIf strLen = 1 Or strLen = 2 Or strLen = 3 Then
                Me.txtCc4.Text = StrDup(4 - Len(Me.txtCc4.Text), "0") + Me.txtCc4.Text
            ElseIf strLen = txtCc4.MaxLength Then
                ' A full fourth segment reaches the 16-digit case of Verifica_Cc, which clears
                ' bolExisteNivInf and leaves the account's description in strDesc for the label.
                Verifica_Cc()
                lblSub3.Text = Trim(strDesc)
            End If
        End If
    End Sub

    Private Sub txtCc4_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCc4.KeyPress
        If e.KeyChar = ChrW(Keys.Enter) Or e.KeyChar = ChrW(Keys.Tab) Or e.KeyChar = ChrW(Keys.Escape) Then
            e.Handled = True
        ElseIf Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Then
            ' Accepted keys are also passed to the form's own OnKeyPress.
            MyBase.OnKeyPress(e)
        Else
            e.Handled = True
        End If
    End Sub

    Private Sub txtCc4_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCc4.GotFocus
        ' Nothing happens when the third segment already has text; otherwise focus goes back to
        ' the earliest empty segment.
        If Len(txtCc3.Text) = 0 Then
            If Len(txtCc2.Text) = 0 Then
                If Len(txtCc1.Text) = 0 Then
                    txtCc1.Focus()
                Else
                    txtCc2.Focus()
                End If
            Else
                txtCc3.Focus()
            End If
        End If
    End Sub

    Private Sub mnuConCatCta_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuConCatCta.Click

        Try
            ' The catalog dialog reports the chosen key through modClaveCnt, read after it closes.
            Dim OBJfrmSicatCta As New frmAnr_CatCtaDesMay
            OBJfrmSicatCta.ShowDialog() 'Llamada al catálogo de cuentas
            OBJfrmSicatCta.Dispose()

            'Si la forma se cerró con la tecla Esc, salir y enviar al primer renglón
            If modClaveCnt = "" Then
                txtCc1.Focus()
                Exit Sub
            End If

            ' The chosen key is split by fixed positions 1, 6, 11 and 16, which assumes 4-digit
            ' segments separated by single spaces; each assignment may fire that box's TextChanged
            ' lookup.
            txtCc1.Text = Mid(modClaveCnt, 1, 4)
            txtCc2.Text = Mid(modClaveCnt, 6, 4)
            txtCc3.Text = Mid(modClaveCnt, 11, 4)
            txtCc4.Text = Mid(modClaveCnt, 16, 4)

            ' Labels are cleared after the boxes are filled so that names shown by the TextChanged
            ' lookups do not linger before the level-by-level display below.
            Inicializa_MensajeCuenta() 'Limpia la exhibición de mensajes de cada subnivel

            strCtaContab = modClaveCnt
            ' Verifica_Cc overwrites strCtaContab, so the chosen key is saved in strCtaContabX and
            ' restored afterwards for the length test.
            strCtaContabX = strCtaContab
            Verifica_Cc()
            strCtaContab = strCtaContabX

            'Acciones para cada nivel
            Select Case Len(strCtaContab)
                Case Is = 4
                    Exhibe_Mayor()
                Case Is = 9
                    Exhibe_Mayor()
                    Exhibe_Sub1()
                Case Is = 14
                    Exhibe_Mayor()
                    Exhibe_Sub1()
                    Exhibe_Sub2()
                Case Is = 19
                    Exhibe_Mayor()
                    Exhibe_Sub1()
                    Exhibe_Sub2()
                    Exhibe_Sub3()
                Case Else
                    ' Any other length leaves no name in strCtaM123.
                    strCtaM123 = ""
            End Select
        Catch ex As Exception
            'Regresar al origen
        End Try
    End Sub

    Private Sub Leer_NomCta()
        ' Reset first so a failed or empty lookup is seen by callers as no account.
        strCtaM123 = Nothing
        Try
            ' The connection string is set again on each call because the same connection object
            ' is closed and disposed at the end of every call.
            cnnBDCntNomCta.ConnectionString = modstrcnnBDCnt
            cnnBDCntNomCta.Open()
            cmdNomCta = New SqlCommand(strNomCta, cnnBDCntNomCta)
            cmdNomCta.Parameters.AddWithValue("@Clave", strCtaContab)
            strCtaM123 = cmdNomCta.ExecuteScalar
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            cmdNomCta.Dispose()
            cnnBDCntNomCta.Close()
            cnnBDCntNomCta.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Reads the exact key in strCtaContab from CntCat, setting strDesc to the second column and
    ''' bolExisteCnt to True only when a row is found.
    ''' </summary>
    Private Sub Leer_CtaContab()
        ' Both results are reset before the query so an error or a missing key leaves "" and
        ' False.
        strDesc = ""
        Try
            bolExisteCnt = False
            cnnBDCnt.ConnectionString = modstrcnnBDCnt
            cnnBDCnt.Open()
            strCuenta = "SELECT * FROM CntCat WHERE CntCat_Clave = @Clave"
            cmdCuenta = New SqlCommand(strCuenta, cnnBDCnt)
            cmdCuenta.Parameters.AddWithValue("@Clave", strCtaContab)
            dapCuenta.SelectCommand = New SqlCommand(strCuenta, cnnBDCnt)
            dapCuenta.SelectCommand.Parameters.AddWithValue("@Clave", strCtaContab)
            darCuenta = cmdCuenta.ExecuteReader
            ' Obtener el contenido de la cuenta consultada.
            If darCuenta.HasRows Then
                If darCuenta.Read Then
                    strDesc = darCuenta.GetString(1).Trim
                    bolExisteCnt = True
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            If cmdCuenta IsNot Nothing Then cmdCuenta.Dispose()
            dapCuenta.Dispose()
            If darCuenta IsNot Nothing Then darCuenta.Close()
            cnnBDCnt.Close()
            cnnBDCnt.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Builds the key from the boxes, shows the names of the levels above the last filled one, and
    ''' decides through bolExisteNivInf whether that account still has children; it always ends by
    ''' reading the full key so strDesc and bolExisteCnt describe it.
    ''' </summary>
    Private Sub Verifica_Cc()
        strClave = (txtCc1.Text.Trim + txtCc2.Text.Trim + txtCc3.Text.Trim + txtCc4.Text.Trim).Trim
        ' All boxes empty: focus returns to the first box and the flags keep their previous
        ' values.
        If Len(strClave) = 0 Then
            txtCc1.Focus()
            Exit Sub
        End If

        Agregar_espacios()
        Inicializa_MensajeCuenta()
        ' Defaults to having children, so any digit count other than 8, 12 or 16 counts as a
        ' non-final account.
        bolExisteNivInf = True

        ' The switch is on the digit count without spaces: 8, 12 and 16 mean two, three and four
        ' full segments.
        Select Case Len(strClave)
            Case Is = 8
                ' Each parent lookup temporarily replaces strCtaContab with a shorter prefix and
                ' restores the full key afterwards, because Leer_CtaContab reads its key from that
                ' field.
                strCtaContabAnt = strCtaContab
                strCtaContab = Mid(strCtaContab, 1, 4)
                Leer_CtaContab()
                lblMayor.Text = strDesc
                strCtaContab = strCtaContabAnt
                ' Children of a two-segment key such as "1105 0001" are keys 14 characters long
                ' whose first 9 characters equal it.
                strNivInf = "SELECT * FROM CntCat WHERE LEFT(CntCat_Clave,9) = @Clave AND LEN(CntCat_Clave)= " + PreparaStr("14") + ""
                Leer_NivelInf()
            Case Is = 12
                strCtaContabAnt = strCtaContab
                strCtaContab = Mid(strCtaContab, 1, 4)
                Leer_CtaContab()
                lblMayor.Text = strDesc
                strCtaContab = strCtaContabAnt
                strCtaContabAnt = strCtaContab
                strCtaContab = Mid(strCtaContab, 1, 4) + " " + Mid(strCtaContab, 6, 4)
                Leer_CtaContab()
                lblSub1.Text = strDesc
                strCtaContab = strCtaContabAnt
                ' Children of a three-segment key are keys 19 characters long whose first 14
                ' characters equal it.
                strNivInf = "SELECT * FROM CntCat WHERE LEFT(CntCat_Clave,14) = @Clave AND LEN(CntCat_Clave)= " + PreparaStr("19") + ""
                Leer_NivelInf()
            Case Is = 16
                strCtaContabAnt = strCtaContab
                strCtaContab = Mid(strCtaContab, 1, 4)
                Leer_CtaContab()
                lblMayor.Text = strDesc
                strCtaContab = strCtaContabAnt
                strCtaContabAnt = strCtaContab
                strCtaContab = Mid(strCtaContab, 1, 4) + " " + Mid(strCtaContab, 6, 4)
                Leer_CtaContab()
                lblSub1.Text = strDesc
                strCtaContab = strCtaContabAnt
                strCtaContabAnt = strCtaContab
                strCtaContab = Mid(strCtaContab, 1, 4) + " " + Mid(strCtaContab, 6, 4) + " " + Mid(strCtaContab, 11, 4)
                Leer_CtaContab()
                lblSub2.Text = strDesc
                strCtaContab = strCtaContabAnt
                ' Four segments are the deepest level, so the account has no children by
                ' definition and no query is run.
                bolExisteNivInf = False

        End Select

        'Obtener el nombre de la cuenta contable
        Leer_CtaContab()

    End Sub

    ''' <summary>
    ''' Turns the digits of the four boxes into the spaced key, e.g. "110500012000" becomes "1105
    ''' 0001 2000"; any digit count not listed leaves strCtaContab empty.
    ''' </summary>
    Private Sub Agregar_espacios()
        'Concatenar todos los elementos de la cuenta contable
        strClave = (txtCc1.Text.Trim + txtCc2.Text.Trim + txtCc3.Text.Trim + txtCc4.Text.Trim).Trim
        strCtaContab = ""
        'Agregar los espacios entre los elementos de la cuenta
        Select Case Len(strClave)
            Case Is = 1, 2, 4
                strCtaContab = Mid(strClave, 1, 4)
            Case Is = 8
                strCtaContab = Mid(strClave, 1, 4) + " " + Mid(strClave, 5, 4)
            Case Is = 12
                strCtaContab = Mid(strClave, 1, 4) + " " + Mid(strClave, 5, 4) + " " + Mid(strClave, 9, 4)
            Case Is = 16
                strCtaContab = Mid(strClave, 1, 4) + " " + Mid(strClave, 5, 4) + " " + Mid(strClave, 9, 4) + " " + Mid(strClave, 13, 4)
        End Select
    End Sub

    Private Sub Inicializa_MensajeCuenta()
        'Rutina para limpiar los mensajes de las cuentas de cada nivel
        lblMayor.Text = ""
        lblSub1.Text = ""
        lblSub2.Text = ""
        lblSub3.Text = ""
        lblMayorx.Text = ""
        lblSub1x.Text = ""
        lblSub2x.Text = ""
        lblSub3x.Text = ""
    End Sub

    ''' <summary>
    ''' Runs the child-account query in strNivInf and sets bolExisteNivInf to True only if at least
    ''' one row comes back; errors leave it False.
    ''' </summary>
    Private Sub Leer_NivelInf()
        Try
            bolExisteNivInf = False
            cnnBDCnt2.ConnectionString = modstrcnnBDCnt
            cnnBDCnt2.Open()
            cmdNivInf = New SqlCommand(strNivInf, cnnBDCnt2)
            cmdNivInf.Parameters.AddWithValue("@Clave", strCtaContab)
            dapNivInf.SelectCommand = New SqlCommand(strNivInf, cnnBDCnt2)
            dapNivInf.SelectCommand.Parameters.AddWithValue("@Clave", strCtaContab)
            darNivInf = cmdNivInf.ExecuteReader
            If darNivInf.HasRows Then
                bolExisteNivInf = True
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            If cmdNivInf IsNot Nothing Then cmdNivInf.Dispose()
            dapNivInf.Dispose()
            If darNivInf IsNot Nothing Then darNivInf.Close()
            cnnBDCnt2.Close()
            cnnBDCnt2.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Shows the major account name from the first box alone, clearing the label when no name is
    ''' found.
    ''' </summary>
    Private Sub Exhibe_Mayor()
        strCtaContab = txtCc1.Text
        strNomCta = "EXEC sp_NomMayor @Clave"
        Leer_NomCta()
        If strCtaM123 <> Nothing Then
            lblMayor.Text = strCtaM123.Trim
        Else
            lblMayor.Text = ""
        End If
    End Sub

    ''' <summary>
    ''' Shows the first subaccount name from the first two segments, or clears the label.
    ''' </summary>
    Private Sub Exhibe_Sub1()
        strCtaContab = txtCc1.Text + " " + txtCc2.Text
        strNomCta = "EXEC sp_NomSub @Clave"
        Leer_NomCta()
        If strCtaM123 <> Nothing Then
            lblSub1.Text = strCtaM123.Trim
        Else
            lblSub1.Text = ""
        End If
    End Sub

    ''' <summary>
    ''' Shows the second subaccount name from the first three segments, or clears the label.
    ''' </summary>
    Private Sub Exhibe_Sub2()
        strCtaContab = txtCc1.Text + " " + txtCc2.Text + " " + txtCc3.Text
        strNomCta = "EXEC sp_NomSubSub @Clave"
        Leer_NomCta()
        If strCtaM123 <> Nothing Then
            lblSub2.Text = strCtaM123.Trim
        Else
            lblSub2.Text = ""
        End If
    End Sub

    ''' <summary>
    ''' Shows the third subaccount name from the full four-segment key, or clears the label.
    ''' </summary>
    Private Sub Exhibe_Sub3()
        strCtaContab = txtCc1.Text + " " + txtCc2.Text + " " + txtCc3.Text + " " + txtCc4.Text
        strNomCta = "EXEC sp_NomSubSubSub @Clave"
        Leer_NomCta()
        If strCtaM123 <> Nothing Then
            lblSub3.Text = strCtaM123.Trim
        Else
            lblSub3.Text = ""
        End If
    End Sub

    Public Function PruebaConexion_BDCnt(Optional ByVal UserName As String = _
        "", Optional ByVal Password As String = "", Optional _
ByVal DataSource As String = "") As String
        ' Returns "" when the connection is already open or opens without error, otherwise the
        ' exception message, and closes the connection again in both cases.
        If cnnBDCnt.State <> ConnectionState.Open Then
            Try
                cnnBDCnt.ConnectionString = modstrcnnBDCnt
                cnnBDCnt.Open()
                Return ""
            Catch e As Exception
                Return e.Message
            Finally
                cnnBDCnt.Close()
                cnnBDCnt.Dispose()
            End Try
        End If
        Return ""
    End Function

    ''' <summary>
    ''' Empties both sets of segment boxes and all level labels and resets the shared key and
    ''' description.
    ''' </summary>
    Private Sub Inicializa_CtaContab()
        txtCc1.Text = ""
        txtCc2.Text = ""
        txtCc3.Text = ""
        txtCc4.Text = ""
        txtCc1x.Text = ""
        txtcc2x.Text = ""
        txtcc3x.Text = ""
        txtcc4x.Text = ""
        Inicializa_MensajeCuenta()
        strDesc = ""
        strCtaContab = ""

    End Sub

    ''' <summary>
    ''' Callers judge the link by whether the test returns any text: a message means no connection,
    ''' and the status label, tooltips and the three state fields are set to 0 or 1 to match.
    ''' </summary>
    Private Sub Conexion_a_Contabilidad()

        If PruebaConexion_BDCnt("", "", "") <> "" Then
            Me.lblMsgBD.ForeColor = Color.Red
            Me.lblMsgBD.Text = "Interfase a Contabilidad Inactivada.  " + modstrBDCnt + " sin conexión."
            Me.ToolTip1.SetToolTip(Me.lblMsgBD, "Interfase a Contabilidad Inactivada." & vbCr & "Sin conexión a la Base de Datos.")
            Me.ToolTip1.SetToolTip(Me.PictureBox1, "Conexión a Contabilidad Inactivada.  " & vbCr & modstrBDCnt)
            staCnx = "0"
            modIntCnx = 0
            mintCnt = 0
            Me.lblBDCnt.ForeColor = Color.Red
        Else
            Me.lblMsgBD.ForeColor = Color.Blue
            Me.lblMsgBD.Text = "Interfase a Contabilidad Activada.  " + modstrBDCnt + " con conexión."
            Me.ToolTip1.SetToolTip(Me.lblMsgBD, "Interfase a Contabilidad Activada." & vbCr & "Con conexión a la Base de Datos.")
            Me.ToolTip1.SetToolTip(Me.PictureBox1, "Conexión a Contabilidad Activada.  " & vbCr & modstrBDCnt)
            staCnx = "1"
            modIntCnx = 1
            mintCnt = 1
            Me.lblBDCnt.ForeColor = Color.Green
        End If

        ' Position 10 of modVecCom set to "0" disables the ledger link even when the connection
        ' succeeded, overriding the result above.
        If Mid(modVecCom, 10, 1) = "0" Then
            Me.lblMsgBD.ForeColor = Color.Red
            Me.lblMsgBD.Text = "Interfase a Contabilidad Inactivada. m " + modstrBDCnt + " sin conexión."
            Me.ToolTip1.SetToolTip(Me.lblMsgBD, "Interfase a Contabilidad Inactivada." & vbCr & "La conexión a la Base de Datos está " & vbCr & "inactivada en forma manual." & vbCr & "Opción en parámetros.")
            Me.ToolTip1.SetToolTip(Me.PictureBox1, "Conexión a Contabilidad Inactivada.  " & vbCr & modstrBDCnt)
            staCnx = "0"
            modIntCnx = 0
            mintCnt = 0
            Me.lblBDCnt.ForeColor = Color.Red
        End If

        ' modStaCnx receives the final state, after any override.
        modStaCnx = staCnx
    End Sub

    Private Sub txtCc1x_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCc1x.TextChanged

        ' The x boxes repeat the main entry pattern; a failed major lookup here selects the text
        ' for retyping instead of clearing it.
        If Len(Me.txtCc1x.Text) = txtCc1x.MaxLength Then
            strCtaContab = txtCc1x.Text
            strNomCta = "EXEC sp_NomMayor @Clave"
            Leer_NomCta()
            If strCtaM123 <> Nothing Then
                lblMayorx.Text = strCtaM123.Trim
                txtcc2x.Focus()
            Else
                MessageBox.Show("No existe la cuenta de mayor " + strCtaContab, "Cuenta contable no autorizada", MessageBoxButtons.OK, MessageBoxIcon.Error)
                txtCc1x.SelectAll()
                txtCc1x.Focus()
            End If
        End If
    End Sub

    Private Sub txtCc1x_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCc1x.KeyDown
        If e.KeyCode = Keys.Enter Then
            ' Enter moves on only with a full four-digit major segment; otherwise focus stays
            ' here.
            If Len(Me.txtCc1x.Text) = 4 Then
                txtcc2x.Focus()
            Else
                txtCc1x.Focus()
            End If
        End If
    End Sub

    Private Sub txtCc1x_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCc1x.KeyPress
        If e.KeyChar = ChrW(Keys.Enter) Or e.KeyChar = ChrW(Keys.Tab) Or e.KeyChar = ChrW(Keys.Escape) Then
            e.Handled = True
        ElseIf Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Then
            Exit Sub
        Else
            e.Handled = True
        End If
    End Sub

    Private Sub txtCc2x_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtcc2x.TextChanged

        ' Second-level lookup for the x account, keyed on the first two x segments.
        If Len(Me.txtcc2x.Text) = txtcc2x.MaxLength Then
            strCtaContab = txtCc1x.Text + " " + txtcc2x.Text
            strNomCta = "EXEC sp_NomSub @Clave"
            Leer_NomCta()
            If strCtaM123 <> Nothing Then
                lblSub1x.Text = strCtaM123.Trim
                txtcc3x.Focus()
            Else
                MessageBox.Show("No existe la cuenta contable " + strCtaContab, "Cuenta contable no autorizada", MessageBoxButtons.OK, MessageBoxIcon.Error)
                txtcc2x.Text = ""
                txtcc2x.SelectAll()
                txtcc2x.Focus()
            End If
        End If
    End Sub

    Private Sub txtCc2x_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtcc2x.KeyUp
        If (e.KeyCode = Keys.Up) Or (e.KeyCode = Keys.Escape) Then txtCc1x.Focus()
    End Sub

#End Region

End Class
