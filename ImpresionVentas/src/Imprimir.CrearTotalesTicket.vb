' Builds the closing block of a plain-text ticket for a sale or, when abono is set, a refund, as
' one string of lines each padded to numCaracteres columns. For a positive document number it
' reads that document's tax-breakdown rows and its summed payment amounts through the shared
' _database member, then writes a total-tax line, one base line per rate, one line per non-zero
' payment method, and the cash paid or returned total. Refunds then get delivered and returned or
' remaining-on-account lines, and sometimes the full tax table. Phrases configured in
' configImpresion are expanded by GenerarLinea and appended, followed by a configurable number of
' blank lines.
Imports Configuracion.Configuracion
Imports ConexionBD.AccesoBD
Imports System.Runtime.InteropServices
Imports Utilidades.Ficheros
Imports Utilidades.Utilidades
Imports System.Data.SqlClient
Imports Utilidades
Imports FacturacionElectronicaPV
Imports FacturacionElectronicaPV.DatosFacturacion
Imports FacturaFace.ClasesComunesFacturae
Imports ThoughtWorks.QRCode.Codec

Partial Public Class Imprimir

    ''' <summary>
    ''' entrega and devolucion are already-formatted texts used only for refunds; entrega must
    ''' convert to a number, since it is compared with and subtracted from the cash total. Any
    ''' exception is caught and ignored, so the caller gets whatever text was built before the
    ''' failure, possibly only the dash separator.
    ''' </summary>
    Private Function CrearTotalesTicket(ByVal numCaracteres As Integer, _
                                        ByVal numVenta As Integer, _
                                        ByVal numDecimales As Integer, _
                                        ByVal abono As Boolean, _
                                        ByVal albaran As Boolean, _
                                        Optional ByVal entrega As String = "", _
                                        Optional ByVal devolucion As String = "") As String

        Dim linea As String = ""
        Dim dtConsulta As DataTableReader
        Dim consulta As String

        ' Stays 0 unless a positive document has a non-null summed cash amount; the refund change
        ' calculation relies on it.
        Dim TotalEntregado As Double = 0

        ' Refund-only tax table: a header row, then one row per rate with rate, tax amount and
        ' base; printed only when devolucionesEfectivo has a row.
        Dim impuestos_desglose As String = ""

        Try

            'Separador pago
            linea &= CrearGuiones(numCaracteres) & vbCrLf

            Dim titulototentrega As String = "PAGADO EN EFECTIVO:"
            If abono Then titulototentrega = "DEVUELTO EN EFECTIVO:"

            'Entrega / Devolución
            If numVenta > 0 Then
                Dim baseTotalDesglose As Double = 0
                Dim desglose_impuesto As String = ""

                'Recuperamos los impuestos para hacer el desglose
                impuestos_desglose = LineaDesglosesImpuestos("?" & ObtenerNombreImpuesto(), "", "", numCaracteres) & vbCrLf

                'Impuestos desglose de las LD
                consulta = "SELECT * FROM desgloseLDVenta WHERE numVenta=" & numVenta & ";"
                ' Refunds read the refund breakdown table keyed by numDevolucion, so numVenta
                ' carries either a sale or a refund number.
                If abono Then
                    consulta = "SELECT * FROM desgloseLDDevolucion WHERE numDevolucion=" & numVenta & ";"
                End If

                dtConsulta = _database.ConsultaBD_DataTableReader(consulta)
                While dtConsulta.Read
                    Dim base As Double = dtConsulta.Item("base")
                    ' Rounded away from zero to the ticket's decimals, e.g. 10.005 with 2 decimals
                    ' prints 10.01; the rounded value is also what is subtracted below.
                    base = Math.Round(base, numDecimales, MidpointRounding.AwayFromZero)
                    Dim cuota As Double = dtConsulta.Item("cuota")
                    If dtConsulta.Item("criterio_caja") = 1 Then
                        cuota = dtConsulta.Item("cuota")
                    Else
                        ' Unless criterio_caja is 1, the cuota column holds base plus tax, so the
                        ' tax is the difference: cuota 12.10 and base 10.00 give 2.10.
                        cuota = dtConsulta.Item("cuota") - base
                    End If
                    ' Truncates to two decimals whatever numDecimales is; rounding to six places
                    ' first keeps float noise from dropping a cent, e.g. 1.2899999999 gives
                    ' 128.99999999, then 129, then 1.29.
                    cuota = Math.Truncate(Math.Round(100 * cuota, 6)) / 100
                    ' This separate figure feeds the total line: the raw cuota column, or cuota
                    ' minus the unrounded base when equivalencia is true.
                    Dim total_impuesto As Double = dtConsulta.Item("cuota")

                    If dtConsulta.Item("equivalencia") = True Then
                        total_impuesto = dtConsulta.Item("cuota") - dtConsulta.Item("base")
                    End If

                    'Sumamos para luego guardar la base total para el desglose 
                    baseTotalDesglose = baseTotalDesglose + total_impuesto

                    ' Per-rate line listing only the rounded base in the right-hand column; these
                    ' lines are printed after the total line.
                    desglose_impuesto = desglose_impuesto & LineaDesglosesImpuestos(ObtenerNombreImpuesto() & Chr(32) & dtConsulta.Item("iva") & "%:", "", FormatNumber(base, numDecimales, TriState.True, TriState.False, TriState.False), numCaracteres) & vbCrLf

                    'Total
                    impuestos_desglose = impuestos_desglose & LineaDesglosesImpuestos(dtConsulta.Item("iva") & "%:", FormatNumber(cuota, numDecimales, TriState.True, TriState.False, TriState.False), FormatNumber(base, numDecimales, TriState.True, TriState.False, TriState.False), numCaracteres) & vbCrLf

                End While

                Dim base_imponible As String = "TOTAL IVA:"
                If UCase(paisEmp) = "PORTUGAL" Then
                    base_imponible = "TOTAL IVA:"
                End If

                ' Sum of the per-row figures from the loop, rounded away from zero; with no
                ' breakdown rows it prints 0.
                linea &= LineaDesglosesImpuestos(base_imponible, "", Math.Round(baseTotalDesglose, numDecimales, MidpointRounding.AwayFromZero), numCaracteres) & vbCrLf 'desglose total abono

                linea &= desglose_impuesto

                'Totales Entrega/Devolución
                dtConsulta = _database.ConsultaBD_DataTableReader("SELECT SUM(total_efectivo) AS total_efectivo, SUM(total_cheques) AS total_cheques, SUM(total_tarjeta) AS total_tarjeta, SUM(total_otros) AS total_otros, SUM(total_vale) AS total_vale FROM formasPago WHERE tipoDocumento=" & documento_entrega & " AND numDocumento=" & numVenta)

                If dtConsulta.Read() Then

                    If IsDBNull(dtConsulta.Item("total_efectivo")) = False Then
                        TotalEntregado = CDbl(dtConsulta.Item("total_efectivo"))
                        ' Cash is accumulated into TotalEntregado even when zero, but a line is
                        ' printed only for a non-zero amount.
                        If dtConsulta.Item("total_efectivo") <> 0 Then


                            Dim totalEmt As String = FormatNumber(dtConsulta.Item("total_efectivo"), numDecimales, TriState.True, TriState.False, TriState.False)
                            Dim lineasEntregadas As String = "EFECTIVO:"
                            ' Pads the label with spaces so label plus amount fill the width:
                            ' width 40 and "12.50" give "EFECTIVO:" plus 26 spaces. An amount too
                            ' long for the width gets no padding.
                            While lineasEntregadas.Length < (numCaracteres - totalEmt.Length)
                                lineasEntregadas &= Chr(32)
                            End While

                            linea &= lineasEntregadas & totalEmt & vbCrLf

                        End If
                    End If

                    If IsDBNull(dtConsulta.Item("total_cheques")) = False Then
                        If dtConsulta.Item("total_cheques") <> 0 Then

                            Dim totalCheque As String = FormatNumber(dtConsulta.Item("total_cheques"), numDecimales, TriState.True, TriState.False, TriState.False)
                            Dim lineasEntregadas As String = "CHEQUE:"
                            While lineasEntregadas.Length < (numCaracteres - totalCheque.Length)
                                lineasEntregadas &= Chr(32)
                            End While

                            linea &= lineasEntregadas & totalCheque & vbCrLf

                        End If
                    End If


                    If IsDBNull(dtConsulta.Item("total_tarjeta")) = False Then
                        If dtConsulta.Item("total_tarjeta") <> 0 Then

                            Dim totalCheque As String = FormatNumber(dtConsulta.Item("total_tarjeta"), numDecimales, TriState.True, TriState.False, TriState.False)
                            Dim lineasEntregadas As String = "TARJETA:"
                            While lineasEntregadas.Length < (numCaracteres - totalCheque.Length)
                                lineasEntregadas &= Chr(32)
                            End While

                            linea &= lineasEntregadas & totalCheque & vbCrLf

                        End If
                    End If

                    If IsDBNull(dtConsulta.Item("total_otros")) = False Then
                        ' Unlike cash, cheque and card, which print on any non-zero value, this
                        ' line prints only for a positive amount.
                        If dtConsulta.Item("total_otros") > 0 Then

                            Dim totalCheque As String = FormatNumber(dtConsulta.Item("total_otros"), numDecimales, TriState.True, TriState.False, TriState.False)
                            Dim lineasEntregadas As String = "OTROS:"
                            While lineasEntregadas.Length < (numCaracteres - totalCheque.Length)
                                lineasEntregadas &= Chr(32)
                            End While

                            linea &= lineasEntregadas & totalCheque & vbCrLf

                        End If
                    End If

                    ' A seven-dash rule, passed to TextoDerecha with the ticket width, under the
                    ' payment amounts.
                    linea &= TextoDerecha(CrearGuiones(7), numCaracteres) & vbCrLf

                    Dim totalEntFor As String = FormatNumber(TotalEntregado, numDecimales, TriState.True, TriState.False, TriState.False)

                    ' Pads the amount to half the width minus the title length, then the whole
                    ' line is left-padded to full width. Width 40, title "PAGADO EN EFECTIVO:"
                    ' (19) and "12.50": 20 − 19 = 1 needs no padding, the joined text is 24
                    ' characters, and 16 leading spaces right-align it.
                    While totalEntFor.Length < numCaracteres / 2 - titulototentrega.Length
                        totalEntFor = Chr(32) & totalEntFor
                    End While
                    totalEntFor = titulototentrega & totalEntFor

                    'Agregamos el padding que nos falta para llegar al numero maximo de caracteres
                    While totalEntFor.Length < numCaracteres
                        totalEntFor = Chr(32) & totalEntFor
                    End While

                    linea &= totalEntFor & vbCrLf


                End If

            Else

                ' With no document number the same title is printed with no amount: one space
                ' fills 20 − 19, then left padding right-aligns the 20 characters.
                Dim lineaTotal As String = ""
                While lineaTotal.Length < numCaracteres / 2 - titulototentrega.Length
                    lineaTotal = Chr(32) & lineaTotal
                End While
                lineaTotal = titulototentrega & lineaTotal

                'Agregamos el padding que nos falta para llegar al numero maximo de caracteres
                While lineaTotal.Length < numCaracteres
                    lineaTotal = Chr(32) & lineaTotal
                End While

                linea &= lineaTotal & vbCrLf

            End If

            If abono = True Then

                'Añadiendo entrega y devolución
                If entrega.Length > 0 Then
                    Dim lineaImportePagoEntrega As String = entrega
                    ' Width 40 pads entrega to 20 − 10 + 3 = 13 characters before prefixing
                    ' "ENTREGADO:"; the result is then right-aligned.
                    While lineaImportePagoEntrega.Length < (numCaracteres \ 2) - "ENTREGADO:".Length + 3
                        lineaImportePagoEntrega = Chr(32) & lineaImportePagoEntrega
                    End While
                    lineaImportePagoEntrega = "ENTREGADO:" & lineaImportePagoEntrega

                    'Agregamos el padding que nos falta para llegar al numero maximo de caracteres
                    While lineaImportePagoEntrega.Length < numCaracteres
                        lineaImportePagoEntrega = Chr(32) & lineaImportePagoEntrega
                    End While

                    linea &= lineaImportePagoEntrega & vbCrLf

                    Dim mensajeDev = ""
                    ' The difference is converted to text without FormatNumber, e.g. cash 25 and
                    ' entrega "20" print "5". Otherwise the caller's devolucion text is shown as
                    ' the amount left on account.
                    If TotalEntregado > entrega Then
                        mensajeDev = TotalEntregado - entrega

                        While mensajeDev.Length < (numCaracteres \ 2) - "DEVUELTO:".Length + 4
                            mensajeDev = Chr(32) & mensajeDev
                        End While

                        mensajeDev = "DEVUELTO:" & mensajeDev
                    Else
                        mensajeDev = devolucion

                        While mensajeDev.Length < (numCaracteres \ 2) - "QUEDA EN CUENTA:".Length + 4
                            mensajeDev = Chr(32) & mensajeDev
                        End While

                        mensajeDev = "QUEDA EN CUENTA:" & mensajeDev
                    End If

                    'Agregamos el padding que nos falta para llegar al numero maximo de caracteres
                    While mensajeDev.Length < numCaracteres
                        mensajeDev = Chr(32) & mensajeDev
                    End While

                    linea &= mensajeDev & vbCrLf

                End If

                ' Only whether this table has any row matters; no column is read.
                dtConsulta = _database.ConsultaBD_DataTableReader("SELECT * FROM devolucionesEfectivo")

                If dtConsulta.Read Then

                    linea &= vbCrLf
                    linea &= CrearGuiones(numCaracteres) & vbCrLf
                    linea &= impuestos_desglose
                    linea &= CrearGuiones(numCaracteres) & vbCrLf


                End If

            End If

            Dim infoTotal As String = ""
            ' Each configured phrase is read from configImpresion, expanded by GenerarLinea with
            ' its cell flag and a fixed position index (1 to 4 here, 5 for comments), then
            ' centred. A NULL phrase or a missing configuration row still appends a centred empty
            ' line.
            dtConsulta = _database.ConsultaBD_DataTableReader("SELECT duplicadoCopiaFrase,celdasDuplicado FROM configImpresion")
            If dtConsulta.Read() Then
                If IsDBNull(dtConsulta.Item("duplicadoCopiaFrase")) = False Then
                    infoTotal = GenerarLinea(dtConsulta.Item("duplicadoCopiaFrase"), numVenta, numDecimales, abono, albaran, CType(dtConsulta.Item("celdasDuplicado"), Boolean), 1)
                End If
            End If
            infoTotal = TextoCentro(infoTotal, numCaracteres)
            linea &= infoTotal & vbCrLf


            Dim infoCliente = ""
            dtConsulta = _database.ConsultaBD_DataTableReader("SELECT clientesFrase,celdasclientesFrase FROM configImpresion")
            If dtConsulta.Read Then
                If IsDBNull(dtConsulta.Item("clientesFrase")) = False Then
                    infoCliente = GenerarLinea(dtConsulta.Item("clientesFrase"), numVenta, numDecimales, abono, albaran, CType(dtConsulta.Item("celdasClientesFrase"), Boolean), 2)
                End If
            End If
            infoCliente = TextoCentro(infoCliente, numCaracteres)
            linea &= infoCliente & vbCrLf

            Dim infoPie As String = ""
            dtConsulta = _database.ConsultaBD_DataTableReader("SELECT pieFrase,celdaspieFrase FROM configImpresion")
            If dtConsulta.Read Then
                If IsDBNull(dtConsulta.Item("pieFrase")) = False Then
                    infoPie = GenerarLinea(dtConsulta.Item("pieFrase"), numVenta, numDecimales, abono, albaran, CType(dtConsulta.Item("celdasPieFrase"), Boolean), 3)
                End If
            End If
            infoPie = TextoCentro(infoPie, numCaracteres)
            linea &= infoPie & vbCrLf

            Dim infoAlbaran As String = ""
            dtConsulta = _database.ConsultaBD_DataTableReader("SELECT albaranFrase,celdasAlbaranFrase FROM configImpresion")
            If dtConsulta.Read() Then
                If IsDBNull(dtConsulta.Item("albaranFrase")) = False Then
                    infoAlbaran = GenerarLinea(dtConsulta.Item("albaranFrase"), numVenta, numDecimales, abono, albaran, CType(dtConsulta.Item("celdasAlbaranFrase"), Boolean), 4)
                End If
            End If
            infoAlbaran = TextoCentro(infoAlbaran, numCaracteres)
            linea &= infoAlbaran & vbCrLf

            If abono Then
                Dim comentarios As String = ""
                ' Refund comments are neither centred nor added when empty.
                dtConsulta = _database.ConsultaBD_DataTableReader("SELECT comentariosFrase,celdasComentariosFrase FROM configImpresion")
                If dtConsulta.Read() Then
                    If IsDBNull(dtConsulta.Item("comentariosFrase")) = False Then
                        comentarios = GenerarLinea(dtConsulta.Item("comentariosFrase"), numVenta, numDecimales, abono, albaran, CType(dtConsulta.Item("celdasComentariosFrase"), Boolean), 5)
                    End If
                End If

                If comentarios.Length > 0 Then linea &= comentarios & vbCrLf

            End If

            ' A zero or negative count adds no trailing lines.
            Dim numLineasEnBlanco As Integer = ObtenerNumLineasEnBlanco()
            For cont As Integer = 1 To numLineasEnBlanco
                linea &= vbCrLf
            Next

        Catch ex As Exception
        End Try

        ' Unlike the other configured phrases, the refund comments above add no blank line when
        ' empty, so the block's line count varies only there and in the payment section.
        Return linea

    End Function

End Class
