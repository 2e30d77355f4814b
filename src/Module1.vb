Imports System.Windows.Forms
Imports System.Data.SqlClient
Imports System.Data
Imports System.Data.Common


Module Module1
    'Declaraciones Archivos de Configuracion
    'Aqui tiene que habe uno para la empresa, uno para cada sistema
    '7 = Sierra Ope
    '22 = Sierra Pdv
    '23 = Sierra Ope 2
    Public modSistema As String = "23"
    Public modMaxSistemas As Integer = 50
    Public modPswSqlNew As String = "SQL_PASSWORD_PLACEHOLDER"
    Public modVersionSoftware As String = "Feb-2009"
    ''' <summary>
    ''' Mid(CurDir(), 1, 2) keeps only the first two characters of the working directory, normally
    ''' the drive letter and colon. For example, "D:\Apps\Sierra" gives "D:\SierraDocs\Imag". These
    ''' four paths are computed once, when the module is first touched. Changing the working
    ''' directory later does not move them.
    ''' </summary>
    Public modPathImag As String = Mid(CurDir(), 1, 2) & "\SierraDocs\Imag"
    Public modPathPdf As String = Mid(CurDir(), 1, 2) & "\SierraDocs\Pdf"
    Public modPathLics As String = Mid(CurDir(), 1, 2) & "\SierraLics"
    Public modPathBD As String = Mid(CurDir(), 1, 2) & "\SierraBD"
    Public modSa As String = "sa"
    ''' <summary>
    ''' Each sales path comes in a backslash form and a forward-slash form. The Std2 and Res2 forms
    ''' end in "/" but modPathVenta2 does not, so callers must add the separator themselves only for
    ''' modPathVenta2.
    ''' </summary>
    Public modPathVenta As String = "C:\BDrive\ZBack"
    Public modPathVenta2 As String = "/BDrive/ZBack"
    Public modPathVentaStd As String = "C:\BDrive\ZBack"
    Public modPathVentaStd2 As String = "/BDrive/ZBack/"
    Public modPathVentaRes As String = "C:\BDrive\ZBack2"
    Public modPathVentaRes2 As String = "/BDrive/ZBack2/"
    Public modPathUrl As String = ""
    Public modPathDirSie As String = "\Sistemas SIERRA"
    Public modPathDirUti As String = "\Utilerias SIERRA\Utilerias de Base de Datos SQL"
    Public modPathDirIns As String = "\Costos\Insumos"
    Public modPathDirRec As String = "\Costos\Recetas"
    Public modPathSierraDocs As String = "\SierraDocs"
    Public modPathSierraDocsBitMaps As String = "\SierraDocs\BitMaps"
    Public modPathInsumos As String = "\SierraDocs\BitMaps\Insumos"
    Public modPathRecetas As String = "\SierraDocs\BitMaps\Recetas"

    'Registro Archivos
    Public modSvrSql, modNomSvrSql, modPswSql, modAccBD, modAccBD2, modCnx, mLicPc, mLicAutPc As String
    Public modstrBDSEG, modstrCnnBDSEG, modstrBDOpe, modstrcnnBDOpe As String
    Public modstrBDPdv, modstrcnnBDPdv, modstrBDCnt, modstrcnnBDCnt, modstrBDCxp, modstrcnnBDCxp As String
    Public modPathSvrSieSqlHtp, modPathCarpPcHtp, modPathCarpSvrSieHtp, modArchHtp, modTitHtp As String
    Public modImagen As System.Drawing.Image
    Public modstrImagen As String
    Public modConVta As String
    ''' <summary>
    ''' Boolean fields start as False, so access is not authorised until something sets this flag.
    ''' </summary>
    Public modAccesoAutorizado As Boolean
    Public modNombreEmpresa As String
    ''' <summary>
    ''' String fields declared without an initialiser start as Nothing, not "". Read them with that
    ''' in mind until they are assigned.
    ''' </summary>
    Public modNombreUsuario As String
    'Vectores De Carga Completa
    Public mSup, mCat, mSub, mPlu As String
    'Para Mostrar Logo De Sierra
    Public modLogoSierra As String
    Public modLogoGrande As String
    Public modLogoChico As String
    Public modLogoSolo As String
    'Paths Del Proyecto Sierra Net
    Public modSierraNet As String
    Public modWelneNor As String
    'Para El Uso Del Grupo
    Public mGpo As String
    'Para Las Claves De Activacion
    Public modClaveLicencia As String
    Public modCodigo As String
    Public modClaveIns As String
    Public modClaveNom As String
    Public modClaveUco As String
    Public modClaveBas As String
    Public modClaveRec As String
    Public modGpoSel As String
    Public modMarTip As String
    Public modPorc As String
    Public modClaveUpc As String
    Public modCanImp As String
    Public modConcContab As String
    Public modPassword As String
    Public modPasswordAcceso As String
    Public modClaveUsuario As String
    Public modClaveUsuarioAcceso As String
    Public modNombreUsuarioAcceso As String
    Public modTipo As String
    Public modNomCec As String
    Public mCveIesp As String
    Public modClaveCat As String
    Public modAutorizaciones As String
    Public modAno As String
    Public modOpciones As String
    Public modFecImp As String
    Public modFecSta As String
    Public modPolCheck As String
    Public modForCve As String
    Public modVectorAnos As String
    Public modVecSel As String
    'Seleccion De Datos Donde Se Van A Filtrar Datos
    Public modClaveGpo As String
    Public modClaveSel As String
    'Cadena Que Va A Optar El Orden
    Public modStrSort As String
    'Cadena Que Va A Optar Los Filtros
    Public modStrFiltro As String
    Public modClave As String
    'Manejar Si o No
    Public modNol As String
    Public modNoc As String
    ' Status Del Reporte
    Public modRep As Integer
    ''' <summary>
    ''' Integer report flags start at 0, so 0 is the state before any report has been chosen.
    ''' </summary>
    Public modRepBas As Integer
    Public modRepRec As Integer
    Public modStaRep As Integer
    'Manejar Los Catalogos
    Public modTip As Integer
    'Datos Para Las Recetas Variables(Muchos Campos, Curso)
    Public modRecVer As Integer
    'Costeo De Recetas Integrales
    Public modRecPv, modRecMc, modTotRec As Integer
    Public modInsMp, modInsMo, modInsEq, modBas As Integer
    Public modIns As Integer
    Public modAli, modBeb, modTotPlus, modPlus As Integer
    'Modulo Para El Manejo De Tipos De Comanda
    Public modTipCom As Integer
    Public modInsTot As String
    Public modDes As String
    Public modClaveIva As String
    Public modTip2 As String
    'Modulo Para El Manejo De Los Grupos
    Public modGrupo As String
    Public modNombreGrupo As String
    'Modulo Para El Manejo De Las Ciudades
    Public modClaveCiudad As String
    'Modulo Para El Manejo De Las Polizas
    Public modClavePol As String
    'Modulo Para El Manejo Del Alamacen
    Public modClaveAlm As String
    'Modulo Para El Manejo De Las Cuentas
    Public modClaveCnt As String
    Public modNomCta As String
    Public modVecCC As String
    Public modCtaContab As String
    Public modCtaIva As String
    Public modNomCtaIva As String
    Public mDes As String
    Public modCtaComPrv As String
    Public modNomComPrv As String
    Public modCtaComCli As String
    Public modNomComCli As String
    'Modulo Para El Manejo De Insumos
    Public modInsumo As String
    'Modulo Para El Manejo De Las Facturas De Compras
    Public modVecFac As String
    'Modulo Para El Manejo De Los Centros De Costos
    Public modClaveCec As String
    'Modulo Para El Manejo De Centros Contables
    Public modClaveCen As String
    'Reporte De Sierra
    Public modRepIns As Integer
    Public modMov As Integer
    Public modTipIns As Integer
    Public modAc As Integer
    Public modIntCnx As Integer
    'Cotizador De Promociones
    Public mRep As Integer
    Public mintTipRep As Integer
    Public mintCnt As Integer
    Public mintSta As Integer
    Public mintRcd As Integer
    'Manejar Las Catalogos
    Public modInsumoX As String
    Public modDescX As String
    Public modUnidX As String
    'Manejar Lo Pdfs
    Public mPathPdf As String
    Public mFolio As String
    Public mFec As String
    Public mTipo As String
    Public mInsumo As String
    Public mPdf As String
    Public mCodAgr As String
    Public modCta, modClaveConc As String
    Public modCantX, modUnitarioX, modTotalX, modCantY, modCantY2, modPorcRec As Decimal
    Public modPorcMer As Decimal
    Public modPesUni As Decimal
    Public mdecCan As Decimal
    Public modUnitarioY, modTotalY As Decimal
    Public modClavePos As String
    Public modClaveLoc As String
    'Costo Licencia
    Public mdblLic As Decimal
    Public modMac As String
    ''' <summary>
    ''' In Visual Basic the bound is the highest index, so this array holds 11 entries, indices 0 to
    ''' 10.
    ''' </summary>
    Public modLicMacAdr(10) As String
    Public modAutorizaLicencia As Boolean
    Public modBalRes As String
    Public modCtaRes As String
    Public modCtaAju As String
    Public modStaExhRep As String
    'Variables Usadas Para Dataview En Movimientos Contables
    Public modTit As String
    'Para Situarlo En Anuales
    Public modSalPrm, modSalPrmDia As String
    'Vectores De Carga Completa
    Public modVecSup As String
    Public modVecPrm As String
    Public modVecRep As String
    'Para Uso De Filtro En Reportes
    Public modIva, modIvaInc, modFechas As String
    'Para Declarar Titulos En Reportes
    Public modTitRep, modTitRep2, modTitRep3 As String
    'Para Uso De Iva Promedio
    Public modDecIva As Decimal
    Public modDecUsoHer As Decimal
    Public modDecInd As Decimal
    Public modPctoMin, modPctoMax, modRecMin, modRecMax As Decimal
    Public modNomMes, modDia, modMesOpe As String
    Public modVecAud, modExhPol As String
    'Contabilidad
    Public modClavePrv As String
    Public modClaveCli As String
    'Datos Fiscales
    Public modDom, modCol, modCiu, modRfc As String
    Public modFol As String
    Public modFolDg As String
    Public modFolMa As String
    'Para Saber Si Es General Periodica Detallada En Polizas
    Public modRepPer, modNomRepPer As String
    'Para Saber El Grupo Seleccionado En Reportes Segun Criterios
    Public modGpo, modNomGpo As String
    Public modSel, modNomSel As String
    'Para Generar El Documento De Texto Plano
    Public modImptxt As String
    'Para Generar Los Saldos Iniciales
    Public modAlo, modAld As String
    Public modAloDes, modAldDes As String
    Public modTca As Decimal
    Public modDecTot As Decimal
    Public modTabIva As Integer
    'Para Situar El Status Del Iva
    Public modStaIva As Integer
    Public modMon As Integer
    Public modBan As Integer
    Public mintCt As Integer
    'Para Generar Almacen De Compras Y Ventas
    Public modAlmCom, modAlmVta, modAdu As String
    Public modMoneda As String
    'Para Los Filtros De Documentos
    Public modFiltros As String
    'Para El Manejo De Los Movimientos
    Public modTipMov As String
    Public modAutIva, modAutTca, modAutMon, modAutPco As String
    Public modExhFac, modStaRei As String
    Public modIntCnt As String
    'Tipo Polizas
    Public modClaveTipPol, modPedImp, modNomTipPolPro As String
    'Para Generar Almacen De Compras Y Ventas
    Public modStaCnx, modMsgTipoTra, modMsgTra, modVecCom As String
    Public modPrecio As String
    Public modBan2 As Integer
    Public modModEnt As String
    Public modModSal As String
    Public modCc As String
    Public mRei, modStrTipMov, mFeFol, mNomPac, mNumPac, mMail, modCp, ModCurp As String
    Public mCliRfc, mCliDom, mCliNum, mCliCol, mCliCiu, mCliCp, mCliFol, mCliCurp As String
    Public mCliMun, mCliEdo As String
    Public modCveCiu As String
    Public modForFac As String
    Public modRevAut As String
    Public modMensaje As String
    Public modLugExp As String
    Public modForNot As String
    Public modNum As String
    Public modEdo As String
    Public modCodPos As String
    Public modPai, modMun, modComent, mFeSer As String
    Public modDecPorcIva As Decimal
    Public modDecTca As Decimal
    Public modDecPorIva, modInteres As Decimal
    Public mIva0, mIva1, mIva2, mIva3 As Decimal
    'Strings Para El Registro De Seguridad
    Public strTipo As String
    Public strActividad As String
    Public mPswUsr, mPswDoc, mPswSft, mPswUti, mPswSql, mPswBd, mPswSrv, mPswLic As String
    Public mPathUrl, mstrUrl, mstrPathSvrSqlSft As String
    Public modLicPc, mMsgLic, mNumSuc As String
    Public mTipPolT As String
    'Para Recibir Estados De Cuenta
    Public mClaveDes As String
    Public mFol As String
    Public mMesAud As String
    'Para Saber Cuando El Proceso Ha Sido Correcto o No
    Public mBolErrorSS As String
    Public mErrorLeerSvr As Boolean
    Public modCnr As String
    Public modAutorizacionesDemo As String
    'Para Brindar La Opcion De Manual En Pdf
    Public modManualSis As String
    Public modPathMan As String
    'Para Validar Las Licencias Temporales
    Public mFecVal, mCod, mCve As String
    Public mExisteLicSs As Boolean
    Public mBolValUtiKeyDoc As Boolean
    Public mSta As String
    Public mDecCtoPrm As Decimal
    'Para Usar El Descuento De Nota De Credito Por Anualidad
    Public mDecCtoPrmAnu As Decimal
    Public mAlm, mCveIns As String
    Public mClave As String
    Public mTit, mTit2 As String
    ''' <summary>
    ''' Date fields start at 1/1/0001 until a range is assigned.
    ''' </summary>
    Public mdatConFec1, mdatConFec2 As Date
    Public mEti As Integer
    'Bandera Para Solo Renglones En Impuestos Retenidos Y Detallados
    Public mSoloRen As Integer
    'Modulo Para Cerrar Sesiones Abiertas
    Public mCerSes As Integer
    'Modulo Para Los Datos Fiscales Del Cliente
    Public mNombreComercial As String
    'Modulos Para Manejar Los QRs
    Public mSvr As String = "qrserver.example"
    ''' <summary>
    ''' Unlike the modPath* folders, this one is always on drive C: and already ends in a backslash,
    ''' so file names such as mQrCodeBmp can be appended directly.
    ''' </summary>
    Public mPathBmp As String = "C:\SierraDocs\BitMaps\"
    Public mQrCodeTxt As String = "QRCode.txt"
    Public mQrCodeBmp As String = "QRCode.bmp"
    Public mQrCodeJpg As String = "QRCode.jpg"
    Public mQRCode As String
    Public mCnxPdv, mCnxOpe, mCnxCxp, mCnxCnt, mCnxDot, mNomSvr, mTipCnx, mVecCnx, mVecLic As String
    'Ayuda Para Mostrar Si Son Reportes De Insumos O De Recetas
    Public mTipRep As Integer
    Public mResolucion As String
    Public mRes As Integer
    Public mTimeOut As Integer = 160
    ''' <summary>
    ''' The default screen size is 1024 x 768. The field name is spelled mWidht.
    ''' </summary>
    Public mWidht As Integer = 1024
    Public mHeight As Integer = 768
    'Modulos Para El Control De Errores
    Public mGrd As Windows.Forms.DataGrid
    Public mGrdView As Windows.Forms.DataGridView

    ''' <summary>
    ''' One instance shared by the whole application. Registra_seguridad overwrites its four fields
    ''' on every call, so no values from an earlier entry survive into the next.
    ''' </summary>
    Public claRegSeg As New claseRegistraSeguridad
    Public intLongReg As Integer = 1024

    'Modulo Para El Control De Los Dataviews
    Public modDataView As New System.Data.DataView

    ''' <summary>
    ''' A single-field wrapper around one text record.
    ''' </summary>
    Public Structure RegistroTem
        Public RegTem As String
    End Structure

    Public Structure RegistroServidor
        Public RegistroSql As String
    End Structure

    ''' <summary>
    ''' Every licence field is held as text, including the dates, counters and status values.
    ''' </summary>
    Public Structure RegistroLicencia
        Public Licencia As String
        Public NombreFiscal As String
        Public Codigo As String
        Public Clave As String
        Public Autorizaciones As String
        Public StatusPrueba As String
        Public FechaPrueba As String
        Public NumeroAut As String
        Public NumeroSta As String
        Public NumRemAut As String
        Public LicPc As String
        Public Cnx As String
        Public ValidBin As String
    End Structure

    ''' <summary>
    ''' Holds the licence, fiscal name and code for a temporary licence, with none of the
    ''' authorisation fields of RegistroLicencia.
    ''' </summary>
    Public Structure LicenciaTemporal
        Public Licencia As String
        Public NombreFiscal As String
        Public Codigo As String
    End Structure

    Public Structure RegistroLicPc
        Public RegLicPc As String
    End Structure

    Public Structure RegEmpresa
        Public strNombreEmpresa As String
    End Structure

    Public Structure RegistroCnt
        Public Registro As String
    End Structure
    ''' <summary>
    ''' Writes one security log entry through the shared claRegSeg, copying the current access user
    ''' and the module-level strTipo and strActividad into it first. Set strTipo and strActividad
    ''' before each call, because the previous values stay in the module fields.
    ''' modNombreUsuarioAcceso and strActividad are trimmed, so both must be assigned first: a
    ''' String field left as Nothing throws NullReferenceException on .Trim. modClaveUsuarioAcceso
    ''' and strTipo are passed as they are, untrimmed.
    ''' </summary>
    Public Sub Registra_seguridad()
        claRegSeg.NumeroUsuario = modClaveUsuarioAcceso
        claRegSeg.NombreUsuario = modNombreUsuarioAcceso.Trim
        claRegSeg.Tipo = strTipo
        claRegSeg.Actividad = strActividad.Trim
        claRegSeg.Registra_Seguridad()

    End Sub

    ''' <summary>
    ''' Prepares text for use inside a RowFilter LIKE pattern, so quotes, brackets and wildcard
    ''' characters are taken literally.
    ''' </summary>
    Public Function EscapaLike(ByVal strValor As String) As String
        Dim sb As New System.Text.StringBuilder
        For Each c As Char In strValor
            Select Case c
                Case "["c, "]"c, "*"c, "%"c
                    sb.Append("[").Append(c).Append("]")
                Case "'"c
                    sb.Append("''")
                Case Else
                    sb.Append(c)
            End Select
        Next
        Return sb.ToString
    End Function
    
End Module
