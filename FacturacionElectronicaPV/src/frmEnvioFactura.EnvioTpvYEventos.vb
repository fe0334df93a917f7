' Lists invoices or tickets in grid_Facturas, lets the user mark rows with "Si", and sends the
' marked ones through sender objects chosen by substrings of tipo_programa. cmdEnviarEmail_Click
' collects the marked numret values into mListado. It then runs one batch-send routine and reloads
' the grid through btnTicket_Click or btnFactura_Click, depending on tipoFormulario.
' EnvioAutomaticoTicketbai_tpv sends every row with validado=1 from three tables in turn: plain,
' rectifying, then cancellation. CargaDevueltos and CargarGrid send mListado in slices, advanced
' by inicio, on a background thread while the UI keeps pumping messages.
Imports System.Threading
Imports ComprobacionQR
Imports System.Data.OleDb
Imports ComunicacionProsegurPv


Partial Public Class frmEnvioFactura
    Inherits System.Windows.Forms.Form

#Region "Declaraciones"
    ''' <summary>
    ''' Holds numret values as strings from rows marked "Si". Both reload buttons clear it, so it
    ''' only lives from one send click until the grid is reloaded.
    ''' </summary>
    Dim mListado As New List(Of String)
    ''' <summary>
    ''' Index into mListado of the next item CargaDevueltos will take; it grows by the number of
    ''' items consumed.
    ''' </summary>
    Dim inicio As Integer
    ''' <summary>
    ''' Largest number of items CargaDevueltos joins into one slice.
    ''' </summary>
    Dim cantidadSelect As Integer
    Dim mEnviar As EnviarFacturaPV_R
    Dim mEnviar_F As EnviarFacturaPV_F
    Dim mEnviar_T As EnviarFacturaPV_T
    ''' <summary>
    ''' True for the ticket view opened by btnTicket, False for the invoice view. It is passed to
    ''' the senders and picks which view is reloaded after sending.
    ''' </summary>
    Dim tipoFormulario As Boolean
    ''' <summary>
    ''' "facturasClientes" sends through GenerarLROE; an empty value makes cmdEnviarEmail_Click do
    ''' nothing.
    ''' </summary>
    Dim frm_Padre As String = "frmOpciones" ' the screen that opens it: the TicketBAI menu

#End Region
#Region "Metodos Envio automatico"
    ''' <summary>
    ''' Each pass reads only rows with validado=1 and closes its reader before the next query.
    ''' ProgressBar1 steps once per row and wraps to 0 at Maximum, so it keeps moving when there are
    ''' more rows than Maximum.
    ''' </summary>
    Public Sub EnvioAutomaticoTicketbai_tpv()

        Dim sq3 As String = "SELECT FacturasPV.*,FacturasPV.validado,FacturasPV.numret FROM FacturasPV WHERE validado=1;"
        Dim dsTickets As DataTableReader
        dsTickets = bd.ConsultaBD_DataTableReader(sq3)
        While dsTickets.Read()

            '---------Actualizamos la "ProgressBar 1    --------------------'
            ProgressBar1.PerformStep()
            ProgressBar1.Refresh()
            '--------------------------------------------------------------- '

            If Not IsDBNull(dsTickets("FacturasPV.numret")) Then

                'es factura
                Dim mEnviar_T As EnviarFacturaPV_T = New EnviarFacturaPV_T(bd, dsTickets("FacturasPV.numret"), False)
                mEnviar_T.Enviar()

            End If
            If Not ProgressBar1.Value < ProgressBar1.Maximum Then
                ProgressBar1.Value = 0
            End If
        End While
        ' The next two passes each open a new reader, so this one must be closed first.
        dsTickets.Close()
        If Not ProgressBar1.Value < ProgressBar1.Maximum Then
            ProgressBar1.Value = 0
            ProgressBar1.Refresh()
        End If
        Dim sq1 As String = "SELECT FacturasPV_Rect.*, FacturasPV_Rect.validado  FROM FacturasPV_Rect WHERE validado=1;"
        Dim ds1Tickets As DataTableReader
        ds1Tickets = bd.ConsultaBD_DataTableReader(sq1)
        While ds1Tickets.Read()
            '---------Actualizamos la "ProgressBar 1    --------------------'
            ProgressBar1.PerformStep()
            ProgressBar1.Refresh()
            '--------------------------------------------------------------- '

            If Not IsDBNull(ds1Tickets("numret")) And
                    Not IsDBNull(ds1Tickets("FacturasPV_Rect.numret_rect")) Then

                ' Looks the row up again in FacturasPV_Rect (esBoleta False) to see whether
                ' cod_Abono is filled.
                If esAbono(ds1Tickets("FacturasPV_Rect.numret_rect"), False) Then
                    'es abono rectificativa
                    Dim sMenvio As New AbonoFacturaPV_T(bd, ds1Tickets("FacturasPV_Rect.numret_rect"), ds1Tickets("numret"), False)
                    sMenvio.Enviar()
                Else
                    'sino modificacion
                    Dim sMenvio As New ModificacionFacturaPV_T(bd, ds1Tickets("numret"), ds1Tickets("FacturasPV_Rect.numret_rect"), False)
                    sMenvio.Enviar()
                End If
            End If

            If Not ProgressBar1.Value < ProgressBar1.Maximum Then
                ProgressBar1.Value = 0
            End If
        End While
        ds1Tickets.Close()
        If Not ProgressBar1.Value < ProgressBar1.Maximum Then
            ProgressBar1.Value = 0
            ProgressBar1.Refresh()
        End If

        'Envío de las anulaciones de facturas pendientes
        Dim sqA As String = "Select  *   From  FacturasPV_anulaciones Where validado=1"
        Dim dsAnulacionesTickets As DataTableReader
        dsAnulacionesTickets = bd.ConsultaBD_DataTableReader(sqA)
        ' Cancellations need only numret. This loop does not call Refresh, so repaints depend on
        ' the next message pump.
        While dsAnulacionesTickets.Read()
            '---------Actualizamos la "ProgressBar 1    --------------------'
            ProgressBar1.PerformStep()
            '--------------------------------------------------------------- '

            If Not IsDBNull(dsAnulacionesTickets("numret")) Then

                Dim sMenvioA As New AnulacionFacturaPV_T(bd, dsAnulacionesTickets("numret"), False)
                sMenvioA.Enviar()

            End If

            If Not ProgressBar1.Value < ProgressBar1.Maximum Then
                ProgressBar1.Value = 0
            End If
        End While
        dsAnulacionesTickets.Close()

        ' Leaves the bar full when all three passes finish, whatever value the wrapping left it
        ' at.
        ProgressBar1.Value = ProgressBar1.Maximum
        ProgressBar1.Refresh()
    End Sub

    ''' <summary>
    ''' Determina si un numero de retencion pasado por parámetros es un abono o una modificación
    ''' Devuelve True si es un abono
    ''' False si es una modificación
    ''' </summary>
    Public Function esAbono(numRet As Long, esBoleta As Boolean) As Boolean
        ' Only the first matching row is checked. No row, a null cod_Abono or an empty cod_Abono
        ' all give False; for example, cod_Abono "" gives a modification. esBoleta switches the
        ' lookup to Fs_FacturasPV_Rect.
        Dim resp As Boolean = False
        Dim sq As String = "SELECT * FROM FacturasPV_Rect WHERE numRet_Rect=" & numRet
        If esBoleta Then
            sq = "SELECT * FROM Fs_FacturasPV_Rect WHERE numRet_Rect=" & numRet
        End If
        Dim ds As DataTableReader = bd.ConsultaBD_DataTableReader(sq)
        If ds.Read Then
            If Not IsDBNull(ds("cod_Abono")) Then
                If ds("cod_Abono").ToString.Length > 0 Then
                    resp = True
                End If
            End If
        End If
        ds.Close()
        Return resp
    End Function

#End Region
#Region "Metodos De Carga"

    Private Sub cmdEnviarEmail_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdEnviarEmail.Click
        Dim item As DataGridViewRow
        ' Connectivity is checked here and again before sending, so a connection lost while rows
        ' are collected is still reported.
        If TieneConexionAInternet() Then
            If frm_Padre.Length > 0 Then
                For Each item In grid_Facturas.Rows
                    ' "Si" is the value chkMarcarTodos writes into the Enviar column.
                    If item.Cells("Enviar").Value = "Si" Then
                        mListado.Add(item.Cells("FacturasPV.numret").Value.ToString)
                    End If
                Next

                If mListado.Count > 0 Then
                    frEspera.Visible = True
                    If TieneConexionAInternet() Then
                        If Me.frm_Padre = "facturasClientes" Then

                            Dim mEnviar As New GenerarLROE(bd)
                            mEnviar.Enviar()
                        Else

                            ' Matching runs on the lowercased tipo_programa, in order, so a name
                            ' containing "ticketbai" wins over later branches. Anything not
                            ' matched falls through to EnvioAutomaticoTicketbai_tpv.
                            If tipo_programa.ToLower.Contains("ticketbai") Or tipo_programa.ToLower.Contains("t.vaga") Or tipo_programa.ToLower.Contains("semi-auto") Then
                                EnvioAutomaticoTicketbai()
                            ElseIf tipo_programa.ToLower.Contains("profesional") Or tipo_programa.ToLower.Contains("restauracion") Or tipo_programa.ToLower.Contains("mini") Then
                                EnvioAutomaticoTicketbai_Facturacion()

                            Else
                                EnvioAutomaticoTicketbai_tpv()

                            End If

                        End If
                        lblEnviado.Visible = True
                    Else
                        MsgBox("Sin conexion Disponible al Envio de Facturas.", vbInformation, "Aviso")
                    End If
                    ' Reloading the view clears mListado and the grid, so the next send starts
                    ' from a fresh selection.
                    tmrEspera.Enabled = False
                    frEspera.Visible = False
                    If Me.tipoFormulario = True Then
                        btnTicket_Click(Me.btnTicket, Nothing)
                    Else
                        btnFactura_Click(Me.btnFactura, Nothing)
                    End If
                Else
                    MsgBox("No hay facturas seleccionadas para enviar.", vbInformation, "Aviso")
                End If
            End If
        Else
            MsgBox("No se tienen privilegios de Conexión a Internet para enviar Facturas.", vbInformation, "Aviso")
        End If
    End Sub


    Private Sub CargaDevueltos()
        Dim listado As String = ""
        Dim cuenta As Integer = 0
        ' Example: with 5 items, cantidadSelect 2 and inicio 0, listado becomes "a,b,", then
        ' "a,b", inicio becomes 2, and the label reads "2 de 5".
        While cuenta < cantidadSelect And (inicio + cuenta) < mListado.Count
            listado &= mListado(inicio + cuenta) & ","
            cuenta += 1
        End While
        ' Needs at least one item taken. When listado is empty, Substring is called with length -1
        ' and throws.
        listado = listado.Substring(0, listado.Length - 1)
        CargarGrid(listado)
        inicio += cuenta
        lblCuentaEnvios.Text = inicio & " de " & mListado.Count
    End Sub
    Private Sub CargarGrid(listado As String, Optional esperar As Boolean = True)

        frEspera.Visible = True
        ' Lowercases the shared tipo_programa in place, so later comparisons anywhere see the
        ' lowercase value.
        tipo_programa = tipo_programa.ToLower
        ' This grouping differs from cmdEnviarEmail_Click: "pedidos"/"albaranes" use
        ' EnviarFacturaPV_F, and everything else uses EnviarFacturaPV_R.
        If tipo_programa.Contains("ticketbai") Or tipo_programa.Contains("t.vaga") Or tipo_programa.Contains("semi-auto") Then
            mEnviar_T = New EnviarFacturaPV_T(bd, listado, tipoFormulario)
            mThreadCarga = New Thread(AddressOf mEnviar_T.Enviar)

        ElseIf tipo_programa.Contains("pedidos") Or tipo_programa.Contains("albaranes") Then
            mEnviar_F = New EnviarFacturaPV_F(bd, listado, tipoFormulario)
            mThreadCarga = New Thread(AddressOf mEnviar_F.Enviar)

        Else
            mEnviar = New EnviarFacturaPV_R(bd, listado, tipoFormulario)
            mThreadCarga = New Thread(AddressOf mEnviar.Enviar)

        End If
        ' Blocks the UI thread for five seconds before the worker starts.
        Thread.Sleep(5000)
        mThreadCarga.Start()
        If esperar Then
            frEspera.Visible = True
            tmrEspera.Enabled = True
            Dim mBuclo As Boolean = True
            ' Busy-waits while calling DoEvents, so tmrEspera can animate the bar and the form
            ' keeps repainting. When esperar is False the method returns while the thread is still
            ' running.
            Do
                mBuclo = mThreadCarga.IsAlive
                Application.DoEvents()
                If mBuclo = False Then
                    tmrEspera.Enabled = False
                    frEspera.Visible = False
                End If
            Loop Until mBuclo = False
        End If
        cmdEnviarEmail.Visible = False
    End Sub
    Private Sub txtEmailsSeleccionados_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtEmailsSeleccionados.TextChanged
        Dim Enabled As Boolean = False
        If txtEmailsSeleccionados.Text.Length > 0 Then
            ' CInt throws when the text is not numeric.
            If CInt(txtEmailsSeleccionados.Text) > 0 Then
                Enabled = True
            End If
        End If
    End Sub

    Private Sub chkMarcarTodos_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkMarcarTodos.CheckedChanged
        Dim Fila As DataGridViewRow
        For Each Fila In grid_Facturas.Rows
            Fila.Cells("Enviar").Value = IIf(chkMarcarTodos.Checked, "Si", "No")
        Next
        If chkMarcarTodos.Checked Then
            ' Setting the text raises txtEmailsSeleccionados_TextChanged.
            txtEmailsSeleccionados.Text = grid_Facturas.RowCount
        Else
            txtEmailsSeleccionados.Text = 0
        End If
    End Sub

    Private Sub tmrEspera_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrEspera.Tick
        ' Cycles the bar 0 to 100 and back to 0 on each tick while the send runs.
        If ProgressBar1.Value = 100 Then
            ProgressBar1.Value = 0
        Else
            ProgressBar1.Value = ProgressBar1.Value + 1
        End If
    End Sub

    Private Sub btnFactura_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFactura.Click
        Me.cmdEnviarEmail.Visible = False
        btnFactura.BackColor = col.ObtenerColor_Foco
        btnTicket.BackColor = col.ObtenercolorFondoBoton
        If Me.mListado.Count > 0 Then
            Me.mListado.Clear()
        End If
        If grid_Facturas.Rows.Count > 0 Then
            grid_Facturas.Rows.Clear()
        End If
        Me.tipoFormulario = False
        ' Loads the invoice view, then runs EnviarMasivo and DevueltoMasivo on it, and finally
        ' shows the row count.
        Call CargarFacturas()
        Call EnviarMasivo()
        Call DevueltoMasivo()
        Me.txtCantidad.Text = grid_Facturas.Rows.Count
    End Sub

    Private Sub btnTicket_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTicket.Click
        Me.cmdEnviarEmail.Visible = False
        btnFactura.BackColor = col.ObtenercolorFondoBoton
        btnTicket.BackColor = col.ObtenerColor_Foco
        If Me.mListado.Count > 0 Then
            Me.mListado.Clear()
        End If
        If grid_Facturas.Rows.Count > 0 Then
            grid_Facturas.Rows.Clear()
        End If
        Me.tipoFormulario = True
        tipo_programa = tipo_programa.ToLower
        ' The first two branches do the same thing; only other program types load the plain
        ' simplified list.
        If tipo_programa.Contains("ticketbai") Or tipo_programa.Contains("t.vaga") Or tipo_programa.Contains("semi-auto") Then
            Call CargarFacturasSimplifCompleta()
            Call EnviarMasivo()
        ElseIf tipo_programa.Contains("pedidos") Or tipo_programa.Contains("albaranes") Then
            Call CargarFacturasSimplifCompleta()
            Call EnviarMasivo()
        Else
            Call CargarFacturasSimplif()
            Call EnviarMasivo()
        End If
        Me.txtCantidad.Text = grid_Facturas.Rows.Count
    End Sub
    Private Sub Button10_Click(sender As Object, e As EventArgs) Handles Button10.Click
        ' Reloads whichever view is currently shown.
        If Me.tipoFormulario = True Then
            btnTicket_Click(Me.btnTicket, Nothing)
        Else
            btnFactura_Click(Me.btnFactura, Nothing)
        End If

    End Sub

    Private Sub grid_Facturas_RowsAdded(sender As Object, e As DataGridViewRowsAddedEventArgs) Handles grid_Facturas.RowsAdded

        ' Runs on every row-add event and queries the date each time. The send button shows only
        ' while that date is now or later; for example, a date from yesterday hides it.
        Dim fechaComparar As Date = ObtenerFTbai(bd, disco_num, procesador)

        If fechaComparar < Date.Now Then
            cmdEnviarEmail.Visible = False


        Else
            cmdEnviarEmail.Visible = True

        End If
    End Sub

#End Region
End Class
