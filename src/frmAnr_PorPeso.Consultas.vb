' Loads, checks and updates the data behind the weight-based form through SQL Server commands.
' Most routines open a form-level connection, run one query, copy the result into shared form
' fields or controls, and close the connection again in Finally. Results pass between methods
' through those shared fields: strClaveIns sets the item looked up, decTca holds the rate
' Convierte_a_Pesos applies, and bolExisteIns, bolExisteAlm, bolExisteDoc and bolExisteCtoIns
' report whether the last lookup found a row. Some routines expect the caller to have already
' filled strDatos, strAlm or strClaveIns, or to have opened cnnBDOpe or cnnBDOpeIns.
Imports System.Data.OleDb
Imports System.Text
Partial Public Class frmAnr_PorPeso
    Inherits System.Windows.Forms.Form

#Region "Declaraciones"
    ''' <summary>
    ''' Set by Leer_Costo_PorIva and read by Carga_Costo, so a row's cost is only overwritten when
    ''' its item was found.
    ''' </summary>
    Private bolExisteCtoIns As Boolean

#End Region

#Region "Subs y Funciones"

    ''' <summary>
    ''' Runs the statement in strDatos on cnnBDOpe as it is, without opening or closing it, so the
    ''' caller must already have the connection open and remains responsible for closing it.
    ''' </summary>
    Private Sub Actualiza_datos2()
        Try
            cmdDatos = New SqlClient.SqlCommand(strDatos, cnnBDOpe)
            cmdDatos.ExecuteNonQuery()
        Catch ex As Exception
            ' Inside a Catch, VB fills the Err object from the caught exception, so Err.Number and
            ' Err.Description describe the failed command.
            MessageBox.Show("Error al actualizar datos:" & Err.Number & " " & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            cmdDatos.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Walks every row of davCdxR and copies its aIns value into strClaveIns. When the loop ends,
    ''' strClaveIns holds the key of the last row, and an empty view leaves it unchanged.
    ''' </summary>
    Private Sub Calcula_totalR()
        intReg = davCdxR.Count.ToString

        If intReg > 0 Then
            For intI = 1 To intReg
                strClaveIns = davCdxR(intI - 1).Item("aIns")
            Next
        End If
    End Sub
    ''' <summary>
    ''' Fills the aCto column of every loaded row with the item's cost from OpeIns. Each row's key
    ''' goes into strClaveIns before Leer_Costo_PorIva runs, because that method reads the key from
    ''' the shared field.
    ''' </summary>
    Private Sub Carga_Costo()
        If davCdx.Count > 0 Then
            ' The table rows are read by the same position as the view count, so row intI of
            ' tblCdx is the one updated.
            For intI = 0 To davCdx.Count - 1
                Try
                    dr1 = dasCdx.Tables("tblCdx").Rows.Item(intI)
                    Try
                        strClaveIns = dr1("aIns")
                        Leer_Costo_PorIva()
                        ' When the item is missing, the row keeps its previous cost. Errors on a
                        ' single row are swallowed so the remaining rows are still processed.
                        If bolExisteCtoIns Then dr1("aCto") = decCto
                    Catch ex As Exception

                    End Try
                Catch ex As Exception
                    MessageBox.Show(ex.Message.ToString)
                End Try
            Next
        End If
    End Sub
    ''' <summary>
    ''' Multiplies every row's aUni by the current exchange rate. For example, aUni 10 with a rate
    ''' of 17.5 becomes 175. Running it twice multiplies twice, so it must only run once per load.
    ''' </summary>
    Private Sub Convierte_a_Pesos()
        ' Refreshes decTca from txtTca first, so the rate currently on screen is the one applied,
        ' never below 1.
        Tipo_de_Cambio()
        If davCdx.Count > 0 Then
            For intI = 0 To davCdx.Count - 1
                Try
                    dr1 = dasCdx.Tables("tblCdx").Rows.Item(intI)
                    Try
                        strClaveIns = dr1("aIns")
                        dr1("aUni") = dr1("aUni") * decTca
                    Catch ex As Exception

                    End Try
                Catch ex As Exception
                    MessageBox.Show(ex.Message.ToString)
                End Try
            Next
        End If
    End Sub
    ''' <summary>
    ''' Unlike Actualiza_datos2, this owns the connection. It opens cnnBDOpe, runs strDatos, then
    ''' closes and disposes it even when the command fails.
    ''' </summary>
    Private Sub Actualiza_datos()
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
            cnnBDOpe.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Loads the vwMov rows whose aCve equals a string of eighteen "0" characters into dasCdx under
    ''' the name tblCdx, and binds the grid to the table's default view.
    ''' </summary>
    Private Sub Exhibe_Doc()
        ' StrDup builds the eighteen-character key from repeated "0" characters, and it overwrites
        ' the shared strClave that ValidaCampos and Leer_Doc also use.
        strClave = StrDup(18, "0")
        Try
            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()
            strCdx = "SELECT * FROM vwMov WHERE aCve = " & PreparaStr(strClave)

            dapCdx.SelectCommand = New SqlClient.SqlCommand(strCdx, cnnBDOpe)
            dasCdx = New DataSet
            dapCdx.Fill(dasCdx, "tblCdx")
            datCdx = dasCdx.Tables("tblCdx")
            If Not dasCdx Is Nothing Then
                davCdx = New DataView
                ' The DataView created on the line above is replaced at once by the table's
                ' DefaultView, so the grid and davCdx share that view.
                davCdx = dasCdx.Tables("tblCdx").DefaultView
                grdCdx.DataSource = davCdx
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            dapCdx.Dispose()
            dasCdx.Dispose()
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Does the same load as Exhibe_Doc but into the separate dasCdxR/davCdxR set, which is not
    ''' bound to any grid and is read by Calcula_totalR.
    ''' </summary>
    Private Sub Exhibe_DocR()
        strClave = StrDup(18, "0")
        Try
            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()
            strCdxR = "SELECT * FROM vwMov WHERE aCve = " & PreparaStr(strClave)
            dapCdxR.SelectCommand = New SqlClient.SqlCommand(strCdxR, cnnBDOpe)
            dasCdxR = New DataSet
            dapCdxR.Fill(dasCdxR, "tblCdxR")
            datCdxR = dasCdxR.Tables("tblCdxR")
            If Not dasCdxR Is Nothing Then
                davCdxR = New DataView
                davCdxR = dasCdxR.Tables("tblCdxR").DefaultView
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            dapCdxR.Dispose()
            dasCdxR.Dispose()
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Reloads tblCdx inside the existing dasCdx instead of creating a new DataSet. Clear empties
    ''' the rows first, so Fill does not add the new rows on top of the old ones.
    ''' </summary>
    Private Sub Carga_FormatoCdx()
        strClave = StrDup(18, "0")
        Try
            dasCdx.Clear()
            ' Uses its own cnnBDOpeCdx connection rather than cnnBDOpe, so it does not touch the
            ' connection the lookup routines open and close.
            cnnBDOpeCdx.ConnectionString = modstrcnnBDOpe
            cnnBDOpeCdx.Open()
            strCdx = "SELECT * FROM vwMov WHERE aCve  = " & PreparaStr(strClave)

            dapCdx.SelectCommand = New SqlClient.SqlCommand(strCdx, cnnBDOpeCdx)
            dapCdx.Fill(dasCdx, "tblCdx")

            davCdx = New DataView
            davCdx = dasCdx.Tables("tblCdx").DefaultView
            grdCdx.DataSource = davCdx

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            dapCdx.Dispose()
            cnnBDOpeCdx.Close()
            cnnBDOpeCdx.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Checks the form before saving and returns False at the first failure, with an ErrorProvider
    ''' mark on the offending control. On success it builds strClave for Leer_Doc.
    ''' </summary>
    Private Function ValidaCampos() As Boolean
        ' The recoverable amount must equal the total weight exactly. For example, a total of
        ' 120.50 against a recoverable of 120.5 passes, because both convert to the same Decimal.
        If CDec(lblTotPeso.Text) <> CDec(txtRec.Text) Then
            Beep()
            ErrorProv.SetError(lblTotPeso, "No coincide el Recuperable con el peso total.")
            Return False
        Else
            ErrorProv.SetError(lblTotPeso, "")
        End If

        If Len(txtFac.Text) = 0 Then
            Beep()
            ErrorProv.SetError(txtFac, "Este campo requiere información")
            txtFac.Focus()
            Return False
        Else
            ErrorProv.SetError(txtFac, "")
        End If

        ' The key is the movement type followed by the two warehouse codes and the invoice, each
        ' trimmed. For example, "E", "01", "02" and "123" give "E0102123".
        strClave = strTipoMov & txtAlm.Text.Trim & txtAld.Text.Trim & txtFac.Text.Trim

        Return True
    End Function

    ''' <summary>
    ''' Puts the default warehouse and exchange rate on screen. The rate is shown with four
    ''' decimals, so 17.5 displays as "17.5000".
    ''' </summary>
    Private Sub Exhibe_Parametros()
        txtAlm.Text = modAlmCom
        strAlm = "SELECT * FROM OpeAlm WHERE OpeAlm_Clave = " & PreparaStr(txtAlm.Text)
        Leer_Almacen()

        txtTca.Text = Format(modTca, "###0.0000")

        ' The exchange-rate frame can only be edited when the sixth character of modVecCom is not
        ' "0".
        If Mid(modVecCom, 6, 1) = "0" Then
            fraTipCam.Enabled = False
        Else
            fraTipCam.Enabled = True
        End If

        txtFac.Focus()
    End Sub

    ''' <summary>
    ''' Enables entry after the source warehouse is accepted. The save option is only turned on when
    ''' the grid already holds rows.
    ''' </summary>
    Private Sub Proceso_claveAlm()
        ActivarInactivar_controles(True)
        ActivarInactivar_Insumo(True)
        ActivarInactivar_BotonesInsumo(False)

        If davCdx.Count > 0 Then
            ActivarInactivar_Grabar(True)
        Else
            ActivarInactivar_Grabar(False)
        End If

        ' Leer_Almacen takes its query from strAlm, so the statement must be set before the call.
        strAlm = "SELECT * FROM OpeAlm WHERE OpeAlm_Clave = " & PreparaStr(txtAlm.Text)
        Leer_Almacen()
        lblAlm.Text = strAlmacen
        txtTipIns.Focus()
    End Sub

    ''' <summary>
    ''' Looks up the destination warehouse. Leer_Almacen does not clear strAlmacen when nothing is
    ''' found, so bolExisteAlm is checked here to show an empty name instead of the name left over
    ''' from an earlier lookup.
    ''' </summary>
    Private Sub Proceso_claveAlmD()

        strAlm = "SELECT * FROM OpeAlm WHERE OpeAlm_Clave = " & PreparaStr(txtAld.Text)
        Leer_Almacen()
        lblAld.Text = If(bolExisteAlm, strAlmacen, "")
        txtTipIns.Focus()

    End Sub

    ''' <summary>
    ''' Sets bolExisteDoc to True when OpeRen already has any row whose folio equals the invoice
    ''' text; only the reader is used for the check.
    ''' </summary>
    Private Sub Leer_DocRen()
        Try
            bolExisteDoc = False
            cnnBDOpeDoc.ConnectionString = modstrcnnBDOpe
            cnnBDOpeDoc.Open()
            strDoc = "SELECT * FROM OpeRen WHERE OpeRen_Fol = @Fol"
            cmdDoc = New SqlClient.SqlCommand(strDoc, cnnBDOpeDoc)
            cmdDoc.Parameters.AddWithValue("@Fol", txtFac.Text)
            dapDoc.SelectCommand = New SqlClient.SqlCommand(strDoc, cnnBDOpeDoc)
            dapDoc.SelectCommand.Parameters.AddWithValue("@Fol", txtFac.Text)
            darDoc = cmdDoc.ExecuteReader
            If darDoc.HasRows Then
                If darDoc.Read Then
                    bolExisteDoc = True
                End If
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            cmdDoc.Dispose()
            dapDoc.Dispose()
            If darDoc IsNot Nothing Then darDoc.Close()
            cnnBDOpeDoc.Close()
            cnnBDOpeDoc.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Sets bolExisteDoc to True when OpeDoc already has a document with the key that ValidaCampos
    ''' built in strClave, so that method must run first.
    ''' </summary>
    Private Sub Leer_Doc()
        Try
            bolExisteDoc = False
            cnnBDOpeDoc.ConnectionString = modstrcnnBDOpe
            cnnBDOpeDoc.Open()
            strDoc = "SELECT * FROM OpeDoc WHERE OpeDoc_Cve = @Cve"
            cmdDoc = New SqlClient.SqlCommand(strDoc, cnnBDOpeDoc)
            cmdDoc.Parameters.AddWithValue("@Cve", strClave)
            dapDoc.SelectCommand = New SqlClient.SqlCommand(strDoc, cnnBDOpeDoc)
            dapDoc.SelectCommand.Parameters.AddWithValue("@Cve", strClave)
            darDoc = cmdDoc.ExecuteReader
            If darDoc.HasRows Then
                If darDoc.Read Then
                    bolExisteDoc = True
                End If
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            cmdDoc.Dispose()
            dapDoc.Dispose()
            If darDoc IsNot Nothing Then darDoc.Close()
            cnnBDOpeDoc.Close()
            cnnBDOpeDoc.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Looks up the item typed in the X boxes and fills its description, unit, unit price and stock
    ''' display. Prices here are calculated for the source warehouse in txtAlm.
    ''' </summary>
    Private Sub Leer_InsX()
        strNomIns = ""

        ' Tipo_de_Cambio runs before the lookup so decTca is current for whatever the later calls
        ' use.
        Tipo_de_Cambio()

        strClaveIns = txtTipInsX.Text & txtInsX.Text
        Try
            bolExisteIns = False
            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()
            strIns = "SELECT * FROM OpeIns WHERE OpeIns_Cve = @Cve"
            cmdIns = New SqlClient.SqlCommand(strIns, cnnBDOpe)
            cmdIns.Parameters.AddWithValue("@Cve", strClaveIns)
            dapIns.SelectCommand = New SqlClient.SqlCommand(strIns, cnnBDOpe)
            dapIns.SelectCommand.Parameters.AddWithValue("@Cve", strClaveIns)
            darIns = cmdIns.ExecuteReader
            If darIns.HasRows Then
                If darIns.Read Then
                    Try
                        ' Column 1 is read as the description. A null or non-string value throws,
                        ' and that case is caught to leave the label empty.
                        lblInsX.Text = darIns.GetString(1).Trim
                    Catch ex As Exception
                        lblInsX.Text = ""
                    End Try
                    strNomIns = lblInsX.Text

                    Try
                        lblUniX.Text = darIns.GetString(2).Trim
                    Catch ex As Exception
                        lblUniX.Text = ""

                    End Try

                    txtUniX.Enabled = True

                    ' When the 110th character of modVecCom is "1", the unit price comes from
                    ' claCtoPrm. It reads the warehouse and item through the shared mAlm, mCveIns
                    ' and mClave fields and returns the result in mDecCtoPrm. Otherwise column 4
                    ' of OpeIns is used.
                    If Mid(modVecCom, 110, 1) = "1" Then
                        mAlm = txtAlm.Text
                        mCveIns = txtTipInsX.Text & txtInsX.Text
                        If mCveIns = "" Then mCveIns = strClaveIns
                        mClave = mAlm & mCveIns
                        claCtoPrm.Calcular_CtoPrm()
                        decUni = mDecCtoPrm
                    Else
                        Try
                            decUni = darIns.GetDecimal(4)
                        Catch ex As Exception
                            decUni = 0
                        End Try
                    End If
                    txtUniX.Text = Format(decUni, "#,##0.0000").ToString

                    Autoriza_UnitarioX()

                    Try
                        ' Column 14 goes into strTiv, and "1" is used when it cannot be read as a
                        ' string.
                        strTiv = darIns.GetString(14).Trim
                    Catch ex As Exception
                        strTiv = "1"
                    End Try
                    ' Stock is only displayed when the 19th character of modVecCom is "1".
                    If Mid(Module1.modVecCom, 19, 1) = "1" Then
                        Exhibe_ExistenciasX()
                    End If

                    bolExisteIns = True
                Else
                    lblInsX.Text = ""
                    txtCanX.Text = ""
                    lblUniX.Text = ""
                    lblExiX.Text = ""
                    txtUniX.Text = ""
                End If
            Else
                ' An unknown item clears the same fields as the no-row branch above, and
                ' bolExisteIns stays False.
                lblInsX.Text = ""
                txtCanX.Text = ""
                lblUniX.Text = ""
                lblExiX.Text = ""
                txtUniX.Text = ""
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            cmdIns.Dispose()
            dapIns.Dispose()
            If darIns IsNot Nothing Then darIns.Close()
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
        End Try

    End Sub

    ''' <summary>
    ''' Does the same as Leer_InsX for the main item boxes, with one difference: the calculated
    ''' price uses the destination warehouse in txtAld instead of txtAlm.
    ''' </summary>
    Private Sub Leer_Ins()
        strNomIns = ""

        Tipo_de_Cambio()

        strClaveIns = txtTipIns.Text & txtIns.Text
        Try
            bolExisteIns = False
            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()
            strIns = "SELECT * FROM OpeIns WHERE OpeIns_Cve = @Cve"
            cmdIns = New SqlClient.SqlCommand(strIns, cnnBDOpe)
            cmdIns.Parameters.AddWithValue("@Cve", strClaveIns)
            dapIns.SelectCommand = New SqlClient.SqlCommand(strIns, cnnBDOpe)
            dapIns.SelectCommand.Parameters.AddWithValue("@Cve", strClaveIns)
            darIns = cmdIns.ExecuteReader
            If darIns.HasRows Then
                If darIns.Read Then
                    Try
                        lblIns.Text = darIns.GetString(1).Trim
                    Catch ex As Exception
                        lblIns.Text = ""
                    End Try
                    strNomIns = lblIns.Text

                    Try
                        lblUni.Text = darIns.GetString(2).Trim
                    Catch ex As Exception
                        lblUni.Text = ""
                    End Try

                    If Mid(modVecCom, 110, 1) = "1" Then
                        mAlm = txtAld.Text
                        mCveIns = txtTipIns.Text & txtIns.Text
                        If mCveIns = "" Then mCveIns = strClaveIns
                        mClave = mAlm & mCveIns
                        claCtoPrm.Calcular_CtoPrm()
                        decUni = mDecCtoPrm
                    Else
                        Try
                            decUni = darIns.GetDecimal(4)
                        Catch ex As Exception
                            decUni = 0
                        End Try
                    End If
                    txtUni.Text = Format(decUni, "#,##0.0000").ToString

                    Autoriza_Unitario()

                    Try
                        strTiv = darIns.GetString(14).Trim
                    Catch ex As Exception
                        strTiv = "1"
                    End Try
                    If Mid(Module1.modVecCom, 19, 1) = "1" Then
                        Exhibe_Existencias()
                    End If

                    bolExisteIns = True
                Else
                    lblIns.Text = ""
                    txtCan.Text = ""
                    lblUni.Text = ""
                    lblExi2.Text = ""
                    txtUni.Text = ""
                End If
            Else
                lblIns.Text = ""
                txtCan.Text = ""
                lblUni.Text = ""
                lblExi2.Text = ""
                txtUni.Text = ""
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            cmdIns.Dispose()
            dapIns.Dispose()
            If darIns IsNot Nothing Then darIns.Close()
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Fills strDes, strUni, decUni and strTiv for the item already placed in strClaveIns, without
    ''' touching any control. It uses cnnBDOpeIns but never opens or closes it, so the caller must
    ''' open that connection first and close it afterwards.
    ''' </summary>
    Private Sub Leer_Ins2()

        Tipo_de_Cambio()

        Try
            bolExisteIns = False
            strIns = "SELECT * FROM OpeIns WHERE OpeIns_Cve = @Cve"
            cmdIns = New SqlClient.SqlCommand(strIns, cnnBDOpeIns)
            cmdIns.Parameters.AddWithValue("@Cve", strClaveIns)
            dapIns.SelectCommand = New SqlClient.SqlCommand(strIns, cnnBDOpeIns)
            dapIns.SelectCommand.Parameters.AddWithValue("@Cve", strClaveIns)
            darIns = cmdIns.ExecuteReader
            If darIns.HasRows Then
                If darIns.Read Then
                    Try
                        strDes = darIns.GetString(1).Trim
                    Catch ex As Exception
                        strDes = ""
                    End Try

                    Try
                        strUni = darIns.GetString(2).Trim
                    Catch ex As Exception
                        strUni = ""
                    End Try

                    Try
                        decUni = darIns.GetDecimal(4)
                    Catch ex As Exception
                        decUni = 0
                    End Try

                    Try
                        strTiv = darIns.GetString(14).Trim
                    Catch ex As Exception
                        strTiv = "1"
                    End Try

                    bolExisteIns = True
                Else
                    ' A missing item zeroes decCan along with the other values, and bolExisteIns
                    ' stays False.
                    strDes = ""
                    decCan = 0
                    strUni = ""
                    decUni = 0
                End If
            Else
                strDes = ""
                decCan = 0
                strUni = ""
                decUni = 0
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            cmdIns.Dispose()
            dapIns.Dispose()
            If darIns IsNot Nothing Then darIns.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Reads the exchange rate from txtTca. Text that cannot be converted, such as an empty box,
    ''' gives 1, and any value under 1 is raised to 1. For example, "0.5" becomes 1 and "17.25"
    ''' stays 17.25.
    ''' </summary>
    Private Sub Tipo_de_Cambio()
        Try
            decTca = txtTca.Text
        Catch ex As Exception
            decTca = 1
        End Try
        If decTca < 1 Then decTca = 1

    End Sub

    ''' <summary>
    ''' Reads the item's cost from column 4 and its tax key from column 14, then looks up the rate
    ''' through Leer_PorIva. bolExisteCtoIns is set once a row is read, even if the cost itself
    ''' falls back to 0.
    ''' </summary>
    Private Sub Leer_Costo_PorIva()

        Try
            bolExisteCtoIns = False
            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()
            strIns = "SELECT * FROM OpeIns WHERE OpeIns_Cve = @Cve"
            cmdIns = New SqlClient.SqlCommand(strIns, cnnBDOpe)
            cmdIns.Parameters.AddWithValue("@Cve", strClaveIns)
            dapIns.SelectCommand = New SqlClient.SqlCommand(strIns, cnnBDOpe)
            dapIns.SelectCommand.Parameters.AddWithValue("@Cve", strClaveIns)
            darIns = cmdIns.ExecuteReader
            If darIns.HasRows Then
                If darIns.Read Then
                    bolExisteCtoIns = True
                    Try
                        decCto = darIns.GetDecimal(4)
                    Catch ex As Exception
                        decCto = 0
                    End Try

                    Try
                        strTabIva = darIns.GetString(14)
                        ' Leer_PorIva opens its own connection because cnnBDOpe still has this
                        ' reader open while the nested query runs.
                        Leer_PorIva()
                    Catch ex As Exception
                        ' Only a failure here resets decPorIva. When the tax key is read but no
                        ' matching OpeIva row exists, decPorIva keeps its previous value.
                        decPorIva = 0
                    End Try
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            cmdIns.Dispose()
            dapIns.Dispose()
            If darIns IsNot Nothing Then darIns.Close()
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Runs the query in strAlm and copies columns 1 to 3 into strAlmacen, strCtaAlm and strNomAlm.
    ''' strCtaAlm is cleared at the start, but the other two keep earlier values when no row is
    ''' found, so callers should check bolExisteAlm.
    ''' </summary>
    Private Sub Leer_Almacen()
        strCtaAlm = ""
        Try
            bolExisteAlm = False
            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()
            cmdAlm = New SqlClient.SqlCommand(strAlm, cnnBDOpe)
            dapAlm.SelectCommand = New SqlClient.SqlCommand(strAlm, cnnBDOpe)
            darAlm = cmdAlm.ExecuteReader
            If darAlm.HasRows Then
                If darAlm.Read Then

                    Try
                        strAlmacen = darAlm.GetString(1).Trim
                    Catch ex As Exception
                        strAlmacen = ""
                    End Try

                    Try
                        strCtaAlm = darAlm.GetString(2).Trim
                    Catch ex As Exception
                    End Try

                    Try
                        strNomAlm = darAlm.GetString(3).Trim
                    Catch ex As Exception
                    End Try
                    bolExisteAlm = True
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            If cmdAlm IsNot Nothing Then cmdAlm.Dispose()
            dapAlm.Dispose()
            If darAlm IsNot Nothing Then darAlm.Close()
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Sets decPorIva from column 1 of the OpeIva row whose key is strTabIva. A read failure gives
    ''' 0, and no matching row leaves the value unchanged.
    ''' </summary>
    Private Sub Leer_PorIva()

        Try
            cnnBDOpePorIva.ConnectionString = modstrcnnBDOpe
            cnnBDOpePorIva.Open()
            strPorIva = "SELECT * FROM OpeIva WHERE OpeIva_Clave = @Clave"
            cmdPorIva = New SqlClient.SqlCommand(strPorIva, cnnBDOpePorIva)
            cmdPorIva.Parameters.AddWithValue("@Clave", strTabIva)
            dapPorIva.SelectCommand = New SqlClient.SqlCommand(strPorIva, cnnBDOpePorIva)
            dapPorIva.SelectCommand.Parameters.AddWithValue("@Clave", strTabIva)
            darPorIva = cmdPorIva.ExecuteReader
            If darPorIva.HasRows Then
                If darPorIva.Read Then
                    Try
                        decPorIva = darPorIva.GetDecimal(1)
                    Catch ex As Exception
                        decPorIva = 0
                    End Try
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            cmdPorIva.Dispose()
            dapPorIva.Dispose()
            If darPorIva IsNot Nothing Then darPorIva.Close()
            cnnBDOpePorIva.Close()
            cnnBDOpePorIva.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Resets the item entry area for a new line and hides the clear button.
    ''' </summary>
    Private Sub Limpiar_Insumo()
        txtTipIns.Enabled = True
        txtIns.Enabled = True
        txtTipIns.Text = ""
        txtIns.Text = ""
        lblIns.Text = ""
        txtCan.Text = ""
        lblUni.Text = ""
        lblExi2.Text = ""

        txtUniX.Enabled = True
        txtUniX.Text = ""

        Autoriza_Unitario()

        Autoriza_UnitarioX()

        ' These run after both Autoriza calls, so txtCan and txtUniX always end up disabled here,
        ' whatever those calls set.
        txtCan.Enabled = False
        txtUniX.Enabled = False

        btnLimpiar.Visible = False
        txtTipIns.Focus()
    End Sub

#End Region

End Class
