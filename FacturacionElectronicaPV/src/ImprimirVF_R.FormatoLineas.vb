' Turns ticket template lines into printable text for an invoice, and sends raw control characters
' to a printer. formateaLinea splits a template line into literal words and codes wrapped in angle
' brackets. It hands each code to PonLineaFormateada, which reads the invoice row through CBase
' and returns the matching value, using NumeroTicket to build a ticket label from a second invoice
' table. TieneFormatoTicket reads a configuration flag through the same connection, so CBase must
' be set before any of these run. The two padding helpers center or right-align a string in a
' fixed width.
Partial Public Class ImprimirVF_R
    ''' <summary>
    ''' Database connection used by every query below, all through its ConsultaBD_DataTableReader.
    ''' </summary>
    Private CBase As ConexionNet
    ''' <summary>
    ''' Sends exactly five raw characters to the named printer, one for each dash-separated decimal
    ''' code in secuencia. Missing or non-numeric parts become Chr(0) through Val, and parts after
    ''' the fifth are ignored, so "27-105" sends Chr(27), Chr(105) and three Chr(0).
    ''' </summary>
    Public Sub CortarTicket(ByVal impresora As String, ByVal secuencia As String, ByVal puerto As String)
        Dim CarImp(4) As String
        CarImp(0) = ""
        CarImp(1) = ""
        CarImp(2) = ""
        CarImp(3) = ""
        CarImp(4) = ""
        If UBound(Split(secuencia, "-")) >= 0 Then
            CarImp(0) = Split(secuencia, "-")(0)
        End If
        If UBound(Split(secuencia, "-")) >= 1 Then
            CarImp(1) = Split(secuencia, "-")(1)
        End If
        If UBound(Split(secuencia, "-")) >= 2 Then
            CarImp(2) = Split(secuencia, "-")(2)
        End If
        If UBound(Split(secuencia, "-")) >= 3 Then
            CarImp(3) = Split(secuencia, "-")(3)
        End If
        If UBound(Split(secuencia, "-")) >= 4 Then
            CarImp(4) = Split(secuencia, "-")(4)
        End If
        RawPrinterHelper.SendStringToPrinter(impresora, Chr(CInt(Val(CarImp(0)))) & Chr(CInt(Val(CarImp(1)))) & Chr(CInt(Val(CarImp(2)))) & Chr(CInt(Val(CarImp(3)))) & Chr(CInt(Val(CarImp(4)))))
    End Sub
    ''' <summary>
    ''' True only when the first row of the configuration query has valString equal to the query's
    ''' own name; no row returns False.
    ''' </summary>
    Friend Function TieneFormatoTicket() As Boolean
        Dim sql As String = "Select c.valString from tcalipso_query as q inner join tcalipso_column as c on q.id_query = c.id_query  where Q.name = 'ImpirmeTicket'"
        Dim DWAux As DataTableReader = CBase.ConsultaBD_DataTableReader(sql)
        If DWAux.Read Then
            Return IIf(DWAux.Item("valString") = "ImpirmeTicket", True, False)
        End If
        Return False
    End Function

    ''' <summary>
    ''' Truncates to TotalCaracteres, then centers by adding spaces alternately at the end and the
    ''' start, so an odd surplus lands on the right: "AB" in width 5 becomes " AB  ".
    ''' </summary>
    Private Function PoneBlancosAlPrincipio(ByVal cadena As String, ByVal TotalCaracteres As Integer) As String
        Dim CadenaRes As String = ""
        Dim longitudcaracteres As Integer = cadena.Length
        If longitudcaracteres > TotalCaracteres Then
            Dim QuitaCadena As Integer = longitudcaracteres - TotalCaracteres
            CadenaRes = cadena.Remove(TotalCaracteres, QuitaCadena)
        Else
            CadenaRes = cadena
        End If
        longitudcaracteres = (TotalCaracteres - CadenaRes.Length) \ 2
        While CadenaRes.Length < TotalCaracteres
            CadenaRes += " "
            If CadenaRes.Length < TotalCaracteres Then
                CadenaRes = " " + CadenaRes
            End If
        End While
        Return CadenaRes
    End Function
    ''' <summary>
    ''' Truncates to TotalCaracteres and left-pads with spaces to right-align: "AB" in width 5
    ''' becomes "   AB".
    ''' </summary>
    Private Function PoneBlancosAlPrincipio_SINCENTRAR(ByVal cadena As String, ByVal TotalCaracteres As Integer) As String
        Dim CadenaRes As String = ""
        Dim longitudcaracteres As Integer = cadena.Length
        If longitudcaracteres > TotalCaracteres Then
            Dim QuitaCadena As Integer = longitudcaracteres - TotalCaracteres
            CadenaRes = cadena.Remove(TotalCaracteres, QuitaCadena)
        Else
            CadenaRes = cadena
        End If
        longitudcaracteres = TotalCaracteres - CadenaRes.Length
        For i As Integer = 1 To longitudcaracteres
            CadenaRes = " " + CadenaRes
        Next
        Return CadenaRes
    End Function

    ''' <summary>
    ''' Expands one template line: a word starting with &lt; opens a format code, a word ending with
    ''' &gt; closes it, and each closed code is replaced by PonLineaFormateada's value.
    ''' TieneFormatoNuevo and enblanco reach that function as its cambiadublebaco and
    ''' NoFormateaFactura flags, and *CAMBIO* and *PREC* always resolve to "0,00" from here.
    ''' </summary>
    Private Function formateaLinea(ByVal linea As String, ByVal NumFactura As Long,
                                   ByVal Decimales As Integer,
                                   ByVal esTituloDetalle As Boolean, ByVal cambiaBlancosPor_ As Boolean, Optional TieneFormatoNuevo As Boolean = False, Optional enblanco As Boolean = False) As String
        Dim LineaAux As String = ""
        Dim cambiaDobleBlanco As Boolean = False
        Dim EsSoloTitulo As Boolean = False
        Dim acumulado As String = ""
        ' InStr returns a position, so the And works as a contains test. A detail title line
        ' holding *#2* is replaced entirely by the invoice number and today's date.
        If esTituloDetalle And InStr(linea, "*#2*") Then
            linea = "*" + CStr(NumFactura) + "#*  " + Date.Now.ToShortDateString
        End If
        ' The text before the first # is replaced with -GUIONES- wherever it occurs; these three
        ' rewrites run in order, each on the result of the one before.
        If cambiaBlancosPor_ And InStr(linea, "*#2*") Then
            Dim Inicio As String = Mid(linea, 1, linea.IndexOf("#"))
            linea = linea.Replace(Inicio, "-GUIONES-")
        End If
        If TieneFormatoNuevo And InStr(linea, "*#2*") Then
            linea = "E*" + CStr(NumFactura) + "#*  " + Date.Now.ToShortDateString
        End If
        ' Splitting on single spaces keeps empty entries for runs of blanks, and each empty entry
        ' adds one space below, so "A  B" rebuilds as "A  B".
        Dim Splinea As String() = Split(linea, " ")
        For i As Integer = 0 To UBound(Splinea)
            If EsCodigoFormato(Splinea(i)) Then
                cambiaDobleBlanco = True
                LineaAux = Splinea(i).Replace("<", "").Replace(">", "")
                If esCodigoDeCentrar(Splinea(i)) Then
                    Dim lineaAcumulado As String = PonLineaFormateada(LineaAux, NumFactura, Decimales, esTituloDetalle, cambiaBlancosPor_, TieneFormatoNuevo, "0,00", "0,00", enblanco)
                    acumulado += lineaAcumulado
                    ' An empty serie or invoice number discards everything accumulated so far on
                    ' this line, not only this code's value.
                    If (LineaAux = "*SERIE*" Or LineaAux = "*NUMFACTURA*") And lineaAcumulado.Trim.Length = 0 Then
                        acumulado = ""
                    End If
                    cambiaDobleBlanco = False
                End If
            Else
                ' A code split across several words is rejoined with spaces until the word ending
                ' in > arrives; if none arrives, the partial code is dropped.
                If cambiaDobleBlanco Then
                    LineaAux += " " + Splinea(i).Replace("<", "").Replace(">", "")
                    If esCodigoDeCentrar(Splinea(i)) Then
                        Dim lineaAcumulado As String = PonLineaFormateada(LineaAux, NumFactura, Decimales, esTituloDetalle, cambiaBlancosPor_, TieneFormatoNuevo, "0,00", "0,00", enblanco)
                        acumulado += lineaAcumulado
                        If (LineaAux = "*SERIE*" Or LineaAux = "*NUMFACTURA*") And lineaAcumulado.Trim.Length = 0 Then
                            acumulado = ""
                        End If
                        cambiaDobleBlanco = False
                    End If
                Else
                    ' Literal words get a leading space while code values do not, which is why
                    ' *DIA* supplies its own blank: "Fecha: <*DIA*>" yields "Fecha:", a space and
                    ' the date.
                    acumulado += " " + Splinea(i)
                    EsSoloTitulo = True
                End If
            End If
        Next
        ' Drops the leading space added before the first literal word.
        If Strings.Left(acumulado, 1) = " " Then
            acumulado = Mid(acumulado, 2)
        End If
        ' On detail titles *IMPORTE* resolves with a BLANCO prefix, and this check then blanks the
        ' whole line.
        If esTituloDetalle And acumulado.Contains("BLANCO") Then acumulado = ""
        Return acumulado
    End Function
    Private Function EsCodigoFormato(ByVal linea As String) As Boolean
        If Strings.Left(linea, 1) = "<" Then
            Return True
        Else
            Return False
        End If
    End Function
    Private Function esCodigoDeCentrar(ByVal linea As String) As Boolean
        If Strings.Right(linea, 1) = ">" Then
            Return True
        Else
            Return False
        End If
    End Function
    ''' <summary>
    ''' Resolves one format code to its text. Invoice number -1 skips the database, keeping the
    ''' placeholder values and 99999 as number; otherwise every call queries the invoice row again.
    ''' Codes matching no case return an empty string.
    ''' </summary>
    Private Function PonLineaFormateada(ByVal linea As String, ByVal NumFactura As Long,
                                   ByVal Decimales As Integer,
                                    ByVal esTituloDetalle As Boolean, ByVal cambiaBlancosPor_ As Boolean,
                                    ByVal cambiadublebaco As Boolean,
                                   Optional ByVal UNIDADES As String = "0,00", Optional ByVal PRECIO As String = "0,00", Optional NoFormateaFactura As Boolean = False) As String
        Dim anho As String = Format(Date.Now, "dd/MM/yyyy")
        Dim hora As String = Date.Now.ToShortTimeString
        Dim cif As String = "xxxxxxx"
        Dim serie As String = "serie"
        Dim numeroFactura As String = "numfactura"
        Dim TIPOIMPOSTO As String = "21"
        Dim totcajas As String = "0,00"
        Dim totcajas2 As String = "0"
        Dim IMPORTE As String = "0,00"
        Dim sql As String
        If NumFactura = -1 Then
            NumFactura = 99999
        Else
            ' Only the SQL alias changes with the flags; table and filter stay the same. Later
            ' checks win, so NoFormateaFactura overrides cambiadublebaco, which overrides
            ' cambiaBlancosPor_, which overrides esTituloDetalle.
            Dim consultaForm As String = "AJUSTA40"
            If esTituloDetalle Then
                consultaForm = "AJUSTA40PED"
            End If
            If cambiaBlancosPor_ Then
                consultaForm = "AJUSTA40DUP"
            End If
            If cambiadublebaco Then
                consultaForm = "AJUSTA40CAM"
            End If
            If NoFormateaFactura Then
                consultaForm = "AJUSTA40NoFor"
            End If
            sql = "SELECT " + consultaForm + ".* from TFACTURASt as " + consultaForm + " where " + consultaForm + ".factura = " + CStr(NumFactura)
            Dim DWAux As DataTableReader = CBase.ConsultaBD_DataTableReader(sql)
            ' With no matching row the placeholders set above are returned.
            If DWAux.Read Then
                If cambiaBlancosPor_ Then
                    anho = Format(DWAux.Item("fecha"), "dd/MM/yyyy")
                Else
                    anho = Format(DWAux.Item("fecha"), "dd/MM/yyyy")
                End If
                ' The cif column is passed to NumeroTicket as an invoice number, so *CIF* prints a
                ' ticket label.
                cif = NumeroTicket(CLng(DWAux.Item("cif")))
                serie = IIf(IsDBNull(DWAux.Item("SERIE")), "", DWAux.Item("SERIE"))
                numeroFactura = IIf(IsDBNull(DWAux.Item("NUMERO")), "", DWAux.Item("NUMERO"))
                TIPOIMPOSTO = IIf(IsDBNull(DWAux.Item("TIPOIMPOSTO")), "", DWAux.Item("TIPOIMPOSTO"))
                ' Both totals use the caller's Decimales digits after the decimal separator.
                totcajas = FormatNumber(DWAux.Item("TOTCAJAS"), Decimales, , , )
                totcajas2 = FormatNumber(DWAux.Item("totical"), Decimales, , , )
                IMPORTE = CadenaFormatoDevuelve(NumFactura)
            End If
        End If
        Dim LineaAux As String = ""
        ' Both sides are upper-cased, so matching ignores case; DIA and NOMBRE match without
        ' asterisks.
        Select Case UCase(linea)
            Case UCase("*#2*")
                LineaAux = CStr(NumFactura)
            Case UCase("*DIA*")
                LineaAux = " " + anho
            Case UCase("*CIF*")
                LineaAux = cif
            Case UCase("*SERIE*")
                LineaAux = serie
            Case UCase("DIA")
                LineaAux = " " + anho
            Case UCase("*TOTCAJAS*")
                LineaAux = totcajas
            Case UCase("*TOTCAJAS2*")
                LineaAux = totcajas2
            Case UCase("*CAMBIO*")
                LineaAux = UNIDADES
            Case UCase("*PREC*")
                LineaAux = PRECIO
            Case UCase("*IMPORTE*")
                If esTituloDetalle Then
                    LineaAux = "BLANCO" + IMPORTE
                Else
                    LineaAux = IMPORTE
                End If
            Case UCase("*NUMFACTURA*")
                LineaAux = numeroFactura
            Case UCase("*TIPOIMPOSTO*")
                LineaAux = TIPOIMPOSTO
            Case UCase("NOMBRE")
                LineaAux = AsignaSiguienteEtiqueta()
        End Select
        Return LineaAux
    End Function

    ''' <summary>
    ''' Returns numero, a space and the first letter of serie plus "-" from TFACTURASC: numero 57
    ''' with serie "AB" gives "57 A-", and an empty serie leaves "57 ". Zero, negative or unknown
    ''' numbers return "TICKET *".
    ''' </summary>
    Private Function NumeroTicket(ByVal Numfactura As Long) As String
        Dim numticket As String = "TICKET *"
        If Numfactura > 0 Then
            Dim sql As String = "SELECT * from TFACTURASC where factura = " + CStr(Numfactura)
            Dim DWAux As DataTableReader = CBase.ConsultaBD_DataTableReader(sql)
            If DWAux.Read Then
                Dim serie As String = IIf(IsDBNull(DWAux.Item("serie")), "", DWAux.Item("serie"))
                If serie.Length > 0 Then
                    serie = serie.Substring(0, 1) + "-"
                End If
                numticket = DWAux.Item("numero") & " " & serie
            End If
        End If
        Return numticket
    End Function
End Class
