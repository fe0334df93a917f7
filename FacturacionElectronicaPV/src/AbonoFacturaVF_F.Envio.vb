' Builds a credit note for an invoice and hands its XML on for processing. Enviar chooses
' CrearFactura when _isAgencia is False and CrearTicket when it is True. Both gather issuer,
' receiver, observation and tax data, recompute totals from the private fields, and subtract
' amounts read from invoice lines. They then number the note, build a QR URL and a fingerprint
' chained to _huella_anterior, and create the XML; if the expected file exists under DOCS the XML
' goes to Procesa, otherwise pending rows are flagged and the user is told. The fields must hold
' their values before Enviar runs, and ImprimirTBai prints afterwards.
Imports System.IO
Imports System.Security.Cryptography
Imports System.Xml

Partial Public Class AbonoFacturaVF_F
    Private _serie As String
    Private _idfactura As String
    ''' <summary>
    ''' Holds a number as text: CrearFactura and CrearTicket compare it with 1 and subtract from it
    ''' through implicit conversion, so it must contain numeric text.
    ''' </summary>
    Private _numero_abono As String
    Private _xml_factura As String
    Private _idserie As String
    Private _total_base_imponible As Decimal
    Private _total_iva As Decimal
    Private _portes As Decimal
    Private _iva_portes As Decimal
    Private _entregas As Decimal
    Private _iva_entregas As Decimal
    Private _total_cobros As Decimal
    Private _total_dfto As Decimal
    Private _total_base_dfto As Decimal
    Private _total_cuota As Decimal
    Private _suplidos As Decimal
    Private _dfto_pp As Decimal
    Private _total_recargo As Decimal
    Private _base_con_portes As Decimal
    Private _iva_con_portes As Decimal
    Private _total_factura As Decimal
    Private _total_descuentos As Decimal
    Private _total_factura_original As Decimal
    Private _total_impuestos As Decimal
    Private _cobros As Decimal
    Private _fecha As DateTime
    Private _n_serie_factura As String
    Private _isAgencia As Boolean
    Private _tabla_factura As String
    Private _id_formato As Integer
    Private _serie_factura As String
    Private _nombre_informe As String
    Private _impresora As String
    Private _ruta_logo As String
    Private _id_tienda As Integer
    Private _numero_copias As Integer
    Private _enviarcfd As Boolean
    ''' <summary>
    ''' Stays at its default of 0 unless the new note number is above 1, in which case it becomes
    ''' that number minus one.
    ''' </summary>
    Private _numero_abono_anterior As Long
    Private _descripcion_operacion As String
    ''' <summary>
    ''' Previous fingerprint: it enters the fingerprint input string and is also passed to the XML
    ''' builder, linking each note to the one before.
    ''' </summary>
    Private _huella_anterior As String
    Private _codigo_factura As String
    Private _Comision_porcentaje As Decimal
    Private _Comision_importe As Decimal
    Private _fecha_operacion As String
    Private _motivo_rectificacion As String
    Private _tipo_factura As String
    Private _nom_fac As String
    Private _version_cfd As String
    Private _entorno_pruebas As Boolean
    Private _select_tipo_abono As String
    Private _n_serie_factura_rectificado As String
    Private _url_qr As String
    Private _Huella As String
    Private _es_verifactu As Boolean
    ''' <summary>
    ''' Only CrearFactura reads this. A positive value adds to _total_cobros and selects the
    ''' AbonoElectronicoVF_RE builder with type "I".
    ''' </summary>
    Private _descuento_pp As Double

    ''' <summary>
    ''' Returns the highest nonzero NumFactura in the current series, with TipoFactura 3 for
    ''' non-agency and 4 for agency; for numbers 5 and 9 it returns 9.
    ''' </summary>
    Public Function obtenerUltimaFactura() As Long
        Dim resultado As Long = -1

        Dim rs As DataTableReader =
            Principal.bd.ConsultaBD_DataTableReader(
                "SELECT max(NumFactura) as ultima FROM Facturas WHERE [NumFactura] <>0  AND [Serie]='" & _serie & "' and [TipoFactura]=" &
                IIf(Not _isAgencia, 3, 4))
        If rs.Read Then
            ' MAX over no matching rows still yields one row holding NULL, so this check is what
            ' turns an empty series into -1.
            resultado = IIf(IsDBNull(rs("ultima")), -1, rs("ultima"))
        End If
        rs.Close()

        Return resultado
    End Function

    ''' <summary>
    ''' Reads Contador from the first Series row of type AbonoFactura and returns it minus one, so
    ''' Contador 15 gives 14; with no such row the starting 1 gives 0.
    ''' </summary>
    Public Function ObtenerNumFacConsecutivo() As Long
        Dim NumFac As Long = 1
        Dim tipo As String = "AbonoFactura"
        Dim tienda As DataTableReader = _
            Principal.bd.ConsultaBD_DataTableReader("SELECT  * FROM Series WHERE  Tipo='" & _
            tipo & "'")
        If tienda.Read Then
            NumFac = tienda("Contador")
        Else

        End If
        tienda.Close()

        NumFac = NumFac - 1
        Return NumFac
    End Function


    Public Sub Enviar()
        If Not _isAgencia Then
            CrearFactura()
        Else
            CrearTicket()
        End If
    End Sub

    ''' <summary>
    ''' Sums the absolute PrecioLocal of this invoice's lines whose codorden belongs to orders with
    ''' idagencia '11' and whose esAgencia matches the parameter. The parameter shadows the field of
    ''' the same name, so it is False unless the caller passes True. Because of Math.Abs, lines of
    ''' -20 and 30 give 50.
    ''' </summary>
    Private Function sumatorio_importe(Optional ByVal _isAgencia As Boolean = False) As Double
        Dim total As Double = 0
        Dim setsql As String: setsql = "SELECT codorden FROM Ordenes WHERE idagencia='11'"
        ' CStr of a Boolean yields the text True or False, which is placed directly in the SQL
        ' comparison.
        Dim consulta As String = "SELECT * FROM Lineas_factura WHERE [codorden] in (" & setsql & ") AND [idfactura]='" & _idfactura & _
                                "' AND [esAgencia]=" & CStr(_isAgencia)
        Dim rsAbono As DataTableReader = Principal.bd.ConsultaBD_DataTableReader(consulta)
        While rsAbono.Read
            total += Math.Abs(rsAbono("PrecioLocal"))
        End While
        rsAbono.Close()

        Return total
    End Function

    ''' <summary>
    ''' Same line selection as sumatorio_importe but sums PrecioAgencia; the callers subtract the
    ''' result from _total_cuota rather than from the total.
    ''' </summary>
    Private Function sumatorio_importe_agencia(Optional ByVal _isAgencia As Boolean = False) As Double
        Dim total As Double = 0
        Dim setsql As String: setsql = "SELECT codorden FROM Ordenes WHERE idagencia='11'"
        Dim consulta As String = "SELECT * FROM Lineas_factura WHERE [codorden] in (" & setsql & ") AND [idfactura]='" & _idfactura & _
                      "' AND [esAgencia]=" & CStr(_isAgencia)
        Dim rsAbono As DataTableReader = Principal.bd.ConsultaBD_DataTableReader(consulta)
        While rsAbono.Read
            total += Math.Abs(rsAbono("PrecioAgencia"))
        End While
        rsAbono.Close()

        Return total
    End Function

    Public Sub CrearFactura()
        Dim EmisorPV As EmisorPV = DatosEmisor()
        Dim Receptor As ReceptorPV = ObtenerReceptor()
        Dim detallelineas As DataSet = ObtenerDetalleFacturaAbono()
        Dim ivalineas As DataSet = obtenerLineasImpuesto()
        Dim observaciones As DataSet = ObtenerObservaciones()
        Dim ivaobservaciones As DataSet = ObtenerIvaObservaciones()
        ' Combines the line tax data with the observation tax data into the breakdown passed to
        ' the XML builder.
        Dim desglose As DataSet = ProrratearMatriz(ivalineas, ivaobservaciones)
        ' Example: base 100, carriage 10, VAT 21 and carriage VAT 2.10 give 110 base, 23.10 tax
        ' and a total of 133.10.
        _base_con_portes = _total_base_imponible + _portes
        _iva_con_portes = _iva_portes + _total_iva
        _total_factura = _base_con_portes + _iva_con_portes
        _total_descuentos = _total_dfto + _dfto_pp
        ' Keeps the total before the line amounts are subtracted below.
        _total_factura_original = _total_factura
        _total_impuestos = _total_cuota + _total_recargo

        ' If the matching lines add up to 33.10, a total of 133.10 becomes 100 and _cobros becomes
        ' _total_cobros minus 33.10.
        Dim total_ppto As Double = Me.sumatorio_importe()
        _cobros = _total_cobros - total_ppto
        _total_factura = _total_factura - total_ppto
        Dim total_ppto_agencia As Double = Me.sumatorio_importe_agencia
        _total_cuota = _total_cuota - total_ppto_agencia

        If _descuento_pp > 0 Then
            _total_cobros += _descuento_pp
        End If

        ' Series text is "F", the two-digit year and "/", then " " and _idserie when that is not
        ' empty, then " A"; with _idserie "B" it reads "Fyy/ B A". _idserie must not be Nothing
        ' because .Length is read.
        _n_serie_factura = "F" & Date.Now.ToString("yy") & "/"
        If Me._idserie.Length > 0 Then _n_serie_factura &= " " & Me._idserie
        _n_serie_factura &= " A"


        ' The False flag marks an invoice credit note; CrearTicket passes True.
        Me._numero_abono = FuncionesHistorialModificacioes.ObtenerNumAbonoRectificativo(Principal.bd, CLng(_idfactura), False)
        If Me._numero_abono > 1 Then
            Me._numero_abono_anterior = Me._numero_abono - 1
        End If


        'Aqui obtenemos la licencia temporalmente hasta que podamos obtener la licencia en el incio del programa
        Dim i_licencia_programa = ""
        Dim numero_serie_programa = ""
        Dim version = ""

        ' ObtenerVersion runs after the licence call here, so its value replaces whatever
        ' _version_cfd held and is what the builder receives. CrearTicket calls the two in the
        ' opposite order.
        FuncionesComunes.ObtenerLicenciaProgramaVeriFactu(Principal.tipo_programa, numero_serie_programa, i_licencia_programa, version, _version_cfd)
        _version_cfd = FuncionesComunes.ObtenerVersion(Principal.bd, _nom_fac)


        ' The installation code and version change only when the program type, compared in lower
        ' case, contains the given marker.
        Dim Numero_instalacion = "P0001"
        If Principal.tipo_programa.ToLower.Contains("vierharmonyvf") Then
            Numero_instalacion = "P0002"
            version = "1.0"
        End If

        ' Must run before the fingerprint and XML are built, since both take _tipo_factura;
        ' CrearTicket has no such step.
        If _enviarcfd Then
            _tipo_factura = "SinExterno"
        End If
        Dim GenQr As New GenerarQr
        ' The QR URL uses the full number (series text followed by the note number), the date as
        ' dd-MM-yyyy and the total after the subtraction above.
        Me._url_qr = GenQr.GenerarURL(EmisorPV.Identificacion_Numero, _n_serie_factura & Me._numero_abono, _fecha.ToString("dd-MM-yyyy"), _total_factura, Me._es_verifactu, Me._entorno_pruebas)
        Dim Huella As New GenerarHuella
        ' The fingerprint input joins issuer ID, full number, date, type, tax, total, previous
        ' fingerprint and the current time with offset. Because the time comes from Date.Now,
        ' recomputing it later yields a different string.
        Dim cadenaHuella = Huella.GenerarCadenaBaseAlta(EmisorPV.Identificacion_Numero, _n_serie_factura & Me._numero_abono, _fecha.ToString("dd-MM-yyyy"), _tipo_factura, _total_cuota, _total_factura, _huella_anterior, Date.Now.ToString("yyyy-MM-ddTHH:mm:sszzz"))
        _Huella = Huella.GenerarHuellaSHA256(cadenaHuella)

        ' A positive prompt-payment discount selects the builder variant and forces type "I".
        ' Otherwise AbonoElectronicoVF is used with whatever _select_tipo_abono already held.
        If _descuento_pp > 0 Then
            _select_tipo_abono = "I"
            Dim abonoElectronico As New AbonoElectronicoVF_RE(_numero_abono, _Huella, EmisorPV, Receptor, Numero_instalacion, observaciones, desglose, _n_serie_factura, _total_base_imponible, _total_iva, _portes, _iva_portes, _entregas, _iva_entregas, _total_factura, _total_dfto, _total_base_dfto, _total_cuota, _suplidos, i_licencia_programa, numero_serie_programa, _enviarcfd, _numero_abono_anterior, _codigo_factura, _descripcion_operacion, _huella_anterior, _idfactura, _Comision_porcentaje, _Comision_importe, _fecha_operacion, _motivo_rectificacion, _version_cfd, version, _select_tipo_abono, Me._n_serie_factura_rectificado, _tipo_factura)
            Dim xml = abonoElectronico.CreaXMLFacturaElectronica()
            ' Success is judged only by whether StartupPath\DOCS\ plus _xml_factura exists once
            ' the XML has been created.
            Dim pathFicheroXML As String = System.Windows.Forms.Application.StartupPath & "\DOCS\" & _xml_factura
            If File.Exists(pathFicheroXML) = True Then
                Me.Procesa(xml)
            Else
                ' Facturas and Albaranes_venta rows with TicketActual '0' are marked Rectificativa
                ' and set to -1. Delivery notes also get facturado -2 unless they already have it.
                Principal.bd.GrabacionBD("UPDATE Facturas SET [TipoFactura]='Rectificativa', [TicketActual]='-1' WHERE [TicketActual]='0'")
                Principal.bd.GrabacionBD("UPDATE Albaranes_venta SET facturado=-2, [TipoFactura]='Rectificativa', [TicketActual]='-1' WHERE facturado<>-2 AND [TicketActual]='0'")
                MsgBox("No se ha generado el fichero XML")
            End If

        Else
            Dim abonoElectronico As New AbonoElectronicoVF(_numero_abono, _Huella, EmisorPV, Receptor, Numero_instalacion, observaciones, desglose, _n_serie_factura, _total_base_imponible, _total_iva, _portes, _iva_portes, _entregas, _iva_entregas, _total_factura, _total_dfto, _total_base_dfto, _total_cuota, _suplidos, i_licencia_programa, numero_serie_programa, _enviarcfd, _numero_abono_anterior, _codigo_factura, _descripcion_operacion, _huella_anterior, _idfactura, _Comision_porcentaje, _Comision_importe, _fecha_operacion, _motivo_rectificacion, _version_cfd, version, _select_tipo_abono, Me._n_serie_factura_rectificado, _tipo_factura)
            Dim xml = abonoElectronico.CreaXMLFacturaElectronica()
            Dim pathFicheroXML As String = System.Windows.Forms.Application.StartupPath & "\DOCS\" & _xml_factura
            If File.Exists(pathFicheroXML) = True Then
                Me.Procesa(xml)
            Else
                Principal.bd.GrabacionBD("UPDATE Facturas SET [TipoFactura]='Rectificativa', [TicketActual]='-1' WHERE [TicketActual]='0'")
                Principal.bd.GrabacionBD("UPDATE Albaranes_venta SET facturado=-2, [TipoFactura]='Rectificativa', [TicketActual]='-1' WHERE facturado<>-2 AND [TicketActual]='0'")
                MsgBox("No se ha generado el fichero XML")
            End If
        End If

    End Sub

    ''' <summary>
    ''' Follows CrearFactura's steps but passes True to the line sums and to the note numbering. It
    ''' skips the prompt-payment and SinExterno handling and always uses AbonoElectronicoVF. Any
    ''' exception is caught and shown.
    ''' </summary>
    Public Sub CrearTicket()
        Try
            Dim EmisorPV As EmisorPV = DatosEmisor()
            Dim Receptor As ReceptorPV = ObtenerReceptor()
            Dim detallelineas As DataSet = ObtenerDetalleFacturaAbono()
            Dim ivalineas As DataSet = obtenerLineasImpuesto()
            Dim observaciones As DataSet = ObtenerObservaciones()
            Dim ivaobservaciones As DataSet = ObtenerIvaObservaciones()
            Dim desglose As DataSet = ProrratearMatriz(ivalineas, ivaobservaciones)
            _base_con_portes = _total_base_imponible + _portes
            _iva_con_portes = _iva_portes + _total_iva
            _total_factura = _base_con_portes + _iva_con_portes
            _total_descuentos = _total_dfto + _dfto_pp
            _total_factura_original = _total_factura
            _total_impuestos = _total_cuota + _total_recargo

            Dim total_ppto As Double = Me.sumatorio_importe(True)
            _cobros = _total_cobros - total_ppto
            _total_factura = _total_factura - total_ppto
            Dim total_ppto_agencia As Double = Me.sumatorio_importe_agencia(True)
            _total_cuota = _total_cuota - total_ppto_agencia

            _n_serie_factura = "F" & Date.Now.ToString("yy") & "/"
            If Me._idserie.Length > 0 Then _n_serie_factura &= " " & Me._idserie
            _n_serie_factura &= " A"

            Me._numero_abono = FuncionesHistorialModificacioes.ObtenerNumAbonoRectificativo(Principal.bd, CLng(_idfactura), True)
            If Me._numero_abono > 1 Then
                Me._numero_abono_anterior = Me._numero_abono - 1
            End If

            Dim i_licencia_programa = ""
            Dim numero_serie_programa = ""
            Dim version = ""

            _version_cfd = FuncionesComunes.ObtenerVersion(Principal.bd, _nom_fac)
            FuncionesComunes.ObtenerLicenciaProgramaVeriFactu(Principal.tipo_programa, numero_serie_programa, i_licencia_programa, version, _version_cfd)

            Dim Numero_instalacion = "P0001"
            If Principal.tipo_programa.ToLower.Contains("vierharmonyvf") Then
                Numero_instalacion = "P0002"
                version = "1.0"
            End If
            Dim GenQr As New GenerarQr
            Me._url_qr = GenQr.GenerarURL(EmisorPV.Identificacion_Numero, _n_serie_factura & Me._numero_abono, _fecha.ToString("dd-MM-yyyy"), _total_factura, Me._es_verifactu, Me._entorno_pruebas)
            Dim Huella As New GenerarHuella
            Dim cadenaHuella = Huella.GenerarCadenaBaseAlta(EmisorPV.Identificacion_Numero, _n_serie_factura & Me._numero_abono, _fecha.ToString("dd-MM-yyyy"), _tipo_factura, _total_cuota, _total_factura, _huella_anterior, Date.Now.ToString("yyyy-MM-ddTHH:mm:sszzz"))
            _Huella = Huella.GenerarHuellaSHA256(cadenaHuella)

            Dim abonoElectronico As New AbonoElectronicoVF(_numero_abono, _Huella, EmisorPV, Receptor, Numero_instalacion, observaciones, desglose, _n_serie_factura, _total_base_imponible, _total_iva, _portes, _iva_portes, _entregas, _iva_entregas, _total_factura, _total_dfto, _total_base_dfto, _total_cuota, _suplidos, i_licencia_programa, numero_serie_programa, _enviarcfd, _numero_abono_anterior, _codigo_factura, _descripcion_operacion, _huella_anterior, _idfactura, _Comision_porcentaje, _Comision_importe, _fecha_operacion, _motivo_rectificacion, _version_cfd, version, _select_tipo_abono, Me._n_serie_factura_rectificado, _tipo_factura)
            Dim xml = abonoElectronico.CreaXMLFacturaElectronica()
            Dim pathFicheroXML As String = System.Windows.Forms.Application.StartupPath & "\DOCS\" & _xml_factura
            If File.Exists(pathFicheroXML) = True Then
                Me.Procesa(xml)
            Else
                Principal.bd.GrabacionBD("UPDATE Facturas SET [TipoFactura]='Rectificativa', [TicketActual]='-1' WHERE [TicketActual]='0'")
                Principal.bd.GrabacionBD("UPDATE Albaranes_venta SET facturado=-2, [TipoFactura]='Rectificativa', [TicketActual]='-1' WHERE facturado<>-2 AND [TicketActual]='0'")
                MsgBox("No se ha generado el fichero XML")
            End If

        Catch ex As Exception
            ' Fields changed before the failure keep their new values, and nothing is retried.
            MsgBox(ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Creates a new ImprimirVF_F for each copy and prints the stored invoice with the saved
    ''' format, report, logo and printer. A copy count of zero or less prints nothing.
    ''' </summary>
    Public Sub ImprimirTBai()
        'Imprimir el número de copias definido en los parámetros
        Dim numerocopias = _numero_copias
        For copia = 1 To numerocopias
            Dim impresora = New ImprimirVF_F(Principal.bd, _id_tienda)
            impresora.ImprimirVeriFactu(_tabla_factura, _id_formato, CLng(_idfactura), _serie_factura, _nombre_informe, _ruta_logo, _impresora, False, False, False, False)
        Next
    End Sub


End Class
