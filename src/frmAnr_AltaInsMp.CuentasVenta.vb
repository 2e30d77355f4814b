' Handles entry and checking of a four-level ledger account key typed into four text boxes,
' txtCc1x through txtcc4x, and shows each level's name in lblMayorx through lblSub3x. The
' handlers, Verifica_Ccx and the Exhibe_ routines share form-level state: strCtaContab holds the
' key being looked up, strNomCta the stored-procedure call that Leer_NomCta runs, strCtaM123 its
' result (empty means not found), strDesc a description, and bolExisteNivInf whether the key has
' sublevels. Verifica_Ccx must run before bolExisteNivInf is read, because it rebuilds
' strCtaContab through Agregar_espaciosx and resets the labels. The same class also formats three
' commission boxes, opens an account catalog picker, clears the boxes, sets up a progress bar and
' looks up a base input.
Option Strict Off
Option Explicit On

Imports System.Data.SqlClient
Imports System.Math
Imports VB = Microsoft.VisualBasic

Imports ZXing
Imports ZXing.Common

Partial Public Class frmAnr_AltaInsMp
    Inherits System.Windows.Forms.Form

    'Procedimientos para el tratamiento del 2do. nivel
    Private Sub txtCc2x_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtcc2x.KeyDown
        ' Holds the length of the level-two text, which picks which branch Enter takes.
        Dim intLong As Integer

        ' Only Enter is acted on here; the matching KeyPress handler swallows the Enter character,
        ' so it never reaches the text box.
        If e.KeyCode = System.Windows.Forms.Keys.Enter Then
            'Esta instrucción se utiliza para que el ENTER, tenga
            'el efecto de un TAB.
            intLong = Len(txtcc2x.Text)
            ' An empty level two means only the major account was given. It is looked up so its
            ' description can appear in the rejection, and focus stays here.
            If intLong = 0 Then
                strCtaContab = txtCc1x.Text
                Leer_CtaContab()
                strDescComp = strDesc
                MessageBox.Show("No se permiten movimientos a nivel cuenta de mayor. " & Chr(13) & "La cuenta " & txtCc1x.Text & " " & strDesc & Chr(13) & "es una cuenta de mayor. ", "Cuenta contable no autorizada", MessageBoxButtons.OK, MessageBoxIcon.Error)
                txtcc2x.Focus()
            ElseIf intLong = 1 Or intLong = 2 Or intLong = 3 Then
                ' StrDup left-pads the value with zeros to four characters: "7" becomes "0007" and
                ' "123" becomes "0123".
                txtcc2x.Text = StrDup(4 - Len(txtcc2x.Text), "0") & txtcc2x.Text
            ElseIf intLong = txtcc2x.MaxLength Then
                txtcc3x.Focus()
            End If

        End If

    End Sub
    ''' <summary>
    ''' Enter, Tab and Escape are consumed, digits and control keys such as Backspace pass through,
    ''' and any other character is discarded.
    ''' </summary>
    Private Sub txtCc2x_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtcc2x.KeyPress
        If e.KeyChar = ControlChars.Cr Or e.KeyChar = ControlChars.Tab Or e.KeyChar = Chr(27) Then
            e.Handled = True
        ElseIf Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Then
        Else
            e.Handled = True
        End If

    End Sub
    ''' <summary>
    ''' Level two cannot be filled in before level one, so focus is sent back to the empty first
    ''' box.
    ''' </summary>
    Private Sub txtCc2x_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtcc2x.GotFocus
        If Len(txtCc1x.Text) = 0 Then
            txtCc1x.Focus()
        End If

    End Sub
    'Procedimientos para el 3er. nível
    Private Sub txtCc3x_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtcc3x.TextChanged
        ' The lookup fires once the box is full. Zero padding from the KeyDown handler rewrites
        ' Text, so a padded value that reaches MaxLength also triggers it.
        If Len(txtcc3x.Text) = txtcc3x.MaxLength Then
            ' Builds the spaced three-part key, for example "1100 0001 0002", which sp_NomSubSub
            ' receives through PreparaStr.
            strCtaContab = txtCc1x.Text & " " & txtcc2x.Text & " " & txtcc3x.Text
            strNomCta = "EXEC sp_NomSubSub " & PreparaStr(strCtaContab)
            Leer_NomCta()
            ' In VB string comparison an empty string equals vbNullString, so both an empty and an
            ' unset result count as a missing account.
            If strCtaM123 <> vbNullString Then
                lblSub2x.Text = strCtaM123.Trim()
                txtcc4x.Focus()
            Else
                MessageBox.Show("No existe la cuenta contable " & strCtaContab, "Cuenta contable no autorizada", MessageBoxButtons.OK, MessageBoxIcon.Error)
                ' Clearing the text fires this handler again, but the length is then zero and no
                ' second lookup runs.
                txtcc3x.Text = ""
                txtcc3x.SelectAll()
                txtcc3x.Focus()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Up or Escape moves back to the previous level box.
    ''' </summary>
    Private Sub txtCc3x_KeyUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtcc3x.KeyUp
        If e.KeyCode = System.Windows.Forms.Keys.Up Or e.KeyCode = System.Windows.Forms.Keys.Escape Then
            txtcc2x.Focus()
        End If

    End Sub
    Private Sub txtCc3x_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtcc3x.KeyDown
        Dim intLong As Integer

        If e.KeyCode = System.Windows.Forms.Keys.Enter Then
            'Esta instrucción se utiliza para que el ENTER, tenga
            'el efecto de un TAB.
            intLong = Len(txtcc3x.Text)
            ' An empty level three means a two-level key was entered. Verifica_Ccx decides whether
            ' that key still has sublevels.
            If intLong = 0 Then
                Verifica_Ccx()
                If Not bolExisteNivInf Then
                    ' An existing account with no sublevels is accepted, and nothing further is
                    ' done.
                    If bolExisteCnt Then
                    Else
                        MessageBox.Show("No existe la cuenta contable " & strCtaContab, "Cuenta contable no autorizada", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        ' The level-two box is cleared so the user re-enters the second segment.
                        txtcc2x.Text = ""
                        txtcc2x.Focus()
                    End If
                Else
                    MessageBox.Show("Sólo se permiten movimientos a último nivel." & Chr(13) & "La cuenta " & Chr(13) & strCtaContab & " " & strDesc & Chr(13) & "tiene subcuentas. ", "Cuenta contable no autorizada", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    txtcc3x.Focus()
                End If
            ElseIf intLong = 1 Or intLong = 2 Or intLong = 3 Then
                ' Same four-digit zero padding as level two, for example "45" becomes "0045".
                txtcc3x.Text = StrDup(4 - Len(txtcc3x.Text), "0") & txtcc3x.Text
            ElseIf intLong = txtcc3x.MaxLength Then
                txtcc4x.Focus()
            End If

        End If

    End Sub
    Private Sub txtCc3x_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtcc3x.KeyPress
        If e.KeyChar = ControlChars.Cr Or e.KeyChar = ControlChars.Tab Or e.KeyChar = Chr(27) Then
            e.Handled = True
        ElseIf Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Then
        Else
            e.Handled = True
        End If

    End Sub
    ''' <summary>
    ''' Redirects focus to the first level that is not ready. If level two is empty, focus goes to
    ''' an empty level one, or to level two. If level one is not exactly four characters, level two
    ''' is also cleared.
    ''' </summary>
    Private Sub txtCc3x_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtcc3x.GotFocus

        If Len(txtcc2x.Text) = 0 Then
            If Len(txtCc1x.Text) = 0 Then
                txtCc1x.Focus()
            ElseIf Len(txtCc1x.Text) = 4 Then
                txtcc2x.Focus()
            Else
                txtcc2x.Text = ""
                txtcc2x.Focus()
            End If
        ElseIf Len(txtCc1x.Text) = 4 Then
            ' Levels one and two are both set, so focus stays on level three.
            txtcc3x.Focus()
        Else
            txtcc2x.Text = ""
            txtcc2x.Focus()
        End If

    End Sub
    Private Sub txtCc4x_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtcc4x.TextChanged
        If Len(txtcc4x.Text) = txtcc4x.MaxLength Then
            ' Full four-part key, 19 characters with its spaces, for example "1100 0001 0002
            ' 0003".
            strCtaContab = txtCc1x.Text & " " & txtcc2x.Text & " " & txtcc3x.Text & " " & txtcc4x.Text
            strNomCta = "EXEC sp_NomSubSubSub " & PreparaStr(strCtaContab)
            Leer_NomCta()
            If strCtaM123 <> vbNullString Then
                lblSub3x.Text = strCtaM123.Trim()
                ' strDesc is also set, so later messages that use strDesc show the level-four
                ' name.
                strDesc = strCtaM123.Trim()
            Else
                MessageBox.Show("No existe la cuenta contable " & strCtaContab, "Cuenta contable no autorizada", MessageBoxButtons.OK, MessageBoxIcon.Error)
                txtcc4x.Text = ""
                txtcc4x.SelectAll()
                txtcc4x.Focus()
            End If

        End If
    End Sub
    Private Sub txtCc4x_KeyUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtcc4x.KeyUp
        If e.KeyCode = System.Windows.Forms.Keys.Up Or e.KeyCode = System.Windows.Forms.Keys.Escape Then
            txtcc3x.Focus()
        End If

    End Sub
    Private Sub txtCc4x_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtcc4x.KeyDown
        Dim intLong As Integer

        If e.KeyCode = System.Windows.Forms.Keys.Enter Then
            'Esta instrucción se utiliza para que el ENTER, tenga
            'el efecto de un TAB.
            intLong = Len(txtcc4x.Text)
            If intLong = 0 Then
                ' An empty level four means the key has three levels. Verifica_Ccx runs the
                ' sublevel and existence checks on it.
                Verifica_Ccx()
                If Not bolExisteNivInf Then
                    If bolExisteCnt Then
                    Else
                        MessageBox.Show("No existe la cuenta contable " & strCtaContab, "Cuenta contable no autorizada", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        ' Only level four is cleared, so the first three segments are kept for
                        ' another try.
                        txtcc4x.Text = ""
                        txtcc4x.Focus()
                    End If
                Else
                    MessageBox.Show("Sólo se permiten movimientos a último nivel." & Chr(13) & "La cuenta " & Chr(13) & strCtaContab & " " & strDesc & Chr(13) & "tiene subcuentas. ", "Cuenta contable no autorizada", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    txtcc4x.Focus()
                End If
            ElseIf intLong = 1 Or intLong = 2 Or intLong = 3 Then
                txtcc4x.Text = StrDup(4 - Len(txtcc4x.Text), "0") & txtcc4x.Text
            ElseIf intLong = txtcc4x.MaxLength Then
                ' With four 4-digit segments, strClave has 16 characters, and Verifica_Ccx takes
                ' its 16 branch and ends by reading the full key. The label then shows the strDesc
                ' left by that read.
                Verifica_Ccx()
                lblSub3x.Text = Trim(strDesc)
            End If
        End If
    End Sub
    Private Sub txtCc4x_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtcc4x.KeyPress
        If e.KeyChar = ControlChars.Cr Or e.KeyChar = ControlChars.Tab Or e.KeyChar = Chr(27) Then
            e.Handled = True
        ElseIf Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Then
            ' Unlike the level-two and level-three handlers, allowed keystrokes here are also
            ' passed to the form's own OnKeyPress.
            MyBase.OnKeyPress(e)
        Else
            e.Handled = True
        End If

    End Sub
    ''' <summary>
    ''' Walks back to the first empty earlier level. If level three is filled, focus stays here, and
    ''' unlike level three there is no length check on level one.
    ''' </summary>
    Private Sub txtCc4x_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtcc4x.GotFocus

        If Len(txtcc3x.Text) = 0 Then
            If Len(txtcc2x.Text) = 0 Then
                If Len(txtCc1x.Text) = 0 Then
                    txtCc1x.Focus()
                Else
                    txtcc2x.Focus()
                End If
            Else
                txtcc3x.Focus()
            End If
        End If


    End Sub
    ''' <summary>
    ''' Concatenates the trimmed segments without spaces, so 8, 12 and 16 characters mean two, three
    ''' and four full levels.
    ''' </summary>
    Private Sub Verifica_Ccx()

        strClave = (txtCc1x.Text.Trim() & txtcc2x.Text.Trim() & txtcc3x.Text.Trim() & txtcc4x.Text.Trim()).Trim()

        ' Under Option Strict Off a nonzero length converts to True, and a zero length sends focus
        ' to level one.
        If Len(strClave) Then
            ' Agregar_espaciosx replaces strCtaContab with the spaced form of strClave, and the
            ' labels are cleared before the branches below refill them.
            Agregar_espaciosx()
            Inicializa_MensajeCuentax()
            ' The flag starts True. Lengths 8 and 12 pass it to Leer_NivelInf, the last two
            ' branches set it False, and any other length leaves it True. A one-level key of four
            ' digits is therefore reported as having subaccounts.
            bolExisteNivInf = True
            Select Case Len(strClave)
                Case 8
                    ' The full key is saved in strCtaContabAnt while strCtaContab is cut to a
                    ' prefix for Leer_CtaContab, then restored. For example, "1100 0001" is cut to
                    ' "1100".
                    strCtaContabAnt = strCtaContab
                    strCtaContab = Mid(strCtaContab, 1, 4)
                    Leer_CtaContab()
                    strDescComp = strDesc
                    lblMayorx.Text = strDesc
                    strCtaContab = strCtaContabAnt
                    ' Looks for direct children: rows whose first 9 characters equal this
                    ' two-level key and whose total length is 14, which is exactly one level
                    ' deeper.
                    strNivInf = "SELECT * FROM CntCat WHERE LEFT(CntCat_Clave,9) = " & PreparaStr(strCtaContab) & _
                                " AND LEN(CntCat_Clave)= " & PreparaStr("14") & ""
                    Leer_NivelInf()
                Case 12
                    strCtaContabAnt = strCtaContab
                    strCtaContab = Mid(strCtaContab, 1, 4)
                    Leer_CtaContab()
                    strDescComp = strDesc
                    lblMayorx.Text = strDesc
                    strCtaContab = strCtaContabAnt

                    strCtaContabAnt = strCtaContab
                    ' Position 5 is the separating space, so Mid(…,6,4) takes the second segment:
                    ' "1100 0001 0002" becomes "1100 0001".
                    strCtaContab = Mid(strCtaContab, 1, 4) & " " & Mid(strCtaContab, 6, 4)
                    Leer_CtaContab()
                    strDescComp = strDesc
                    lblSub1x.Text = strDesc
                    strCtaContab = strCtaContabAnt

                    ' Same child test one level down: the first 14 characters must match and the
                    ' total length must be 19.
                    strNivInf = "SELECT * FROM CntCat WHERE LEFT(CntCat_Clave,14) = " & PreparaStr(strCtaContab) & _
                                " AND LEN(CntCat_Clave)= " & PreparaStr("19") & ""
                    Leer_NivelInf()
                Case 16
                    'Mayor
                    strCtaContabAnt = strCtaContab
                    strCtaContab = Mid(strCtaContab, 1, 4)
                    Leer_CtaContab()
                    strDescComp = strDesc
                    lblMayorx.Text = strDesc
                    strCtaContab = strCtaContabAnt
                    'SubMayor
                    strCtaContabAnt = strCtaContab
                    strCtaContab = Mid(strCtaContab, 1, 4) & " " & Mid(strCtaContab, 6, 4)
                    Leer_CtaContab()
                    strDescComp = strDesc
                    lblSub1x.Text = strDesc
                    strCtaContab = strCtaContabAnt
                    'SubSubMayor
                    strCtaContabAnt = strCtaContab
                    ' Segments start at positions 1, 6 and 11, giving the 14-character three-level
                    ' prefix of the four-level key.
                    strCtaContab = Mid(strCtaContab, 1, 4) & " " & Mid(strCtaContab, 6, 4) & " " & Mid(strCtaContab, 11, 4)
                    Leer_CtaContab()
                    strDescComp = strDesc
                    lblSub2x.Text = strDesc
                    strCtaContab = strCtaContabAnt
                    ' A four-level key is the deepest level, so it has no sublevels.
                    bolExisteNivInf = False
                Case 19
                    'Mayor
                    strCtaContabAnt = strCtaContab
                    strCtaContab = Mid(strCtaContab, 1, 4)
                    Leer_CtaContab()
                    strDescComp = strDesc
                    lblMayorx.Text = strDesc
                    strCtaContab = strCtaContabAnt
                    'SubMayor
                    strCtaContabAnt = strCtaContab
                    strCtaContab = Mid(strCtaContab, 1, 4) & " " & Mid(strCtaContab, 6, 4)
                    Leer_CtaContab()
                    strDescComp = strDesc
                    lblSub1x.Text = strDesc
                    strCtaContab = strCtaContabAnt
                    'SubSubMayor
                    strCtaContabAnt = strCtaContab
                    strCtaContab = Mid(strCtaContab, 1, 4) & " " & Mid(strCtaContab, 6, 4) & " " & Mid(strCtaContab, 11, 4)
                    Leer_CtaContab()
                    strDescComp = strDesc
                    lblSub2x.Text = strDesc
                    strCtaContab = strCtaContabAnt
                    'SubSubSubMayor
                    strCtaContabAnt = strCtaContab
                    ' The fourth segment starts at position 16, so this rebuilds the full
                    ' 19-character key.
                    strCtaContab = Mid(strCtaContab, 1, 4) & " " & Mid(strCtaContab, 6, 4) & " " & Mid(strCtaContab, 11, 4) & " " & Mid(strCtaContab, 16, 4)
                    Leer_CtaContab()
                    strDescComp = strDesc
                    lblSub3x.Text = strDesc
                    strCtaContab = strCtaContabAnt
                    bolExisteNivInf = False
            End Select
            ' A final read on the restored full key leaves strDesc describing the whole key, which
            ' the callers' messages then use.
            Leer_CtaContab()
        Else
            ' Nothing was typed, so entry restarts at level one.
            txtCc1x.Focus()
        End If

    End Sub
    ''' <summary>
    ''' Turns the concatenated digits into the spaced key: "1100000100020003" becomes "1100 0001
    ''' 0002 0003". Lengths 1, 2 and 4 keep up to the first four characters, and any length not
    ''' listed leaves strCtaContab empty.
    ''' </summary>
    Private Sub Agregar_espaciosx()

        strClave = (txtCc1x.Text.Trim() & txtcc2x.Text.Trim() & txtcc3x.Text.Trim() & txtcc4x.Text.Trim()).Trim()
        strCtaContab = ""

        Select Case Len(strClave)

            Case 1, 2, 4
                strCtaContab = Mid(strClave, 1, 4)

            Case 8
                strCtaContab = Mid(strClave, 1, 4) & " " & Mid(strClave, 5, 4)

            Case 12
                strCtaContab = Mid(strClave, 1, 4) & " " & Mid(strClave, 5, 4) & " " & Mid(strClave, 9, 4)

            Case 16
                strCtaContab = Mid(strClave, 1, 4) & " " & Mid(strClave, 5, 4) & " " & Mid(strClave, 9, 4) & " " & Mid(strClave, 13, 4)

        End Select

    End Sub
    ''' <summary>
    ''' Blanks all four level labels so stale names from an earlier key are not shown.
    ''' </summary>
    Private Sub Inicializa_MensajeCuentax()
        lblMayorx.Text = ""
        lblSub1x.Text = ""
        lblSub2x.Text = ""
        lblSub3x.Text = ""
    End Sub
    ''' <summary>
    ''' Returns True only when the key built from the first three boxes names an existing account
    ''' with no sublevels. Each failure shows its own message first.
    ''' </summary>
    Private Function ValidaCtaContabX() As Boolean

        ' Trim drops the trailing separators of empty levels: "1100", " ", "", " " and "" give
        ' "1100", which has length 4.
        strCtaContab = (txtCc1x.Text & " " & txtcc2x.Text & " " & txtcc3x.Text).Trim()

        ' Lengths 4, 9 and 14 select how many levels to look up. Each Exhibe_ call overwrites
        ' strCtaM123, so the check below sees the last lookup's result.
        Select Case Len(strCtaContab)

            Case 4
                Exhibe_Mayorx()

            Case 9
                Exhibe_Mayorx()
                Exhibe_Sub1x()
            Case 14
                Exhibe_Mayorx()
                Exhibe_Sub1x()
                Exhibe_Sub2x()
            Case 19
                Exhibe_Mayorx()
                Exhibe_Sub1x()
                Exhibe_Sub2x()
                Exhibe_Sub3x()
            Case Else
                ' Any other length, for example a gap such as "1100  0002" of 10 characters,
                ' clears strCtaM123 to force the not-found message.
                strCtaM123 = ""

        End Select
        If strCtaM123 = vbNullString Then
            MessageBox.Show("No existe la cuenta contable " & strCtaContab, "Cuenta contable no autorizada", MessageBoxButtons.OK, MessageBoxIcon.Error)
            ValidaCtaContabX = False
            Exit Function
        End If
        ' Verifica_Ccx reads all four boxes and overwrites strCtaContab, so the message below
        ' shows its spaced key.
        Verifica_Ccx()
        If bolExisteNivInf Then
            MessageBox.Show("Sólo se permiten cuentas contables de último nivel." & Chr(13) & "La cuenta " & Chr(13) & strCtaContab & " " & strDesc & Chr(13) & "tiene subcuentas. ", "Cuenta contable no autorizada", MessageBoxButtons.OK, MessageBoxIcon.Error)
            ValidaCtaContabX = False
            Exit Function
        End If
        ValidaCtaContabX = True

    End Function
    ''' <summary>
    ''' Opens the catalog dialog modally and, after it closes, reads modClaveCnt. An empty value
    ''' means nothing was chosen. Any exception in this handler is caught and ignored.
    ''' </summary>
    Private Sub mnuConCatCtaCntVta_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuConCatCtaCntVta.Click
        'Este menu despliega la consulta de catálogo de cuentas
        ' tal cual se requiere. ya en la ventana que exhibe el
        'catálogo, solo se puede seleccionar la última cuenta de detalle
        Try

            Dim forma As New frmAnr_CatCtaDesMay
            forma.ShowDialog()
            forma.Dispose()

            ' Focus goes to txtCc1 in the other group of account boxes, not to txtCc1x.
            If modClaveCnt = "" Then
                'Enviar control de foco a la seccion de captura
                txtCc1.Focus()
            Else
                ' Splits the spaced key at positions 1, 6, 11 and 16, skipping the separators. If
                ' a box reaches its MaxLength, its TextChanged lookup also fires.
                txtCc1x.Text = Mid(modClaveCnt, 1, 4)
                txtcc2x.Text = Mid(modClaveCnt, 6, 4)
                txtcc3x.Text = Mid(modClaveCnt, 11, 4)
                txtcc4x.Text = Mid(modClaveCnt, 16, 4)
                Inicializa_MensajeCuentax()

                ' The chosen key is kept in strCtaContabX because Verifica_Ccx overwrites
                ' strCtaContab. Restoring it lets the Select below switch on the chosen key's
                ' length.
                strCtaContab = modClaveCnt
                strCtaContabX = strCtaContab
                Verifica_Ccx()
                strCtaContab = strCtaContabX
                Select Case Len(strCtaContab)
                    Case 4
                        Exhibe_Mayorx()
                    Case 9
                        Exhibe_Mayorx()
                        Exhibe_Sub1x()
                    Case 14
                        Exhibe_Mayorx()
                        Exhibe_Sub1x()
                        Exhibe_Sub2x()
                    Case 19
                        Exhibe_Mayorx()
                        Exhibe_Sub1x()
                        Exhibe_Sub2x()
                        Exhibe_Sub3x()
                End Select
            End If


        Catch ex As Exception
        End Try

    End Sub
    ''' <summary>
    ''' Looks up the major-account name from level one. It leaves strCtaContab as that prefix and
    ''' strCtaM123 holding the result, and blanks the label when nothing is found.
    ''' </summary>
    Private Sub Exhibe_Mayorx()
        strCtaContab = txtCc1x.Text
        strNomCta = "EXEC sp_NomMayor " & PreparaStr(strCtaContab)
        Leer_NomCta()
        If strCtaM123 <> vbNullString Then
            lblMayorx.Text = strCtaM123.Trim()
        Else
            lblMayorx.Text = ""
        End If
    End Sub
    ''' <summary>
    ''' Same lookup pattern for the two-level prefix through sp_NomSub.
    ''' </summary>
    Private Sub Exhibe_Sub1x()
        strCtaContab = txtCc1x.Text & " " & txtcc2x.Text
        strNomCta = "EXEC sp_NomSub " & PreparaStr(strCtaContab)
        Leer_NomCta()
        If strCtaM123 <> vbNullString Then
            lblSub1x.Text = strCtaM123.Trim()
        Else
            lblSub1x.Text = ""
        End If
    End Sub
    ''' <summary>
    ''' Same lookup pattern for the three-level prefix through sp_NomSubSub.
    ''' </summary>
    Private Sub Exhibe_Sub2x()
        strCtaContab = txtCc1x.Text & " " & txtcc2x.Text & " " & txtcc3x.Text
        strNomCta = "EXEC sp_NomSubSub " & PreparaStr(strCtaContab)
        Leer_NomCta()
        If strCtaM123 <> vbNullString Then
            lblSub2x.Text = strCtaM123.Trim()
        Else
            lblSub2x.Text = ""
        End If
    End Sub
    ''' <summary>
    ''' Same lookup pattern for the full four-level key through sp_NomSubSubSub.
    ''' </summary>
    Private Sub Exhibe_Sub3x()
        strCtaContab = txtCc1x.Text & " " & txtcc2x.Text & " " & txtcc3x.Text & " " & txtcc4x.Text
        strNomCta = "EXEC sp_NomSubSubSub " & PreparaStr(strCtaContab)
        Leer_NomCta()
        If strCtaM123 <> vbNullString Then
            lblSub3x.Text = strCtaM123.Trim()
        Else
            lblSub3x.Text = ""
        End If
    End Sub

    ''' <summary>
    ''' Empties both groups of account boxes. The length is then zero, so no TextChanged lookup
    ''' runs, and the name labels keep their current text.
    ''' </summary>
    Private Sub btnLimpiar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLimpiar.Click

        'limpiar la capa de ucGpoCta2C

        txtCc1.Text = ""
        txtCc2.Text = ""
        txtCc3.Text = ""
        txtCc4.Text = ""

        txtCc1x.Text = ""
        txtcc2x.Text = ""
        txtcc3x.Text = ""
        txtcc4x.Text = ""
    End Sub


    ''' <summary>
    ''' intMax must be set before this call because it becomes Maximum. With Step 1, each
    ''' PerformStep advances the bar by one unit.
    ''' </summary>
    Private Sub Parametros_ProgressBar()

        PBar1.Visible = True
        PBar1.Minimum = 0
        PBar1.Maximum = intMax
        PBar1.Value = 0
        PBar1.Step = 1

    End Sub

    ''' <summary>
    ''' Enter moves from the first commission box to the second.
    ''' </summary>
    Private Sub txtCms1_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCms1.KeyDown
        If e.KeyCode = System.Windows.Forms.Keys.Enter Then

            txtCms2.Focus()

        End If
    End Sub
    ''' <summary>
    ''' Digits, control keys, '.' and '-' are allowed anywhere, so text such as "1.2.3" can be
    ''' typed. The LostFocus handler normalizes it.
    ''' </summary>
    Private Sub txtCms1_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCms1.KeyPress
        If e.KeyChar = ControlChars.Cr Or e.KeyChar = ControlChars.Tab Or e.KeyChar = Chr(27) Then
            e.Handled = True
        ElseIf Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Or e.KeyChar = "."c Or e.KeyChar = "-"c Then
        Else
            e.Handled = True
        End If
    End Sub
    ''' <summary>
    ''' CDec parses the text and Format keeps one decimal: "7" becomes "7.0". Text that fails to
    ''' parse, such as "" or "-", becomes "0.0".
    ''' </summary>
    Private Sub txtCms1_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtCms1.LostFocus
        'Módulo que formatea el control txt
        Try
            txtCms1.Text = Format(CDec(txtCms1.Text), "##0.0")
        Catch ex As Exception
            txtCms1.Text = Format(0, "##0.0")
        End Try

        Try
            txtCms1.Text = Format(CDec(txtCms1.Text), "##0.0")
        Catch ex As Exception
            txtCms1.Text = Format(0, "##0.0")
        End Try
    End Sub

    ''' <summary>
    ''' Enter moves to the third commission box.
    ''' </summary>
    Private Sub txtCms2_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCms2.KeyDown
        If e.KeyCode = System.Windows.Forms.Keys.Enter Then

            txtCms3.Focus()

        End If
    End Sub
    ''' <summary>
    ''' Same character filter as the first commission box.
    ''' </summary>
    Private Sub txtCms2_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCms2.KeyPress
        If e.KeyChar = ControlChars.Cr Or e.KeyChar = ControlChars.Tab Or e.KeyChar = Chr(27) Then
            e.Handled = True
        ElseIf Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Or e.KeyChar = "."c Or e.KeyChar = "-"c Then
        Else
            e.Handled = True
        End If
    End Sub
    ''' <summary>
    ''' Same normalization as the first box: "15" becomes "15.0" and unparsable text becomes "0.0".
    ''' </summary>
    Private Sub txtCms2_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtCms2.LostFocus
        'Módulo que formatea el control txt
        Try
            txtCms2.Text = Format(CDec(txtCms2.Text), "##0.0")
        Catch ex As Exception
            txtCms2.Text = Format(0, "##0.0")
        End Try
        Try
            txtCms2.Text = Format(CDec(txtCms2.Text), "##0.0")
        Catch ex As Exception
            txtCms2.Text = Format(0, "##0.0")
        End Try
    End Sub

    ''' <summary>
    ''' Enter leaves the commission boxes and moves to txtGpoIng.
    ''' </summary>
    Private Sub txtCms3_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCms3.KeyDown
        If e.KeyCode = System.Windows.Forms.Keys.Enter Then

            txtGpoIng.Focus()

        End If
    End Sub
    ''' <summary>
    ''' Same character filter as the other commission boxes.
    ''' </summary>
    Private Sub txtCms3_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCms3.KeyPress
        If e.KeyChar = ControlChars.Cr Or e.KeyChar = ControlChars.Tab Or e.KeyChar = Chr(27) Then
            e.Handled = True
        ElseIf Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Or e.KeyChar = "."c Or e.KeyChar = "-"c Then
        Else
            e.Handled = True
        End If

    End Sub


    ''' <summary>
    ''' Same one-decimal normalization, with "0.0" for text CDec cannot parse.
    ''' </summary>
    Private Sub txtCms3_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtCms3.LostFocus
        'Módulo que formatea el control txt
        Try
            txtCms3.Text = Format(CDec(txtCms3.Text), "##0.0")
        Catch ex As Exception
            txtCms3.Text = Format(0, "##0.0")
        End Try


        Try
            txtCms3.Text = Format(CDec(txtCms3.Text), "##0.0")
        Catch ex As Exception
            txtCms3.Text = Format(0, "##0.0")
        End Try
    End Sub

    ''' <summary>
    ''' Looks up the base input only once the code is complete, then checks bolExisteInsBas
    ''' afterwards. If it is missing, the program beeps, flags the box with ErrorProv and clears the
    ''' text and its name label. Clearing refires this handler at length zero, which does nothing.
    ''' </summary>
    Private Sub txtInsBas_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtInsBas.TextChanged

        If Len(txtInsBas.Text) = txtInsBas.MaxLength Then
            Leer_InsBas()
            If Not bolExisteInsBas Then
                If txtInsBas.Text <> "" Then
                    Beep()
                    ErrorProv.SetError(Me.txtInsBas, "No existe el insumo base")
                    Me.txtInsBas.Text = ""
                    Me.lblInsBas.Text = ""
                Else
                    ErrorProv.SetError(Me.txtInsBas, "")
                End If
            Else
                ErrorProv.SetError(Me.txtInsBas, "")
            End If
            ' Focus is returned to the box after every complete entry, whether or not it was
            ' found.
            Me.txtInsBas.Focus()
        End If
    End Sub


End Class
