' Prepares and sends an invoice ticket for a point-of-sale terminal, reading its settings from the
' constantesSTPV table through the ConexionNet given to the constructor. The constructor loads the
' optional logo, its size and the column separator once, and derives an upper-case database name.
' imprimirFactura_RepGenerico picks a print mode from MODOIMPRESION, which defaults to 3. Mode 1
' only cuts. Mode 2 builds the header and line text and hands it to ImprimirTicketComanda2. Mode 3
' copies its arguments into fields, runs ImprimirTextoPD, then cuts.
Imports System.IO.File
Imports System.Drawing.Imaging
Imports System.Drawing.Drawing2D
Imports ThoughtWorks.QRCode.Codec
Imports System.Drawing.Printing
Imports System.Runtime.InteropServices

Partial Public Class ImprimirVF_T
    ''' <summary>
    ''' The fields from here to secuenciaCorte_ImprFactura, plus logoImprFactura, are filled only by
    ''' the mode 3 branch of imprimirFactura_RepGenerico, just before ImprimirTextoPD runs.
    ''' </summary>
    Dim numVenta_ImprFactura As String
    Dim idtpv_ImprFactura As String
    Dim tpv_ImprFactura As Integer
    Dim tipoMovimientoDeudasCobros_ImprFactura As String
    Dim factura_ImprFactura As String
    Dim numCopias_ImprFactura As String
    Dim impresora_ImprFactura As String
    Dim puerto_ImprFactura As String
    Dim secuenciaCorte_ImprFactura As String
    Dim logoImprFactura As Image
    Dim logoCopia_ImprFactura As Image
    Dim linea_ImprFactura As String = ""
    Dim bd As ConexionNet
    Private idTerm As String = ""
    ''' <summary>
    ''' Defaults to 2, but the constructor always overwrites it; it is passed as the decimal count
    ''' to the header and line builders.
    ''' </summary>
    Private decimalesValor As Integer = 2
    Dim ImprimirDescuentoAritmetico_ImprFactura As Boolean = True
    Private valorDetalleDescAritm As Boolean = False
    ''' <summary>
    ''' Stays Nothing when there is no CLI_LOGOPDV row or the image file fails to load; the logo
    ''' size settings are applied only when it is set.
    ''' </summary>
    Private logoEspecialGlobal As PictureBox = Nothing
    Private separadorEntreCamposDetalle As String = ""
    Private heightLogoEmisorGlobal As Integer = 0
    Private widthLogoEmisorGlobal As Integer = 0
    Private global_heightLogoEmisorOriginal As Integer = 0
    Private nombreBD As String = ""
    Private secuenciaCorteGenerico As String = ""
    Private lista_especifica As List(Of String)
    Private global_nombreFuenteLetra As String = ""
    Private global_anchoPagina As Single = 9.2F
    Private global_altoPagina As Single = 7.2F

    Public Sub New(ByVal bd_parametro As ConexionNet, ByVal idTerminal_parametro As String, ByVal numDecimales_parametro As Integer)
        Me.bd = bd_parametro
        Me.idTerm = idTerminal_parametro
        Me.decimalesValor = numDecimales_parametro
        ' S1todoslosPVD returns True on both its success and error paths, so this field ends up
        ' True; its real effect is filling the logo, logo-size and separator fields.
        Me.valorDetalleDescAritm = S1todoslosPVD()
        Me.nombreBD = obtenerNombreBD(Me.bd)
    End Sub

    Function obtenerNombreBD(ByVal bd As ConexionNet) As String
        Dim strNombreBD As String = ""

        ' Takes the data source's file name up to its first dot, e.g. a data source of
        ' C:\datos\tienda.sdf gives "tienda", which becomes "TIENDA".
        strNombreBD = Split(IO.Path.GetFileName(bd._conexion.DataSource), ".")(0)

        ' For a LocalDB or servidorsql server the data source names a server, not a file, so the
        ' connection's Database name is used instead.
        If LCase(bd._conexion.ConnectionString).Contains("data source=(localdb)") Or LCase(bd._conexion.ConnectionString).Contains("data source=servidorsql") Then
            strNombreBD = bd._conexion.Database
        End If
        Return UCase(strNombreBD)
    End Function

    Private Function S1todoslosPVD() As Boolean
        Dim valorDcAritm As Boolean = True
        ' Any exception stops the remaining reads, so settings after the failing query keep their
        ' defaults.
        Try
            Dim dTr As DataTableReader = bd.ConsultaBD_DataTableReader("Select * from constantesSTPV Where var='CLI_LOGOPDV'")
            If dTr.Read Then
                ' Logo files are looked up in the Img_Car folder beside the executable, by the
                ' file name stored in val.
                Dim RutaCarasLogo As String = Application.StartupPath + "\Img_Car\"
                logoEspecialGlobal = New PictureBox
                ' A missing or unreadable file leaves no logo; the size and separator reads below
                ' still run.
                Try
                    logoEspecialGlobal.Load(RutaCarasLogo & dTr.Item("val"))
                Catch exLogo As Exception
                    logoEspecialGlobal = Nothing
                End Try
            End If
            dTr.Close()
            dTr = bd.ConsultaBD_DataTableReader("Select * from constantesSTPV where var='CLI_DIMENSLOGOPDV'")
            If dTr.Read Then
                ' The size settings only apply when a logo was loaded and both sizes are set.
                If Not IsNothing(logoEspecialGlobal) AndAlso Not IsDBNull(dTr.Item("val")) AndAlso Not IsDBNull(dTr.Item("valNumerico")) Then

                    ' Each size is raised to a minimum: a val of 1800 becomes 2500, while 3000
                    ' stays 3000; valNumerico is raised to at least 1950 the same way.
                    logoEspecialGlobal.Width = IIf(dTr.Item("val") < 2500, 2500, dTr.Item("val"))
                    logoEspecialGlobal.Height = IIf(dTr.Item("valNumerico") < 1950, 1950, dTr.Item("valNumerico"))
                    ' heightLogoEmisorGlobal takes the raised val and widthLogoEmisorGlobal the
                    ' raised valNumerico, in that crossing as written.
                    heightLogoEmisorGlobal = IIf(dTr.Item("val") < 2500, 2500, dTr.Item("val"))
                    widthLogoEmisorGlobal = IIf(dTr.Item("valNumerico") < 1950, 1950, dTr.Item("valNumerico"))
                    ' Keeps val before the 2500 minimum is applied.
                    global_heightLogoEmisorOriginal = IIf(IsDBNull(dTr.Item("val")), 0, dTr.Item("val"))
                End If
            End If
            dTr.Close()
            dTr = bd.ConsultaBD_DataTableReader("Select * from constantesSTPV where var='separadorColumnasFact'")
            If dTr.Read Then
                ' A null val leaves the separator empty.
                separadorEntreCamposDetalle = IIf(IsDBNull(dTr.Item("val")), "", dTr.Item("val"))
            End If
            dTr.Close()
        Catch ex As Exception
            valorDcAritm = True
        End Try
        Return valorDcAritm
    End Function

    Public Sub ImprimirCaracteresImpresora(ByVal impresora As String, ByVal secuenciaCorte As String, ByVal puerto As String, Optional ByVal nomFuente As String = "Consolas", Optional ByVal tamLetra As String = "72")
        If impresora.Length > 0 Then
            Dim linea_ExtraerCaracteresImpresora As String = "ESC@ESCR6ESCt255"
            If LCase(impresora).Contains("bixolon") Then
                linea_ExtraerCaracteresImpresora = linea_ExtraerCaracteresImpresora + "FS.FS.ESC@ESCR7ESCt255"
            End If

            ' The cut is sent only when both a cut sequence and a port are given.
            If secuenciaCorte.Length > 0 And puerto.Length > 0 Then
                CortarTicket(impresora, secuenciaCorte, puerto)
            End If
        Else
            MsgBox("ERROR, has de seleccionar una impresora", MsgBoxStyle.Information)
        End If
    End Sub

    ''' <summary>
    ''' Truncates to longitudLinea, then pads both sides with half the remaining gap. "ABC" in 10
    ''' gives a gap of 7 and 7 \ 2 = 3 spaces per side, so the result is 9 characters: an odd gap
    ''' leaves it one short.
    ''' </summary>
    Private Function obtenerTextoCentrado(ByVal texto_parametro As String, ByVal longitudLinea As Integer) As String
        Dim linea As String = ""
        Dim length_valor As Integer = texto_parametro.Length

        If length_valor > longitudLinea Then
            Dim cantCaracteresAEliminar As Integer = length_valor - longitudLinea
            linea = texto_parametro.Remove(longitudLinea, cantCaracteresAEliminar)
        Else
            linea = texto_parametro
        End If
        length_valor = longitudLinea - linea.Length
        length_valor = length_valor \ 2
        For i As Integer = 1 To length_valor
            linea = " " + linea + " "
        Next
        Return linea
    End Function

    Private Function armarMensajeImpresionModo1or2(ByVal mensaje_param As String, ByVal cod As Long, ByVal fact As Integer, ByVal imprimirDcAriCHK As Boolean, ByVal chkP3o9 As Boolean, Optional ByVal eliminar As Boolean = False) As String
        Dim i As Integer
        Dim textoRet As String
        Dim cad() As String
        Dim valor As String = ""
        Dim marcarEliminacionDetLn As Boolean
        Dim envioEliminacion As Boolean = False
        marcarEliminacionDetLn = False
        textoRet = ""

        ' This And is bitwise: True (-1) And the InStr position gives that position, so the test
        ' is non-zero only when the flag is set and "&P2" is found.
        If imprimirDcAriCHK = True And InStr(mensaje_param, ("&P2")) Then
            mensaje_param = ("&P2") & cod & " " & Date.Now.ToShortDateString
        End If

        ' The "&P2" message built above still contains "&P2", so this check can override it. The
        ' "&P3" text has no "&P2", so once it applies, the eliminar branch below is skipped.
        If chkP3o9 = True And InStr(mensaje_param, ("&P2")) Then
            mensaje_param = ("&P3") & cod & ("&P122") & Date.Now.ToShortDateString
        End If

        If eliminar = True And InStr(mensaje_param, ("&P2")) Then
            mensaje_param = ("&P4") & cod & ("&P52") & Date.Now.ToShortDateString
        End If
        ' Words are scanned left to right. A word passing EsVariable opens a variable, and
        ' following words join it with spaces until EsFinVariable closes it. The joined text then
        ' goes to reemplazarVariable.
        cad = Split(mensaje_param, " ")
        For i = 0 To UBound(cad)
            ' A new variable word arriving while one is still open restarts valor, so the
            ' unfinished variable is dropped.
            If EsVariable(cad(i)) Then
                marcarEliminacionDetLn = True
                valor = cad(i)
                If EsFinVariable(cad(i)) Then
                    Dim lineaAñadir As String = reemplazarVariable(valor, cod, fact, imprimirDcAriCHK, chkP3o9, "ε", "ε")
                    textoRet = textoRet + lineaAñadir
                    If (valor = ("&P10") Or valor = ("&P11")) And lineaAñadir.Trim().Length = 0 Then
                        ' The whole line is skipped, including words after this variable.
                        Return "" 'Si es Cantidad un vacío, no añadir nada al detalle -2
                    End If
                    marcarEliminacionDetLn = False
                End If
            Else
                If marcarEliminacionDetLn Then
                    valor = valor + " " + cad(i)
                    If EsFinVariable(cad(i)) Then
                        Dim lineaAñadir As String = reemplazarVariable(valor, cod, fact, imprimirDcAriCHK, chkP3o9, "ε", "ε")
                        textoRet = textoRet + lineaAñadir
                        ' Unlike the single-word case, this clears the text built so far and the
                        ' loop keeps going, so later words are still added.
                        If (valor = ("&P10") Or valor = ("&P11")) And lineaAñadir.Trim().Length = 0 Then
                            textoRet = "" 'Si es Cantidad un vacío, no añadir nada al detalle -2
                        End If
                        marcarEliminacionDetLn = False
                    End If
                Else
                    ' Each literal word gets a leading space, which the Mid call below removes
                    ' from the first one.
                    textoRet = textoRet + " " + cad(i)
                    envioEliminacion = True
                End If
            End If
        Next
        ' Drops the first character, which is the leading space of a literal word, only when the
        ' message starts with a literal word.
        If Not EsVariable(cad(0)) Then textoRet = Mid(textoRet, 2)
        ' With the arithmetic-discount flag set, everything before the first line break followed
        ' by "&P25" is dropped; the kept text still starts with that line break.
        If imprimirDcAriCHK And textoRet.Contains(vbCrLf + ("&P25")) Then
            textoRet = textoRet.Substring(textoRet.IndexOf(vbCrLf + ("&P25")))
        End If

        Return textoRet
    End Function

    Public Function ObtenerModoImpresion() As Integer
        Dim modoImpresion As Integer = 3
        Dim dTr As DataTableReader = bd.ConsultaBD_DataTableReader("Select * from constantesSTPV where Var='MODOIMPRESION'")
        If dTr.Read() Then
            ' A missing row or a null val both leave mode 3.
            modoImpresion = IIf(IsDBNull(dTr.Item("val")), 3, dTr.Item("val"))
        End If
        dTr.Close()
        Return modoImpresion
    End Function

    Friend Sub imprimirFactura_RepGenerico(ByVal impresora As String, ByVal codigoTPVImpr As Integer, ByVal secuenciaCorte As String, ByVal numFactura As Integer, ByVal nombreImpresora As String, ByVal tipoMovimientoDeudasCobros As String, ByVal numCopias As String, ByVal logoCopia As System.Drawing.Image)

        Dim isPromociones As Boolean = Principal.TienePromocionesActivadas(bd)

        Dim varModoImpresion As Integer = ObtenerModoImpresion()

        If impresora.Length > 0 Then
            ' Mode values other than 1, 2 or 3 do nothing.
            If varModoImpresion = 1 Then
                If Not IsNothing(logoCopia) Then

                Else

                End If
                If secuenciaCorte.Length > 0 Then
                    ' The cut is sent with an empty port here.
                    CortarTicket(impresora, secuenciaCorte, "")
                End If

            ElseIf varModoImpresion = 2 Then ''Modo 2
                Dim textoFactura_ImprimirFacturaGenerico As String = obtenerTEXTO_CABECERAGenericoValoresDesc(codigoTPVImpr, numFactura, decimalesValor, nombreImpresora) + obtenerLineasTicketGenerico_ValoresDesc(codigoTPVImpr, numFactura, decimalesValor, nombreImpresora, tipoMovimientoDeudasCobros, numCopias)
                If Not isPromociones Then
                    ' Chr(27) Chr(100) Chr(3) is the ESC/POS "ESC d 3" print-and-feed command. It
                    ' is added only without promotions, and twice for the "generic / text only"
                    ' driver.
                    textoFactura_ImprimirFacturaGenerico = textoFactura_ImprimirFacturaGenerico + vbCrLf + Chr(27) + Chr(100) + Chr(3)
                    If LCase(nombreImpresora) = "generic / text only" Then
                        textoFactura_ImprimirFacturaGenerico = textoFactura_ImprimirFacturaGenerico + vbCrLf + Chr(27) + Chr(100) + Chr(3)
                    End If
                End If
                If impresora.Length > 0 Then
                    ' The copy logo is cleared, so mode 2 always prints without one.
                    logoCopia = Nothing
                    ImprimirTicketComanda2(textoFactura_ImprimirFacturaGenerico, impresora, secuenciaCorte, isPromociones, numFactura, logoCopia)
                Else
                End If
            ElseIf varModoImpresion = 3 Then
                ' ImprimirTextoPD takes no arguments and reads these fields. They must be set in
                ' this mapping, e.g. tipoMovimientoDeudasCobros into puerto_ImprFactura and
                ' numCopias into secuenciaCorte_ImprFactura.
                numVenta_ImprFactura = CStr(numFactura)
                idtpv_ImprFactura = impresora
                tpv_ImprFactura = codigoTPVImpr
                impresora_ImprFactura = nombreImpresora
                puerto_ImprFactura = tipoMovimientoDeudasCobros
                secuenciaCorte_ImprFactura = numCopias
                logoImprFactura = logoCopia
                secuenciaCorteGenerico = secuenciaCorte
                ImprimirTextoPD()
                ' The cut follows the document print, so the ticket is fully output before the
                ' paper is cut.
                If secuenciaCorte.Length > 0 Then
                    CortarTicket(impresora, secuenciaCorte, "")
                End If
            End If
        Else
            ' With no printer name, the same text as in mode 2 is assembled but is not sent to any
            ' printer.
            Dim textoFactura_SinImpresora As String = obtenerTEXTO_CABECERAGenericoValoresDesc(codigoTPVImpr, numFactura, decimalesValor, nombreImpresora) + obtenerLineasTicketGenerico_ValoresDesc(codigoTPVImpr, numFactura, decimalesValor, nombreImpresora, tipoMovimientoDeudasCobros, numCopias)
            If Not isPromociones Then
                textoFactura_SinImpresora = textoFactura_SinImpresora + vbCrLf + Chr(27) + Chr(100) + Chr(3)
                If LCase(nombreImpresora) = "Generic / Text Only" Then
                    textoFactura_SinImpresora = textoFactura_SinImpresora + vbCrLf + Chr(27) + Chr(100) + Chr(3)
                End If
            End If
        End If
    End Sub

End Class
