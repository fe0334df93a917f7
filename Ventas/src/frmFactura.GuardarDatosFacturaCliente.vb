' Records customer invoice details and checks for existing invoices through the shared bd
' connection, which must be assigned first. GuardarDatosFacturaCliente picks a message from
' tipoVenta, then gathers the form's customer labels, the invoice number and the sale date into
' one text, and writes both a notice and a local record; existeFactura counts the company's
' invoices in one state.
Partial Public Class frmFactura
    Inherits System.Windows.Forms.Form

    Dim bd As ConexionBD.ConexionBD
    'XE PASARSE POR PARÁMETRO
    Dim tipoVenta As String
    Dim codEmpresa As Long

    Public Sub GuardarDatosFacturaCliente(numero As Long)
        'Facturas a clientes
        Dim mensajeFacturas As String = ""
        ' A tipoVenta that matches neither case leaves the message empty, so nothing is saved.
        Select Case (tipoVenta)
            Case pv
                mensajeFacturas = FACTURA_TICKET
            Case loginEscuela
                mensajeFacturas = FACTURA_GENERAL
        End Select
        ' Messages of 100 characters or fewer end the method with no writes.
        If mensajeFacturas.Length > 100 Then
            Dim datosCliente As String = ""
            ' Each field adds its label constant, the label's text and FIN_LINEA, giving one entry
            ' per field in a fixed order.
            datosCliente = datosCliente & DATOS_CLIENTE & lblNomCliente.Text & FIN_LINEA
            datosCliente = datosCliente & CIF_CLIENTE & lblCif.Text & FIN_LINEA
            datosCliente = datosCliente & TELEFONO_CLIENTE & lblTelefono.Text & FIN_LINEA
            datosCliente = datosCliente & MOVIL_CLIENTE & lblMovil.Text & FIN_LINEA
            datosCliente = datosCliente & DIRECCION_CLIENTE & lblDirFact.Text & FIN_LINEA
            datosCliente = datosCliente & POBLACION_CLIENTE & lblPobFact.Text & FIN_LINEA
            datosCliente = datosCliente & PROVINCIA_CLIENTE & lblProvFact.Text & FIN_LINEA
            datosCliente = datosCliente & CP_CLIENTE & lblCPFact.Text & FIN_LINEA
            datosCliente = datosCliente & PAIS_CLIENTE & lblPaisFact.Text & FIN_LINEA
            datosCliente = datosCliente & NUM_FACTURA & CStr(numero) & FIN_LINEA
            datosCliente = datosCliente & FACTURACION_GENERAL & mensajeFacturas & FIN_LINEA
            datosCliente = datosCliente & FECHA_VENTA & dtpFecha.Value.ToString(formatoFecha) & FIN_LINEA
            bd.GrabacionBD(REGISTRO_COM_AVISO & CStr(numero) & MENSAJE_AVISO & mensajeFacturas & FIN_REGISTRO_AVISO)
            bd.Insert_BD_Local(AVISO_FACTURA, datosCliente, "")
        End If

    End Sub

    ''' <summary>
    ''' Returns True when the count query yields a count above zero.
    ''' </summary>
    Public Function existeFactura(esBoleta As Boolean) As Boolean
        existeFactura = False
        ' IIf chooses the boleta state filter when esBoleta is True and the factura one otherwise.
        Dim consulta As String = SELECT_COUNT_ASTERISCO_FROM & nombreTablaFacturas & WHERE & COD_EMPRESA & IgualNumerico & codEmpresa & _
                                 " and " & IIf(esBoleta, ESTADO_BOLETA_IGUAL_NUMERICO, ESTADO_FACTURA_IGUAL_NUMERICO)
        Dim dr As DataTableReader = bd.ConsultaBD_DataTableReader(consulta)
        ' When no row comes back, AndAlso skips the column read and the result stays False.
        If dr.Read() AndAlso Convert.ToInt64(dr(0)) > 0 Then
            existeFactura = True
        End If
        dr.Close()
    End Function
End Class
