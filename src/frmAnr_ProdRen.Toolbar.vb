' Backs a production-yield analysis form. It loads two grids from SQL views, edits the second
' grid's rows in memory and reads a folio counter. It also handles the toolbar and shift buttons:
' printing, editing stock, refreshing, saving and closing. The methods share form-level state: the
' data views davCdx and davCdx2, the flag bolNuevoCdx, intBtnTur, strFol and strClave. Module
' fields (mRep, modRep, modDataView, mintSta, mGpo, mdecCan) pass values to the report and stock
' dialogs before ShowDialog is called. Saving runs only after the audited-month checks pass and
' the user confirms; it then registers the analysis, deletes that folio's rows from OpeProgRen and
' OpeStk2, and reloads the form.
Partial Public Class frmAnr_ProdRen
    Inherits System.Windows.Forms.Form

#Region " Procesos, Procedimientos y Funciones relativos a la lectura de Folios "

    ' NO. 1.-----------------------

    ' OBJETOS PARA EL GRID 2-----------


    ' No. 3 ------------------------

#Region " Carga del Grid de la ventana ------------------------------"


    ''' <summary>
    ''' Fills tblCdx2 from vwPolCdx, filtered on a fixed aCve, and binds the table's DefaultView to
    ''' grdCdx2 through davCdx2, the view that Registra_EnGrid2 later edits. Errors only appear in a
    ''' message box, and the Finally block closes the connection on both paths.
    ''' </summary>
    Private Sub Carga_FormatoGrid2()
        Try
            ' Clearing first keeps repeated calls from piling rows into tblCdx2.
            dasCdx2.Clear()
            cnnBDCnt.ConnectionString = modstrcnnBDCnt
            cnnBDCnt.Open()
            strCdx2 = "SELECT * FROM vwPolCdx WHERE aCve=" & "'" & "AAAAAAAAAA" & "'"
            dapCdx2.SelectCommand = New SqlClient.SqlCommand(strCdx2, cnnBDCnt)
            dapCdx2.Fill(dasCdx2, "tblCdx2")
            ' The new DataView is replaced at once, so davCdx2 and the grid share the table's
            ' DefaultView.
            davCdx2 = New DataView
            davCdx2 = dasCdx2.Tables("tblCdx2").DefaultView
            grdCdx2.DataSource = davCdx2

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            dapCdx2.Dispose()
            cnnBDCnt.Close()
            cnnBDCnt.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Copies strCta, strNom, strCon, decDeb, decHab and strRef into davCdx2. When bolNuevoCdx is
    ''' True it appends a row; otherwise it overwrites the row at grdCdx2's current index. Only the
    ''' in-memory table changes here.
    ''' </summary>
    Private Sub Registra_EnGrid2()
        If bolNuevoCdx Then
            ' Math.Round rounds half to even by default, so 2.125 becomes 2.12. Only this new-row
            ' branch rounds; the edit branch stores the values as given.
            decDeb = Math.Round(decDeb, 2)
            decHab = Math.Round(decHab, 2)
            Try
                Dim drNuevo As DataRowView ' Representa la fila que se va a agregar al DataView 
                drNuevo = davCdx2.AddNew() ' Crea una nueva fila
                With drNuevo
                    ' The row from AddNew joins the table only when EndEdit commits it.
                    .BeginEdit()
                    .Item("aCta") = strCta.Trim
                    .Item("aNom") = strNom.Trim
                    .Item("aDes") = strCon.Trim
                    .Item("aDeb") = decDeb
                    .Item("aHab") = decHab
                    .Item("aRef") = strRef.Trim
                    .Item("aUuidCdx") = ""
                    .Item("aRfcCdx") = ""
                    .Item("aTcCdx") = 1
                    .EndEdit()
                End With
            Catch ex As Exception
                MessageBox.Show(ex.Message.ToString)
            End Try
        Else
            ' If the grid's current index is not a row of the view, Item throws, and the message
            ' box reports it.
            Try
                With Me
                    davCdx2.Item(grdCdx2.CurrentRowIndex).Item("aCta") = strCta.Trim
                    davCdx2.Item(grdCdx2.CurrentRowIndex).Item("aNom") = strNom.Trim
                    davCdx2.Item(grdCdx2.CurrentRowIndex).Item("aDes") = strCon.Trim
                    davCdx2.Item(grdCdx2.CurrentRowIndex).Item("aDeb") = decDeb
                    davCdx2.Item(grdCdx2.CurrentRowIndex).Item("aHab") = decHab
                    davCdx2.Item(grdCdx2.CurrentRowIndex).Item("aRef") = strRef.Trim
                    davCdx2.Item(grdCdx2.CurrentRowIndex).Item("aUuidCdx") = ""
                    davCdx2.Item(grdCdx2.CurrentRowIndex).Item("aRfcCdx") = ""
                    davCdx2.Item(grdCdx2.CurrentRowIndex).Item("aTcCdx") = 1
                End With
            Catch ex As Exception
                MessageBox.Show(ex.Message.ToString)
            End Try
        End If
        ' The flag returns to True, so the next call appends a row unless the caller clears the
        ' flag first.
        bolNuevoCdx = True
    End Sub


    ''' <summary>
    ''' Looks up strClave in OpeFol and reads column ordinal 11 of the first row into intFolio. If
    ''' no row comes back, intFolio keeps its old value. The ordinal depends on the column order
    ''' that SELECT * returns.
    ''' </summary>
    Private Sub Leer_Folio()
        strClave = "0001" ' Tipo de folio
        Try
            cnnBDOpeFol.ConnectionString = modstrcnnBDOpe
            cnnBDOpeFol.Open()
            strFolX = "SELECT * FROM OpeFol WHERE OpeFol_Cve = " & PreparaStr(strClave)
            cmdFol = New SqlClient.SqlCommand(strFolX, cnnBDOpeFol)
            dapFol.SelectCommand = New SqlClient.SqlCommand(strFol, cnnBDOpeFol)
            darFol = cmdFol.ExecuteReader ' Ejecuta el comando Select y lo almacena en el objeto darFol
            ' -- No.2 ---------------------------
            If darFol.HasRows Then
                If darFol.Read Then
                    Try
                        ' GetInt32 throws on a null or non-Int32 value; that case sets the folio
                        ' to 0.
                        intFolio = darFol.GetInt32(11)
                    Catch ex As Exception
                        intFolio = 0
                    End Try
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            ' The Nothing checks cover a failure before the command or reader was created.
            If cmdFol IsNot Nothing Then cmdFol.Dispose()
            dapFol.Dispose()
            If darFol IsNot Nothing Then darFol.Close()
            cnnBDOpeFol.Close()
            cnnBDOpeFol.Dispose()
        End Try
    End Sub


    ''' <summary>
    ''' Uses the same pattern as Carga_FormatoGrid2, but against vwMov, filling tblCdx bound to
    ''' grdCdx. davCdx is the view that the print and modify handlers read. It also overwrites the
    ''' shared strClave.
    ''' </summary>
    Private Sub Carga_FormatoCdx()
        strClave = StrDup(18, "0")
        Try
            dasCdx.Clear()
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
    ''' Each shift button stores its number (1–3) in intBtnTur, recolours the buttons and reloads
    ''' the grid. The print title and the activity log both read this value.
    ''' </summary>
    Private Sub btnTur1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTur1.Click
        intBtnTur = 1
        Asignar_ColorTur()
        Exhibe_Cdx()
    End Sub

    Private Sub btnTur2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTur2.Click
        intBtnTur = 2
        Asignar_ColorTur()
        Exhibe_Cdx()
    End Sub

    Private Sub btnTur3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTur3.Click
        intBtnTur = 3
        Asignar_ColorTur()
        Exhibe_Cdx()
    End Sub

    Private Sub NuevoToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NuevoToolStripButton.Click
        Inicializar_Registro()
    End Sub

    ''' <summary>
    ''' Chooses the report with mRep and modRep and hands davCdx over through modDataView.
    ''' ShowDialog blocks until the report closes, and only then is the activity logged as type "R".
    ''' </summary>
    Private Sub ImprimirToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ImprimirToolStripButton.Click
        Cursor.Current = Cursors.WaitCursor
        mRep = 3
        modRep = 1
        Asignar_StrDia()

        ' For example, location label "2", shift 1 and day 3 give "Loc 2    Tur 1    Día 3 "
        ' followed by strDia.
        mTit = "Loc " & lblLoc.Text & "    Tur " & intBtnTur.ToString & "    Día " & intBtnDia.ToString & " " & strDia

        modDataView = davCdx ' Asigna fuente de datos al reporte.
        Dim frm As New frmAnr_ImpReportes
        frm.ShowDialog()

        strTipo = "R"
        strActividad = "Reporte Producción de rendimientos " & Today.Date.ToShortDateString & ", L" & intBtnLoc.ToString & ", T" & intBtnTur.ToString & ", D" & intBtnDia.ToString
        Registra_seguridad()
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Passes the selected row's aGpo and aCan to the stock dialog through mGpo and mdecCan, with
    ''' mintSta = 1 set while the dialog is open. Each read falls back to 0 or "" if it throws, so
    ''' the dialog always opens.
    ''' </summary>
    Private Sub ModificarToolStripButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ModificarToolStripButton1.Click

        Cursor.Current = Cursors.WaitCursor
        Dim frm As New frmAnr_StockInv
        mintSta = 1
        Try
            mintRcd = grdCdx.CurrentRowIndex
        Catch ex As Exception
            mintRcd = 0
        End Try
        Try
            mGpo = davCdx.Item(mintRcd).Item("aGpo")
        Catch ex As Exception
            mGpo = ""
        End Try
        Try
            mdecCan = davCdx.Item(mintRcd).Item("aCan")
        Catch ex As Exception
            mdecCan = 0
        End Try

        frm.ShowDialog()
        mintSta = 0
        ' Reselects the row recorded before the dialog, then refreshes the yield display.
        grdCdx.CurrentRowIndex = mintRcd
        Exhibe_Rendimiento()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub ActualizarToolStripButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ActualizarToolStripButton1.Click
        Exhibe_Cdx()
    End Sub

    Private Sub SalirToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SalirToolStripButton.Click
        ' Timer1 is disabled first, so it raises no further Tick while the form closes.
        Timer1.Enabled = False
        Me.Close()
    End Sub

    Private Sub GuardarToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GuardarToolStripButton.Click
        Cursor.Current = Cursors.WaitCursor

        ' Character n of mMesAud flags month n as audited; in March the third character is
        ' checked. A string shorter than the month yields "" and lets the save continue.
        If Mid(mMesAud, Today.Month, 1) = "1" Then
            Beep()
            MessageBox.Show("Mes auditado.  " & Chr(13) & "No se permite registrar movimientos.", "No autorizado...", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If

        If lblIns.Text = "" Then
            Beep()
            MessageBox.Show("No tiene asignado insumo producido" & Chr(13), "Movimiento no autorizado", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If

        Conexion_a_Contabilidad()
        If staCnx = "0" Then

            ' The accounting-month check runs only when Conexion_a_Contabilidad leaves staCnx at
            ' "0".
            If Mid(modVecAud, CInt(Val(modMesOpe)), 1) = "1" Then
                Beep()
                MessageBox.Show("El mes " & modMesOpe.ToString & " está auditado." & Chr(13) & "Si hay conexión a la Base de Datos, " & Chr(13) & "pero no se permite registrar documentos porque" & Chr(13) & "el mes contable está auditado.", "Movimiento no autorizado", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If

        End If


        Respuesta = MessageBox.Show("Desea registrar el análisis de rendimiento folio " & strFol & " ?" & Chr(13) & "Confirmar...", "Análisis de rendimiento...", MessageBoxButtons.YesNo, MessageBoxIcon.Information)
        If Respuesta = vbYes Then

            ' Registration runs first; the pending-production and OpeStk2 rows for strFol are
            ' deleted only afterwards.
            Proceso_RegistrarAnr()

            strDatos = "DELETE OpeProgRen WHERE OpeProgRen_Fol = " & PreparaStr(strFol)
            dapDatos.DeleteCommand = New SqlClient.SqlCommand(strDatos, cnnBDOpe)
            Actualiza_datos()

            strDatos = "DELETE OpeStk2 WHERE OpeStk2_Fol = " & PreparaStr(strFol)
            dapDatos.DeleteCommand = New SqlClient.SqlCommand(strDatos, cnnBDOpe)
            Actualiza_datos()

            ' Reloads the grid and clears the entry fields so the next folio starts empty.
            Exhibe_Cdx()
            Inicializar_Registro()
        End If

        Cursor.Current = Cursors.Default
    End Sub

#End Region


#End Region

End Class
