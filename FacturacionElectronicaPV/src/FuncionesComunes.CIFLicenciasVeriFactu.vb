' Provides the shared checks and lookups for electronic invoicing: Spanish tax identifiers (NIE,
' CIF and a social security control digit) are validated from their digits, and licence expiry and
' VeriFactu settings are read from the SFACTELE_CONFIG and SFACTCONFIG tables through the
' ConexionNet wrapper. Each query opens a DataTableReader and closes it before returning, except
' where an early Return leaves it open. Several functions also set module-level state
' (licenciaActiva, VeriFactuActivado and the VeriFactu certificate and company fields) that other
' code reads later. TieneActivadoVeriFactu, CargarDatosVeriFactu and EnviosPendientesVeriFactu
' each call crearTablaVeriFactu or query its tables, so that table must be creatable on the same
' connection.
Imports System.Drawing.Printing
Imports ComunicacionProsegur

Partial Module FuncionesComunes

    ''' <summary>
    ''' Verificar si el NIF, termina en TRWAGMYFPDXBNJZSQVHLCKE,
    ''' si el NIE empieza por X, Y o Z o si el CIF empieza por A o B
    ''' salvo en los casos especiales en que la administración
    ''' reconoce las letras P, Q, S, K, E , H, C y D
    ''' 
    ''' Validar NIE
    ''' Comprueba si el código introducido es un NIE válido atendiendo a su estructura
    ''' y el algoritmo de validación que emplean los dígitos de control (SOLO SE COMPRUEBA EL último carácter alfabético)
    ''' </summary>
    ''' <param name="nie">Usuario (NIE) a validar</param>
    ''' <returns>Boolean indicando si es válido o no</returns>
    Public Function Verificar_NIE(nie As [String]) As [Boolean]
        ' Stays False unless the length, prefix and digit checks all pass, so any malformed input
        ' falls through to the final Return as False.
        Dim bolCorrecto As [Boolean] = False
        Dim intContador As Integer = 1
        Dim intAux As Integer = 0
        Dim ichrCaracter As Char = " "c
        Dim intValor As Integer = 0
        Dim intLetra As Integer = 0
        ' Check letters indexed by the eight-digit number Mod 23, so the array must keep exactly
        ' 23 entries in this order.
        Dim Letras() As Char = {"T"c, "R"c, "W"c, "A"c, "G"c, "M"c, "Y"c, "F"c, "P"c, "D"c, "X"c, "B"c, "N"c, "J"c, "Z"c, "S"c, "Q"c,
            "V"c, "H"c, "L"c, "C"c, "K"c, "E"c}

        ' Only nine-character values that start with X, Y or Z (case-insensitive) and end in a
        ' letter reach the digit loop; anything else returns False without the mod-23 check.
        If nie.Length = 9 AndAlso Char.IsLetter(nie(8)) AndAlso (nie.Substring(0, 1).ToUpper().Equals("X") OrElse nie.Substring(0, 1).ToUpper().Equals("Y") OrElse nie.Substring(0, 1).ToUpper().Equals("Z")) Then
            ' Checks characters 1 to 7 for ASCII codes 48 to 57 ('0' to '9'); after index 7 the
            ' counter reaches 8, which is not below Length - 1, so the loop stops, and it also
            ' stops at the first non-digit.
            Do
                intAux = Char.ConvertToUtf32(nie, intContador)
                bolCorrecto = (intAux > 47 AndAlso intAux < 58)
                intContador += 1
            Loop While If(intContador < nie.Length - 1, bolCorrecto = True, False)
        End If
        ' Replaces the prefix letter with its digit (X=0, Y=1, Z=2) so the first eight characters
        ' can be parsed as one number.
        If bolCorrecto AndAlso nie.Substring(0, 1).ToUpper().Equals("X") Then
            nie = "0" & nie.Substring(1, 8)
        ElseIf bolCorrecto AndAlso nie.Substring(0, 1).ToUpper().Equals("Y") Then
            nie = "1" & nie.Substring(1, 8)
        ElseIf bolCorrecto AndAlso nie.Substring(0, 1).ToUpper().Equals("Z") Then
            nie = "2" & nie.Substring(1, 8)
        End If
        If bolCorrecto Then
            ichrCaracter = Char.ToUpper(nie(8))
            ' Example: X1234567L becomes 01234567L, 1234567 Mod 23 = 19, Letras(19) is "L", so the
            ' value is accepted.
            intValor = Integer.Parse(nie.Substring(0, 8))
            intLetra = intValor Mod 23
            bolCorrecto = (ichrCaracter = Letras(intLetra))
        End If
        Return bolCorrecto
    End Function

    ''' <summary>
    ''' Takes the digits at positions 1, 3, 5 and 7 through the ArrayImpar lookup, adds the digits
    ''' at positions 2, 4 and 6 as they are, and reports the control digit 10 minus the sum Mod 10
    ''' in a message box.
    ''' </summary>
    Private Function Validar_DC_Privado(ByVal cif_CADENA As String) As Boolean
        Dim ArrayImpar() As Integer = New Integer() {0, 2, 4, 6, 8, 1, 3, 5, 7, 9}
        Dim sumaPar, sumaImpar, SegurOsocial, dc, I As Integer
        sumaPar = 0
        sumaImpar = 0
        dc = 0
        I = 2
        Do
            ' Substring and the Integer conversion assume at least eight characters that are all
            ' digits from position 1; shorter or non-numeric input raises an exception here.
            sumaImpar = sumaImpar + ArrayImpar((CType(cif_CADENA.Substring(I - 1, 1), Integer)))
            sumaPar = sumaPar + CType(cif_CADENA.Substring(I, 1), Integer)
            I = I + 2
        Loop While I <= 6
        sumaImpar = sumaImpar + ArrayImpar((CType(cif_CADENA.Substring(7, 1), Integer)))
        dc = 10 - (sumaImpar + sumaPar) Mod 10
        ' A sum that ends in 0 gives dc = 10, the only case reported as incorrect.
        If dc = 10 Then
            MsgBox("El número de la Seguridad Social, no es correcto vuelva a intentarlo")
        Else
            MsgBox("El numero de la Seg.Social es valido y el digito que le corresspone es " & dc)
        End If
        ' The result is True on every path; the outcome reaches the user only through the message
        ' boxes.
        Return True
    End Function

    Public Function Verificar_CIF(ByVal valor As String) As Boolean
        Dim Caracteres_Validos As String = "ABCDEFGHJKLMNPQRSUVW"
        Dim primero As String
        Dim siguientes As String
        Dim ultimo As String
        Dim LetraControl As String
        Dim cont As Integer
        Dim suma As Integer
        Dim ent As Integer

        ' Upper-casing first lets the first-letter lookup and the final comparison accept
        ' lower-case input.
        valor = UCase(valor)

        ' Needs at least nine characters with positions 2 to 8 numeric; any characters after the
        ' ninth stay in ultimo and make the final comparison fail.
        If Len(valor) < 9 OrElse Not IsNumeric(Mid$(valor, 2, 7)) Then
            Return False
        End If

        primero = Mid$(valor, 1, 1)
        siguientes = Mid$(valor, 2, 7)
        ultimo = Mid$(valor, 9)


        'Verifica si el primer caracter es una letra válida
        If InStr(Caracteres_Validos, primero) = 0 Then
            Return False
        End If

        ' Digits in odd positions are doubled and their two decimal digits added; even positions
        ' are added directly. Example B1234567: 2+2+6+4+(1+0)+6+(1+4) = 26.
        For cont = 1 To 7
            If cont Mod 2 = 0 Then
                suma = suma + CInt(Mid$(siguientes, cont, 1))
            Else
                'sumar los dígitos de la parte impar del NIF
                ent = CInt(Mid$(siguientes, cont, 1)) * 2
                suma = suma + ent \ 10 + ent Mod 10
            End If
        Next cont

        ' The outer Mod 10 turns a remainder of 0 into 0 instead of 10; for the sum 26 the control
        ' value is 4, so B12345674 is valid.
        suma = (10 - (suma Mod 10)) Mod 10

        ' For first letters P, S, K and E the control character is a letter, otherwise it is the
        ' digit itself.
        If primero <> "P" AndAlso primero <> "ES" AndAlso primero <> "S" AndAlso primero <> "K" AndAlso primero <> "E" Then
            If primero = "X" Then
                'digito de control final es alfanumerico:
                LetraControl = Mid$(CalcularLetraNIF(siguientes), 8, 1)
            Else 'digito de control final es numerico:
                LetraControl = CStr(suma)
            End If
        Else
            ' Maps the control value 1 to "A", 2 to "B" and so on; for P1234567 the value 4 gives
            ' "D".
            suma = suma + 64
            LetraControl = Chr(suma)
        End If

        If ultimo = LetraControl Then
            Return True
        Else
            Return False
        End If

    End Function

    ''' <summary>
    ''' Returns True when the sales header table has any row for the given NUM_APUN; the COD_IMPRE_1
    ''' value itself is not checked.
    ''' </summary>
    Public Function esFacturaRectificada(ByVal bd As ConexionNet, ByVal numFactura As Long, ByVal esBoleta As Boolean) As Boolean
        Dim resultado As Boolean = False
        Dim sqlCod As String = "select COD_IMPRE_1 from SVENTCABE where NUM_APUN = " & numFactura
        ' Document type decides which header table is read, BVENTACAB for boletas and SVENTCABE
        ' otherwise.
        If esBoleta Then
            sqlCod = "select COD_IMPRE_1 from BVENTACAB where NUM_APUN = " & numFactura
        End If
        Dim miReader As DataTableReader = bd.ConsultaBD_DataTableReader(sqlCod)
        If miReader.Read() Then
            resultado = True
        End If
        miReader.Close()
        Return resultado
    End Function

    Public Sub LimpiarCarpetaXml(ByVal con As System.Data.OleDb.OleDbConnection)

    End Sub

    ''' <summary>
    ''' Encode un texto para que se pueda enviar por URL
    ''' </summary>
    ''' <param name="inputString">Texto a Enviar</param>
    ''' <returns>Texto codificado</returns>
    Public Function GetURLEncodedString(ByVal inputString As String) As String
        Return System.Uri.EscapeDataString(inputString)
    End Function


    ''' <summary>
    ''' Builds the verification link for a QR code: the code gets a check value appended, each part
    ''' is URL-escaped, a base address is chosen by province and test-server flag, and a final check
    ''' value over the whole link is added as the crc parameter.
    ''' </summary>
    Public Function ObtenerWebQr(ByVal codTbai As String, ByVal serie As String, ByVal numeroFactura As String, ByVal totalVenta As Decimal, ByVal provinciaEmisor As String, ByVal ServidorPruebas As Boolean) As String
        Dim codigoControl = ComprobacionQR.CRC8.calculate(codTbai)

        ' The check value is computed before escaping and joined to the code, so the link carries
        ' both together.
        codTbai = codTbai & codigoControl

        Dim tbenc As String = System.Uri.EscapeDataString(codTbai)

        Dim Serieenc As String = System.Uri.EscapeDataString(serie)
        Dim facturaenc As String = System.Uri.EscapeDataString(numeroFactura)
        ' Invariant culture with format #0.00 always uses a dot and two decimals, e.g. 12.5
        ' becomes "12.50" whatever the machine locale.
        Dim totalenc As String = System.Uri.EscapeDataString(totalVenta.ToString("#0.00", System.Globalization.CultureInfo.InvariantCulture))
        Dim enlace As String = "https://www.batuz.eus/fitxategiak/batuz/ticketbai/ZIUR_QR.pdf?webQR=80A" & tbenc & "&numSerieFac=" & Serieenc & "&numFactura=" & facturaenc & "&importe=" & totalenc

        'Aplicamos la provincia si está en la lista
        If provinciaEmisor.Length > 0 Then
            ' Only provinces "20" and "48" change the base address; any other non-empty code keeps
            ' the default link built above.
            Select Case provinciaEmisor
                Case "20"
                    If ServidorPruebas Then
                        enlace = "https://tbai.egoitza.araba.eus/qr/KPBCLZABCXYA01?websQR=80A" & tbenc & "&numSerieFac=" & Serieenc & "&numFactura=" & facturaenc & "&importe=" & totalenc
                    Else
                        enlace = "https://tbai.araba.eus/qr/?websQR=80A" & tbenc & "&numSerieFac=" & Serieenc & "&numFactura=" & facturaenc & "&importe=" & totalenc
                    End If

                Case "48"

                    enlace = "https://batuz.eus/QR_TBAI/?id=" & tbenc & "&numSerieFac=" & Serieenc & "&numFactura=" & facturaenc & "&importe=" & totalenc
            End Select


        End If
        ' Computed over the finished, already-escaped link, so any change to the link text above
        ' changes this value.
        Dim Codigocontrolqr = ComprobacionQR.CRC8.calculate(enlace)
        enlace = enlace & "&crc=" & Codigocontrolqr

        Return enlace
    End Function
    ''' <summary>
    ''' Reads ESTADO for the terminal as a hexadecimal tick count, a "P" and a number; returns True
    ''' and sets licenciaActiva only when that expiry moment is not yet past.
    ''' </summary>
    Public Function TieneLicenciaActiva(ByVal bd As ConexionNet, ByVal idTerminal As String, ByVal mostraraviso As Boolean) As Boolean
        Dim existeLicencia As Boolean = False

        licenciaActiva = False
        ' Doubling single quotes keeps the terminal id inside the SQL string literal.
        Dim sConsulta As String = "SELECT  ESTADO from SFACTELE_CONFIG Where ID = '" & Replace(idTerminal, "'", "''") & "'"
        Dim miReader As DataTableReader = bd.ConsultaBD_DataTableReader(sConsulta)
        If miReader.Read Then
            Dim contenido As String = IIf(IsDBNull(miReader("ESTADO")), "", miReader("ESTADO"))
            'Mirar la fecha de caducidad
            If contenido.Length > 0 Then
                'Descodificamos la primera parte
                Dim fechacad = contenido.Split("P")(0)
                ' The hex part is read as Int64 ticks for the Date constructor; text that is not
                ' valid hex, or a tick count outside the Date range, throws here.
                Dim fCaducidad As Date = New Date(Convert.ToInt64(fechacad, 16))
                ' Index 1 of the split requires a "P" in the stored text; without one this lookup
                ' throws, even though the parsed count is not used afterwards.
                Dim contProcesos As Integer = CInt(contenido.Split("P")(1))

                If fCaducidad >= Date.Now Then
                    licenciaActiva = True
                    Return True
                End If
            End If
        End If
        miReader.Close()

        ' Reached only when no row, an empty value or an expired date was found, so the result
        ' here is False.
        Return existeLicencia
    End Function

    ''' <summary>
    ''' Opens the expiry notice modally at a fixed size and position; the call blocks until the user
    ''' closes it.
    ''' </summary>
    Public Sub MostrarAvisoCaducidad(ByVal bd As ConexionNet, ByVal disco As String, ByVal proc As String)
        Dim localizacion As New Point(0, 0)
        Dim tamano As New Size(645, 384)
        Dim avisoCaducidad As New frmAvisoCaducidad(bd._conexion, disco, proc, "5.4.3", localizacion, tamano)
        avisoCaducidad.ShowDialog()
    End Sub

    ''' <summary>
    ''' Same ESTADO decoding as TieneLicenciaActiva, but the row id is disco and proc joined
    ''' together and the expiry date is returned; the current time is returned when there is no row
    ''' or the value is empty.
    ''' </summary>
    Public Function ObtenerFTbai(ByVal bd As ConexionNet, ByVal disco As String, proc As String) As Date
        Dim fechaCad As Date = Date.Now
        Dim sConsulta As String = "SELECT  ESTADO from SFACTELE_CONFIG Where ID = '" & Replace(disco, "'", "''") & Replace(proc, "'", "''") & "'"
        Dim miReader As DataTableReader = bd.ConsultaBD_DataTableReader(sConsulta)
        If miReader.Read Then
            Dim contenido As String = IIf(IsDBNull(miReader("ESTADO")), "", miReader("ESTADO"))
            'Mirar la fecha de caducidad
            If contenido.Length > 0 Then
                'Descodificamos la primera parte
                Dim fechacadHex = contenido.Split("P")(0)
                Dim fCaducidad As Date = New Date(Convert.ToInt64(fechacadHex, 16))
                Dim contProcesos As Integer = CInt(contenido.Split("P")(1))

                fechaCad = fCaducidad
            End If
        End If
        miReader.Close()
        Return fechaCad
    End Function

