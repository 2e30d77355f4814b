' Converts Clase_DblImporte into uppercase Spanish words, followed by the currency name and the
' cents as NN/100, and leaves the text in Clase_StrImporte. A caller sets Clase_DblImporte and
' Clase_StrMoneda, then calls Clase_ConvierteImporteAtexto. That method splits the integer digits
' into groups of up to three (millions, thousands, units) and sends each group through
' Define_texto. The helpers pass data only through fields: StrEntero and IntLongitud hold the
' group being spelled, IntPosicion1 to IntPosicion3 hold its ones, tens and hundreds digits, and
' StrNum10_15 holds the words produced. Flags decide whether a group gets the currency word and
' record whether it was zero.
Option Strict Off
Option Explicit On
Public Class claseImporteAtexto
    Public Clase_StrImporte As String
    Public Clase_DblImporte As Double
    ''' <summary>
    ''' P selects pesos; any other value, Nothing included, selects dollars.
    ''' </summary>
    Public Clase_StrMoneda As String
    Private StrEntero As String
    Private DblEntero As Double
    Private StrDecimal As String
    Private DblDecimal As Double
    ''' <summary>
    ''' When BolBanPesos2 is set, the group being spelled is not the last, so Texto_pesos and
    ''' Texto_peso add no currency word. When BolBanPesos is set, a lone 1 in Texto_0_9 takes the
    ''' plural currency, as in MIL UN PESOS.
    ''' </summary>
    Private BolBanPesos As Boolean
    Private BolBanPesos2 As Boolean
    Private IntLongEntero As Integer
    Private IntLongitud As Integer
    Private IntPosicion1 As Integer
    Private IntPosicion2 As Integer
    Private IntPosicion3 As Integer
    Private StrNum10_15 As String
    Private StrDecimal_100 As String
    Private StrCantidad As String
    ''' <summary>
    ''' Set True before a three-digit group is spelled and cleared by Texto_0_9 when that group is
    ''' 000, so callers can detect a zero group.
    ''' </summary>
    Private BolBanMiles As Boolean
    Private StrMonedaSing As String
    Private StrMonedaPlur As String
    Private IntMensaje As Integer '1 Mas de 999,999,999.99
    ''' <summary>
    ''' Index 0 of each table is left empty; every lookup is reached only with a nonzero digit.
    ''' </summary>
    Private Str1_15(15) As String
    Private Str10_90(9) As String
    Private Str100_900(9) As String

    Public Sub Clase_ConvierteImporteAtexto()
        ' The tables and currency words are reloaded on every call, so a change to Clase_StrMoneda
        ' between calls takes effect.
        Carga_textos()
        Texto_moneda()
        'Extrae parte entera y parte decimal del importe.
        DblEntero = Int(Clase_DblImporte)
        ' Str puts a leading space before a non-negative number, which Mid from position 2 drops.
        ' So 1234 gives the digit string 1234 of length 4.
        StrEntero = Mid(Str(DblEntero), 2)
        IntLongEntero = Len(StrEntero)
        DblDecimal = Clase_DblImporte - DblEntero
        ' Cents are rounded half up by adding 0.005 before truncating. For example, 2.5 gives
        ' Int(50.5) = 50.
        DblDecimal = Int(100 * (Clase_DblImporte - DblEntero + 0.005))
        ' Rounding can reach 100 cents; 7.996 gives 100. The cents then reset to 0, the integer
        ' part becomes 8, and its text and length are rebuilt.
        If DblDecimal >= 100 Then
            DblDecimal = 0
            DblEntero = DblEntero + 1
            StrEntero = Mid(Str(DblEntero), 2)
            IntLongEntero = Len(StrEntero)
        End If
        StrDecimal = Mid(Str(DblDecimal), 2)
        'Redondear a dos posiciones parte decimal.
        Select Case Len(StrDecimal)
            Case Is = 0
                StrDecimal = "00"
            Case Is = 1
                StrDecimal = "0" & StrDecimal
        End Select
        ' Later steps slice digit groups out of StrCantidad by position from the left. For
        ' example, 12345678.00 gives millions 12, thousands 345 and units 678.
        StrCantidad = StrEntero & "." & StrDecimal
        StrDecimal_100 = StrDecimal & "/100"
        'Ejecutador para converción de la parte entera a texto.
        If IntLongEntero > 9 Then
            IntMensaje = 1 'El importe no debe de ser mayor a 999,999,999.99.
            Clase_StrImporte = ""
            ExhibeMensaje()
        Else
            If IntLongEntero > 3 Then
                If IntLongEntero > 6 Then
                    ' The millions group is the first length-6 digits, spelled without a currency
                    ' word because BolBanPesos2 is set.
                    StrEntero = Mid(StrCantidad, 1, (IntLongEntero - 6))
                    BolBanPesos = True
                    BolBanPesos2 = True
                    IntLongitud = (IntLongEntero - 6)
                    Define_texto()
                    ' Only a single-digit millions group equal to 1 takes the singular. So
                    ' 1,000,000 starts with UN MILLON, while 21,000,000 starts with VEINTE Y UN
                    ' MILLONES.
                    If IntLongitud <> 1 Then
                        Clase_StrImporte = StrNum10_15 & "MILLONES "
                        Texto_millones()
                    Else
                        If IntPosicion1 = 1 Then
                            Clase_StrImporte = StrNum10_15 & "MILLON "
                            Texto_millones()
                        Else
                            Clase_StrImporte = StrNum10_15 & "MILLONES "
                            Texto_millones()
                        End If
                    End If
                Else
                    Texto_1000_999999()
                End If
            Else
                ' Up to three digits are spelled as one group that carries the currency word. For
                ' example, 150 becomes CIENTO CINCUENTA PESOS 00/100.
                BolBanPesos = False
                BolBanPesos2 = False
                IntLongitud = IntLongEntero
                Define_texto()
                Clase_StrImporte = StrNum10_15 & StrDecimal_100
            End If
        End If
        Clase_StrImporte = "(" & Clase_StrImporte
    End Sub

    ''' <summary>
    ''' Spells StrEntero into StrNum10_15 and adds the currency word unless BolBanPesos2 is set. One
    ''' digit is handled here and two digits go to Texto_0_9. Three digits split on the hundreds
    ''' digit, and a zero hundreds digit also falls to Texto_0_9.
    ''' </summary>
    Private Sub Define_texto()
        'Determina el número de cifras de la parte entera.
        Select Case IntLongitud
            Case Is = 1
                IntPosicion1 = Val(StrEntero)
                ' A lone zero is CERO and a lone one takes the singular, so 1 gives UN PESO
                ' 00/100.
                If IntPosicion1 = 0 Then
                    StrNum10_15 = "CERO "
                    Texto_pesos()
                Else
                    If IntPosicion1 = 1 Then
                        StrNum10_15 = "UN "
                        Texto_peso()
                    Else
                        StrNum10_15 = Str1_15(IntPosicion1)
                        Texto_pesos()
                    End If
                End If
            Case Is = 2
                IntPosicion2 = Val(Mid(StrEntero, 1, 1))
                IntPosicion1 = Val(Mid(StrEntero, 2, 1))
                Texto_0_9()
            Case Is = 3
                IntPosicion3 = Val(Mid(StrEntero, 1, 1))
                IntPosicion2 = Val(Mid(StrEntero, 2, 1))
                IntPosicion1 = Val(Mid(StrEntero, 3, 1))
                If IntPosicion3 > 0 Then
                    ' A hundreds digit above one and a hundreds digit of one differ only when tens
                    ' and ones are both zero: 100 is CIEN while 200 is DOSCIENTOS.
                    If IntPosicion3 > 1 Then
                        If IntPosicion2 > 1 Then
                            Texto_y_un()
                            StrNum10_15 = Str100_900(IntPosicion3) & StrNum10_15
                            Texto_pesos()
                        Else
                            If IntPosicion2 <> 0 Then
                                Texto_10_19()
                                StrNum10_15 = Str100_900(IntPosicion3) & StrNum10_15
                                Texto_pesos()
                            Else
                                If IntPosicion1 = 0 Then
                                    StrNum10_15 = Str100_900(IntPosicion3)
                                    Texto_pesos()
                                Else
                                    If IntPosicion1 = 1 Then
                                        StrNum10_15 = (Str100_900(IntPosicion3) & "UN ")
                                        Texto_pesos()
                                    Else
                                        StrNum10_15 = (Str100_900(IntPosicion3) & Str1_15(IntPosicion1))
                                        Texto_pesos()
                                    End If
                                End If
                            End If
                        End If
                    Else
                        If IntPosicion2 > 1 Then
                            Texto_y_un()
                            StrNum10_15 = Str100_900(IntPosicion3) & StrNum10_15
                            Texto_pesos()
                        Else
                            If IntPosicion2 <> 0 Then
                                Texto_10_19()
                                StrNum10_15 = Str100_900(IntPosicion3) & StrNum10_15
                                Texto_pesos()
                            Else
                                If IntPosicion1 = 0 Then
                                    StrNum10_15 = "CIEN "
                                    Texto_pesos()
                                Else
                                    If IntPosicion1 = 1 Then
                                        StrNum10_15 = (Str100_900(IntPosicion3) & "UN ")
                                        Texto_pesos()
                                    Else
                                        StrNum10_15 = (Str100_900(IntPosicion3) & Str1_15(IntPosicion1))
                                        Texto_pesos()
                                    End If
                                End If
                            End If
                        End If
                    End If
                Else
                    Texto_0_9()
                End If
        End Select
    End Sub

    ''' <summary>
    ''' Spells the leading one to three digits followed by MIL, then the last three digits with the
    ''' currency word. For example, 45200 gives CUARENTA Y CINCO MIL DOSCIENTOS PESOS. If the last
    ''' group is 000, only the plural currency follows MIL.
    ''' </summary>
    Private Sub Texto_1000_999999()
        StrEntero = Mid(StrCantidad, 1, IntLongEntero - 3)
        BolBanPesos = True
        BolBanPesos2 = True
        IntLongitud = (IntLongEntero - 3)
        Define_texto()
        Clase_StrImporte = StrNum10_15 & "MIL "
        StrEntero = Mid(StrCantidad, (IntLongEntero - 2), 3)
        BolBanPesos2 = False
        BolBanMiles = True
        IntLongitud = 3
        Define_texto()
        If BolBanMiles Then
            Clase_StrImporte = Clase_StrImporte & StrNum10_15 & StrDecimal_100
        Else
            Clase_StrImporte = Clase_StrImporte & StrMonedaPlur & StrDecimal_100
        End If
    End Sub

    ''' <summary>
    ''' Spells the thousands group of a seven-to-nine-digit amount. A nonzero group adds MIL and
    ''' then the units. When it is 000, the units group is tested, and if that is also 000 the text
    ''' ends with DE plus the currency; for example, 5,000,000 gives CINCO MILLONES DE PESOS 00/100.
    ''' </summary>
    Private Sub Texto_millones()
        StrEntero = Mid(StrCantidad, (IntLongEntero - 5), 3)
        BolBanPesos2 = True
        BolBanMiles = True
        IntLongitud = 3
        Define_texto()
        If BolBanMiles Then
            Clase_StrImporte = Clase_StrImporte & StrNum10_15 & "MIL "
            Texto_Millones2()
        Else
            StrEntero = Mid(StrCantidad, (IntLongEntero - 2), 3)
            BolBanPesos2 = False
            BolBanMiles = True
            IntLongitud = 3
            Define_texto()
            If BolBanMiles = False Then
                Clase_StrImporte = Clase_StrImporte & "DE " & StrMonedaPlur & StrDecimal_100
            Else
                Texto_Millones2()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Appends the last three digits with the currency word, or only the plural currency when they
    ''' are 000. For example, 2,003,000 gives DOS MILLONES TRES MIL PESOS 00/100.
    ''' </summary>
    Private Sub Texto_Millones2()
        StrEntero = Mid(StrCantidad, (IntLongEntero - 2), 3)
        BolBanPesos2 = False
        BolBanMiles = True
        IntLongitud = 3
        Define_texto()
        If BolBanMiles Then
            Clase_StrImporte = Clase_StrImporte & StrNum10_15 & StrDecimal_100
        Else
            Clase_StrImporte = Clase_StrImporte & StrMonedaPlur & StrDecimal_100
        End If
    End Sub

    ''' <summary>
    ''' Spells a tens-and-ones pair: twenty and up go through Texto_y_un, ten to nineteen through
    ''' Texto_10_19, and anything else is a single digit. A 00 pair gives CERO and clears
    ''' BolBanMiles, which is how group callers detect an all-zero group.
    ''' </summary>
    Private Sub Texto_0_9()
        If IntPosicion2 > 1 Then
            Texto_y_un()
            Texto_pesos()
        Else
            If IntPosicion2 <> 0 Then
                Texto_10_19()
                Texto_pesos()
            Else
                If IntPosicion1 = 0 Then
                    StrNum10_15 = "CERO "
                    BolBanMiles = False
                    Texto_pesos()
                Else
                    If IntPosicion1 = 1 Then
                        StrNum10_15 = "UN "
                        If BolBanPesos = False Then
                            Texto_peso()
                        Else
                            Texto_pesos()
                        End If
                    Else
                        StrNum10_15 = Str1_15(IntPosicion1)
                        Texto_pesos()
                    End If
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Ten to fifteen have their own words; sixteen to nineteen are built as DIEZ Y plus the digit,
    ''' so 17 gives DIEZ Y SIETE.
    ''' </summary>
    Private Sub Texto_10_19()
        Select Case IntPosicion1
            Case Is = 0
                StrNum10_15 = Str1_15(10)
            Case Is = 1
                StrNum10_15 = Str1_15(11)
            Case Is = 2
                StrNum10_15 = Str1_15(12)
            Case Is = 3
                StrNum10_15 = Str1_15(13)
            Case Is = 4
                StrNum10_15 = Str1_15(14)
            Case Is = 5
                StrNum10_15 = Str1_15(15)
            Case Else
                StrNum10_15 = (Str1_15(10) & "Y " & Str1_15(IntPosicion1))
        End Select
    End Sub

    ''' <summary>
    ''' Builds twenty to ninety-nine as the tens word, Y, and the ones word, using UN for a trailing
    ''' one. So 21 gives VEINTE Y UN and 30 gives TREINTA.
    ''' </summary>
    Private Sub Texto_y_un()
        If IntPosicion1 = 0 Then
            StrNum10_15 = Str10_90(IntPosicion2)
        Else
            If IntPosicion1 = 1 Then
                StrNum10_15 = (Str10_90(IntPosicion2) & "Y UN ")
            Else
                StrNum10_15 = (Str10_90(IntPosicion2) & "Y " & Str1_15(IntPosicion1))
            End If
        End If
    End Sub

    Private Sub Texto_pesos()
        ' With Option Strict Off the Boolean is compared as a number, False being 0. So the plural
        ' is added only when BolBanPesos2 is False, that is, for the last group.
        If BolBanPesos2 = 0 Then
            StrNum10_15 = StrNum10_15 & StrMonedaPlur
        End If
    End Sub

    Private Sub Texto_peso()
        If BolBanPesos2 = 0 Then
            StrNum10_15 = StrNum10_15 & StrMonedaSing
        End If
    End Sub

    Private Sub Carga_textos()
        Str1_15(1) = "UNO "
        Str1_15(2) = "DOS "
        Str1_15(3) = "TRES "
        Str1_15(4) = "CUATRO "
        Str1_15(5) = "CINCO "
        Str1_15(6) = "SEIS "
        Str1_15(7) = "SIETE "
        Str1_15(8) = "OCHO "
        Str1_15(9) = "NUEVE "
        Str1_15(10) = "DIEZ "
        Str1_15(11) = "ONCE "
        Str1_15(12) = "DOCE "
        Str1_15(13) = "TRECE "
        Str1_15(14) = "CATORCE "
        Str1_15(15) = "QUINCE "
        Str10_90(1) = "DIEZ "
        Str10_90(2) = "VEINTE "
        Str10_90(3) = "TREINTA "
        Str10_90(4) = "CUARENTA "
        Str10_90(5) = "CINCUENTA "
        Str10_90(6) = "SESENTA "
        Str10_90(7) = "SETENTA "
        Str10_90(8) = "OCHENTA "
        Str10_90(9) = "NOVENTA "
        Str100_900(1) = "CIENTO "
        Str100_900(2) = "DOSCIENTOS "
        Str100_900(3) = "TRESCIENTOS "
        Str100_900(4) = "CUATROCIENTOS "
        Str100_900(5) = "QUINIENTOS "
        Str100_900(6) = "SEISCIENTOS "
        Str100_900(7) = "SETECIENTOS "
        Str100_900(8) = "OCHOCIENTOS "
        Str100_900(9) = "NOVECIENTOS "
    End Sub

    Private Sub Texto_moneda()
        If Clase_StrMoneda = "P" Then
            StrMonedaSing = "PESO "
            StrMonedaPlur = "PESOS "
        Else
            StrMonedaSing = "DOLAR "
            StrMonedaPlur = "DOLARES "
        End If
    End Sub

    ''' <summary>
    ''' Blocks with a warning dialog until the user closes it; message 1 is the only case.
    ''' </summary>
    Private Sub ExhibeMensaje()
        Select Case IntMensaje
            Case Is = 1
                MessageBox.Show("El importe es mayor a 999,999,999.99", "Importe inválido!", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Select
    End Sub


End Class
