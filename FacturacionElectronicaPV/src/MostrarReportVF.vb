''' <summary>
''' Generates a sales document report and shows it. The constructor sets flags on a GenerarListadoVF
''' according to the sale type and starts the matching listing routine on a background thread. While
''' that thread runs it shows a wait window and keeps pumping UI messages. Once the thread has
''' finished, it reads the generator's result lists into a frmGrafico. It then builds the embedded
''' .rdlc report name from several settings: the detail setting, whether the connection string
''' contains SYDERA, the paper size, the tax breakdown, IRPF and Verifactu. Each generator property
''' must be set before Start, because the thread reads them while it runs.
''' </summary>
Public Class MostrarReportVF
    Private ventanaEspera As frmEspera_Facturacion
    Private generador As GenerarListadoVF
    Private hilo As System.Threading.Thread
    Sub New(ByVal bd As ConexionNet, ByVal tipoVenta As String, numeroVenta As Long, Optional nomArchivoPDF As String = "", Optional tamaño As String = "", Optional ByVal muestraPagos As Boolean = False)
        Me.generador = New GenerarListadoVF(bd)
        Me.generador.NumeroVentaImprimir = numeroVenta
        Select Case tipoVenta
            Case "PresupuestoVenta"
                Me.generador.esPresupuesto = True
                ' The connection string is upper-cased before the check, so a SYDERA connection in
                ' any letter case gets the workshop listing.
                If (UCase(bd._conexion.ConnectionString).Contains("SYDERA")) Then
                    Me.hilo = New System.Threading.Thread(AddressOf Me.generador.CrearListadoPresupuestoTalleres)
                Else
                    Me.hilo = New System.Threading.Thread(AddressOf Me.generador.CrearListadoPresupuesto)
                End If
            Case "AlbaranVenta"
                Me.generador.MuestraPagos = muestraPagos
                Me.hilo = New System.Threading.Thread(AddressOf Me.generador.CrearListadoAlbaran)
            ' Invoices reuse the quote listing routines, and setting esPresupuesto to False is
            ' what distinguishes them.
            Case "FacturaVenta"
                Me.generador.MuestraPagos = muestraPagos
                Me.generador.esPresupuesto = False
                If (UCase(bd._conexion.ConnectionString).Contains("SYDERA")) Then
                    Me.hilo = New System.Threading.Thread(AddressOf Me.generador.CrearListadoPresupuestoTalleres)
                Else
                    Me.hilo = New System.Threading.Thread(AddressOf Me.generador.CrearListadoPresupuesto)
                End If
            Case "TicketVenta"
                Me.generador.MuestraPagos = muestraPagos
                Me.generador.esPresupuesto = False
                Me.hilo = New System.Threading.Thread(AddressOf Me.generador.CrearListadoBoleta)
            Case "AbonoClienteVenta"
                ' Credit notes pass the number through NumeroAbonoImprimir as well as
                ' NumeroVentaImprimir.
                Me.generador.NumeroAbonoImprimir = numeroVenta
                Me.hilo = New System.Threading.Thread(AddressOf Me.generador.CrearListadoAbono)
            Case "Abonoftvventa"
                Me.generador.esAbonoTicket = True
                Me.generador.NumeroAbonoImprimir = numeroVenta
                Me.hilo = New System.Threading.Thread(AddressOf Me.generador.CrearListadoAbono)
            Case "TicketTemporalVenta"
                Me.generador.MuestraPagos = muestraPagos
                Me.generador.esPresupuesto = False
                Me.hilo = New System.Threading.Thread(AddressOf Me.generador.CrearListadoTicket)

            Case "Recogida"
                Me.generador.esPresupuesto = True
                Me.generador.IdCliente = -1
                Me.hilo = New System.Threading.Thread(AddressOf Me.generador.CrearListadoRecogida)


        End Select
        Me.hilo.Start()
        MostrarEspera(True)
        Dim seguir As Boolean = True
        ' This polls IsAlive, and DoEvents keeps the wait window and the form responsive. The wait
        ' window is closed on the same pass that sees the thread dead, after which the loop exits.
        Do While seguir
            seguir = Me.hilo.IsAlive
            System.Windows.Forms.Application.DoEvents()
            If Not seguir Then
                MostrarEspera(False)
            End If
        Loop

        ' The result lists are read only here, after the thread has ended, so the form never sees
        ' partially filled data.
        Dim formulario As New frmGrafico()
        formulario.tabla = Me.generador.listaResultado
        formulario.Observaciones = Me.generador.listaObservaciones
        formulario.desgloseImpuestos = Me.generador.listaSubInforme
        formulario.nomArchivo = nomArchivoPDF
        ' The value is -1 when there is no configuration row or the field is null. Only 2 and 3
        ' change the layout, and only for invoices.
        Dim tipoDetalle = Me.ObtenerVentaDetallada(bd)
        Dim rpt As String = "Facturacion_RPT"
        If tipoDetalle = 2 And tipoVenta = "FacturaVenta" Then
            rpt = "FacturacionGrande_RPT"
        ElseIf tipoDetalle = 3 And tipoVenta = "FacturaVenta" Then
            rpt = "FacturaDetallada_RPT"
        End If

        ' On a SYDERA connection, workshop invoice types 1 and 2 replace any detail layout
        ' chosen above.
        If tipoVenta = "FacturaVenta" And UCase(bd._conexion.ConnectionString).Contains("SYDERA") Then
            Dim Tipo_Factura As Integer = Me.ObtenertipoFacturaTaller(bd, "RegistroVentas", numeroVenta)
            If Tipo_Factura = 1 Or Tipo_Factura = 2 Then
                rpt = "FraDetallada"
            End If


        End If
        ' Pickups always use the 80 layout, overriding every earlier choice.
        If tipoVenta = "Recogida" Then
            rpt = "Facturacion80_RPT"
        End If
        ' Suffixes are appended in this fixed order: size, taxes, IRPF, QR. For example, a
        ' non-SYDERA invoice with detail 2, A5 size, a non-empty tax breakdown, IRPF and Verifactu
        ' gives FacturacionGrande_RPT_A5_CImpuestos_IRPF_QRCODE.
        If tamaño = "A5" Then
            rpt = rpt & "_A5"
            If tipoVenta <> "Recogida" Then

                If formulario.desgloseImpuestos.Count > 0 Then
                    ' At A5 size, credit notes get "_CImpuestos" even on SYDERA. At other sizes
                    ' they get "_Imp".
                    If tipoVenta <> "AbonoClienteVenta" And UCase(bd._conexion.ConnectionString).Contains("SYDERA") Then
                        rpt = rpt & "_Imp"
                    Else
                        rpt = rpt & "_CImpuestos"
                    End If
                End If
                If Me.generador.TieneIRPF Then
                    rpt = rpt & "_IRPF"
                End If
            End If
        ElseIf tamaño = "TicketTemporalVenta" Then
            rpt = "Facturacion_RPT"
        Else
            If tipoVenta <> "Recogida" Then

                If formulario.desgloseImpuestos.Count > 0 Then
                    If UCase(bd._conexion.ConnectionString).Contains("SYDERA") Then
                        rpt = rpt & "_Imp"
                    Else
                        rpt = rpt & "_CImpuestos"
                    End If
                End If
                If Me.generador.TieneIRPF Then
                    rpt = rpt & "_IRPF"
                End If
            End If
        End If
        'ponemos los qrs solo para los que tengan verifactu activado y que sean facturas, tickets o abonos
        If Me.generador.VerifactuActivado Then
            ' QRCODE is always the last suffix, so each combination of the suffixes above needs
            ' its own _QRCODE report.
            If tipoVenta = "FacturaVenta" Or tipoVenta = "TicketVenta" Or tipoVenta = "AbonoClienteVenta" Then rpt = rpt & "_QRCODE"
        End If
        ' The name must match a report embedded in the assembly, so every reachable combination
        ' needs a matching resource.
        formulario.ReportViewer1.LocalReport.ReportEmbeddedResource = rpt & ".rdlc"
        formulario.ReportViewer1.SetDisplayMode(Microsoft.Reporting.WinForms.DisplayMode.PrintLayout)
        formulario.Show()
    End Sub

    ''' <summary>
    ''' The result is True only when VentaDetallada equals exactly 2. It is False when no
    ''' configuration row is returned.
    ''' </summary>
    Private Function EsVentaDetallada(ByVal conexion As ConexionNet) As Boolean
        Dim resultado = False
        Dim consulta = "Select * from FicherosAuxiliares where Ejercicio='XXXXX'"
        Dim lector As DataTableReader
        lector = conexion.ConsultaBD_DataTableReader(consulta)
        If lector.Read Then

            If lector("VentaDetallada") = 2 Then
                resultado = True
            End If

        End If
        Return resultado

    End Function

    ''' <summary>
    ''' funcion que nos indica si la factura es de taller de reparaciones y el tipo (completa o diaria)
    ''' </summary>
    ''' <param name="bd">objeto ConexionNet</param>
    ''' <param name="numero">numero de factura</param>
    Public Function ObtenertipoFacturaTaller(ByVal bd As ConexionNet, tabla As String, numero As Long) As Integer
        Dim vtipo As Integer = 0
        ' The table name and invoice number are concatenated directly into the SQL. Only the first
        ' matching row is read.
        Dim dt As DataTableReader = bd.ConsultaBD_DataTableReader("select Tipo_Factura from " & tabla & " WHERE Numero_Factura=" & numero)
        If dt.Read Then
            ' The result is 0 when the row is missing or Tipo_Factura is null. The constructor
            ' treats 1 or 2 as a workshop invoice.
            vtipo = IIf(IsDBNull(dt("Tipo_Factura")), 0, dt("Tipo_Factura"))
        End If
        dt.Close()
        Return vtipo

    End Function

    Private Function ObtenerVentaDetallada(ByVal conexion As ConexionNet) As Integer
        Dim resultado As Integer = -1
        Dim consulta = "Select * from FicherosAuxiliares where Ejercicio='XXXXX'"
        Dim lector As DataTableReader
        lector = conexion.ConsultaBD_DataTableReader(consulta)
        If lector.Read Then

            If Not IsDBNull(lector("VentaDetallada")) Then
                resultado = CInt(lector("VentaDetallada"))
            End If

        End If
        lector.Close()
        Return resultado

    End Function
    ''' <summary>
    ''' This must be called with True before False, because closing uses the window that the True
    ''' call created.
    ''' </summary>
    Private Sub MostrarEspera(ByVal mostrar As Boolean)
        If (mostrar) Then
            Me.ventanaEspera = New frmEspera_Facturacion("Generando el listado")
            Me.ventanaEspera.Show()
        Else
            Me.ventanaEspera.Cerrar()
        End If
    End Sub

End Class
