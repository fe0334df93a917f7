' Builds receipt text and sends raw codes to a printer. The lookup functions read the first active
' Config_DatosFact row for one code through the shared cConexion and return a flag or a label,
' falling back to a default when there is no row or the column is null. CentrarTextoLinea and
' DerechaTextoLinea cut text to a fixed width and pad it. DuplicaResultado splits a template line
' into words, sends each bracketed group to DefinirTrozoTexto and copies the other words through.
' CortarTicket turns a pipe-separated list of numbers into characters for the printer, and
' cConexion must be set before any query method runs.
Partial Public Class ImprimirVF_F
    ''' <summary>
    ''' Shared connection for every query here; no method in this class part opens, closes or
    ''' replaces it.
    ''' </summary>
    Private cConexion As ConexionNet

    ''' <summary>
    ''' Drops every "**" and returns the rest, so "**Total**" gives "Total" and an empty input gives
    ''' "".
    ''' </summary>
    Private Function TamañoDosColumnas(ByVal StrCadena As String) As String
        Dim NuevaCadena As String = ""
        If IsDBNull(StrCadena) = True Then StrCadena = ""
        If StrCadena.Contains("**") Then StrCadena = StrCadena.Replace("**", "")

        If StrCadena.Length > 0 Then
            NuevaCadena = StrCadena
        End If
        Return NuevaCadena
    End Function

    ''' <summary>
    ''' True only when the first active NIALSVRE row has Posicion "SERIE". Because
    ''' VerNialFacturaFechaHoraNombre reads the same row and tests for "FECHAHORA", at most one of
    ''' the two is True for the same data.
    ''' </summary>
    Private Function VerNialFacturaSerieNombre() As Boolean
        Dim Mostar As Boolean = False
        Dim sSql As String = "SELECT * FROM Config_DatosFact As Datos WHERE Datos.codigo = 'NIALSVRE' and Activo = 1"

        Dim dtrConsulta As DataTableReader = cConexion.ConsultaBD_DataTableReader(sSql)

        ' Only the first returned row is read, and any other active NIALSVRE rows are ignored.
        If dtrConsulta.Read Then
            If Not IsDBNull(dtrConsulta("Posicion")) Then
                If dtrConsulta("Posicion") = "SERIE" Then Mostar = True
            End If
        End If
        dtrConsulta.Close()
        Return Mostar
    End Function

    Private Function VerNialFacturaFechaHoraNombre() As Boolean
        Dim Mostar As Boolean = False
        Dim sSql As String = "SELECT * FROM Config_DatosFact As Datos WHERE Datos.codigo = 'NIALSVRE' and Activo = 1"

        Dim dtrConsulta As DataTableReader = cConexion.ConsultaBD_DataTableReader(sSql)

        If dtrConsulta.Read Then
            If Not IsDBNull(dtrConsulta("Posicion")) Then
                If dtrConsulta("Posicion") = "FECHAHORA" Then Mostar = True
            End If
        End If
        dtrConsulta.Close()
        Return Mostar
    End Function

    ''' <summary>
    ''' Label for the invoice number: Abreviatura of the active NUMFACTURA row, or "Nº." when there
    ''' is no row or it is null.
    ''' </summary>
    Private Function ObtenerTextoNIALNumFactura() As String
        Dim textoTemp As String = "Nº."

        Dim sSql As String = "SELECT * FROM Config_DatosFact As Datos WHERE Datos.codigo = 'NUMFACTURA' and Activo = 1"
        Dim dtrConsulta As DataTableReader = cConexion.ConsultaBD_DataTableReader(sSql)

        If dtrConsulta.Read Then
            If Not IsDBNull(dtrConsulta.GetValue(dtrConsulta.GetOrdinal("Abreviatura"))) Then textoTemp = CStr(dtrConsulta.GetValue(dtrConsulta.GetOrdinal("Abreviatura")))
        End If

        dtrConsulta.Close()
        Return textoTemp
    End Function

    ''' <summary>
    ''' Label for the series: Abreviatura of the active NOMSRE row, or "Serie" when there is no row
    ''' or it is null.
    ''' </summary>
    Private Function ObtenerTextoNIALSerieNombre() As String
        Dim textoTemp As String = "Serie"

        Dim sSql As String = "SELECT * FROM Config_DatosFact As Datos WHERE Datos.codigo = 'NOMSRE' and Activo = 1"
        Dim dtrConsulta As DataTableReader = cConexion.ConsultaBD_DataTableReader(sSql)

        If dtrConsulta.Read Then
            If Not IsDBNull(dtrConsulta.GetValue(dtrConsulta.GetOrdinal("Abreviatura"))) Then textoTemp = CStr(dtrConsulta.GetValue(dtrConsulta.GetOrdinal("Abreviatura")))
        End If

        dtrConsulta.Close()
        Return textoTemp
    End Function

    ''' <summary>
    ''' Label for the NOMFRHRS code, read from Abreviatura. The fallback is "Serie", the same as the
    ''' series label.
    ''' </summary>
    Private Function ObtenerTextoNIALFechaHora() As String
        Dim textoTemp As String = "Serie"

        Dim sSql As String = "SELECT * FROM Config_DatosFact As Datos WHERE Datos.codigo = 'NOMFRHRS' and Activo = 1"
        Dim dtrConsulta As DataTableReader = cConexion.ConsultaBD_DataTableReader(sSql)

        If dtrConsulta.Read Then
            If Not IsDBNull(dtrConsulta.GetValue(dtrConsulta.GetOrdinal("Abreviatura"))) Then textoTemp = CStr(dtrConsulta.GetValue(dtrConsulta.GetOrdinal("Abreviatura")))
        End If

        dtrConsulta.Close()
        Return textoTemp
    End Function

    ''' <summary>
    ''' True as soon as an active MSGLOPD row exists, whatever its Valor. It can be True while
    ''' ObtenerTextoProteccionDatos returns "" for a null Valor.
    ''' </summary>
    Public Function MostarTextoProteccionDatos() As Boolean
        Dim Mostar As Boolean = False
        Dim sSql As String = "SELECT * FROM Config_DatosFact As Datos WHERE Datos.codigo = 'MSGLOPD' and Activo = 1"
        Dim dtrConsulta As DataTableReader = cConexion.ConsultaBD_DataTableReader(sSql)
        If dtrConsulta.Read Then
            Mostar = True
        End If
        dtrConsulta.Close()
        Return Mostar
    End Function

    Public Function ObtenerTextoProteccionDatos() As String
        Dim textoTemp As String = ""
        Dim sSql As String = "SELECT * FROM Config_DatosFact As Datos WHERE Datos.codigo = 'MSGLOPD' and Activo = 1"

        Dim dtrConsulta As DataTableReader = cConexion.ConsultaBD_DataTableReader(sSql)

        If dtrConsulta.Read Then
            ' IIf evaluates both branches, so GetValue runs twice even when Valor is null. The
            ' Object result becomes a String on assignment.
            textoTemp = IIf(IsDBNull(dtrConsulta.GetValue(dtrConsulta.GetOrdinal("Valor"))) = True, "", dtrConsulta.GetValue(dtrConsulta.GetOrdinal("Valor")))
        End If

        dtrConsulta.Close()
        Return textoTemp
    End Function

    'Caracteres especiales Apertura cajon portamoneda 
    Sub ImprimirCaracteresImpresora(ByVal impresora As String, ByVal secuenciaCorte As String, ByVal puerto As String,
                                    Optional nomFuente As String = "Consolas", Optional ByVal tamLetra As String = "72")
        Dim textoTemp As String = ""
        ' An empty printer name only shows a message. Otherwise the cut sequence is sent only when
        ' both secuenciaCorte and puerto are non-empty.
        If impresora.Length > 0 Then
            textoTemp = "DRAWER"
            If LCase(impresora).Contains("estrella") Then textoTemp &= "    'PAFEON080B"

            'Corte por posicions de secuencia 
            If secuenciaCorte.Length > 0 And puerto.Length > 0 Then
                CortarTicket(impresora, secuenciaCorte, puerto)
            End If
        Else
            MsgBox("Impresora no asiganda para impresion Facturas Rapidas", vbInformation)
        End If
    End Sub

    'Corte de papel por secuencia 
    Sub CortarTicket(ByVal impresora As String, ByVal secuencia As String, ByVal puerto As String)
        Dim C1 As String = ""
        Dim C2 As String = ""
        Dim C3 As String = ""
        Dim C4 As String = ""
        Dim C5 As String = ""
        ' Up to five "|"-separated fields are taken, and any missing field stays "".
        If UBound(Split(secuencia, "|")) >= 0 Then C1 = Split(secuencia, "|")(0)
        If UBound(Split(secuencia, "|")) >= 1 Then C2 = Split(secuencia, "|")(1)
        If UBound(Split(secuencia, "|")) >= 2 Then C3 = Split(secuencia, "|")(2)
        If UBound(Split(secuencia, "|")) >= 3 Then C4 = Split(secuencia, "|")(3)
        If UBound(Split(secuencia, "|")) >= 4 Then C5 = Split(secuencia, "|")(4)
        ' Val("") is 0, so missing fields are sent as Chr(0). For example, "10|20" sends Chr(10),
        ' Chr(20) and then three Chr(0).
        RawPrinterHelper.SendStringToPrinter(impresora, Chr(CInt(Val(C1))) & Chr(CInt(Val(C2))) & Chr(CInt(Val(C3))) & Chr(CInt(Val(C4))) & Chr(CInt(Val(C5))))
    End Sub

    ''' <summary>
    ''' True only when the first Config_Impresora row has Vacio equal to "NO". An empty table gives
    ''' False.
    ''' </summary>
    Friend Function ComprobarExisteImpresora() As Boolean
        Dim sql As String = "select * from Config_Impresora"
        Dim dtrConsulta As DataTableReader = cConexion.ConsultaBD_DataTableReader(sql)
        If dtrConsulta.Read Then
            Dim existe As Boolean = IIf(dtrConsulta.GetValue(dtrConsulta.GetOrdinal("Vacio")) = "NO", True, False)
            dtrConsulta.Close()
            Return existe
        End If
        dtrConsulta.Close()
        Return False
    End Function

    ''' <summary>
    ''' Keeps the leftmost Longitud characters, then pads to exactly Longitud.
    ''' </summary>
    Private Function CentrarTextoLinea(ByVal cadena As String, ByVal Longitud As Integer) As String
        Dim Texto As String = ""
        Dim lonTicket As Integer = cadena.Length

        If lonTicket > Longitud Then
            Dim TamLinea As Integer = lonTicket - Longitud
            Texto = cadena.Remove(Longitud, TamLinea)
        Else
            Texto = cadena
        End If

        'Centrar con espacios
        lonTicket = (Longitud - Texto.Length) \ 2
        ' Pads right first, then left, so an odd gap puts the extra space on the right. For "ab"
        ' at width 7 the steps are "ab ", " ab ", " ab  ", "  ab  ", "  ab   ", giving 2 spaces on
        ' the left and 3 on the right.
        While Texto.Length < Longitud
            Texto &= " "
            If Texto.Length < Longitud Then Texto = " " & Texto
        End While

        Return Texto
    End Function

    ''' <summary>
    ''' Keeps the leftmost Longitud characters, then left-pads them. For example, "12,50" at width 8
    ''' becomes "   12,50".
    ''' </summary>
    Private Function DerechaTextoLinea(ByVal cadena As String, ByVal Longitud As Integer) As String
        Dim Text As String = ""
        Dim lonTicket As Integer = cadena.Length

        If lonTicket > Longitud Then
            Dim TamLinea As Integer = lonTicket - Longitud
            Text = cadena.Remove(Longitud, TamLinea)
        Else
            Text = cadena
        End If

        'Derecha con espacios
        lonTicket = (Longitud - Text.Length)
        Dim x As Integer
        For x = 1 To lonTicket
            Text = " " & Text
        Next
        Return Text
    End Function

    ''' <summary>
    ''' Splits the line on single spaces. A word starting with "[" opens a group that collects words
    ''' until one ending with "]", and the whole group goes to DefinirTrozoTexto. Its result is
    ''' appended with no separator, so "Total: [Importe Neto]" yields "Total:" followed directly by
    ''' that result.
    ''' </summary>
    Private Function DuplicaResultado(ByVal Cadena As String, ByVal numDuplicar As Long, ByVal Longitud As Integer,
                                      ByVal NifAterior As Boolean, ByVal FechaHoraInicial As Boolean,
                                      Optional ByVal VetasFin As Boolean = False, Optional ByVal ImprimeFechaHoraInglesa As Boolean = False) As String
        Dim i As Integer
        Dim CadenaTexto As String = ""
        Dim ImprimirTexto As Boolean
        Dim CadenaFact As String
        Dim CabeceraCliente As Boolean = False

        ImprimirTexto = False
        CadenaFact = ""

        ' With NifAterior, a line containing F-HAbreviatura is replaced by "Fecha:", numDuplicar
        ' and today's short date. That replacement has no brackets, so it is copied word by word.
        If NifAterior And InStr(Cadena, "F-HAbreviatura") <> 0 Then Cadena = "Fecha:" & CStr(numDuplicar) & " " & Date.Now.ToShortDateString
        If FechaHoraInicial And InStr(Cadena, "F-HAbreviatura") <> 0 Then
            ' Everything before the first "|" is taken, and every occurrence of that text is
            ' removed from the line, not just the first.
            Dim fecha As String = Mid(Cadena, 1, Cadena.IndexOf("|"))
            Cadena = Cadena.Replace(fecha, "")
        End If
        ' Split on " " turns the seven leading spaces into empty words, and each is re-added as "
        ' ". After the first space is stripped, seven spaces remain before numDuplicar.
        If VetasFin And InStr(Cadena, "F-HAbreviatura") <> 0 Then Cadena = "       " & CStr(numDuplicar) & " " & Date.Now.ToShortDateString

        Dim tramos() As String
        tramos = Split(Cadena, " ")

        For i = 0 To UBound(tramos)
            If esPrimeraTramo(tramos(i)) Then
                ImprimirTexto = True
                CadenaTexto = tramos(i)
                ' A single-word group such as "[X]" opens and closes on the same word.
                If esUltimoTramo(tramos(i)) Then
                    Dim trozo_temp As String = DefinirTrozoTexto(CadenaTexto, numDuplicar, Longitud, NifAterior,
                                                   FechaHoraInicial, VetasFin, "NIF-N", "NIF-N", ImprimeFechaHoraInglesa)

                    CadenaFact &= trozo_temp
                    If (CadenaTexto = "CliCabeDatFiscalNombreNIFDest" Or
                        CadenaTexto = "CliCabeDatFiscalNombreNIFDest") And trozo_temp.Trim.Length = 0 Then CadenaFact = ""
                    ImprimirTexto = False
                End If
            Else
                ' A group that never reaches a word ending with "]" is never passed to
                ' DefinirTrozoTexto, so its text is lost.
                If ImprimirTexto Then
                    CadenaTexto = CadenaTexto & " " & tramos(i)
                    If esUltimoTramo(tramos(i)) Then
                        Dim trozo_temp As String = DefinirTrozoTexto(CadenaTexto, numDuplicar, Longitud, NifAterior,
                                                   FechaHoraInicial, VetasFin, "NIF-N", "NIF-N", ImprimeFechaHoraInglesa)

                        CadenaFact &= trozo_temp
                        If (CadenaTexto = "CliCabeDatFiscalNombreNIFDest" Or
                        CadenaTexto = "CliCabeDatFiscalNombreNIFDest") And trozo_temp.Trim.Length = 0 Then CadenaFact = ""
                        ImprimirTexto = False
                    End If
                Else
                    ' Each plain word is prefixed with a space, which is why one leading space is
                    ' stripped after the loop.
                    CadenaFact &= " " & tramos(i)
                    CabeceraCliente = True
                End If
            End If
        Next

        ' validamos para que en caso de que comience por caracter de separacion 
        If Left(CadenaFact, 1) = " " Then CadenaFact = Mid(CadenaFact, 2)

        ' With NifAterior, a result containing the welcome banner is replaced by "".
        If NifAterior And CadenaFact.Contains("*** Bienvenidos ***") Then CadenaFact = ""

        Return CadenaFact
    End Function

    ''' <summary>
    ''' An empty word gives Left = "", so it never opens a group.
    ''' </summary>
    Private Function esPrimeraTramo(ByVal cadena As String) As Boolean
        If Left(cadena, 1) = "[" Then
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' An empty word never closes a group.
    ''' </summary>
    Private Function esUltimoTramo(ByVal cadena As String) As Boolean
        If Right(cadena, 1) = "]" Then
            Return True
        Else
            Return False
        End If
    End Function

End Class
