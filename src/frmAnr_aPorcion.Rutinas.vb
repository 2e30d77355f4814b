' Code-behind routines for the portioning form: they load an operations movement view, invoice or
' catalogue rows, parameters, folios and groups from two SQL Server databases and total inventory
' figures for one supply at a time. Each loader opens a form-level connection, fills a DataSet or
' reads a single row, reports any failure in a message box and closes and disposes the connection.
' Results move between routines through shared form fields (strClave, dasCdxIns, datMov, dasIni,
' dr2 and the dec* quantities) rather than parameters, so callers must run the loaders before the
' routines that read those fields. For example, Calcular_InvFisicoInicial must run before
' Calcular_InventarioMes, and Leer_Mov and a filter routine before Calcular_EntradasSalidas.
Imports System.Data.SqlClient

Partial Public Class frmAnr_aPorcion
    Inherits System.Windows.Forms.Form


#Region " Rutinas Generales "
    ''' <summary>
    ''' Switches the amount label and the grid caption to green for dollar display; Exhibe_Pesos is
    ''' its blue counterpart, and only these colours and captions change.
    ''' </summary>
    Private Sub Exhibe_Dolares()
        lblMon.Text = "Dólares"
        lblMon.ForeColor = Color.Green
        lblImporteTexto.ForeColor = Color.Green
        grdCdx.CaptionText = "Factura  en  Dólares"
        grdCdx.CaptionBackColor = Color.Green
    End Sub
    Private Sub Exhibe_Pesos()
        lblMon.Text = "Pesos"
        lblMon.ForeColor = Color.Blue
        lblImporteTexto.ForeColor = Color.Blue
        grdCdx.CaptionText = "Insumos"
        grdCdx.CaptionBackColor = Color.Blue
    End Sub
    ''' <summary>
    ''' Builds a SQL or DataView literal. Blank or all-space input gives the bare word NULL;
    ''' otherwise single quotes are doubled and the trimmed text is wrapped in quotes. For example,
    ''' " O'Neil " becomes 'O''Neil'.
    ''' </summary>
    Private Function PreparaStr(ByVal strValor As String) As String
        If strValor.Trim = "" Then
            Return "NULL"
        Else
            strValor = Replace(strValor, "'", "''")
            Return "'" & strValor.Trim & "'"
        End If
    End Function
    ''' <summary>
    ''' intMensaje picks the dialog. Only case 1 sets Respuesta, to the user's Yes/No choice; any
    ''' other value leaves Respuesta as it was, and values other than 1 or 2 show nothing.
    ''' </summary>
    Private Sub Exhibe_mensaje()
        Select Case intMensaje
            Case 1
                Respuesta = MessageBox.Show("Desea borrar el registro?", "Aviso!", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation)
            Case 2
                MessageBox.Show("El registro está relacionado", "Opción no permitida!", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Select
    End Sub
    ''' <summary>
    ''' Probe only: it returns an empty string when the connection is already open or opens
    ''' successfully, and the exception text otherwise. The Finally block closes and disposes a
    ''' connection it opened, so callers cannot use the result as an open connection.
    ''' </summary>
    Public Function PruebaConexion_BDCnt(Optional ByVal UserName As String = "", Optional ByVal Password As String = "", Optional ByVal DataSource As String = "") As String
        If cnnBDCnt.State <> ConnectionState.Open Then
            Try
                cnnBDCnt.ConnectionString = modstrcnnBDCnt
                cnnBDCnt.Open()
                Return ""
            Catch ex As Exception
                Return ex.Message
            Finally
                cnnBDCnt.Close()
                cnnBDCnt.Dispose()
            End Try
        Else
            Return "" 'Esta abierta la conexión
        End If
    End Function
    ''' <summary>
    ''' Checks run in a fixed order and the first failure returns False: the warehouse exists, it
    ''' has an accounting account when modStaCnx is "1", the invoice number is not empty, and the
    ''' VAT account is set when modStaCnx is "1". ValidaFactura applies the same checks.
    ''' </summary>
    Private Function ValidaCtaContab() As Boolean
        'Valida cuenta de almacen
        strAlm = "SELECT * FROM OpeAlm WHERE OpeAlm_Clave = " & PreparaStr(txtAlm.Text)
        ' Leer_Almacen runs the query just placed in strAlm. The checks below read bolExisteAlm
        ' and strCtaAlm as that call leaves them.
        Leer_Almacen()
        If bolExisteAlm = True Then
            ErrorProv.SetError(txtAlm, "")
            If modStaCnx = "1" Then
                ' Len returns an Integer here, so any non-zero length counts as True and an empty
                ' account string fails.
                If Len(strCtaAlm) Then
                    ErrorProv.SetError(txtAlm, "")
                Else
                    Beep()
                    ErrorProv.SetError(txtAlm, "El almacen no tiene asignada cuenta contable")
                    ' Focus moves to the warehouse box only on this failure. The other failures
                    ' just flag the field or show a message.
                    txtAlm.Focus()
                    Return False
                End If
            End If
        Else
            Beep()
            ErrorProv.SetError(txtAlm, "No existe el almacén")
            Return False
        End If
        If Len(txtFac.Text) = 0 Then
            Beep()
            ErrorProv.SetError(txtFac, "Debe indicar un número de factura.")
            Return False
        Else
            ErrorProv.SetError(txtFac, "")
        End If
        If modStaCnx = "1" Then
            If Len(modCtaIva) = 0 Then
                MessageBox.Show("No hay asignada cuenta de iva", "Status", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Return False
            End If
        End If
        Return True
    End Function
    Private Function ValidaFactura() As Boolean
        'Valida cuenta de almacen
        strAlm = "SELECT * FROM OpeAlm WHERE OpeAlm_Clave = " & PreparaStr(txtAlm.Text)
        Leer_Almacen()
        If bolExisteAlm = True Then
            ErrorProv.SetError(txtAlm, "")
            If modStaCnx = "1" Then
                If Len(strCtaAlm) Then
                    ErrorProv.SetError(txtAlm, "")
                Else
                    Beep()
                    ErrorProv.SetError(txtAlm, "El almacen no tiene asignada cuenta contable")
                    txtAlm.Focus()
                    Return False
                End If
            End If
        Else
            Beep()
            ErrorProv.SetError(txtAlm, "No existe el almacén")
            Return False
        End If
        If Len(txtFac.Text) = 0 Then
            Beep()
            ErrorProv.SetError(txtFac, "Debe indicar un número de factura.")
            Return False
        Else
            ErrorProv.SetError(txtFac, "")
        End If
        If modStaCnx = "1" Then
            If Len(modCtaIva) = 0 Then
                MessageBox.Show("No hay asignada cuenta de iva", "Status", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Return False
            End If
        End If
        Return True
    End Function
    ''' <summary>
    ''' Runs the statement held in strIncFolio against the operations database and stores its scalar
    ''' result in intFolio. On an error the message is shown and intFolio keeps its previous value.
    ''' </summary>
    Private Sub Genera_folioOpe()
        Try
            cnnBDCntfolio.ConnectionString = modstrcnnBDOpe
            cnnBDCntfolio.Open()
            cmdFolio = New SqlCommand(strIncFolio, cnnBDCntfolio)
            intFolio = CInt(cmdFolio.ExecuteScalar())
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            cmdFolio.Dispose()
            cnnBDCntfolio.Close()
            cnnBDCntfolio.Dispose()
        End Try
    End Sub
    Private Sub Leer_Parametros()
        ' The parameter row is always read with the fixed key "0001", and this overwrites the
        ' shared strClave that Leer_Cdx later filters by.
        strClave = "0001"
        Try
            ' Reset first, so it is True only when a row was read and its third column (index 2)
            ' converted to a string.
            bolExisteRegistro = False
            cnnBDCnt.ConnectionString = modstrcnnBDCnt
            cnnBDCnt.Open()
            strPrm = "SELECT * FROM CntPrm WHERE CntPrm_Cve = " & PreparaStr(strClave)
            cmdCnt = New SqlCommand(strPrm, cnnBDCnt)
            dapCnt.SelectCommand = New SqlCommand(strPrm, cnnBDCnt)
            darCnt = cmdCnt.ExecuteReader()
            If darCnt.HasRows Then
                If darCnt.Read Then
                    Try
                        modVecAud = darCnt.GetString(2).Trim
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
            If darCnt IsNot Nothing Then darCnt.Close()
            cnnBDCnt.Close()
            cnnBDCnt.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Walks every loaded invoice row and hands the pending quantity of each supply to
    ''' Registra_EnGrid through the shared fields strClaveIns, decCan, decUni, decExt and strTiv.
    ''' Rows are taken from the table by position up to the view's Count, so the view must list the
    ''' rows in table order.
    ''' </summary>
    Private Sub Registra_Cdx()
        For intJ = 0 To davCdxIns.Count - 1
            dr3 = dasCdxIns.Tables("tblCdxIns").Rows(intJ)
            strClaveIns = dr3("aIns")                           'Clave del Insumo
            lblIns.Text = dr3("aTxt")                           'Descripcion del insumo
            Try
                ' Each numeric read is wrapped separately, so a null or non-numeric column becomes
                ' 0 without skipping the row.
                decCan = dr3("aCan")                            'Cantidad Solicitada de Insumo
            Catch ex As Exception
                decCan = 0
            End Try
            Try
                decSur = dr3("aSur")                            'Cantidad Surtida
            Catch ex As Exception
                decSur = 0
            End Try
            ' Pending quantity is requested minus supplied, floored at zero. For example, aCan 10
            ' and aSur 4 give 6, which is sent to the grid, while aCan 10 and aSur 12 give 0, so
            ' the row is skipped.
            decCan = decCan - decSur
            If decCan < 0 Then
                decCan = 0
            End If
            lblUni.Text = dr3("aUco")                           'Cve.Unidad CAT
            Try
                decUni = dr3("aUni")                            'Costo Unitario
            Catch ex As Exception
                decUni = 0
            End Try
            Try
                decExt = dr3("aExt")                            'Costo Extendido
            Catch ex As Exception
                decExt = 0
            End Try
            strTiv = dr3("aTiv")                                'Clave del IVA(Si/No)
            If decCan = 0 Then
            Else
                'Graba en el grid, Cantidad, pesos, dolares y marca para que no dupliquen en el grid
                Registra_EnGrid()
            End If
            Try
                decPes = dr3("aPes")                            'Importe en Pesos
            Catch ex As Exception
                decPes = 0
            End Try
        Next
    End Sub
#End Region

#Region "Rutinas Costos Promedios"
    ''' <summary>
    ''' Converts each row's unit cost in place in dasCdxIns by dividing it by the row's exchange
    ''' rate, then recomputes the extended cost. For example, aUni 200 with aTca 20 becomes 10, and
    ''' with aCan 3 aExt becomes 30.
    ''' </summary>
    Private Sub Convierte_a_Dolares()
        If davCdxIns.Count > 0 Then
            For intI = 0 To davCdxIns.Count - 1
                Try
                    dr1 = dasCdxIns.Tables("tblCdxIns").Rows(intI)
                    strClaveIns = dr1("aIns")                       'Clave del Insumo
                    decTca = dr1("aTca")                    'Tipo cambio
                    ' Rates below 1, including zero, null-derived or negative values, are forced
                    ' to 1. The cost is then left unchanged and the division by zero cannot occur.
                    If decTca < 1 Then
                        decTca = 1
                    End If
                    dr1("aUni") = dr1("aUni") / decTca      'Convertimos el costo del insumo a dolares
                    dr1("aExt") = dr1("aUni") * dr1("aCan") 'Costo Extendido
                Catch ex As Exception
                    MessageBox.Show(ex.Message.ToString)
                End Try
            Next
        End If
    End Sub
