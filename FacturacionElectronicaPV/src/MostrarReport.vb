''' <summary>
''' Shows a printable sale document by building its data on a background thread and then opening it
''' in a report viewer form. The constructor does all the work: the sale type picks which
''' GenerarListado method fills the result lists and which flags are set first. While that thread
''' runs, a wait form stays open and the UI keeps pumping messages. Once the thread ends, the lists
''' go to a frmGrafico. An .rdlc resource name is then assembled from the billing type stored in the
''' database, the connection string, the paper size and flags that the listing set.
''' </summary>
Public Class MostrarReport
    ''' <summary>
    ''' Created by MostrarEspera(True) and closed by MostrarEspera(False), so both calls must come
    ''' in that order.
    ''' </summary>
    Dim formEspera As frmEspera_Facturacion
    Dim objImprimir As GenerarListado
    Dim threadImprimir As System.Threading.Thread

    ''' <summary>
    ''' Everything happens during construction: data loading, waiting, report selection and showing
    ''' the form, so callers only need New.
    ''' </summary>
    Sub New(ByVal bd As ConexionNet, ByVal tipoVenta As String, ByVal numeroVenta As Int64, Optional ByVal nomArchivoPDF As String = "", Optional ByVal tamaño As String = "", Optional ByVal muestraPagos As Boolean = False)

        objImprimir = New GenerarListado(bd)
        objImprimir.NumeroVentaImprimir = numeroVenta
        Select Case tipoVenta
            Case "PRE"
                objImprimir.esPresupuesto = True
                ' The connection string is upper-cased before the search, so any casing of
                ' MOV_FINTOT routes to the workshop variant of the listing.
                If UCase(bd._conexion.ConnectionString).Contains("MOV_FINTOT") Then
                    threadImprimir = New Threading.Thread(AddressOf objImprimir.CrearListadoPresupuestoTalleres)
                Else
                    threadImprimir = New Threading.Thread(AddressOf objImprimir.CrearListadoPresupuesto)
                End If
            Case "ALB"
                objImprimir.MuestraPagos = muestraPagos
                threadImprimir = New Threading.Thread(AddressOf objImprimir.CrearListadoAlbaran)
            Case "FAC"
                objImprimir.MuestraPagos = muestraPagos
                objImprimir.esPresupuesto = False
                If UCase(bd._conexion.ConnectionString).Contains("MOV_FINTOT") Then
                    threadImprimir = New Threading.Thread(AddressOf objImprimir.CrearListadoPresupuestoTalleres)
                Else
                    threadImprimir = New Threading.Thread(AddressOf objImprimir.CrearListadoPresupuesto)
                End If
            Case "BOL"
                objImprimir.MuestraPagos = muestraPagos
                objImprimir.esPresupuesto = False
                threadImprimir = New Threading.Thread(AddressOf objImprimir.CrearListadoBoleta)
            Case "ABO"
                ' Credit notes are looked up through NumeroAbonoImprimir, which gets the same
                ' number passed as numeroVenta.
                objImprimir.NumeroAbonoImprimir = numeroVenta
                threadImprimir = New Threading.Thread(AddressOf objImprimir.CrearListadoAbono)
            Case "DEV"
                ' After this line, DEV is handled like ABO when the report name is chosen below.
                tipoVenta = "ABO"
                objImprimir.esAbonoTicket = True
                objImprimir.NumeroAbonoImprimir = numeroVenta
                threadImprimir = New Threading.Thread(AddressOf objImprimir.CrearListadoAbono)
            Case "TIC"
                objImprimir.MuestraPagos = muestraPagos
                objImprimir.esPresupuesto = False
                threadImprimir = New Threading.Thread(AddressOf objImprimir.CrearListadoTicket)
            Case "MEC"
                objImprimir.esPresupuesto = True
                objImprimir.btnPrespuestoTaller = -1
                threadImprimir = New Threading.Thread(AddressOf objImprimir.CrearListadoRecogida)
        End Select
        ' The thread is started before the wait form opens, so data loading begins without waiting
        ' for the form.
        threadImprimir.Start()
        MostrarEspera(True)
        Dim muestraEspera As Boolean = True
        ' Polling IsAlive while calling DoEvents keeps the window responsive. The wait form closes
        ' on the same pass that sees the thread finished, and the loop then exits, so the lists
        ' read below are complete.
        Do
            muestraEspera = threadImprimir.IsAlive
            Application.DoEvents()
            If muestraEspera = False Then
                MostrarEspera(False)
            End If
        Loop While muestraEspera


        Dim f As New frmGrafico()
        f.tabla = objImprimir.listaResultado
        f.Observaciones = objImprimir.listaObservaciones
        f.desgloseImpuestos = objImprimir.listaSubInforme
        f.nomArchivo = nomArchivoPDF

        ' The name is built by appending suffixes. For example, with FAC, billing type 2, size
        ' "80", no MOV_FINTOT, IRPF present and TicketBAI on, the result is
        ' rptGrafico_9_80_SUBF_IRPF_TICKETBAI.
        Dim tipoFacturacion As Integer = getTipoFacturacion(bd)
        Dim reportName As String = "rptGrafico"
        Select Case tipoFacturacion
            Case 2
                If tipoVenta = "FAC" Then
                    reportName = "rptGrafico_9"
                End If
            Case 3
                If tipoVenta = "FAC" Then
                    reportName = "rptGrafico_10"
                End If
        End Select
        ' For workshop invoices with idTipoFactura 1 or 2, this overrides the name chosen from the
        ' billing type.
        If tipoVenta = "FAC" And UCase(bd._conexion.ConnectionString).Contains("MOV_FINTOT") Then
            Dim tipoFactura As Integer = ObtenertipoFacturaTaller(bd, "GAR_OPERACIONES", numeroVenta)
            If tipoFactura = 1 Or tipoFactura = 2 Then
                reportName = "rptTallerB2B"
            End If
        End If
        If tipoVenta = "MEC" Then
            reportName = "rptBoleta"
        End If
        ' At size "80", _TALLER or _SUBF is always appended for non-MEC types, whether or not the
        ' tax breakdown has rows. ABO always gets _SUBF.
        If tamaño = "80" Then
            reportName = reportName & "_80"
            If tipoVenta <> "MEC" Then
                If tipoVenta <> "ABO" And UCase(bd._conexion.ConnectionString).Contains("MOV_FINTOT") Then
                    reportName = reportName & "_TALLER"
                Else
                    reportName = reportName & "_SUBF"
                End If
                If objImprimir.TieneIRPF Then
                    reportName = reportName & "_IRPF"
                End If
            End If
        Else
            ' Size "TIC" replaces the whole name, dropping every earlier choice. Only the
            ' TicketBAI suffix can still be added.
            If tamaño = "TIC" Then
                reportName = "rptGrafico_7030"
            Else
                If tipoVenta <> "MEC" Then
                    ' At other sizes, the subreport suffix is added only when the tax breakdown
                    ' list has at least one row.
                    If f.desgloseImpuestos.Count > 0 Then
                        If UCase(bd._conexion.ConnectionString).Contains("MOV_FINTOT") Then
                            reportName = reportName & "_TALLER"
                        Else
                            reportName = reportName & "_SUBF"
                        End If
                    End If
                    If objImprimir.TieneIRPF Then
                        reportName = reportName & "_IRPF"
                    End If
                End If
            End If
        End If
        ' This is applied last, so _TICKETBAI always ends up as the final suffix.
        If objImprimir.TicketbaiActivado Then
            If tipoVenta = "FAC" Or tipoVenta = "BOL" Or tipoVenta = "ABO" Or tipoVenta = "DEV" Then
                reportName = reportName & "_TICKETBAI"
            End If
        End If
        f.ReportViewer1.LocalReport.ReportEmbeddedResource = reportName & ".rdlc"
        f.ReportViewer1.SetDisplayMode(Microsoft.Reporting.WinForms.DisplayMode.PrintLayout)
        f.Show()
    End Sub

    ''' <summary>
    ''' Returns True only when the first tiendaLocal row has idTipoFacturacion equal to 2.
    ''' </summary>
    Private Function esPresupuestoTaller(ByVal bd As ConexionNet) As Boolean
        Dim salida As Boolean = False
        Dim sql As String = "SELECT idTipoFacturacion FROM tiendaLocal"
        Dim dtr As DataTableReader
        dtr = bd.ConsultaBD_DataTableReader(sql)
        If dtr.Read Then
            If dtr.Item("idTipoFacturacion") = 2 Then
                salida = True
            End If
        End If
        Return salida
    End Function

    ''' <summary>
    ''' Returns 0 when no row in the given table has a matching numero, or when idTipoFactura is
    ''' null. Otherwise it returns the stored value.
    ''' </summary>
    Function ObtenertipoFacturaTaller(ByVal bd As ConexionNet, ByVal tabla As String, ByVal numero As Int64) As Integer
        Dim salida As Integer = 0
        Dim dtr As DataTableReader
        dtr = bd.ConsultaBD_DataTableReader("Select idTipoFactura from " & tabla & " Where numero=" & numero)
        If dtr.Read Then
            salida = IIf(IsDBNull(dtr.Item("idTipoFactura")), 0, dtr.Item("idTipoFactura"))
        End If
        dtr.Close()
        Return salida
    End Function

    ''' <summary>
    ''' Only the first tiendaLocal row is read. If there is no row, or the value is null, it falls
    ''' back to 1, which matches neither case 2 nor case 3 above.
    ''' </summary>
    Private Function getTipoFacturacion(ByVal bd As ConexionNet) As Integer
        Dim salida As Integer = 1
        Dim sql As String = "SELECT idTipoFacturacion FROM tiendaLocal"
        Dim dtr As DataTableReader
        dtr = bd.ConsultaBD_DataTableReader(sql)
        If dtr.Read Then
            If Not IsDBNull(dtr.Item("idTipoFacturacion")) Then
                salida = dtr.Item("idTipoFacturacion")
            End If
        End If
        dtr.Close()
        Return salida
    End Function

    ''' <summary>
    ''' Each True call creates a new wait form. The False branch closes the form from the most
    ''' recent True call.
    ''' </summary>
    Private Sub MostrarEspera(ByVal activar As Boolean)
        If activar Then
            formEspera = New frmEspera_Facturacion("Buscando datos...")
            formEspera.Show()
        Else
            formEspera.Cerrar()
        End If
    End Sub
End Class
