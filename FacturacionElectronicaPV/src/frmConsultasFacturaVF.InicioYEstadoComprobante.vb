' Lists a day's invoices in a grid and lets the user ask a remote service for the authorization
' status of the selected voucher. On load, the form reads configuration from the database and
' fills the grid. It then sorts the grid numerically on its first column through a custom
' comparer. For a status query, the code builds a query document from the selected row and the
' issuer fields, sends it through ComunicacionPV and shows the returned fields in a message box.
' The establishment address, emission point and FuncionesComunes.serieLocal are set by
' obtenerDatosEmpresa, so that must run before a status query can use them.
Imports System.ComponentModel
Imports System.Threading
Imports System.Xml

Partial Public Class frmConsultasFacturaVF
    Inherits System.Windows.Forms.Form

    Dim ds_Empresas As DataSet

    ''' <summary>
    ''' Chooses which grid column holds the voucher number and which identifier format
    ''' ConsultarEstadoComprobante builds.
    ''' </summary>
    Private hayDatos As Boolean
    ''' <summary>
    ''' Set only by TieneDobleNumeracion and never reset to False here; it decides whether the two
    ''' filter buttons get their alternate labels.
    ''' </summary>
    Private ObligadoContabilidad As Boolean
    Private porcDescuento As String
    Private datosEmisor As EmisorPV
    Private esServidorPruebas As Boolean
    Private DireccionEstablecimientoVar As String
    Private PuntoEmisionVar As String
    ''' <summary>
    ''' Holds the last response from ConsultaDatosWR, replaced on each status query.
    ''' </summary>
    Private objRespWR As XmlDocument

    Private Sub Form1_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        LblRehacer.Text = ""
        Me.grid_Facturas.BackgroundColor = Color.White

        'cargo las fechas
        dpDesde.Value = DateTime.Now
        dpHasta.Value = DateTime.Now

        ds_Empresas = New DataSet

        'muestro el pais
        lblPais.Text = " RENTA "

        lblPais.Left = PictureBox1.Left - lblPais.Width - 5

        ' Must run before the ObligadoContabilidad check below, because it is the only code here
        ' that sets that flag.
        TieneDobleNumeracion()

        ' Cached once per load and passed to every status query to choose the test or production
        ' service.
        esServidorPruebas = FuncionesComunes.ServidorPruebas(Principal.bd)

        If (ObligadoContabilidad) Then
            btnFactura.Text = "FACTURADO"
            btnTicket.Text = "NO FACTURADO"
            btnFactura.Width = btnTicket.Width - 10
            btnTicket.Visible = True
        End If

        ' Rows are cleared first so the three fill calls below do not append to rows from an
        ' earlier load.
        If (grid_Facturas.RowCount > 0) Then
            grid_Facturas.Rows.Clear()
        End If
        ConsultaFacturas()
        RellenarGridFacturasMF()
        RellenarGridFacturasWS()

        ' Sorting comes last so rows from all three fill calls are ordered together, newest
        ' (highest) number first.
        OrdenarGrid()

    End Sub

    Public Sub OrdenarGrid()
        ' Programmatic mode stops a header click from sorting the column as text; sorting happens
        ' only through this call, which raises SortCompare.
        grid_Facturas.Columns.Item(0).SortMode = DataGridViewColumnSortMode.Programmatic
        grid_Facturas.Sort(grid_Facturas.Columns.Item(0), System.ComponentModel.ListSortDirection.Descending)
    End Sub

    Private Sub grid_Facturas_SortCompare(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewSortCompareEventArgs) Handles grid_Facturas.SortCompare

        If (e.Column.Index = 0) Then

            Dim value1 As Decimal
            ' A null cell becomes an empty string, and any text that fails to parse leaves the
            ' value at 0, so such rows sort as zero.
            Dim value1Esdecimal As Boolean = Decimal.TryParse(If(e.CellValue1, "").ToString, System.Globalization.NumberStyles.Any, System.Globalization.CultureInfo.CurrentCulture, value1)
            Dim value2 As Decimal
            Dim value2EsDecimal As Boolean = Decimal.TryParse(If(e.CellValue2, "").ToString, System.Globalization.NumberStyles.Any, System.Globalization.CultureInfo.CurrentCulture, value2)

            ' Numeric comparison puts "10" above "9" in descending order, where a text comparison
            ' would put "9" first.
            e.SortResult = value1.CompareTo(value2)

            e.Handled = True 'prevents Dataview internal comparison

        End If

    End Sub

    Private Sub ConsultarEstadoComprobante()

        Dim numfactura As Long = -1

        ' When hayDatos is False the number comes from IdVenta, otherwise from Numero; both are
        ' cast to Long and fail if the cell is empty or not numeric.
        If (Not hayDatos) Then
            numfactura = CType(grid_Facturas.CurrentRow.Cells("IdVenta").Value, Long)
        Else
            numfactura = CType(grid_Facturas.CurrentRow.Cells("Numero").Value, Long)
        End If

        Dim tipoDoc As String = CType(grid_Facturas.CurrentRow.Cells("Tipo").Value, String)
        Dim fechaEmision As Date = CDate(grid_Facturas.CurrentRow.Cells("FechaVenta").Value)


        Dim numFacturaStr As String = numfactura

        ' Example with a sale on 5 March 2024 and serieLocal "001": a FACTURA gives "05032024-001
        ' A", another type gives "05032024 SERIE 001", and with an empty series the results are
        ' "05032024 A" and "05032024".
        Dim numDocumentoId As String = "" & fechaEmision.ToString("ddMMyyyy") & ""

        'Si es una factura
        If (tipoDoc = "FACTURA") Then
            If (FuncionesComunes.serieLocal.Length > 0) Then
                numDocumentoId &= "-" & FuncionesComunes.serieLocal
            End If
            numDocumentoId &= " A"
        Else
            If FuncionesComunes.serieLocal.Length > 0 Then
                numDocumentoId &= " SERIE " & FuncionesComunes.serieLocal
            End If
        End If

        ' When hayDatos is set, this replaces whatever the type branch built, giving "050320241
        ' SERIE 001" for the same example.
        If hayDatos Then
            numDocumentoId = "" & fechaEmision.ToString("ddMMyyyy") & "1"
            If FuncionesComunes.serieLocal.Length > 0 Then
                numDocumentoId &= " SERIE " & FuncionesComunes.serieLocal
            End If
        End If


        Dim fechaVta As String = fechaEmision.ToString("ddMMyyyy")
        Dim fechaDocumento As String = fechaEmision.ToString("yyyy-MM-dd")

        Dim numFacturaModifica As String = ""
        Dim numAutorizacionFacturaModifica As String = ""
        ' Only the number, issuer, identifier and dates vary; the other fields are passed as fixed
        ' empty or default values for a query.
        Dim codDocumentoSustento As String = "01"
        Dim razonModificacion As String = ""
        Dim ventaId As String = ""
        Dim tipoDocumento As String = ""
        Dim predocumentoId As String = ""
        Dim mensajeObservacion As String = ""
        Dim numSerieDocumentoSustento As String = ""


        'Creamos el comprobante
        Dim compR As New ConsultaGuiPV(numFacturaStr, datosEmisor, numDocumentoId, "", fechaVta, fechaDocumento,
                                        numFacturaModifica,
                                        numAutorizacionFacturaModifica, codDocumentoSustento, razonModificacion, ventaId,
                                        tipoDocumento, predocumentoId, mensajeObservacion, numSerieDocumentoSustento)


        Dim xmlComp As XmlDocument = compR.CreaXMLFacturaElectronica()

        Dim reRecepcion As New RecepcionPV
        reRecepcion.comprobanteXml = xmlComp.OuterXml
        Dim cnn As New ComunicacionPV
        cnn.xmlRespuesta = Nothing  'siempre debe ser nulo para cuando se consulta los datos
        ' The local path is the startup folder plus Facturas plus the establishment address loaded
        ' by obtenerDatosEmpresa.
        objRespWR = cnn.ConsultaDatosWR(Application.StartupPath & "\Facturas\" & DireccionEstablecimientoVar, PuntoEmisionVar, reRecepcion, esServidorPruebas, porcDescuento)

        Dim rootdoc As XmlElement = objRespWR.DocumentElement

        If Not IsNothing(objRespWR) Then

            Dim estado As String = ""
            ' The test looks for the text "estado" anywhere in the raw XML; the value is then
            ' taken from the first element with that tag.
            If objRespWR.OuterXml.Contains("estado") = True Then
                estado = objRespWR.GetElementsByTagName("estado")(0).InnerText
            End If

            If estado.Length > 0 Then

                ' Only "SERVICIO NO ENCONTRADO" is shortened; the other listed values and any
                ' unlisted value are shown as received.
                Select Case estado
                    Case "SERVICIO NO ENCONTRADO"
                        estado = "NO ENCONTRADO"
                    Case "DEVUELTA"
                        estado = "DEVUELTA"
                    Case "AUTORIZADO"
                        estado = "AUTORIZADO"
                    Case "EN PROCESO"
                        estado = "EN PROCESO"
                    Case "NO AUTORIZADO"
                        estado = "NO AUTORIZADO"
                End Select


                ' Once an estado is present, these four tags are read by index 0 with no check, so
                ' the response must contain each of them.
                Dim mgs As String = "Punto Emisión: " & objRespWR.GetElementsByTagName("puntoEmision")(0).InnerText
                mgs = mgs & vbCrLf & "Numero Documento: " & objRespWR.GetElementsByTagName("numDocumento")(0).InnerText
                mgs = mgs & vbCrLf & "Tipo Documento: " & objRespWR.GetElementsByTagName("tipoDocumento")(0).InnerText
                mgs = mgs & vbCrLf & "No. Autorización: " & objRespWR.GetElementsByTagName("numAutorizacion")(0).InnerText
                mgs = mgs & vbCrLf & "Estado: " & estado

                MsgBox(mgs, MsgBoxStyle.Information, "Punto de Venta")
            Else
                MsgBox("Información no disponible, contacte al administrador.", MsgBoxStyle.Information, "Punto de Venta")
            End If

        End If

    End Sub

    Private Function obtenerDatosEmpresa() As EmisorPV

        Dim empresaPV As EmisorPV = Nothing

        ' ROWNUM < 2 limits the join to the first matching establishment row, so with several
        ' establishments only one is used.
        Dim nuevaSql As String = "Select A.nombre_titular, A.RUC, B.direccion, A.telefono1 direc_estable_coord, " & _
                                "F1.valor tipo_amb_coord, A.contribuyente, B.serie, V.valor obligado_contabilidad, " & _
                                "A.num_resolucion, A.telefono2, B.direccion direccion_establecimiento, B.punto_emision " & _
                                "from facturas_param_empresa A, facturas_param_establecimientos b, facturas_param_tipo_amb V, " & _
                               "facturas_param_tipo_amb f1 " & _
                               " Where A.nombre_titular Is Not Null " & _
                                " and A.nombre_titular = B.empresa " & _
                                " and B.tipo_amb = V.tipo_amb " & _
                                " and B.tipo_amb = F1.tipo_amb " & _
                                " And ROWNUM < 2"

        Dim dr As DataTableReader = Principal.bd.ConsultaBD_DataTableReader(nuevaSql)

        ' When no row matches, the function returns Nothing and leaves the establishment fields
        ' and serieLocal unchanged.
        If dr.Read Then

            ' Each DBNull column becomes an empty string before being passed to EmisorPV in the
            ' constructor's positional order.
            empresaPV = New EmisorPV(IIf(IsDBNull(dr("nombre_titular")) = True, "", dr("nombre_titular")),
                                      IIf(IsDBNull(dr("RUC")) = True, "", dr("RUC")),
                                      IIf(IsDBNull(dr("direccion")) = True, "", dr("direccion")),
                                      IIf(IsDBNull(dr("direc_estable_coord")) = True, "", dr("direc_estable_coord")),
                                      IIf(IsDBNull(dr("tipo_amb_coord")) = True, "", dr("tipo_amb_coord")),
                                      IIf(IsDBNull(dr("contribuyente")) = True, "", dr("contribuyente")),
                                      IIf(IsDBNull(dr("serie")) = True, "", dr("serie")),
                                      IIf(IsDBNull(dr("obligado_contabilidad")) = True, "", dr("obligado_contabilidad")),
                                      IIf(IsDBNull(dr("num_resolucion")) = True, "", dr("num_resolucion")),
                                      IIf(IsDBNull(dr("telefono2")) = True, "", dr("telefono2")))

            DireccionEstablecimientoVar = IIf(IsDBNull(dr("direccion_establecimiento")) = True, "", dr("direccion_establecimiento"))
            PuntoEmisionVar = IIf(IsDBNull(dr("punto_emision")) = True, "", dr("punto_emision"))
            ' The same serie column goes both into the issuer and into the shared serieLocal that
            ' ConsultarEstadoComprobante reads.
            FuncionesComunes.serieLocal = IIf(IsDBNull(dr("serie")) = True, "", dr("serie"))

        End If

        dr.Close()

        Return empresaPV

    End Function

    Public Sub TieneDobleNumeracion()
        'Si tiene doble numeracion oficial, pondremos esta opcion para que no interfiera con el Ticket manual
        Dim sql As String = "Select OBLIGADO_CONTABILIDAD from facturas_param_tipo_amb where OBLIGADO_CONTABILIDAD='SI'"
        ' Any single row with OBLIGADO_CONTABILIDAD='SI' is enough to set the flag; the column
        ' value itself is not read.
        Dim dr As DataTableReader = Principal.bd.ConsultaBD_DataTableReader(sql)

        If dr.Read Then
            ObligadoContabilidad = True
        End If
        dr.Close()

    End Sub

    Public Sub CargarPais()

        Dim pais As String = ""
        ' codPais is joined directly into the SQL text, and rownum < 2 keeps only the first
        ' matching country.
        Dim sql As String = "Select nombre from paises Where pais = " & Principal.codPais & " and rownum < 2"

        Dim drPais As DataTableReader = Principal.bd.ConsultaBD_DataTableReader(sql)

        If (drPais.Read()) Then
            ' A null name sets the label to an empty string; if no row matches, the label keeps
            ' its current text.
            lblPais.Text = IIf(IsDBNull(drPais("nombre")) = True, "", drPais("nombre"))
        End If

        drPais.Close()

    End Sub

End Class
