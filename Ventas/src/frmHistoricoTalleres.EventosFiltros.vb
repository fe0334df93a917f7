' Event handlers and helpers for a form that browses historical invoices and receipts. The OK
' button either closes a query-only view or asks a type-specific confirmation, then opens a modal
' edit dialog. Afterwards it reloads either the history grid or the selected invoice's payments.
' The print button opens a report file chosen by document type, and the filter buttons swap which
' panel is shown. The handlers share `tipo`, `idFacturaEditar` and the flags below, which must be
' set before they run.
Imports ConexionBD
Imports Utilidades

Partial Public Class frmHistoricoTalleres
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' When True, OK only closes the form with a Cancel result and no edit is offered.
    ''' </summary>
    Dim bParaConsultas As Boolean
    ''' <summary>
    ''' Chooses between the two receipt reports when printing a `c.TipoRB` document.
    ''' </summary>
    Dim bFacturaListada As Boolean
    ''' <summary>
    ''' Id of the selected invoice. It is passed to the edit dialog and used by `CargaFactura`.
    ''' </summary>
    Friend idFacturaEditar As Long
    ''' <summary>
    ''' Switches the `c.TipoRA` confirmation to its alternate message.
    ''' </summary>
    Dim bFacturaVisibleAParcelar As Boolean

    Private Sub cmdOK_Click(sender As Object, e As EventArgs)
        If bParaConsultas Then
            DialogResult = DialogResult.Cancel
            Me.Close()
        Else
            Dim bRespuesta As Boolean = True

            If tipo = c.TipoFBP Or tipo = c.TipoFBT Then
                'Facturas de reparacion (venta de articulos a clientes particulares y profesionales).
            ElseIf tipo = c.TipoRA Then
                'Recibo pago de ventas
                bRespuesta = True
                Dim sMensaje As String = c.Lng("msgModificarVenta")
                If bFacturaVisibleAParcelar Then sMensaje = c.Lng("msgModificarVentaVisible")
                ' `vbYesNo + vbDefaultButton1` shows Yes/No buttons with Yes as the default.
                Dim r As MsgBoxResult = MsgBox(sMensaje, vbYesNo + vbDefaultButton1, c.Lng("msgAtencion"))
                bRespuesta = (r = MsgBoxResult.Yes)

            ElseIf tipo = c.TipoRB Then
                'Recibo pago de gastos
                Dim sGrupo As String = IIf(IsDBNull(Me.gridVentas.CurrentRow.Cells("grupofactura").Value), "", Me.gridVentas.CurrentRow.Cells("grupofactura").Value)
                ' `LCase` makes the match case-insensitive, so "Gastos" also asks. Other groups
                ' keep `bRespuesta` True and open the dialog without asking.
                If LCase(sGrupo) = "gastos" Or LCase(sGrupo) = "conceptos" Then
                    bRespuesta = True
                    Dim r As MsgBoxResult = MsgBox(c.Lng("msgModificarReciboPagoVenta"), vbYesNo + vbDefaultButton1, c.Lng("msgAtencion"))
                    bRespuesta = (r = MsgBoxResult.Yes)
                End If
            End If

            If bRespuesta Then
                ' `CDate` parses the label text with the current culture and throws if it is not a
                ' date.
                Dim frmModificarFactura As New frmModificar(c, util, tipo, idFacturaEditar, CDate(lblFecha.Text), lblCliente.Text, Nothing)
                Dim iRespuesta As Integer = frmModificarFactura.ShowDialog
                ' `DialogResult.Cancel` is 2, so OK (1) and Cancel (2) skip the refresh. Abort,
                ' Retry, Ignore, Yes and No (3–7) proceed.
                If iRespuesta > DialogResult.Cancel Then
                    If frmModificarFactura.HaModificado Then
                        CargaGridHistorico(False, True)
                    ElseIf frmModificarFactura.AbreMovimientos Then
                        CargaFactura()
                    End If
                End If
            End If

        End If

    End Sub

    Private Sub cmdImprimirFactura_Click(sender As Object, e As EventArgs)
        If tipo = c.TipoFBP Then
            ' `Process.Start` on a file path opens it with the application associated to its
            ' extension.
            Dim newProcess As Process = System.Diagnostics.Process.Start(c.RutaListadoPDFFacturas & "\VentasParticular.rdlc")
        ElseIf tipo = c.TipoFBT Then
            Dim newProcess As Process = System.Diagnostics.Process.Start(c.RutaListadoPDFFacturas & "\VentasTaller.rdlc")
        ElseIf tipo = c.TipoRB Then
            If bFacturaListada Then
                Dim newProcess As Process = System.Diagnostics.Process.Start(c.RutaListadoPDFFacturas & "\Recibos.rdlc")
            Else
                Dim newProcess As Process = System.Diagnostics.Process.Start(c.RutaListadoPDFFacturas & "\ReciboFacturaAbona.rdlc")
            End If
        End If
    End Sub


    ''' <summary>
    ''' Returns the invoice text of the first matching parked row, or "" when no row matches or the
    ''' value is null.
    ''' </summary>
    Private Function TextoEstadoAparcado(tipo As String, idFactura As Long) As String
        Dim sRet As String = ""
        Dim sFacturaT As String = ""
        Dim sRetornoParcial As String = ""
        Dim sConsulta As String
        Dim dtrLectura As DataTableReader

        Select Case tipo
            Case c.TipoFBT
                sFacturaT = c.Lng("Taller")
                sRetornoParcial = ""
            Case c.TipoFBP
                sFacturaT = c.Lng("Particular")
                sRetornoParcial = ""
            Case c.TipoRA
                sFacturaT = c.Lng("Taller") & " "
                sRetornoParcial = c.Lng("RetornoParcial") & " "
        End Select

        ' Column names are prefixed with the localized text in `sFacturaT`. For `c.TipoRA` that
        ' prefix carries a trailing space.
        sConsulta = "SELECT " & c.Lng("FacturaCliente") & " as Factura FROM " & c.NombreTablaHistoricoFacturas & " "
        sConsulta = sConsulta & " WHERE serie " & c.SerieFactura & " "
        sConsulta = sConsulta & " AND " & sFacturaT & "idfactura=" & idFactura & "  "
        ' The client filter applies only for ids above -1. The store filter is nested, so it never
        ' applies without a client.
        If (Me.c.idCliente > -1) Then
            sConsulta = sConsulta & " AND " & sFacturaT & "idcliente="
            sConsulta = sConsulta & Me.c.idCliente
            If (Me.c.tienda > -1) Then
                sConsulta = sConsulta & " AND " & sFacturaT & "idtienda="
                sConsulta = sConsulta & Me.c.tienda
            End If
        End If
        ' For `c.TipoFBT` and `c.TipoFBP` this compares to 'Parcial'. For `c.TipoRA` it compares
        ' to the `RetornoParcial` text, a space, then 'Parcial'.
        sConsulta = sConsulta & " AND " & sFacturaT & "aparcado='" & sRetornoParcial & "Parcial' "
        sConsulta = sConsulta & " AND SerieFacturaAparcado IS NULL" & " AND FacturaAparcado IS NULL"
        dtrLectura = c.ConsultaBD_DataTableReader(sConsulta)
        If dtrLectura.Read Then
            sRet = IIf(IsDBNull(dtrLectura.Item("Factura")), "", dtrLectura.Item("Factura"))
        End If
        ' The reader is closed whether or not a row was read.
        dtrLectura.Close()


        Return sRet
    End Function

    Private Sub cmdAbreFiltros_Click(sender As Object, e As EventArgs)
        ' The open-filters button keeps the data panel's visibility from before that panel is
        ' hidden.
        cmdAbreFiltros.Visible = frDatos.Visible
        frDatos.Visible = False
        frFiltros.Visible = True
    End Sub

    Private Sub cmdAceptarFiltros_Click(sender As Object, e As EventArgs)
        frDatos.Visible = True
        frFiltros.Visible = False
    End Sub

    Private Sub frFechas_VisibleChanged(sender As Object, e As EventArgs)

        ' The date frame hides itself on any visibility change. Once it is False, assigning False
        ' again raises no further event.
        frFechas.Visible = False

    End Sub

    Private Sub CommandButton3_Click(sender As Object, e As EventArgs)
        CargaGridHistorico(True, True) 'aquí se vuelve a cargar el grid
    End Sub


    Private Sub frLineasFacturaTodos_VisibleChanged(sender As Object, e As EventArgs)
        GroupBox1.Visible = False
    End Sub

    Private Sub gridVentas_GotFocus(sender As Object, e As EventArgs)

    End Sub

    Private Sub cmdCerrarAbonado_Click(sender As Object, e As EventArgs)
        CargaFactura()
    End Sub

    Private Sub CargaFactura()
        lblNumFacturaCobro.Text = idFacturaEditar
        Dim suma As Double = 0.0
        Dim dCobrado As Double = 0.0
        Dim dPendiente As Double = 0.0
        Dim dAParcelar As Double = 0.0
        Dim dPagoFacturaAAbonar As Double = 0.0
        ' `suma` is read after this call, so the totals below depend on the call updating it.
        Principal.CalculaSaldoTodos(c, tipo, idFacturaEditar, gridPagos, suma, lblInfoSaldo.Text)

        ' The label shows the magnitude, while `Tag` keeps the sign. For example, a balance of
        ' -125.5 displays as 125.5 formatted, and `Tag` holds -125.5.
        lblTotalSaldo.Text = FormatNumber(Math.Abs(suma), Principal.NUMERODECIMALESAMOSTRAR, TriState.True, TriState.False, TriState.True)
        lblTotalSaldo.Tag = suma

        frPagos.Visible = True
        frRegistroAlbaranes.Visible = True

    End Sub

End Class
