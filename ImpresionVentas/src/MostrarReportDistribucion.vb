' Prints a work order or an order-fitting document. A GenerarListado method chosen by tipoVenta
' loads the data on its own thread while a frmEspera is shown, and the constructor polls until
' that thread ends before filling a frmGrafico. The embedded RDLC name is then picked from
' tipoVenta and tamaño, and the form is shown in print layout.
Imports ConexionBD
Public Class MostrarReportDistribucion
    Dim mCargarDatos As GenerarListado
    Dim mThreadCarga As Threading.Thread
    Dim esperaReport As Utilidades.frmEspera

    Sub New(ByVal bd As ConexionBD.ConexionBD, ByVal tipoVenta As String, ByVal numeroVenta As Long, Optional nomArchivoPDF As String = "", Optional ByVal tamaño As String = "", Optional ByVal codPadre As Integer = -1, Optional ByVal indiceOT As Long = -1)
        mCargarDatos = New GenerarListado(bd)
        mCargarDatos.NumeroVentaImprimir = numeroVenta

        ''SEGUN TU TIPO DE VENTA SACA UN LISTADO U OTRO
        Select Case tipoVenta
            Case "Ordenes de Trabajo"
                mCargarDatos.esPresupuesto = False
                mCargarDatos.codPadre = codPadre
                ' CInt raises OverflowException if indiceOT lies outside the Integer range; the
                ' default -1 passes through unchanged.
                mCargarDatos.indiceOT = CInt(indiceOT)
                mThreadCarga = New Threading.Thread(AddressOf mCargarDatos.CrearListadoOrdenTrabajoDistribucion)
            Case "Pedido"
                mCargarDatos.esPresupuesto = False
                mCargarDatos.codPadre = codPadre
                mThreadCarga = New Threading.Thread(AddressOf mCargarDatos.CrearListadoPrevisionDistribucion)
        End Select

        mThreadCarga.Start()
        Espera(True)
        Dim hilovivo As Boolean = True
        ' DoEvents keeps the window responsive, and Espera(False) runs once, in the iteration that
        ' first finds the thread finished.
        Do
            hilovivo = mThreadCarga.IsAlive
            Application.DoEvents()
            If hilovivo = False Then Espera(False)
        Loop While hilovivo = True
        Dim mForm = New frmGrafico()

        mForm.tabla = mCargarDatos.listaResultado
        ''Cargamos la lista de observaciones
        mForm.Observaciones = mCargarDatos.listaObservaciones
        mForm.desgloseImpuestos = mCargarDatos.listaSubInforme
        mForm.nomArchivo = nomArchivoPDF
        Dim nombreRdlc As String = "ImpresionVentas.ReportesNew.RptAlbaranSinLogo"
        If ModeloFactura2(bd) And tipoVenta = "Facturas Clientes" Then
            nombreRdlc = "ImpresionVentas.ReportesNew.RptFacturaSinLogoEnca"
        End If
        If tipoVenta = "Ordenes de Trabajo" Then
            nombreRdlc = "ImpresionVentas.ReportesNew.RptOrdenTrabajo"
        End If
        If tipoVenta = "Pedido" Then
            nombreRdlc = "ImpresionVentas.ReportesNew.RptMontaje"
        End If
        ' Size is applied last: A4 appends to whichever name was chosen, while TICKET replaces it
        ' outright, so a Pedido on TICKET uses RptOrdenTrabajo_Ticket and not RptMontaje.
        If tamaño = "A4" Then
            nombreRdlc += "A4"
        ElseIf tamaño = "TICKET" Then
            nombreRdlc = "ImpresionVentas.ReportesNew.RptOrdenTrabajo_Ticket"
        End If
        mForm.ReportViewer1.LocalReport.ReportEmbeddedResource = nombreRdlc & ".rdlc"
        mForm.ReportViewer1.SetDisplayMode(Microsoft.Reporting.WinForms.DisplayMode.PrintLayout)
        mForm.Show()
    End Sub

    ''' <summary>
    ''' Returns True only when the first row of empresas has desgloseImpuestos equal to 0; an empty
    ''' table gives False.
    ''' </summary>
    Private Function ModeloFactura2(ByVal bd As ConexionBD.ConexionBD) As Boolean

        Dim modeloFacturaCogido As Boolean = False
        Dim selectBD As String = "select top 1 desgloseImpuestos from [empresas]"
        Dim tablaFact As System.Data.DataTableReader = bd.ConsultaBD_DataTableReader(selectBD)
        If tablaFact.Read() Then

            If tablaFact.Item("desgloseImpuestos") = 0 Then modeloFacturaCogido = True

        End If


        Return modeloFacturaCogido

    End Function

    ''' <summary>
    ''' Each activation creates a fresh frmEspera, so a call with False must follow one with True to
    ''' have a form to close.
    ''' </summary>
    Private Sub Espera(ByVal activar As Boolean)
        If activar Then
            esperaReport = New Utilidades.frmEspera("generando Informe")
            esperaReport.Show()
        Else
            esperaReport.Cerrar()
        End If
    End Sub

End Class