#Region "VeriFactu"
    ''' <summary>
    ''' Returns baseimp times porcentaje percent, e.g. 100 at 21 gives 21; zero or negative
    ''' percentages give 0.
    ''' </summary>
    Friend Function CalcularImporte(ByVal baseimp As Double, ByVal porcentaje As Double) As Double
        Dim importe As Double = 0
        If porcentaje > 0 Then

            importe = baseimp * (porcentaje / 100)
        End If

        Return importe
    End Function
    Public Sub PonerEstadoPendienteVeriFactu(ByVal bd As ConexionNet)
        ' Removes every VeriFactu row, including the activation row with empty ID_ELEMENTO, before
        ' writing the PENDIENTE marker.
        bd.GrabacionBD("DELETE FROM SFACTELE_CONFIG WHERE ID_GRUPO = 'VeriFactu'")
        bd.Insert_BD_Local("SFACTELE_CONFIG", "ID_GRUPO:VeriFactu°ID_ELEMENTO:PENDIENTE°", "", False, "")
    End Sub
    ''' <summary>
    ''' Sets the module flag VeriFactuActivado from the activation row and returns it; a missing row
    ''' is created empty so later calls find it.
    ''' </summary>
    Public Function TieneActivadoVeriFactu(ByVal bd As ConexionNet) As Boolean
        'Obtenemos el VeriFactuActivado
        Dim consulta = "select ACTIVADO,ID_GRUPO,ID_ELEMENTO,ESTADO,APL_REPARTO,APL_PORTE,APL_VENDEJERO,CONCEPTO_ENCARGO,CONCEPTO_AMAZON from SFACTELE_CONFIG WHERE ID_GRUPO = 'VeriFactu' AND ID_ELEMENTO = ''"
        Dim miReader As DataTableReader = bd.ConsultaBD_DataTableReader(consulta)
        If miReader.Read() Then
            ' ACTIVADO holds "-1" for an enabled setting; any other value leaves VeriFactu off.
            If miReader("ACTIVADO") = "-1" Then
                Dim esServidorPruebas = ServidorPruebas(bd)
                ' On the test server activation skips the identifier type and cut-off date checks.
                If esServidorPruebas Then
                    VeriFactuActivado = True
                Else
                    crearTablaVeriFactu(bd._conexion, bd)

                    Dim identificador = TipoIdentificador(bd)
                    If identificador.Length = 0 Then
                        VeriFactuActivado = False
                    Else
                        ' The identifier type chooses the cut-off date: NIF uses a later date than
                        ' any other non-empty type, and an empty type keeps VeriFactu off.
                        If identificador.ToUpper = "NIF" Then
                            If Date.Now.Date < New Date(2026, 07, 01) Then
                                VeriFactuActivado = False
                            Else
                                VeriFactuActivado = True
                            End If
                        Else
                            If Date.Now.Date < New Date(2026, 01, 01) Then
                                VeriFactuActivado = False
                            Else
                                VeriFactuActivado = True
                            End If
                        End If
                    End If
                End If
            Else
                VeriFactuActivado = False
            End If

        Else
            VeriFactuActivado = False
            bd.GrabacionBD("INSERT INTO SFACTELE_CONFIG(ID_GRUPO,ID_ELEMENTO) VALUES ('VeriFactu','')")
        End If
        miReader.Close()
        ' When enabled on the test server the table is created here; on the other path it may be
        ' created twice, once above and once here.
        If VeriFactuActivado Then
            crearTablaVeriFactu(bd._conexion, bd)
        End If
        Return VeriFactuActivado
    End Function

    ''' <summary>
    ''' Returns Identificador_factura from the first SFACTCONFIG row, or an empty string when there
    ''' is no row or the value is null or empty.
    ''' </summary>
    Public Function TipoIdentificador(ByVal bd As ConexionNet) As String
        Dim IdentificadorFactura As String = ""
        Dim consulta As String = "select Identificador_factura from SFACTCONFIG"
        Dim miReader As DataTableReader = bd.ConsultaBD_DataTableReader(consulta)
        If miReader.Read() Then
            Dim id As String = IIf(IsDBNull(miReader("Identificador_factura")), "", miReader("Identificador_factura"))
            If id.Length > 0 Then
                IdentificadorFactura = id
            End If
        End If
        miReader.Close()

        Return IdentificadorFactura
    End Function

    Public Function ObtenerUbicacion(ByVal bd As ConexionNet) As String
        ' "ES" is the default both when SFACTCONFIG has no row and when the stored value is null
        ' or empty.
        Dim Ubicacion As String = "ES"
        Dim consulta As String = "select Ubicacion from SFACTCONFIG"
        Dim miReader As DataTableReader = bd.ConsultaBD_DataTableReader(consulta)
        If miReader.Read() Then
            Dim ubi As String = IIf(IsDBNull(miReader("Ubicacion")), "ES", miReader("Ubicacion"))
            If ubi.Length > 0 Then
                Ubicacion = ubi
            End If
        End If
        miReader.Close()

        Return Ubicacion
    End Function

    ''' <summary>
    ''' Copies the certificate and company settings from the first SFACTCONFIG row into module-level
    ''' variables, with null columns read as empty strings.
    ''' </summary>
    Public Sub CargarDatosVeriFactu(ByVal bd As ConexionNet)

        crearTablaVeriFactu(bd._conexion, bd)

        Dim consulta As String = "select ValorSerial, ClaveCertificado, Razon_social, Numero_identificador, Provincia, Poblacion, Telefono, SERIE_LOCAL from SFACTCONFIG"
        Dim miReader As DataTableReader = bd.ConsultaBD_DataTableReader(consulta)
        If miReader.Read() Then
            NombrecertificadoVeriFactu = IIf(IsDBNull(miReader("ValorSerial")), "", miReader("ValorSerial"))
            claveCertificadoVeriFactu = IIf(IsDBNull(miReader("ClaveCertificado")), "", miReader("ClaveCertificado"))
            RazonVeriFactu = IIf(IsDBNull(miReader("Razon_social")), "", miReader("Razon_social"))
            dniVeriFactu = IIf(IsDBNull(miReader("Numero_identificador")), "", miReader("Numero_identificador"))
            ProvinciaVeriFactu = IIf(IsDBNull(miReader("Provincia")), "", miReader("Provincia"))
            CiudadVeriFactu = IIf(IsDBNull(miReader("Poblacion")), "", miReader("Poblacion"))
            tlfVeriFactu = IIf(IsDBNull(miReader("Telefono")), "", miReader("Telefono"))
            serieLocalVeriFactu = IIf(IsDBNull(miReader("SERIE_LOCAL")), "", miReader("SERIE_LOCAL"))
            ' A stored series longer than three characters is overwritten in the table with 'ZZZ';
            ' serieLocalVeriFactu keeps the value just read until the next load.
            If serieLocalVeriFactu.Length > 3 Then
                bd.Update_BD_Local("SFACTCONFIG", "SERIE_LOCAL='ZZZ'", "", False, "", False, "", "", "", -1L)
            End If
        End If

        miReader.Close()

    End Sub

    ''' <summary>
    ''' True only when the PENDIENTE marker exists and VERIFACFACTURAS or VERIFACTICKETS still hold
    ''' rows; with both tables empty the whole VeriFactu group is cleared and False is returned.
    ''' </summary>
    Public Function EnviosPendientesVeriFactu(ByVal bd As ConexionNet) As Boolean
        'Si tiene el estado PENDIENTE, hay q limpiar la config
        Dim hayPendientes As Boolean = False
        Dim sConsulta As String = "SELECT ID from SFACTELE_CONFIG where ID_GRUPO = 'VeriFactu' AND ID_ELEMENTO = 'PENDIENTE'"
        Dim miReader As DataTableReader = bd.ConsultaBD_DataTableReader(sConsulta)
        If miReader.Read Then
            hayPendientes = True
        End If
        miReader.Close()

        'Vamos a comprobar los envios pendientes
        Dim totalPentientes As Integer = 0
        sConsulta = "SELECT NumSerie from VERIFACFACTURAS"
        miReader = bd.ConsultaBD_DataTableReader(sConsulta)
        ' Rows are counted one by one while reading; only whether the total is zero is used.
        While miReader.Read
            totalPentientes += 1
        End While
        miReader.Close()
        sConsulta = "SELECT NumSerie  from VERIFACTICKETS "
        miReader = bd.ConsultaBD_DataTableReader(sConsulta)
        While miReader.Read
            totalPentientes += 1
        End While
        miReader.Close()

        If totalPentientes = 0 Then
            hayPendientes = False
            bd.GrabacionBD("DELETE FROM SFACTELE_CONFIG WHERE ID_GRUPO = 'VeriFactu'")
        End If

        Return hayPendientes
    End Function

    ''' <summary>
    ''' Same decoding and result as TieneLicenciaActiva, but taken from the VFACTU_ESTADO column,
    ''' and it sets the same licenciaActiva flag.
    ''' </summary>
    Public Function TieneLicenciaActivaVeriFactu(ByVal bd As ConexionNet, ByVal idTerminal As String, ByVal mostraraviso As Boolean) As Boolean
        Dim existeLicencia As Boolean = False

        licenciaActiva = False
        Dim sConsulta As String = "SELECT  VFACTU_ESTADO from SFACTELE_CONFIG Where ID = '" & Replace(idTerminal, "'", "''") & "'"
        Dim miReader As DataTableReader = bd.ConsultaBD_DataTableReader(sConsulta)
        If miReader.Read Then
            Dim contenido As String = IIf(IsDBNull(miReader("VFACTU_ESTADO")), "", miReader("VFACTU_ESTADO"))
            'Mirar la fecha de caducidad
            If contenido.Length > 0 Then
                'Descodificamos la primera parte
                Dim fechacad = contenido.Split("P")(0)
                Dim fCaducidad As Date = New Date(Convert.ToInt64(fechacad, 16))
                Dim contProcesos As Integer = CInt(contenido.Split("P")(1))

                If fCaducidad >= Date.Now Then
                    licenciaActiva = True
                    Return True
                End If
            End If
        End If
        miReader.Close()

        Return existeLicencia
    End Function

    ''' <summary>
    ''' VeriFactu counterpart of MostrarAvisoCaducidad, using frmAvisoCaducidadVF with the same
    ''' fixed size and position.
    ''' </summary>
    Public Sub MostrarAvisoCaducidadVeriFactu(ByVal bd As ConexionNet, ByVal disco As String, ByVal proc As String)
        Dim localizacion As New Point(0, 0)
        Dim tamano As New Size(645, 384)
        Dim avisoCaducidad As New frmAvisoCaducidadVF(bd._conexion, disco, proc, "5.4.3", localizacion, tamano)
        avisoCaducidad.ShowDialog()
    End Sub

#End Region


End Module
