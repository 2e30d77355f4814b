' Loads one item row from the OpeIns table into the form's controls, and checks whether items, UPC
' codes and group codes exist. Leer_Ins chooses its query from the radio buttons and text boxes,
' reads the first row by column position, and calls Leer_Gpo, Leer_Iva, Leer_Iesp, Exhibir_VecSel
' and the Calcular_Utilidad methods as each related value arrives. Results pass through form-level
' fields such as strClave, bolExisteIns, bolExisteUpc, bolExisteGpo, strDesc and modAc, which
' callers read after the call. Existe_Ins and Existe_Upc run on connections they never open or
' close, so the caller must open cnnBDOpeIns or cnnBDOpeUpc first. Existe_Upc and Existe_Insumo
' run whatever SQL the caller has already placed in strUpc or strCdx.
Option Strict Off
Option Explicit On

Imports System.Data.SqlClient
Partial Public Class frmAnr_AltaInsMp
	Inherits System.Windows.Forms.Form
	
	''' <summary>
	''' Fills the form from the item found by key or UPC, and sets bolExisteIns to True only when a
	''' row was read to the end; otherwise it falls back to the kept IVA and Iesp table codes.
	''' </summary>
	Private Sub Leer_Ins()
		' Each Catch below reuses one of these variables instead of declaring its own, so every
		' name must exist here.
		Dim Ex1, Ex2, Ex3, Ex4 As Exception
		Dim Ex5, Ex6, Ex7, Ex8, Ex9 As Exception
        Dim ex10, ex11, ex12, ex13, ex14, ex15 As Exception
        Dim ex16, ex17, ex18, ex19, ex20, ex21 As Exception
        Dim ex22, Ex, ex23, ex24, ex25, ex26, ex27, ex28, ex29, ex30 As Exception
        Dim ex31, ex32, ex33, ex34, ex35, ex36, ex37 As Exception
        Dim exSAT1, exSAT2, exSAT3, exSAT4, exSAT5 As Exception
		
		' Three lookups are possible. With rad1 checked, the key is the type letter plus the
		' number, so "A" and "00123" give "A00123". If the UPC box holds that same key, it is used
		' as a key. Otherwise the search is by the OpeIns_Upc column.
		If rad1.Checked = True Then
			strClave = txtTip.Text & txtIns.Text
			strIns = "SELECT * FROM OpeIns WHERE OpeIns_Cve = " & PreparaStr(strClave)
        ElseIf txtUpc.Text.Trim = txtTip.Text & txtIns.Text Then
            strIns = "SELECT * FROM OpeIns WHERE OpeIns_Cve = " & PreparaStr(txtUpc.Text.Trim)
        Else
            strIns = "SELECT * FROM OpeIns WHERE OpeIns_Upc = " & PreparaStr(txtUpc.Text.Trim)
        End If
		
		' Reset here so the fallback after the reader closes does not reuse the previous item's
		' values, unless chkTabla keeps the table codes, as it keeps strTablaIva.
		If chkTabla.Checked = False Then strTablaIesp = ""
		strCveSatDes = ""
		
		Try
			' Stays False if the connection, the query or the row fails, which triggers the
			' fallback after the Finally block.
			bolExisteIns = False 
			cnnBDOpe.ConnectionString = modstrcnnBDOpe
			cnnBDOpe.Open() 
			
			cmdIns = New SqlCommand(strIns, cnnBDOpe)
			dapIns.SelectCommand = New SqlCommand(strIns, cnnBDOpe)
			darIns = cmdIns.ExecuteReader()
			
			If darIns.HasRows = True Then
				' Only the first matching row is used, even if a UPC matches several items.
				If darIns.Read() = True Then
					If rad2.Checked = True Then
						' In UPC mode the stored key is split back into the two boxes: the first
						' character goes to txtTip and the rest to txtIns, so "A00123" gives "A"
						' and "00123".
						strClave = darIns.GetString(0).Trim()
						txtTip.Text = Mid(strClave, 1, 1)
						txtIns.Text = Mid(strClave, 2)
					End If
					
					' Each column has its own Try because SELECT * is read by position and
					' GetString or GetDecimal throws on NULL. A bad column then leaves its control
					' unchanged, or applies the default in the Catch, and reading goes on with the
					' next column.
					Try  
                        txtDes.Text = darIns.GetString(1).Trim()   
					Catch Ex1  
						
					End Try
					
					Try  
						txtUco.Text = darIns.GetString(2).Trim()   
					Catch Ex2  
						
					End Try 
					
					Try  
                        decPco = darIns.GetDecimal(4)
                        txtPco.Text = Format(decPco, "#,###,##0.0000")
					Catch Ex3  
						decPco = 0
					End Try 
					
					Try  
						' Defaults to 1 on failure, where most numeric columns here default to 0.
						decFco = darIns.GetDecimal(6)   
					Catch Ex4  
						decFco = 1
					End Try 
					
					Try  
						dtpFec.Text = darIns.GetDateTime(7).ToShortDateString()   
					Catch Ex5   
					End Try 
					
					Try  
                        ' Option Strict Off lets the text convert to an index number. Text that is
                        ' not numeric, or out of range, throws and the combo keeps its old
                        ' selection.
                        cmbTip.SelectedIndex = darIns.GetString(8).Trim()
                    Catch ex6
                    End Try

                    Try
                        ' From here on strIns holds the column 9 text rather than the query it
                        ' held before.
                        strIns = darIns.GetString(9).Trim()
                        cmbIns.SelectedItem = strIns
                    Catch ex10

                    End Try

                    Try
                        ' Column 10 packs two codes: characters 1 to 14 are the provider code and
                        ' characters 15 to 20 are the base item code. Both are split out below.
                        strTxtPrv = darIns.GetString(10)
                    Catch ex11
                        strTxtPrv = ""
                    End Try

                    Try
                        strCvePrv = Mid(strTxtPrv, 1, 14).Trim
                    Catch ex12
                        strCvePrv = ""
                    End Try
                    txtPrv.Text = strCvePrv

                    Try
                        strCveInsBas = Mid(strTxtPrv, 15, 6).Trim
                    Catch ex13
                        strCveInsBas = ""
                    End Try
                    txtInsBas.Text = strCveInsBas

                    Try
                        ' Replaces whatever the user typed with the stored UPC.
                        txtUpc.Text = darIns.GetString(11).Trim()
					Catch Ex7  
						
					End Try 
					
					Try  
                        txtGpo.Text = darIns.GetString(12).Trim()
						
						' modAc must be 0 before calling Leer_Gpo, so it queries OpeGpo with
						' txtGpo and writes lblGpo.
						modAc = 0
						Leer_Gpo()
					Catch Ex8  
						
					End Try 
					
					Try  
                        modVecSel = darIns.GetString(13).Trim 
						Exhibir_VecSel()
					Catch Ex9  
						
					End Try 
					
					Try  
                        ' Leer_Iva runs only when the column was read; on failure the box is
                        ' cleared and no lookup happens.
                        txtIva.Text = darIns.GetString(14).Trim()
						Leer_Iva()
					Catch ex14
						txtIva.Text = ""
					End Try 
					
					Try  
						decMin = darIns.GetDecimal(17)   
					Catch ex15
						decMin = 0
					End Try
                    ' The "#####0" format shows whole units, so 12.4 displays as "12".
                    txtMin.Text = Format(decMin, "#####0")

                    Try
                        decMax = darIns.GetDecimal(18)
                    Catch ex16
                        decMax = 0
                    End Try
                    txtMax.Text = Format(decMax, "#####0")

                    Try
                        decPreVta = darIns.GetDecimal(19)
                    Catch ex17
                        decPreVta = 0
                    End Try
                    ' Each Calcular_Utilidad call comes right after its sale price field is set,
                    ' so the calculation sees the new price rather than the last item's.
                    txtPreVta.Text = Format(decPreVta, "#,##0.00")
                    Calcular_Utilidad()

                    Try
                        decPreRev = darIns.GetDecimal(20)
                    Catch ex18
                        decPreRev = 0
                    End Try
                    txtPreRev.Text = Format(decPreRev, "#,##0.00")
                    Calcular_Utilidad2()

                    Try
                        decPreEsp = darIns.GetDecimal(21)
                    Catch ex19
                        decPreEsp = 0
                    End Try
                    txtPreEsp.Text = Format(decPreEsp, "#,##0.00")
                    Calcular_Utilidad3()

                    Try
                        decPorVta = darIns.GetDecimal(24)
                    Catch ex20
                        decPorVta = 0
                    End Try
                    ' Percentages show one decimal place, so 15.24 displays as "15.2".
                    txtPorVta.Text = Format(decPorVta, "##0.0")

                    Try
                        decPorRev = darIns.GetDecimal(25)
                    Catch ex21
                        decPorRev = 0
                    End Try
                    txtPorRev.Text = Format(decPorRev, "##0.0")

                    Try
                        decPorEsp = darIns.GetDecimal(26)
                    Catch ex22
                        decPorEsp = 0
                    End Try
                    txtPorEsp.Text = Format(decPorEsp, "##0.0")

                    Try
                        ' This value and decPvd1 to decPvd3 are kept only in fields and are not
                        ' shown on the form.
                        decPcd0 = darIns.GetDecimal(30)
                    Catch ex23
                        decPcd0 = 0
                    End Try

                    Try
                        decPvd1 = darIns.GetDecimal(31)
                    Catch ex24
                        decPvd1 = 0
                    End Try

                    Try
                        decPvd2 = darIns.GetDecimal(32)
                    Catch ex25
                        decPvd2 = 0
                    End Try

                    Try
                        decPvd3 = darIns.GetDecimal(33)
                    Catch ex26
                        decPvd3 = 0
                    End Try

                    Try
                        decEmp = darIns.GetDecimal(37)
                    Catch ex27
                        ' The pack quantity defaults to 1. Just below, the pack unit defaults to
                        ' the purchase unit already in txtUco.
                        decEmp = 1
                    End Try
                    txtEmp.Text = Format(decEmp, "##0")

                    Try
                        strUem = darIns.GetString(38)
                    Catch ex28
                        strUem = txtUco.Text.Trim()
                    End Try
                    txtUem.Text = strUem.Trim

                    Try
                        strVecIng = darIns.GetString(39).Trim
                    Catch ex29
                        strVecIng = ""
                    End Try
                    ' Exhibe_GpoIng works from strVecIng, so it must come after that field is set.
                    ' The same order holds for strVecCom and Exhibe_GpoCom.
                    Exhibe_GpoIng()

                    Try
                        strVecCom = darIns.GetString(40).Trim
                    Catch ex30
                        strVecCom = ""
                    End Try
                    Exhibe_GpoCom()

                    Try
                        strCtaContab = darIns.GetString(41).Trim
                        strDescX = ""
                    Catch ex31
                        strCtaContab = ""
                        strDescX = ""
                    End Try
                    ' The account boxes are filled only when staCnx is "1". The stored account is
                    ' cut into four 4-character parts at positions 1, 6, 11 and 16, skipping one
                    ' separator between them, so "1100-0001-0002-0003" gives "1100", "0001",
                    ' "0002" and "0003".
                    If staCnx = "1" Then
                        Try
                            strCtaContabX = strCtaContab
                            txtCc1.Text = Mid(strCtaContabX, 1, 4)
                            txtCc2.Text = Mid(strCtaContabX, 6, 4)
                            txtCc3.Text = Mid(strCtaContabX, 11, 4)
                            txtCc4.Text = Mid(strCtaContabX, 16, 4)
                        Catch ex32

                        End Try
                    End If

                    Try
                        ' The second account uses the same layout and fills the x boxes;
                        ' afterwards strCtaContab holds this column, not column 41.
                        strCtaContab = darIns.GetString(42).Trim
                        strDescX = ""
                    Catch ex33
                        strCtaContab = ""
                        strDescX = ""
                    End Try
                    If staCnx = "1" Then
                        Try
                            strCtaContabX = strCtaContab
                            txtCc1x.Text = Mid(strCtaContabX, 1, 4)
                            txtcc2x.Text = Mid(strCtaContabX, 6, 4)
                            txtcc3x.Text = Mid(strCtaContabX, 11, 4)
                            txtcc4x.Text = Mid(strCtaContabX, 16, 4)
                        Catch ex34

                        End Try
                    End If

                    Try  
                        txtIesp.Text = darIns.GetString(44).Trim()
						' strTablaIesp follows the last code read, so a later failed lookup falls
						' back to it unless it is reset before the query.
						strTablaIesp = txtIesp.Text
						Leer_Iesp()
					Catch ex35
						txtIesp.Text = ""
					End Try
                    Try
                        decCms1 = darIns.GetDecimal(45)
                    Catch Ex
                        decCms1 = 0
                    End Try
                    txtCms1.Text = Format(decCms1, "##0.0")

                    Try
                        decCms2 = darIns.GetDecimal(46)
                    Catch ex36
                        decCms2 = 0
                    End Try
                    txtCms2.Text = Format(decCms2, "##0.0")

                    Try
                        decCms3 = darIns.GetDecimal(47)
                    Catch ex37
                        decCms3 = 0
                    End Try
                    txtCms3.Text = Format(decCms3, "##0.0")

                    Try
                        strCveProdSat = darIns.GetString(48).Trim
                    Catch exSAT1
                        strCveProdSat = ""
                    End Try
                    txtCveSat.Text = strCveProdSat

                    Try
                        strUniSat = darIns.GetString(49).Trim
                    Catch exSAT2
                        strUniSat = ""
                    End Try
                    txtUniSat.Text = strUniSat

                    Try
                        ' The SAT descriptions are kept only in fields. strCveSatDes was reset
                        ' before the query, so a failed read cannot leave the previous item's
                        ' text.
                        strCveSatDes = darIns.GetString(50).Trim
                    Catch exSAT3
                        strCveSatDes = ""
                    End Try

                    Try
                        strUniSatDes = darIns.GetString(51).Trim
                    Catch exSAT4
                        strUniSatDes = ""
                    End Try

                    Try
                        strCtaPredial = darIns.GetString(52).Trim
                    Catch exSAT5
                        strCtaPredial = ""
                    End Try
                    txtCtaPredial.Text = strCtaPredial

                    ' Reached only after every column has been tried, and the per-column Catches
                    ' keep single bad fields from stopping it.
                    bolExisteIns = True
				End If
			End If
		Catch ex
			MessageBox.Show(ex.Message.ToString)
		Finally
			' cmdIns is checked for Nothing because Open can fail before the command exists. The
			' connection is disposed, so each call sets ConnectionString again before Open.
			If cmdIns IsNot Nothing Then cmdIns.Dispose()
			dapIns.Dispose()
			If darIns IsNot Nothing Then darIns.Close()
			cnnBDOpe.Close()
			cnnBDOpe.Dispose()
		End Try

        ' With no row read, the IVA and Iesp boxes take the kept table codes so a new item starts
        ' with them.
        If bolExisteIns = False Then
            txtIva.Text = strTablaIva
            txtIesp.Text = strTablaIesp
        End If

	End Sub
	
	''' <summary>
	''' Finds the first "1" in strVecIng within positions 1 to 100 and shows its position as a
	''' 3-digit code. If there is no "1", txtGpoIng keeps its old text; Mid past the end of the
	''' string returns "".
	''' </summary>
	Private Sub Exhibe_GpoIng()
		For intJ = 1 To 100
			If Mid(strVecIng, intJ, 1) = "1" Then
				' Pads with zeros to three digits: 7 gives "007", 45 gives "045", and 100 gives
				' "100" because StrDup(0) is empty.
				txtGpoIng.Text = StrDup(3 - Len(intJ.ToString.Trim), "0") & intJ.ToString.Trim
				Exit For
			End If
		Next 
	End Sub
	
	''' <summary>
	''' Same scan as Exhibe_GpoIng, but over strVecCom, writing to txtGpoCom.
	''' </summary>
	Private Sub Exhibe_GpoCom()
		For intJ = 1 To 100
			If Mid(strVecCom, intJ, 1) = "1" Then
				txtGpoCom.Text = StrDup(3 - Len(intJ.ToString.Trim), "0") & intJ.ToString.Trim
				Exit For
			End If
		Next 
	End Sub
	
	''' <summary>
	''' Checks whether strClave exists in OpeIns and reports only through bolExisteIns. The row is
	''' not read, and the open connection is left to the caller.
	''' </summary>
	Private Sub Existe_Ins()
		
		Try
			bolExisteIns = False 
			strIns = "SELECT * FROM OpeIns WHERE OpeIns_Cve = " & PreparaStr(strClave)
			cmdIns = New SqlCommand(strIns, cnnBDOpeIns)
			dapIns.SelectCommand = New SqlCommand(strIns, cnnBDOpeIns)
			darIns = cmdIns.ExecuteReader()
			If darIns.HasRows = True Then
				bolExisteIns = True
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
	''' Runs the caller's strUpc on the caller's open cnnBDOpeUpc. On a hit it copies the key in
	''' column 0 into strClave, replacing its earlier value.
	''' </summary>
	Private Sub Existe_Upc()
		
		Try
			bolExisteUpc = False 
			cmdUpc = New SqlCommand(strUpc, cnnBDOpeUpc)
			dapUpc.SelectCommand = New SqlCommand(strUpc, cnnBDOpeUpc)
			darUpc = cmdUpc.ExecuteReader()
			
			If darUpc.HasRows = True Then
				If darUpc.Read() = True Then
					strClave = darUpc.GetString(0).Trim()
					bolExisteUpc = True
				End If
			End If
			
		Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
			cmdUpc.Dispose()
			dapUpc.Dispose()
			If darUpc IsNot Nothing Then darUpc.Close()
		End Try
		
	End Sub
	
	''' <summary>
	''' Like Existe_Upc but opens and closes its own connection. It returns the description from
	''' column 1 in strDesc instead of the key, and a NULL description still counts as found.
	''' </summary>
	Private Sub Existe_Upc2()
		Dim Ex1 As Exception
		
		Try
			bolExisteUpc = False 
			strDesc = ""
			cnnBDOpeUpc.ConnectionString = modstrcnnBDOpe
			cnnBDOpeUpc.Open() 
			cmdUpc = New SqlCommand(strUpc, cnnBDOpeUpc)
			dapUpc.SelectCommand = New SqlCommand(strUpc, cnnBDOpeUpc)
			darUpc = cmdUpc.ExecuteReader()
			
			If darUpc.HasRows = True Then
				If darUpc.Read() = True Then
					Try  
						strDesc = darUpc.GetString(1).Trim   
					Catch Ex1  
						strDesc = ""
					End Try
					bolExisteUpc = True
				End If
			End If
		Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
			cmdUpc.Dispose()
			dapUpc.Dispose()
			If darUpc IsNot Nothing Then darUpc.Close()
			cnnBDOpeUpc.Close()
			cnnBDOpeUpc.Dispose()
		End Try
		
	End Sub
	
	''' <summary>
	''' Sets strClave from the type and number boxes, then reports in bolExisteIns whether the
	''' caller's strCdx query returns any row.
	''' </summary>
	Private Sub Existe_Insumo()
		
		strClave = txtTip.Text & txtIns.Text
		
		Try
			bolExisteIns = False 
            cnnBDOpeCdx.ConnectionString = modstrcnnBDOpe
            cnnBDOpeCdx.Open()
			cmdCdx = New SqlCommand(strCdx, cnnBDOpeCdx)
			dapCdx.SelectCommand = New SqlCommand(strCdx, cnnBDOpeCdx)
			darCdx = cmdCdx.ExecuteReader()
			If darCdx.HasRows = True Then
				bolExisteIns = True
			End If
		Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
			cmdCdx.Dispose()
			dapCdx.Dispose()
			If darCdx IsNot Nothing Then darCdx.Close()
			cnnBDOpeCdx.Close()
			cnnBDOpeCdx.Dispose()
		End Try
		
	End Sub

    ''' <summary>
    ''' modAc chooses the table, the source box and the result label: 0 uses OpeGpo, txtGpo and
    ''' lblGpo; 1 uses OpeAci, txtGpoIng and lblGpoIng; 2 uses OpeAcc, txtGpoCom and lblGpoCom.
    ''' </summary>
    Private Sub Leer_Gpo()
        Dim ex1 As Exception

        strGpoX = ""
        bolExisteGpo = False

        Try
            cnnBDOpeGpo.ConnectionString = modstrcnnBDOpe
            cnnBDOpeGpo.Open()

            Select Case modAc
                Case 0 : strGpo = "SELECT * FROM OpeGpo WHERE OpeGpo_Clave = " & PreparaStr(txtGpo.Text)
                Case 1 : strGpo = "SELECT * FROM OpeAci WHERE OpeAci_Clave = " & PreparaStr(txtGpoIng.Text)
                Case 2 : strGpo = "SELECT * FROM OpeAcc WHERE OpeAcc_Clave = " & PreparaStr(txtGpoCom.Text)
            End Select
            cmdGpo = New SqlCommand(strGpo, cnnBDOpeGpo)
            dapGpo.SelectCommand = New SqlCommand(strGpo, cnnBDOpeGpo)
            darGpo = cmdGpo.ExecuteReader()

            If darGpo.HasRows = True Then
                If darGpo.Read() = True Then
                    Try
                        strGpoX = darGpo.GetString(1).Trim
                        ' Set only after the description in column 1 reads as a string, so a row
                        ' with a NULL description is reported as not found.
                        bolExisteGpo = True
                    Catch ex1
                        strGpoX = ""
                    End Try
                    ' The label is written only when a row was read; when there is no match, it
                    ' keeps its earlier text.
                    Select Case modAc
                        Case 0 : lblGpo.Text = strGpoX
                        Case 1 : lblGpoIng.Text = strGpoX
                        Case 2 : lblGpoCom.Text = strGpoX
                    End Select

                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            cmdGpo.Dispose()
            dapGpo.Dispose()
            If darGpo IsNot Nothing Then darGpo.Close()
            cnnBDOpeGpo.Close()
            cnnBDOpeGpo.Dispose()
        End Try

        ' Runs after the connection is closed. It puts MsgErr(6) on the matching box and beeps
        ' when no group was found, or clears that box's error when one was.
        Select Case modAc
            Case 0
                If bolExisteGpo = False Then
                    Beep()
                    ErrorProv.SetError(txtGpo, MsgErr(6))
                Else
                    ErrorProv.SetError(txtGpo, "")
                End If
            Case 1
                If bolExisteGpo = False Then
                    Beep()
                    ErrorProv.SetError(txtGpoIng, MsgErr(6))
                Else
                    ErrorProv.SetError(txtGpoIng, "")
                End If
            Case 2
                If bolExisteGpo = False Then
                    Beep()
                    ErrorProv.SetError(txtGpoCom, MsgErr(6))
                Else
                    ErrorProv.SetError(txtGpoCom, "")
                End If
        End Select
    End Sub
	
End Class
