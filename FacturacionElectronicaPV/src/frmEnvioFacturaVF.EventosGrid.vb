' Drives the invoice grid on the sending form. When rows are added, a date read from the database
' decides whether the email button is shown. Clicking the client-code cell opens that customer's
' maintenance dialog and resends the invoice if the dialog returns OK. Clicking any other cell of
' a "ticket" row reads the saved XML response next to the executable and shows its registration
' state. The _SELECCIONAR_TODOS flag, set outside this code, switches the click between the normal
' and the cancellation response.
Imports System.IO
Imports System.Xml
Imports ComprobacionQR.ClassQR
Imports FacturacionElectronicaPV.Enumeraciones
Partial Public Class frmEnvioFacturaVF
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' When True, clicks read the number from the NumeroOriginal column and open the "_ANULACION_"
    ''' response file.
    ''' </summary>
    Private _SELECCIONAR_TODOS As Boolean

    Private Sub grid_Facturas_RowsAdded(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowsAddedEventArgs) Handles grid_Facturas.RowsAdded
        Dim hoy As DateTime
        ' If the returned date is earlier than now, the button is hidden. Otherwise it is shown.
        hoy = ObtenerFVeriFactu(bd, disco_num, procesador)
        'Si se ha superado la fecha entonces se oculta el botón
        If hoy < Date.Now Then
            Me.cmdEnviarEmail.Visible = False
        Else
            Me.cmdEnviarEmail.Visible = True
        End If
        ' This check runs after the date check, so when bdGarravio is set the button is always
        ' shown and enabled, whatever the expiry date.
        If bdGarravio Then
            Me.cmdEnviarEmail.Visible = True
            Me.cmdEnviarEmail.Enabled = True
        End If
    End Sub

    Private Sub grid_Facturas_CellClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles grid_Facturas.CellClick
        'Si no es una linea correcta, salimos del proceso
        If e.RowIndex < 0 Then
            Exit Sub
        End If

        ' A click is treated as a client-code click by comparing column indexes.
        If grid_Facturas.Columns(CodigoCliente).Index = e.ColumnIndex Then
            'Llamada al mantenimiento del cliente
            Dim codCliente As Long = ObtenerCodClienteXNumFactura(grid_Facturas.Rows(e.RowIndex).Cells(NumeroFactura).Value)
            ' codCliente is -1 when no row or a null code is found, and is passed to the dialog
            ' unchanged.
            Dim frmSiguienteProceso As New frmClienteGenerico(con, disco_num, procesador, Comunes.PROCESO_TABLE_CLIENTES, _
                                                                   New Point(0, 0), New Size(645, 384), codCliente)
            If frmSiguienteProceso.ShowDialog = Windows.Forms.DialogResult.OK Then
                Dim envioF As New EnviarFacturaVF_F(bd, grid_Facturas.Rows(e.RowIndex).Cells(NumeroFactura).Value, False)
                envioF.Enviar()
            End If
            frmSiguienteProceso.Dispose()
        Else
            'Si no tiene "ticket" en el nombre directamente significa que no hay XML y por tanto sale del proceso
            If Not grid_Facturas.Rows(e.RowIndex).Cells(TipoFacturaFormato).Value.ToString.ToLower.Contains("ticket") Then
                Exit Sub
            End If

            ' IIf picks the column key. The cell value is then converted to Long.
            Dim CodigoVenta As Long = grid_Facturas.Rows(e.RowIndex).Cells(IIf(_SELECCIONAR_TODOS, NumeroOriginal, NumeroFactura)).Value
            'Obtener información de la factura del XML
            Dim rutaXML As String = Application.StartupPath & "\" & CodigoVenta & ".xml"
            ' For example, CodigoVenta 1234 gives "1234.xml", or "1234_ANULACION_.xml" when the
            ' flag is set, both in the startup folder.
            If _SELECCIONAR_TODOS Then
                rutaXML = Application.StartupPath & "\" & CodigoVenta & "_ANULACION_.xml"
            End If

            If Not File.Exists(rutaXML) Then
                MsgBox(MSG_NO_RESPUESTA, MsgBoxStyle.Information, MSG_FACT)
                Exit Sub
            End If

            Dim xml As New XmlDocument
            ' With a null resolver, no external resources are fetched while loading.
            xml.XmlResolver = Nothing
            xml.Load(rutaXML)
            Dim xd As New XmlDocument()
            xd.XmlResolver = Nothing
            xd.LoadXml(xml.InnerXml)

            Dim nsmgr As New XmlNamespaceManager(xd.NameTable)
            nsmgr.AddNamespace("x", "http://www.aeat.es/LROE/Registro_facturacion/v1.0")
            ' The soap prefix is bound to whatever namespace the root element uses, so the path
            ' matches that envelope.
            nsmgr.AddNamespace("soap", xd.DocumentElement.NamespaceURI)
            Dim estado As XmlNode = xd.SelectSingleNode("/soap:Envelope/soap:Body/x:RespuestaLRFacturasEmitidas/x:RespuestaLinea/x:EstadoRegistro", nsmgr)

            Dim msg As String = ""
            'Si tiene datos
            If Not estado Is Nothing Then
                Dim res As String = estado.InnerText
                msg = res
            End If

            ' An empty EstadoRegistro element also leads to the no-response message.
            If msg.Length > 0 Then
                'Comprobación si está anulada
                If grid_Facturas.Rows(e.RowIndex).Cells(TipoFacturaFormato).Value.ToString.Contains("ANULACION") Or grid_Facturas.Rows(e.RowIndex).Cells(TipoFacturaFormato).Value.ToString.Contains("REEMPLAZO") Then
                    ' The check here is case-sensitive, unlike the lowercase "ticket" test.
                    msg = msg & MSG_CAMBIO_ADMIN
                End If
                MsgBox(msg, MsgBoxStyle.Information, MSG_FACT)
            Else
                MsgBox(MSG_NO_RESPUESTA, MsgBoxStyle.Information, MSG_FACT)
            End If

        End If
    End Sub

    ''' <summary>
    ''' Reads only the first row. Returns -1 when there is no row or the code is DBNull.
    ''' </summary>
    Function ObtenerCodClienteXNumFactura(ByVal numventa As Long)
        Dim sql As String = SELECT_CODCLI_VFS & numventa
        Dim dr As DataTableReader = bd.ConsultaBD_DataTableReader(sql)
        Dim codCliente As Long = -1
        If dr.Read Then
            If Not IsDBNull(dr.Item(CODIGO_CLIENTE)) Then
                codCliente = dr.Item(CODIGO_CLIENTE)
            End If
        End If
        ' The reader is closed before returning on both paths.
        dr.Close()
        Return codCliente
    End Function


End Class
