Option Strict Off
Option Explicit On

Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared

''' <summary>
''' The report form every report goes through. The caller sets modRep (with mRep or mintTipRep),
''' modDataView and the parameter globals, then calls ShowDialog; nothing is read back. The
''' constructor reads no global (frmAnr_StockInv builds this form as a field and shows the same
''' instance again), so the report is built each time the form becomes visible.
''' </summary>
Public Class frmAnr_ImpReportes

    Dim rptReporte As ReportDocument

    Private Sub frmAnr_ImpReportes_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.VisibleChanged
        If Me.Visible Then
            Generar_Reporte()
        End If
    End Sub

    Private Sub Generar_Reporte()
        Select Case modRep
            Case 1
                ' No report class of the project is made for the yield programme lists. mRep 1, 2
                ' and 3 (folios of ProgRen, PrepRen and ProdRen: aGpo, aDes, aCan...) use the group
                ' list cyrGrupos; mRep 4 (insumos of the folios: aIns, aDes, aUni, aCan...) uses
                ' cyrGruposIns. Titulo takes mTit and GpoSel the second title mTit2.
                If mRep = 4 Then
                    rptReporte = New cyrGruposIns
                Else
                    rptReporte = New cyrGrupos
                End If
                Asignar_Parametros("NombreEmpresa", "Tipo", "Titulo", "GpoSel")
            Case 4
                If mintTipRep = 1 Then
                    rptReporte = New cyrIesp
                    Asignar_Parametros("NombreEmpresa")
                Else
                    rptReporte = New cyrRendimientos
                    Asignar_Parametros("NombreEmpresa", "Tipo", "Grupo", "NombreGrupo", "Filtro")
                End If
            Case 5
                rptReporte = New CyrRendimiento3
                Asignar_Parametros("NombreEmpresa", "ImporteTexto", "Mensaje", "Moneda", "Iva", "Reimpresion", "Poliza", _
                    "AlmO", "AlmD", "AlmOdes", "AlmDdes", "MsgTraspaso", "MsgTipoTra", "Insumox", "DescX", "CantX", "UnidX", _
                    "UnitarioX", "TotalX", "UnitarioY", "PorcRec", "PorcMer", "CantY", "TotalY", "CantY2", "Folio", "FechaImp", "PesoUnid")
            Case 10
                rptReporte = New cyrGrafRend
                Asignar_Parametros("NombreEmpresa", "RangoFechas", "DiaSem", "Filtros", "Insumo")
            Case 28
                rptReporte = New cyrGruposIns
                Asignar_Parametros("NombreEmpresa", "Tipo", "Titulo", "GpoSel")
            Case 32
                rptReporte = New cyrGruposIns2
                Asignar_Parametros("NombreEmpresa", "Tipo", "Titulo", "GpoSel")
            Case 435
                rptReporte = New cyrHojaInv
                Asignar_Parametros("NombreEmpresa", "Tipo", "Titulo", "GpoSel", "Almacen")
            Case 27 To 99
                ' No report class of the project is made for the document reprints. CyrRendimiento2
                ' is the movement document whose parameters (importe en texto, moneda, iva,
                ' reimpresión, póliza, almacenes, mensajes de traspaso) and lines (aIns, aTxt, aCan,
                ' aUni, aExt...) are those the reprint hands over. It passes only what the reprint
                ' sets: no yield header (those globals belong to the last yield form), and the
                ' destination warehouse only for transfers (T and R, report 29).
                rptReporte = New CyrRendimiento2
                Asignar_Parametros("NombreEmpresa", "ImporteTexto", "Mensaje", "Moneda", "Iva", "Reimpresion", "Poliza", _
                    "AlmO", "AlmOdes", "MsgTraspaso", "MsgTipoTra")
                If modRep = 29 Then Asignar_Parametros("AlmD", "AlmDdes")
            Case Else
                ' The labels (14) have no report class in the project and none comes close (one or
                ' two labels per row with their QR image): a plain ReportDocument takes their rows.
                rptReporte = New ReportDocument
                Asignar_Parametros("NombreEmpresa")
        End Select
        rptReporte.SetDataSource(modDataView)
        crvReporte.ReportSource = rptReporte

        ' The yield document: "1" (Guardar) saves it as PDF in mPathPdf, where the "Rendimientos"
        ' buttons list it; "0" (Imprimir) sends it to the printer.
        If modRep = 5 Then
            If mPdf = "1" Then
                rptReporte.ExportToDisk(ExportFormatType.PortableDocFormat, mPathPdf & Nombre_Pdf())
            ElseIf mPdf = "0" Then
                rptReporte.PrintToPrinter(1, False, 0, 0)
            End If
        End If
    End Sub

    Private Sub Asignar_Parametros(ByVal ParamArray strNombres() As String)
        For Each strNombre As String In strNombres
            rptReporte.SetParameterValue(strNombre, Valor_Parametro(strNombre))
        Next
    End Sub

    ' Each parameter takes the global its name gives.
    Private Function Valor_Parametro(ByVal strNombre As String) As Object
        Select Case strNombre
            Case "NombreEmpresa" : Return modNombreEmpresa
            Case "ImporteTexto" : Return modImptxt
            Case "Mensaje" : Return modMensaje
            Case "Moneda" : Return modMoneda
            Case "Iva" : Return modDecIva
            Case "Reimpresion" : Return modStaRei
            Case "Poliza" : Return modClavePol
            Case "AlmO" : Return modAlo
            Case "AlmD" : Return modAld
            Case "AlmOdes" : Return modAloDes
            Case "AlmDdes" : Return modAldDes
            Case "MsgTraspaso" : Return modMsgTra
            Case "MsgTipoTra" : Return modMsgTipoTra
            Case "Insumox" : Return modInsumoX
            Case "DescX" : Return modDescX
            Case "CantX" : Return modCantX
            Case "UnidX" : Return modUnidX
            Case "UnitarioX" : Return modUnitarioX
            Case "TotalX" : Return modTotalX
            Case "UnitarioY" : Return modUnitarioY
            Case "PorcRec" : Return modPorcRec
            Case "PorcMer" : Return modPorcMer
            Case "CantY" : Return modCantY
            Case "TotalY" : Return modTotalY
            Case "CantY2" : Return modCantY2
            Case "Folio" : Return modFol
            Case "FechaImp" : Return modFecImp
            Case "PesoUnid" : Return modPesUni
            Case "Filtro", "Filtros" : Return modFiltros
            Case "Insumo" : Return modInsumo
            Case "Almacen" : Return modFiltros ' 435: clave y nombre del almacén
            Case "RangoFechas" : Return modFechas
            Case "Tipo" : Return modTipo
            Case "Grupo" : Return modGrupo
            Case "NombreGrupo" : Return modNombreGrupo
            Case "Titulo"
                If modRep = 1 Then Return mTit
                Return modTit
            Case "GpoSel"
                If modRep = 1 Then
                    If mRep = 4 Then Return mTit2
                    Return ""
                End If
                Return modGpoSel
        End Select
        ' DiaSem: no global gives the day of the week of the chart.
        Return ""
    End Function

    ' Tipo, fecha, folio e insumo del rendimiento, for example "3_2024-05-17_00000012_PZ001 POLLO.pdf".
    Private Function Nombre_Pdf() As String
        Dim strNombre As String = mTipo & "_" & mFec & "_" & mFolio & "_" & Trim(mInsumo)
        For Each chrInvalido As Char In IO.Path.GetInvalidFileNameChars()
            strNombre = strNombre.Replace(chrInvalido, "_"c)
        Next
        Return strNombre & ".pdf"
    End Function
End Class
