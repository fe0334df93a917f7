Partial Public Class Imprimir_R

    ''' <summary>
    ''' Builds the kitchen-order ticket text for the order Cmd_codigoNP at point of sale
    ''' idPuntoVenta and records the send in the local database as it goes. It reads the order row
    ''' first and continues only when a confirmation field is positive; otherwise it returns an
    ''' empty string. Otherwise it writes a header, reads one print-configuration row, logs the
    ''' send, then loops over the order lines and each line's modifiers, appending text and updating
    ''' stored rows. It reads the fields anchoTicket, codigoCliente and UsuarioNombre, and it writes
    ''' the fields bnd_alineacionDerecha and IdentificadorTerminal, so a later ticket sees what this
    ''' one set.
    ''' </summary>
    Private Function ObtenerTextoTicketNC() As String
        Dim Texto As String = ""
        Dim Sql As String = A.Cadenas.Obtener(107610) & Cmd_codigoNP & A.Cadenas.Obtener(107810) & idPuntoVenta
        Dim dr As DataTableReader
        dr = accesoBD.ConsultaBD_DataTableReader(Sql)
        If dr.Read Then
            ' A null confirmation field becomes -1, so both a null and a value of 0 or below skip
            ' the whole body and give an empty ticket.
            Dim confirmadoCOMPONER As Long = IIf(IsDBNull(dr(A.Cadenas.Obtener(107853))), -1, dr(A.Cadenas.Obtener(107853)))
            If confirmadoCOMPONER > 0 Then
                ' tipoNota is fixed, so the branch chain below depends only on which looked-up
                ' strings equal "NP". The last branch handles it when none of the earlier ones
                ' match.
                Dim tipoNota As String = "NP"
                Dim cadenaReimprimir As String = ""
                Dim r As DataTableReader
                Dim seq As Integer = 1
                ' The send number comes from one of two places: the stored secuenciaEnvioCocina
                ' when the block flag is set, or otherwise a number computed for this order. The
                ' same seq is used in the header, the send log and every row written below.
                If bloqueoCodigoNotasPresencialesEnvioCocina = True Then
                    Texto = Texto & A.Cadenas.Obtener(107868)
                    seq = secuenciaEnvioCocina
                Else
                    seq = obtenerIdEnvioCocina(Cmd_codigoNP)
                End If
                Texto = Texto & "Cmd. Numero: " & seq & A.Cadenas.Obtener(104057) & numeroPedido & vbNewLine

                ' The date uses a fixed day/month/year pattern with two-digit day and month,
                ' whatever the current culture is. By contrast, the log below uses the culture's
                ' short date and time formats.
                Dim fechap As String = Date.Now.ToString("dd/MM/yyyy")
                Dim formap As String = A.Cadenas.Obtener(107908)

                Texto = Texto & FormatearLinea(formap & Cmd_codigoNP) & A.Cadenas.Obtener(12931) & FormatearLinea(fechap) & vbNewLine
                Texto = Texto & A.Cadenas.Obtener(107933) & formaPago & vbNewLine
                Texto = Texto & A.Cadenas.Obtener(107952) & UsuarioNombre & A.Cadenas.Obtener(58645) & IdentificadorTerminal & vbNewLine

                'Remision
                Dim remisionES As String = ""
                remisionES = ObtenerObservacionesEntrega(accesoBD, Cmd_codigoNP)
                ' Delivery remarks are added only when they are non-empty. No line break is
                ' appended after them, so the next text continues on the same line.
                If remisionES.Length > 0 Then
                    Texto = Texto & FormatearLinea(remisionES)
                End If
                ' When the terminal identifier contains the looked-up marker, the reservation date
                ' is added. The Length check is always true by this point because the header is
                ' already in Texto, so an extra blank line always follows.
                If IdentificadorTerminal.Contains(A.Cadenas.Obtener(107963)) Then
                    Texto = Texto & ObtenerFechaPedidosReserva(idPedido) & vbNewLine
                    If Texto.Length > 0 Then
                        Texto = Texto & vbNewLine
                    End If
                End If
                'Tipo Formatos/Longitudes
                Dim bnd_sImpuestos As String = A.Cadenas.Obtener(10649)
                Dim bnd_comercial As String = A.Cadenas.Obtener(13545)
                Dim bnd_consignacion As String = A.Cadenas.Obtener(14243)
                Dim bnd_reserva As Boolean = False

                If tipoNota = A.Cadenas.Obtener(11540) Then
                    bnd_sImpuestos = A.Cadenas.Obtener(11540)

                    bnd_comercial = A.Cadenas.Obtener(15250)
                    bnd_consignacion = A.Cadenas.Obtener(14819)
                    bnd_reserva = True
                ElseIf tipoNota = A.Cadenas.Obtener(37925) Then
                    bnd_sImpuestos = A.Cadenas.Obtener(37925)

                    bnd_comercial = A.Cadenas.Obtener(49180)
                    bnd_consignacion = A.Cadenas.Obtener(15227)
                ElseIf tipoNota = A.Cadenas.Obtener(10682) Then
                    bnd_sImpuestos = A.Cadenas.Obtener(10682)

                    bnd_comercial = A.Cadenas.Obtener(13576)
                    bnd_consignacion = A.Cadenas.Obtener(15227)
                ElseIf tipoNota = "NP" Then
                    bnd_sImpuestos = "NP"

                    bnd_comercial = A.Cadenas.Obtener(66399)
                    bnd_consignacion = A.Cadenas.Obtener(15227)
                End If

                Texto = Texto & A.Cadenas.Obtener(49211)

                Dim c_bnd_impTransporte As Boolean = False
                Dim c_bnd_impManoObra As Boolean = False
                Dim c_tipoDetDTpv As String = ""
                Dim c_tipoFormatoImp As String = ""
                Dim c_incrAlturaOEM As String = ""
                Dim c_incrAlturaOEC As String = ""
                Dim c_bnd_incrAlturaLon As Boolean = False
                Dim c_bnd_sinCargos As Boolean = False
                Dim c_tfgSobEtq As String = ""
                Dim c_tfgTipoEtq As String = ""
                Dim c_tfg_anchoEtq As String = ""
                Dim c_tfg_altoEtq As String = ""
                Dim c_tfg_codigoProductoEtq As String = ""
                Dim c_tfg_codigoBarrasEtq As String = ""
                Dim c_tfg_numRepeticionesEtq As Integer = 0
                Dim c_bnd_perforaciones As Boolean = False
                Dim c_bnd_centradoHorizontal As Boolean = False
                ' This class field is reset on each call, so right alignment from a previous
                ' ticket cannot carry over when the configuration row is missing.
                bnd_alineacionDerecha = False

                Dim uds As Integer = 2
                Dim dr3 As DataTableReader
                dr3 = accesoBD.ConsultaBD_DataTableReader(A.Cadenas.Obtener(37830))
                ' Only the first configuration row is used. If there is none, every option keeps
                ' the default set above and no separator line is printed here.
                If dr3.Read Then
                    c_bnd_impTransporte = dr3(A.Cadenas.Obtener(49218))
                    c_bnd_impManoObra = dr3(A.Cadenas.Obtener(49237))
                    c_tipoDetDTpv = dr3(A.Cadenas.Obtener(49268))
                    c_tipoFormatoImp = dr3(A.Cadenas.Obtener(49279))
                    c_incrAlturaOEM = dr3(A.Cadenas.Obtener(49300))
                    c_incrAlturaOEC = dr3(A.Cadenas.Obtener(49315))
                    c_bnd_incrAlturaLon = dr3(A.Cadenas.Obtener(49328))
                    ' Right alignment needs both the flag value -1 and a ticket at least 32
                    ' characters wide. For example, a 28-character ticket stays left aligned even
                    ' when the flag is set.
                    If dr3(A.Cadenas.Obtener(49365)) = -1 And anchoTicket >= 32 Then
                        bnd_alineacionDerecha = True
                    End If
                    c_bnd_sinCargos = dr3(A.Cadenas.Obtener(49390))
                    c_tfgSobEtq = dr3(A.Cadenas.Obtener(49425))
                    c_tfgTipoEtq = dr3(A.Cadenas.Obtener(49448))
                    c_tfg_anchoEtq = dr3(A.Cadenas.Obtener(49457))
                    c_tfg_codigoProductoEtq = dr3(A.Cadenas.Obtener(49476))
                    c_tfg_altoEtq = dr3(A.Cadenas.Obtener(49491))
                    c_tfg_codigoBarrasEtq = dr3(A.Cadenas.Obtener(37879))
                    c_tfg_numRepeticionesEtq = dr3(A.Cadenas.Obtener(49528))
                    c_bnd_perforaciones = dr3(A.Cadenas.Obtener(49559))
                    c_bnd_centradoHorizontal = dr3(A.Cadenas.Obtener(49604))

                    Texto = Texto & LineaSeparadora(anchoTicket) & vbNewLine

                    dr3.Close()
                End If
                ' Centring is forced on after the configuration is read, so the stored centring
                ' value never reaches the formatting calls below.
                c_bnd_centradoHorizontal = True

                ' Each value in the send log is followed by the same separator string, and the
                ' whole list goes to the local database in a single insert before any order line
                ' is read.
                Dim valoresEnvio As String = ""
                valoresEnvio = A.Cadenas.Obtener(107978) & seq & A.Cadenas.Obtener(2307)
                valoresEnvio = valoresEnvio & A.Cadenas.Obtener(107995) & Cmd_codigoNP & A.Cadenas.Obtener(2307)
                valoresEnvio = valoresEnvio & A.Cadenas.Obtener(108016) & formaPago & A.Cadenas.Obtener(2307)
                valoresEnvio = valoresEnvio & A.Cadenas.Obtener(108031) & Date.Now.ToShortTimeString() & A.Cadenas.Obtener(2307)
                valoresEnvio = valoresEnvio & A.Cadenas.Obtener(108042) & formaPago & A.Cadenas.Obtener(2307)
                valoresEnvio = valoresEnvio & A.Cadenas.Obtener(108061) & Date.Now.ToShortDateString() & A.Cadenas.Obtener(2307)
                valoresEnvio = valoresEnvio & A.Cadenas.Obtener(108074) & idPedido & A.Cadenas.Obtener(2307)
                valoresEnvio = valoresEnvio & A.Cadenas.Obtener(108085) & numeroPedido & A.Cadenas.Obtener(2307)
                valoresEnvio = valoresEnvio & A.Cadenas.Obtener(108096) & idPuntoVenta & A.Cadenas.Obtener(2307)
                valoresEnvio = valoresEnvio & A.Cadenas.Obtener(108113) & obtenerIndiceEnvioCocina(Cmd_codigoNP) & A.Cadenas.Obtener(2307)
                accesoBD.Insert_BD_Local(A.Cadenas.Obtener(108128), valoresEnvio, "", False, "")

                Dim cantidadTexto As String = A.Cadenas.Obtener(49674)
                Dim descripcionTexto As String = A.Cadenas.Obtener(49693)
                Dim precioTexto As String = ""
                Dim importeTexto As String = A.Cadenas.Obtener(49674)
                Dim observacionesComanda As String = A.Cadenas.Obtener(49706)
                Dim tipoEntrega As String = A.Cadenas.Obtener(12931)
                Dim textoExtra As String = ""
                Dim nombreCliente As String
                Dim numLineasFinales As Integer
                Dim consultaDetalle As String
                Dim cantidad As Double
                Dim descripcion As String
                Dim numeroLinea As Long
                Dim consultaModificadores As String
                Dim drModificadores As DataTableReader
                Dim textoModificador, textoModificador2 As String
                Dim cantidadModificador, posicion As Integer
                Dim formatoCabecera As String

                ' An order code of 0 or more prints the order lines. A negative code prints only
                ' the column header row. CDbl throws if Cmd_codigoNP cannot be read as a number.
                If CDbl(Cmd_codigoNP) > -1 Then
                    observacionesComanda = ObtenerDescripcionComanda(Cmd_codigoNP)
                    ' The strings chosen in the branch chain above are placed into the detail
                    ' query, so the tipoNota branch decides what this query reads.
                    consultaDetalle = A.Cadenas.Obtener(49721) & bnd_comercial & A.Cadenas.Obtener(108173) & bnd_comercial & A.Cadenas.Obtener(49750) & bnd_comercial & A.Cadenas.Obtener(108194) & bnd_comercial & A.Cadenas.Obtener(14537) & bnd_sImpuestos & A.Cadenas.Obtener(15352) & bnd_comercial & A.Cadenas.Obtener(2222) & bnd_consignacion & A.Cadenas.Obtener(14603) & bnd_sImpuestos & A.Cadenas.Obtener(49983) & bnd_consignacion & A.Cadenas.Obtener(14603) & Cmd_codigoNP & A.Cadenas.Obtener(21886) & bnd_comercial & A.Cadenas.Obtener(108468) & idPuntoVenta & A.Cadenas.Obtener(102910)
                    r = accesoBD.ConsultaBD_DataTableReader(consultaDetalle)
                    While r.Read
                        ' The quantity is the difference of two columns. For example, 5 and 3 give
                        ' 2. A line whose difference is 0 adds no text, writes nothing and reads
                        ' no modifiers.
                        cantidad = r(A.Cadenas.Obtener(3664)) - r(A.Cadenas.Obtener(108503))
                        descripcion = r(A.Cadenas.Obtener(14100))
                        ' tipoEntrega is overwritten on every row, so the client block at the end
                        ' uses the delivery type of the last row read. If no row is read, it keeps
                        ' its starting string.
                        tipoEntrega = IIf(IsDBNull(r(A.Cadenas.Obtener(101802))), A.Cadenas.Obtener(2254), r(A.Cadenas.Obtener(101802)))
                        If Not IsDBNull(r(A.Cadenas.Obtener(108518))) Then
                            ' A positive value in this field is placed in front of the trimmed
                            ' description, so the printed line shows that value before the item
                            ' text.
                            If r(A.Cadenas.Obtener(108518)) > 0 Then
                                descripcion = descripcion.Trim
                                descripcion = A.Cadenas.Obtener(108529) & r(A.Cadenas.Obtener(108518)) & A.Cadenas.Obtener(12931) & descripcion
                            End If
                        End If
                        If cantidad <> 0 Then
                            ' A null line number becomes 1. The same value links the stored send
                            ' row and the modifier query to this line.
                            numeroLinea = IIf(IsDBNull(r(A.Cadenas.Obtener(3220))), 1, r(A.Cadenas.Obtener(3220)))
                            accesoBD.Update_BD_Local(A.Cadenas.Obtener(66399), A.Cadenas.Obtener(108534) & r(A.Cadenas.Obtener(3664)) & A.Cadenas.Obtener(2307), "", False, A.Cadenas.Obtener(108551) & Cmd_codigoNP & A.Cadenas.Obtener(108580) & r(A.Cadenas.Obtener(16196)) & A.Cadenas.Obtener(886), False, "", "", "", -1)
                            ' Single quotes in the description are doubled so it fits inside the
                            ' SQL literal. The other values are inserted into the statement as
                            ' they are.
                            accesoBD.GrabacionBD(A.Cadenas.Obtener(108607) & seq & A.Cadenas.Obtener(4022) & descripcion.Replace("'", "''") & A.Cadenas.Obtener(108853) & numeroPedido & A.Cadenas.Obtener(108860) & cantidad & A.Cadenas.Obtener(8735) & Cmd_codigoNP & A.Cadenas.Obtener(8735) & r(A.Cadenas.Obtener(16196)) & A.Cadenas.Obtener(8735) & idPuntoVenta & A.Cadenas.Obtener(8735) & numeroLinea & A.Cadenas.Obtener(4391))
                            Texto = Texto & FormatearLineaCantidad(c_bnd_centradoHorizontal, anchoTicket, cantidad, A.Cadenas.Obtener(52794) & descripcion) & vbNewLine
                            consultaModificadores = A.Cadenas.Obtener(108865) & Cmd_codigoNP & A.Cadenas.Obtener(108966) & r(A.Cadenas.Obtener(16196)) & A.Cadenas.Obtener(108997) & idPuntoVenta & A.Cadenas.Obtener(109040) & numeroLinea & A.Cadenas.Obtener(109065)
                            drModificadores = accesoBD.ConsultaBD_DataTableReader(consultaModificadores)
                            While drModificadores.Read
                                textoModificador = IIf(IsDBNull(drModificadores(A.Cadenas.Obtener(109128))), "", drModificadores(A.Cadenas.Obtener(109128)))
                                textoModificador2 = IIf(IsDBNull(drModificadores(A.Cadenas.Obtener(109151))), "", drModificadores(A.Cadenas.Obtener(109151)))
                                cantidadModificador = IIf(IsDBNull(drModificadores(A.Cadenas.Obtener(109166))), 1, drModificadores(A.Cadenas.Obtener(109183)))
                                ' The prefix and the trailing line break make this string
                                ' non-empty, so the Length check that follows always passes.
                                cadenaReimprimir = A.Cadenas.Obtener(109200) & textoModificador & vbNewLine
                                If cadenaReimprimir.Length > 0 Then
                                    ' Long modifier text is cut into pieces the width of the
                                    ' ticket, starting at 1 because Mid counts from 1. For a
                                    ' 70-character string on a 32-character ticket, the pieces
                                    ' start at 1, 33 and 65, giving lengths of 32, 32 and 6. The
                                    ' trailing line break counts toward the length.
                                    If cadenaReimprimir.Length > anchoTicket Then
                                        posicion = 1
                                        While posicion < cadenaReimprimir.Length
                                            Texto = Texto & Mid(cadenaReimprimir, posicion, anchoTicket) & vbNewLine
                                            posicion = posicion + anchoTicket
                                        End While
                                    Else
                                        Texto = Texto & cadenaReimprimir & vbNewLine
                                    End If
                                    ' Each printed modifier also updates its stored row with this
                                    ' send's seq.
                                    accesoBD.Update_BD_Local(A.Cadenas.Obtener(109207), A.Cadenas.Obtener(109246) & seq & A.Cadenas.Obtener(2307), "", False, A.Cadenas.Obtener(109281) & Cmd_codigoNP & A.Cadenas.Obtener(109302) & r(A.Cadenas.Obtener(16196)) & A.Cadenas.Obtener(108997) & idPuntoVenta & A.Cadenas.Obtener(109327) & A.Cadenas.Obtener(109040) & numeroLinea, False, "", "", "", -1)
                                End If
                            End While
                            drModificadores.Close()
                        End If
                    End While
                    r.Close()
                Else
                    formatoCabecera = A.Cadenas.Obtener(50075)
                    ' The perforated layout replaces the default header format only when the
                    ' configuration row turned perforations on.
                    If c_bnd_perforaciones Then formatoCabecera = A.Cadenas.Obtener(50200)
                    Texto = Texto & FormatearLineaColumnas(c_bnd_centradoHorizontal, anchoTicket, A.Cadenas.Obtener(50354), formatoCabecera, A.Cadenas.Obtener(50359), A.Cadenas.Obtener(49674), bnd_alineacionDerecha) & vbNewLine
                End If

                nombreCliente = ""
                ' The client line is added only for a positive client code.
                If codigoCliente > 0 Then
                    nombreCliente = ObtenerNombreClienteXCodigo(accesoBD, codigoCliente)
                    ' Each of the four recognised delivery types overwrites the
                    ' IdentificadorTerminal field with its own label. Because this is a class
                    ' field, later calls start with that label, including the marker check near
                    ' the top.
                    If tipoEntrega = A.Cadenas.Obtener(26591) Then
                        IdentificadorTerminal = A.Cadenas.Obtener(102557)
                        Texto = Texto & FormatearLinea(IdentificadorTerminal & A.Cadenas.Obtener(12931) & IIf(UsuarioNombre.Length > 0, UsuarioNombre, "") & A.Cadenas.Obtener(12931) & nombreCliente) & vbNewLine
                    ElseIf tipoEntrega = A.Cadenas.Obtener(2504) Then
                        IdentificadorTerminal = A.Cadenas.Obtener(102584)
                        Texto = Texto & FormatearLinea(IdentificadorTerminal & A.Cadenas.Obtener(12931) & IIf(UsuarioNombre.Length > 0, UsuarioNombre, "") & A.Cadenas.Obtener(12931) & nombreCliente) & vbNewLine
                    ElseIf tipoEntrega = A.Cadenas.Obtener(64890) Then
                        IdentificadorTerminal = A.Cadenas.Obtener(102607)
                        Texto = Texto & FormatearLinea(IdentificadorTerminal & A.Cadenas.Obtener(12931) & IIf(UsuarioNombre.Length > 0, UsuarioNombre, "") & A.Cadenas.Obtener(12931) & nombreCliente) & vbNewLine
                    ElseIf tipoEntrega = A.Cadenas.Obtener(64893) Then
                        IdentificadorTerminal = A.Cadenas.Obtener(102636)
                        Texto = Texto & FormatearLinea(IdentificadorTerminal & A.Cadenas.Obtener(12931) & IIf(UsuarioNombre.Length > 0, UsuarioNombre, "") & A.Cadenas.Obtener(12931) & nombreCliente) & vbNewLine
                    Else
                        ' For any other delivery type, the current identifier is kept and the user
                        ' name gets a prefix. If the user name is empty, nothing is added in its
                        ' place.
                        Texto = Texto & FormatearLinea(IdentificadorTerminal & A.Cadenas.Obtener(12931) & IIf(UsuarioNombre.Length > 0, A.Cadenas.Obtener(102673) & UsuarioNombre, "") & A.Cadenas.Obtener(12931) & nombreCliente) & vbNewLine
                    End If
                End If
                Texto = Texto & LineaSeparadora(anchoTicket) & vbNewLine
                ' The closing string is repeated as many times as the configuration's repeat
                ' count. If the configuration row is missing, the count is 0 and the loop does not
                ' run.
                numLineasFinales = c_tfg_numRepeticionesEtq
                For linea As Integer = 1 To numLineasFinales
                    Texto = Texto & A.Cadenas.Obtener(49211)
                Next
            End If
        End If
        ' The order reader is closed on both paths, including the early exit when the order is not
        ' confirmed.
        dr.Close()
        Return Texto
    End Function

End Class