#End Region

    ''' <summary>
    ''' Reads the folio row with the fixed key "0001" and takes the 32-bit integer in its twelfth
    ''' column (index 11). A failed conversion sets intFolio to 0, while a missing row leaves it
    ''' unchanged.
    ''' </summary>
    Private Sub Leer_Folio()
        strClave = "0001"
        Try
            cnnBDOpeFol.ConnectionString = modstrcnnBDOpe
            cnnBDOpeFol.Open()
            strFol = "SELECT * FROM OpeFol WHERE OpeFol_Cve = " & PreparaStr(strClave)
            cmdFol = New SqlCommand(strFol, cnnBDOpeFol)
            dapFol.SelectCommand = New SqlCommand(strFol, cnnBDOpeFol)
            darFol = cmdFol.ExecuteReader()
            If darFol.HasRows Then
                If darFol.Read Then
                    Try
                        intFolio = darFol.GetInt32(11)
                    Catch ex As Exception
                        intFolio = 0
                    End Try
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            cmdFol.Dispose()
            dapFol.Dispose()
            If darFol IsNot Nothing Then darFol.Close()
            cnnBDOpeFol.Close()
            cnnBDOpeFol.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Looks up the group in modClaveGpo. bolExisteGpo becomes True whenever a row is read, even if
    ''' strGpoIns or decGpoCan had to fall back to "" or 0.
    ''' </summary>
    Private Sub Leer_Grupo()
        Try
            bolExisteGpo = False
            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()
            strGpo = "SELECT * FROM OpeGpo WHERE OpeGpo_Clave = " & PreparaStr(modClaveGpo)
            cmdGpo = New SqlCommand(strGpo, cnnBDOpe)
            dapGpo.SelectCommand = New SqlCommand(strGpo, cnnBDOpe)
            darGpo = cmdGpo.ExecuteReader()
            If darGpo.HasRows Then
                If darGpo.Read Then
                    Try
                        strGpoIns = darGpo.GetString(2).Trim
                    Catch ex As Exception
                        strGpoIns = ""
                    End Try
                    Try
                        decGpoCan = darGpo.GetDecimal(3)
                    Catch ex As Exception
                        decGpoCan = 0
                    End Try
                    bolExisteGpo = True
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            cmdGpo.Dispose()
            dapGpo.Dispose()
            If darGpo IsNot Nothing Then darGpo.Close()
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Loads the vwMoc rows for the current strClave and then always calls Registra_Cdx, even when
    ''' the load failed and an earlier or empty view is still in place.
    ''' </summary>
    Private Sub Leer_Cdx()
        Try
            cnnBDOpeCdxIns.ConnectionString = modstrcnnBDOpe
            cnnBDOpeCdxIns.Open()
            strCdxIns = "SELECT * FROM vwMoc WHERE aCve = " & PreparaStr(strClave)
            dapCdxIns.SelectCommand = New SqlCommand(strCdxIns, cnnBDOpeCdxIns)
            dasCdxIns = New DataSet
            ' The table is created as "tblcdxIns" but read as "tblCdxIns"; DataSet table lookup
            ' falls back to a case-insensitive match when the name is unique.
            dapCdxIns.Fill(dasCdxIns, "tblcdxIns")
            If Not dasCdxIns Is Nothing Then
                davCdxIns = New DataView
                davCdxIns = dasCdxIns.Tables("tblCdxIns").DefaultView
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            dapCdxIns.Dispose()
            ' Disposing the DataSet does not clear its tables, so davCdxIns and later row reads
            ' still see the loaded data.
            dasCdxIns.Dispose()
            cnnBDOpeCdxIns.Close()
            cnnBDOpeCdxIns.Dispose()
        End Try
        'Buscamos el costo de la Cantidad en este caso del grid
        Registra_Cdx()
    End Sub
    ''' <summary>
    ''' Fills datCdx3 and davCdx3 with the stock view rows for the group in modClaveGpo.
    ''' </summary>
    Private Sub Exhibe_Cdx3()
        'Catalogo de Insumos con la unidad de medida
        Try
            cnnBDOpeCdx3.ConnectionString = modstrcnnBDOpe
            cnnBDOpeCdx3.Open()
            strCdx3 = "SELECT * FROM vwStk WHERE aGpo = " & PreparaStr(modClaveGpo)
            dapCdx3.SelectCommand = New SqlCommand(strCdx3, cnnBDOpeCdx3)
            dasCdx3 = New DataSet
            dapCdx3.Fill(dasCdx3, "tblCdx3")
            datCdx3 = dasCdx3.Tables("tblCdx3")
            If Not dasCdx3 Is Nothing Then
                davCdx3 = New DataView
                davCdx3 = dasCdx3.Tables("tblCdx3").DefaultView
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            dapCdx3.Dispose()
            dasCdx3.Dispose()
            cnnBDOpeCdx3.Close()
            cnnBDOpeCdx3.Dispose()
        End Try
    End Sub

    'En algunas estaciones no hay datos en grpo entonces ocupamos el catalogo completo de insumos
    Private Sub Exhibe_CatalogoCompleto()
        'Catalogo de Insumos con la unidad de medida
        Try
            cnnBDOpeCdx3.ConnectionString = modstrcnnBDOpe
            cnnBDOpeCdx3.Open()
            ' The full supply catalogue is aliased to aIns, aDes, aCan and aPes, with quantity and
            ' amount starting at 0.0000. The same datCdx3 and davCdx3 fields are filled, so it
            ' stands in for Exhibe_Cdx3's result.
            strCdx3 = "SELECT OpeIns_Cve AS aIns, OpeIns_Des AS aDes, 0.0000 AS aCan, 0.0000 AS aPes FROM OpeIns"
            dapCdx3.SelectCommand = New SqlCommand(strCdx3, cnnBDOpeCdx3)
            dasCdx3 = New DataSet
            dapCdx3.Fill(dasCdx3, "tblCdx3")
            datCdx3 = dasCdx3.Tables("tblCdx3")
            If Not dasCdx3 Is Nothing Then
                davCdx3 = New DataView
                davCdx3 = dasCdx3.Tables("tblCdx3").DefaultView
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            dapCdx3.Dispose()
            dasCdx3.Dispose()
            cnnBDOpeCdx3.Close()
            cnnBDOpeCdx3.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Runs whatever query the caller placed in strMov. datMov is the table that
    ''' Calcular_EntradasSalidas totals with Compute.
    ''' </summary>
    Private Sub Leer_Mov()
        Try
            cnnBDOpeMov.ConnectionString = modstrcnnBDOpe
            cnnBDOpeMov.Open()
            dapMov.SelectCommand = New SqlCommand(strMov, cnnBDOpeMov)
            'Creamos el nuevo DataSet
            dasMov = New DataSet
            dapMov.Fill(dasMov, "tblMov")
            datMov = dasMov.Tables("tblMov")
            If Not dasMov Is Nothing Then
                davMov = New DataView
                davMov = dasMov.Tables("tblMov").DefaultView
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapMov.Dispose()
            dasMov.Dispose()
            cnnBDOpeMov.Close()
            cnnBDOpeMov.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Runs strIni and keeps the filled dasIni for Calcular_InventarioMes, then takes column "Ini"
    ''' from the first row. No rows or a null value give 0.
    ''' </summary>
    Private Sub Calcular_InvFisicoInicial()
        Try
            cnnBDOpeIni.ConnectionString = modstrcnnBDOpe
            cnnBDOpeIni.Open()
            dapIni.SelectCommand = New SqlCommand(strIni, cnnBDOpeIni)
            dasIni = New DataSet
            dapIni.Fill(dasIni, "tblIni")
            datIni = dasIni.Tables("tblIni")
            If Not dasIni Is Nothing Then
                davIni = New DataView
                davIni = dasIni.Tables("tblIni").DefaultView
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapIni.Dispose()
            dasIni.Dispose()
            cnnBDOpeIni.Close()
            cnnBDOpeIni.Dispose()
        End Try
        Try
            dr2 = dasIni.Tables("tblIni").Rows(0)
            decCanInvFisicoInicial = dr2("Ini")      'Inventario Fisico Inicial
        Catch ex As Exception
            decCanInvFisicoInicial = 0
        End Try
    End Sub
    ''' <summary>
    ''' Depends on dasIni from Calcular_InvFisicoInicial and sets dr2 to its first row. If that
    ''' fails, dr2 keeps whatever row it held before.
    ''' </summary>
    Private Sub Calcular_InventarioMes()
        Try
            dr2 = dasIni.Tables("tblIni").Rows(0)
        Catch ex As Exception
        End Try
        ' Val(modMesOpe) selects the month column, from 1 giving "Ene" to 12 giving "Dic"; for
        ' example "03" reads "Mar". Any other value leaves decInvFisMes unchanged, and a null or
        ' missing column gives 0.
        Select Case Val(modMesOpe)
            Case 1
                Try
                    decInvFisMes = dr2("Ene")                             'Inventario Fisico Mes
                Catch ex As Exception
                    decInvFisMes = 0
                End Try
            Case 2
                Try
                    decInvFisMes = dr2("Feb")                             'Inventario Fisico Mes
                Catch ex As Exception
                    decInvFisMes = 0
                End Try
            Case 3
                Try
                    decInvFisMes = dr2("Mar")                             'Inventario Fisico Mes
                Catch ex As Exception
                    decInvFisMes = 0
                End Try
            Case 4
                Try
                    decInvFisMes = dr2("Abr")                             'Inventario Fisico Mes
                Catch ex As Exception
                    decInvFisMes = 0
                End Try
            Case 5
                Try
                    decInvFisMes = dr2("May")                             'Inventario Fisico Mes
                Catch ex As Exception
                    decInvFisMes = 0
                End Try
            Case 6
                Try
                    decInvFisMes = dr2("Jun")                             'Inventario Fisico Mes
                Catch ex As Exception
                    decInvFisMes = 0
                End Try
            Case 7
                Try
                    decInvFisMes = dr2("Jul")                             'Inventario Fisico Mes
                Catch ex As Exception
                    decInvFisMes = 0
                End Try
            Case 8
                Try
                    decInvFisMes = dr2("Ago")                             'Inventario Fisico Mes
                Catch ex As Exception
                    decInvFisMes = 0
                End Try
            Case 9
                Try
                    decInvFisMes = dr2("Sep")                             'Inventario Fisico Mes
                Catch ex As Exception
                    decInvFisMes = 0
                End Try
            Case 10
                Try
                    decInvFisMes = dr2("Oct")                             'Inventario Fisico Mes
                Catch ex As Exception
                    decInvFisMes = 0
                End Try
            Case 11
                Try
                    decInvFisMes = dr2("Nov")                             'Inventario Fisico Mes
                Catch ex As Exception
                    decInvFisMes = 0
                End Try
            Case 12
                Try
                    decInvFisMes = dr2("Dic")                             'Inventario Fisico Mes
                Catch ex As Exception
                    decInvFisMes = 0
                End Try
        End Select
    End Sub
    ''' <summary>
    ''' Each total sums aCan over datMov rows matching strFiltro, which the filter routine and
    ''' Prepara_Filtro set just before. Compute returns DBNull when no row matches; the conversion
    ''' then fails and the total becomes 0.
    ''' </summary>
    Private Sub Calcular_EntradasSalidas()
        '_______________________ _ _
        'Entradas 'E'Entrada de Mercancia, C'Consola, 'N'Inventario Fisico Cargo
        '_______________________ _ _
        Filtro_Entrada()
        Try
            decEnt = datMov.Compute("SUM(aCan)", strFiltro)
        Catch ex As Exception
            decEnt = 0
        End Try
        '_______________________ _ _
        'Salidas 'S'Salida de Insumos, 'I'Inventario Fisico Abono, 'R'Traspaso de Insumos(Salida)
        '_______________________ _ _
        Filtro_Salida()
        Try
            decSal = datMov.Compute("SUM(aCan)", strFiltro)
        Catch ex As Exception
            decSal = 0
        End Try
    End Sub
    Private Sub Filtro_Entrada()
        strFilTip = "(aTip = " & PreparaStr("C") & " OR aTip = " & PreparaStr("E") & _
                                " OR aTip = " & PreparaStr("N") & " OR aTip = " & PreparaStr("R") & _
                                " OR aTip = " & PreparaStr("I") & " OR aTip = " & PreparaStr("G") & ")"
        ' When modBan is 2 the warehouse is taken from txtAlm; any other value uses txtAld.
        If modBan = 2 Then
            strFilAlm = "(aAlo = " & PreparaStr(txtAlm.Text) & ")"
        Else
            strFilAlm = "(aAlo = " & PreparaStr(txtAld.Text) & ")"
        End If
        strFilIns = "(aIns = " & PreparaStr(strClaveIns) & ")"
        Prepara_Filtro()
    End Sub
End Class
