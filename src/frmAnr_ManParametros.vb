Option Strict Off
Option Explicit On
Imports System.Data.SqlClient

''' <summary>
''' Parameters of the operation (row '0001' of OpePrm in BDOpe) that the yield forms read: the
''' exchange rate, the default purchase warehouse, the branch, the comment
''' item, the VAT account, the accounting interface switch (position 10 of OpePrm_VecFac), the check
''' of the accounting date window (position 120 of OpePrm_VecCom) and that window. Grabar writes
''' them, hands them on in the globals that Leer_Parametros fills and logs the change. Cancelar
''' changes nothing. The operating month is left to Definir período (frmAnr_ManPeriodo).
''' </summary>
Public Class frmAnr_ManParametros

    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' This is the only OpePrm key that the form reads and writes.
    ''' </summary>
    Private strClave As String = "0001"
    ''' <summary>
    ''' Both vectors are written back whole, so every position other than the two flags this form
    ''' edits is kept as read.
    ''' </summary>
    Private strVecFac As String
    Private strVecCom As String

    Private Sub frmAnr_ManParametros_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim claLogoSierra As claseLogoSierra

        ' The parameters are read before the icon is set, so every control is filled before the
        ' form appears.
        Leer_Parametros()

        claLogoSierra = New claseLogoSierra
        claLogoSierra.clase_ExhibeLogo()
        Try
            Me.Icon = claLogoSierra.clase_icon
        Catch ex As Exception
        End Try

        txtTca.Focus()
    End Sub

    Private Sub Leer_Parametros()
        Dim strPrm As String

        ' The order of the columns matters: the reader below takes them by ordinal, 0 to 9.
        strPrm = "SELECT OpePrm_Tca, OpePrm_AlmCom, OpePrm_NumSuc, OpePrm_Coment, " & _
                 "OpePrm_CtaIva, OpePrm_NomCtaIva, OpePrm_VecFac, OpePrm_VecCom, OpePrm_FecCon1, OpePrm_FecCon2 " & _
                 "FROM OpePrm WHERE OpePrm_Cve = @Cve"
        Try
            Using cnnBDOpe As New SqlConnection(modstrcnnBDOpe)
                Dim cmdPrm As New SqlCommand(strPrm, cnnBDOpe)
                cmdPrm.Parameters.AddWithValue("@Cve", strClave)
                cnnBDOpe.Open()
                Using darPrm As SqlDataReader = cmdPrm.ExecuteReader()
                    If darPrm.Read() Then
                        ' The exchange rate is shown with four decimals, so 17.5 appears as
                        ' "17.5000". A null leaves the box as designed.
                        If Not darPrm.IsDBNull(0) Then txtTca.Text = darPrm.GetDecimal(0).ToString("0.0000")
                        txtAlmCom.Text = Texto(darPrm, 1)
                        txtNumSuc.Text = Texto(darPrm, 2)
                        txtComent.Text = Texto(darPrm, 3)
                        txtCtaIva.Text = Texto(darPrm, 4)
                        txtNomCtaIva.Text = Texto(darPrm, 5)
                        strVecFac = Texto(darPrm, 6)
                        strVecCom = Texto(darPrm, 7)
                        ' Null dates leave each picker at its current value.
                        If Not darPrm.IsDBNull(8) Then dtpFecCon1.Value = darPrm.GetDateTime(8)
                        If Not darPrm.IsDBNull(9) Then dtpFecCon2.Value = darPrm.GetDateTime(9)
                    End If
                End Using
            End Using
        Catch ex As Exception
            ' If the read fails, both vectors stay Nothing. The padding below still turns them
            ' into 250 zeros.
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        ' The vectors are kept at their full 250 positions, so their flags can be set in place.
        strVecFac = (strVecFac & "").PadRight(250, "0"c)
        strVecCom = (strVecCom & "").PadRight(250, "0"c)
        ' Mid is 1-based. The box is checked only when character 10 is "1"; any other character
        ' leaves it unchecked.
        chkIntCnt.Checked = (Mid(strVecFac, 10, 1) = "1")
        chkValFec.Checked = (Mid(strVecCom, 120, 1) = "1")
    End Sub

    ''' <summary>
    ''' A null becomes "" and a string is trimmed. GetString requires the column to be a string
    ''' type.
    ''' </summary>
    Private Function Texto(ByVal darPrm As SqlDataReader, ByVal intCol As Integer) As String
        If darPrm.IsDBNull(intCol) Then Return ""
        Return darPrm.GetString(intCol).Trim
    End Function

    Private Sub btnGrabar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGrabar.Click
        Dim decTca As Decimal
        Dim strDatos As String

        ' The dates are checked before anything is padded or written, so a reversed window changes
        ' nothing.
        If dtpFecCon1.Value.Date > dtpFecCon2.Value.Date Then
            Beep()
            MessageBox.Show("La fecha inicial del período contable es mayor que la final.", "Parámetros", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            dtpFecCon1.Focus()
            Exit Sub
        End If

        ' Val reads the leading number with a period as the decimal point, so "abc" gives 0 and
        ' "17.5x" gives 17.5.
        decTca = CDec(Val(txtTca.Text))
        ' Keys are padded to three digits, so "5" becomes "005". The boxes are rewritten so the
        ' padded value shows.
        If txtAlmCom.Text.Trim <> "" Then txtAlmCom.Text = StrDup(3 - Len(txtAlmCom.Text.Trim), "0") & txtAlmCom.Text.Trim
        If txtNumSuc.Text.Trim <> "" Then txtNumSuc.Text = StrDup(3 - Len(txtNumSuc.Text.Trim), "0") & txtNumSuc.Text.Trim
        ' The Mid statement replaces one character in place. This relies on Leer_Parametros having
        ' padded both vectors to 250 characters.
        Mid(strVecFac, 10, 1) = If(chkIntCnt.Checked, "1", "0")
        Mid(strVecCom, 120, 1) = If(chkValFec.Checked, "1", "0")

        strDatos = "UPDATE OpePrm SET OpePrm_Tca = @Tca, OpePrm_AlmCom = @AlmCom, " & _
                   "OpePrm_NumSuc = @NumSuc, OpePrm_Coment = @Coment, OpePrm_CtaIva = @CtaIva, " & _
                   "OpePrm_NomCtaIva = @NomCtaIva, OpePrm_VecFac = @VecFac, OpePrm_VecCom = @VecCom, " & _
                   "OpePrm_FecCon1 = @Fec1, OpePrm_FecCon2 = @Fec2 WHERE OpePrm_Cve = @Cve"
        Try
            Using cnnBDOpe As New SqlConnection(modstrcnnBDOpe)
                Dim cmdPrm As New SqlCommand(strDatos, cnnBDOpe)
                cmdPrm.Parameters.AddWithValue("@Tca", decTca)
                cmdPrm.Parameters.AddWithValue("@AlmCom", txtAlmCom.Text.Trim)
                cmdPrm.Parameters.AddWithValue("@NumSuc", txtNumSuc.Text.Trim)
                cmdPrm.Parameters.AddWithValue("@Coment", txtComent.Text.Trim)
                cmdPrm.Parameters.AddWithValue("@CtaIva", txtCtaIva.Text.Trim)
                cmdPrm.Parameters.AddWithValue("@NomCtaIva", txtNomCtaIva.Text.Trim)
                cmdPrm.Parameters.AddWithValue("@VecFac", strVecFac)
                cmdPrm.Parameters.AddWithValue("@VecCom", strVecCom)
                cmdPrm.Parameters.AddWithValue("@Fec1", dtpFecCon1.Value.Date)
                cmdPrm.Parameters.AddWithValue("@Fec2", dtpFecCon2.Value.Date)
                cmdPrm.Parameters.AddWithValue("@Cve", strClave)
                cnnBDOpe.Open()
                cmdPrm.ExecuteNonQuery()
            End Using
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            ' On failure no global is changed and nothing is logged. The form stays open with the
            ' user's entries.
            Exit Sub
        End Try

        ' The same globals Leer_Parametros fills from these columns.
        modTca = If(decTca = 0, 1, decTca)
        modAlmCom = txtAlmCom.Text.Trim
        mNumSuc = txtNumSuc.Text.Trim
        modComent = txtComent.Text.Trim
        modCtaIva = txtCtaIva.Text.Trim
        modNomCtaIva = txtNomCtaIva.Text.Trim
        modVecFac = strVecFac
        modVecCom = strVecCom
        ' This form does not edit the 12 characters at position 150, but mMesAud is taken again
        ' from the vector just written.
        mMesAud = Mid(modVecCom, 150, 12)
        mdatConFec1 = dtpFecCon1.Value.Date
        mdatConFec2 = dtpFecCon2.Value.Date

        ' Registra_seguridad takes its type and text from these globals, so both must be set
        ' before the call.
        strTipo = "M"
        strActividad = "Parámetros"
        Registra_seguridad()

        Me.Close()
    End Sub

    Private Sub btnCancelar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancelar.Click
        Me.Close()
    End Sub
End Class
