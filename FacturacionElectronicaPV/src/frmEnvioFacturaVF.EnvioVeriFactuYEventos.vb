' Sends pending invoice records to the VERI*FACTU service and refreshes the grid that lists them.
' The send button gathers the grid rows marked "No" and, if there are any, runs one batch routine
' picked by substrings of modo. Each routine queries cabfacturas several times and calls Enviar on
' one sender object per row, synchronously, cycling ProgressBar1 as it goes. The matching button
' handler then reloads the grid. cargarGrid and cargarFacturas instead send a comma-separated
' batch on mThreadCarga while pumping UI messages. Shared state is modo, esTicket,
' listadoRetenciones and the numRetImprimir/numRetImpresion cursor.
Imports System.Threading
Partial Public Class frmEnvioFacturaVF
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Tested by lowercase substring to choose the sender family; cargarFacturas and
    ''' btnTicket_Click lowercase it in place.
    ''' </summary>
    Dim modo As String
    ''' <summary>
    ''' numRet values, as text, of grid rows marked "No"; the reload handlers clear it.
    ''' </summary>
    Dim listadoRetenciones As New List(Of String)
    ''' <summary>
    ''' Offset into listadoRetenciones of the next entry cargarGrid will send; it only grows.
    ''' </summary>
    Dim numRetImprimir As Integer
    ''' <summary>
    ''' Maximum number of entries cargarGrid joins into one batch.
    ''' </summary>
    Dim numRetImpresion As Integer


    ''' <summary>
    ''' Only one of these three is assigned per cargarFacturas call, depending on modo.
    ''' </summary>
    Dim enviarFactR As EnviarFacturaVF_R
    Dim enviarFactF As EnviarFacturaVF_F
    Dim enviarFactT As EnviarFacturaVF_T
    ''' <summary>
    ''' Set by btnTicket_Click and btnFactura_Click; passed to the senders and used to choose which
    ''' view to reload after sending.
    ''' </summary>
    Dim esTicket As Boolean

    ''' <summary>
    ''' Runs six query passes in order: initial sends for two numRet ranges, rectifications for two
    ''' numRetTR ranges, then annulments for two numRet ranges. The first flag of each pair is False
    ''' and the second True. Every send finishes before the next row is read, so the form is blocked
    ''' for the whole run.
    ''' </summary>
    Public Sub EnvioAutomaticoVeriFactu_Facturacion()

        ' Selects rows with estado 0, dated before today, above a fixed numRet threshold, whose
        ' codigoQR contains the VERI*FACTU marker, oldest numbers first.
        Dim strsql As String = "select numRet from cabfacturas where nif<>5515105510281888 and estado=0 and fecha<CONVERT(date, GETDATE()) and numRet>245066 and (codigoQR is not null AND CHARINDEX('VERI*FACTU', codigoQR) > 0)  order by numRet"
        Dim rst4 = Principal.bd.ConsultaBD_DataTableReader(strsql)
        While rst4.Read()
            ' The bar shows activity, not a row count: it steps once per row and wraps to 0 at
            ' Maximum below.
            ProgressBar1.PerformStep()
            ProgressBar1.Refresh()
            If Not IsDBNull(rst4.Item("numRet")) Then
                ' One-second pause before each send, so 30 rows take at least 30 seconds.
                System.Threading.Thread.Sleep(1000)
                Dim hiloEnvio As New EnviarFacturaVF_F(Principal.bd, rst4.Item("numRet"), False)
                hiloEnvio.Enviar()
            End If
            If ProgressBar1.Value >= ProgressBar1.Maximum Then
                ProgressBar1.Value = 0
            End If
        End While
        rst4.Close()

        If ProgressBar1.Value >= ProgressBar1.Maximum Then
            ProgressBar1.Value = 0
            ProgressBar1.Refresh()
        End If


        ' Same filter with a higher threshold and flag True; a row with numRet 250000 matches both
        ' passes and is sent in each, first with False and then with True.
        strsql = "select numRet from cabfacturas where nif<>5515105510281888 and estado=0 and fecha<CONVERT(date, GETDATE()) and numRet>245710 and (codigoQR is not null AND CHARINDEX('VERI*FACTU', codigoQR) > 0)  order by numRet"
        rst4 = Principal.bd.ConsultaBD_DataTableReader(strsql)
        While rst4.Read()
            ProgressBar1.PerformStep()
            ProgressBar1.Refresh()
            If Not IsDBNull(rst4.Item("numRet")) Then
                System.Threading.Thread.Sleep(1000)
                Dim hiloEnvio As New EnviarFacturaVF_F(Principal.bd, rst4.Item("numRet"), True)
                hiloEnvio.Enviar()
            End If
            If ProgressBar1.Value >= ProgressBar1.Maximum Then
                ProgressBar1.Value = 0
            End If
        End While
        rst4.Close()
        If ProgressBar1.Value >= ProgressBar1.Maximum Then
            ProgressBar1.Value = 0
            ProgressBar1.Refresh()
        End If


        ' Rectification rows need both numRet and numRetTR, with numRetTR under one threshold and
        ' numRet above another.
        strsql = "select numRet,numRetTR from cabfacturas where nif<>5515105510281888 and estado=0 and fecha<CONVERT(date, GETDATE()) and numRetTR<263000  and numRet>85000 and (codigoQR is not null AND CHARINDEX('VERI*FACTU', codigoQR) > 0)  order by numRet"
        rst4 = Principal.bd.ConsultaBD_DataTableReader(strsql)
        While rst4.Read()
            ProgressBar1.PerformStep()
            ProgressBar1.Refresh()
            ' Both keys are needed because each sender receives both numbers.
            If Not IsDBNull(rst4.Item("numRet")) And Not IsDBNull(rst4.Item("numRetTR")) Then
                ' esAbono chooses the credit-note sender or the modification sender. The argument
                ' order differs: AbonoFacturaVF_F takes numRetTR first, ModificacionFacturaVF_F
                ' takes numRet first.
                If esAbono(rst4.Item("numRetTR"), False) Then
                    System.Threading.Thread.Sleep(1000)
                    Dim hiloEnvio As New AbonoFacturaVF_F(Principal.bd, rst4.Item("numRetTR"), rst4.Item("numRet"), False)
                    hiloEnvio.Enviar()
                Else
                    System.Threading.Thread.Sleep(1000)
                    Dim hiloEnvio As New ModificacionFacturaVF_F(Principal.bd, rst4.Item("numRet"), rst4.Item("numRetTR"), False)
                    hiloEnvio.Enviar()
                End If
            End If

            If ProgressBar1.Value >= ProgressBar1.Maximum Then
                ProgressBar1.Value = 0
            End If
        End While
        rst4.Close()
        If ProgressBar1.Value >= ProgressBar1.Maximum Then
            ProgressBar1.Value = 0
            ProgressBar1.Refresh()
        End If


        ' Second rectification pass for numRetTR above 300000; esAbono gets True here, so it reads
        ' tablaImpresionCabSin.
        strsql = "select numRet,numRetTR from cabfacturas where nif<>5515105510281888 and estado=0 and fecha<CONVERT(date, GETDATE()) and numRetTR>300000  and numRet>245710 and (codigoQR is not null AND CHARINDEX('VERI*FACTU', codigoQR) > 0)  order by numRet"
        rst4 = Principal.bd.ConsultaBD_DataTableReader(strsql)
        While rst4.Read()
            ProgressBar1.PerformStep()
            ProgressBar1.Refresh()
            If Not IsDBNull(rst4.Item("numRet")) And Not IsDBNull(rst4.Item("numRetTR")) Then
                If esAbono(rst4.Item("numRetTR"), True) Then
                    System.Threading.Thread.Sleep(1000)
                    Dim hiloEnvio As New AbonoFacturaVF_F(Principal.bd, rst4.Item("numRetTR"), rst4.Item("numRet"), True)
                    hiloEnvio.Enviar()
                Else
                    System.Threading.Thread.Sleep(1000)
                    Dim hiloEnvio As New ModificacionFacturaVF_F(Principal.bd, rst4.Item("numRet"), rst4.Item("numRetTR"), True)
                    hiloEnvio.Enviar()
                End If
            End If

            If ProgressBar1.Value >= ProgressBar1.Maximum Then
                ProgressBar1.Value = 0
            End If
        End While
        rst4.Close()
        If ProgressBar1.Value >= ProgressBar1.Maximum Then
            ProgressBar1.Value = 0
            ProgressBar1.Refresh()
        End If

        ' ANULACIONES

        strsql = "select numRet from cabFacturas where nif<>5515105510281888 and numRet<100000 and estado=8 and pactura<>2 and (codigoQR is not null AND CHARINDEX('VERI*FACTU', codigoQR) > 0) order by numRet"
        ' Annulment pass: estado 8, pactura other than 2, numRet below 100000, with no date
        ' filter, unlike the earlier passes.
        rst4 = Principal.bd.ConsultaBD_DataTableReader(strsql)
        While rst4.Read()
            ProgressBar1.PerformStep()
            If Not IsDBNull(rst4.Item("numRet")) Then
                System.Threading.Thread.Sleep(1000)
                Dim hiloEnvio As New AnulacionFacturaVF_F(Principal.bd, rst4.Item("numRet"), False)
                hiloEnvio.Enviar()
            End If
            If ProgressBar1.Value >= ProgressBar1.Maximum Then
                ProgressBar1.Value = 0
            End If
        End While
        rst4.Close()
        If ProgressBar1.Value >= ProgressBar1.Maximum Then
            ProgressBar1.Value = 0
            ProgressBar1.Refresh()
        End If



        ' Annulments for numRet above 300000, sent with flag True.
        strsql = "select numRet from cabFacturas where nif<>5515105510281888 and numRet>300000 and estado=8 and pactura<>2 and (codigoQR is not null AND CHARINDEX('VERI*FACTU', codigoQR) > 0) order by numRet"
        rst4 = Principal.bd.ConsultaBD_DataTableReader(strsql)
        While rst4.Read()
            ProgressBar1.PerformStep()
            If Not IsDBNull(rst4.Item("numRet")) Then
                System.Threading.Thread.Sleep(1000)
                Dim hiloEnvio As New AnulacionFacturaVF_F(Principal.bd, rst4.Item("numRet"), True)
                hiloEnvio.Enviar()
            End If
            If ProgressBar1.Value >= ProgressBar1.Maximum Then
                ProgressBar1.Value = 0
            End If
        End While
        rst4.Close()
        ' Forces the bar to full so the end looks complete whatever point the wrapping had
        ' reached.
        ProgressBar1.Value = ProgressBar1.Maximum
        ProgressBar1.Refresh()

    End Sub
    ''' <summary>
    ''' Same pattern with the _T senders but only three passes: initial sends, rectifications under
    ''' the numRetTR threshold, and annulments below 100000, all with flag False.
    ''' </summary>
    Public Sub EnvioAutomaticoVeriFactu_tpv()

        ' COMPROBAR FACTURAS NO ENVIADAS
        Dim strsql As String = "select numRet from cabfacturas where nif<>5515105510281888 and estado=0 and fecha<CONVERT(date, GETDATE()) and numRet>245066 and (codigoQR is not null AND CHARINDEX('VERI*FACTU', codigoQR) > 0)  order by numRet"
        Dim rst4 = Principal.bd.ConsultaBD_DataTableReader(strsql)
        While rst4.Read()
            ProgressBar1.PerformStep()
            ProgressBar1.Refresh()
            If Not IsDBNull(rst4.Item("numRet")) Then
                System.Threading.Thread.Sleep(1000)
                Dim hiloEnvio As New EnviarFacturaVF_T(Principal.bd, rst4.Item("numRet"), False)
                hiloEnvio.Enviar()
            End If
            If ProgressBar1.Value >= ProgressBar1.Maximum Then
                ProgressBar1.Value = 0
            End If
        End While
        rst4.Close()

        If ProgressBar1.Value >= ProgressBar1.Maximum Then
            ProgressBar1.Value = 0
            ProgressBar1.Refresh()
        End If

        strsql = "select numRet,numRetTR from cabfacturas where nif<>5515105510281888 and estado=0 and fecha<CONVERT(date, GETDATE()) and numRetTR<263000  and numRet>85000 and (codigoQR is not null AND CHARINDEX('VERI*FACTU', codigoQR) > 0)  order by numRet"
        rst4 = Principal.bd.ConsultaBD_DataTableReader(strsql)
        While rst4.Read()
            ProgressBar1.PerformStep()
            ProgressBar1.Refresh()
            If Not IsDBNull(rst4.Item("numRet")) And Not IsDBNull(rst4.Item("numRetTR")) Then
                If esAbono(rst4.Item("numRetTR"), False) Then
                    System.Threading.Thread.Sleep(1000)
                    Dim hiloEnvio As New AbonoFacturaVF_T(Principal.bd, rst4.Item("numRetTR"), rst4.Item("numRet"), False)
                    hiloEnvio.Enviar()
                Else
                    System.Threading.Thread.Sleep(1000)
                    Dim hiloEnvio As New ModificacionFacturaVF_T(Principal.bd, rst4.Item("numRet"), rst4.Item("numRetTR"), False)
                    hiloEnvio.Enviar()
                End If
            End If

            If ProgressBar1.Value >= ProgressBar1.Maximum Then
                ProgressBar1.Value = 0
            End If
        End While
        rst4.Close()
        If ProgressBar1.Value >= ProgressBar1.Maximum Then
            ProgressBar1.Value = 0
            ProgressBar1.Refresh()
        End If


        ' ANULACIONES

        strsql = "select numRet from cabFacturas where nif<>5515105510281888 and numRet<100000 and estado=8 and pactura<>2 and (codigoQR is not null AND CHARINDEX('VERI*FACTU', codigoQR) > 0) order by numRet"
        rst4 = Principal.bd.ConsultaBD_DataTableReader(strsql)
        While rst4.Read()
            ProgressBar1.PerformStep()
            If Not IsDBNull(rst4.Item("numRet")) Then
                System.Threading.Thread.Sleep(1000)
                Dim hiloEnvio As New AnulacionFacturaVF_T(Principal.bd, rst4.Item("numRet"), False)
                hiloEnvio.Enviar()
            End If
            If ProgressBar1.Value >= ProgressBar1.Maximum Then
                ProgressBar1.Value = 0
            End If
        End While
        rst4.Close()
        ProgressBar1.Value = ProgressBar1.Maximum
        ProgressBar1.Refresh()

    End Sub


    ''' <summary>
    ''' Returns True only when the first row whose numRet_abono equals numRet has a non-null
    ''' numImporte with non-empty text. No row gives False. esBoleta switches the lookup to
    ''' tablaImpresionCabSin. Example: numImporte 0 becomes "0", length 1, so True.
    ''' </summary>
    Function esAbono(ByVal numRet As Long, ByVal esBoleta As Boolean) As Boolean
        Dim abono As Boolean = False
        Dim sql As String = "select numImporte from tablaImpresionCabFac where numRet_abono =" & numRet
        If esBoleta Then
            sql = "select numImporte from tablaImpresionCabSin where numRet_abono =" & numRet
        End If
        Dim rst2 = Principal.bd.ConsultaBD_DataTableReader(sql)
        If rst2.Read Then
            If Not IsDBNull(rst2.Item("numImporte")) Then
                If rst2.Item("numImporte").ToString.Length > 0 Then
                    abono = True
                End If
            End If
        End If
        rst2.Close()
        Return abono
    End Function

    ''' <summary>
    ''' Needs a connection before reading the grid, and checks again after showing the wait frame.
    ''' </summary>
    Private Sub cmmEnviarEmail_Click(sender As Object, e As EventArgs) Handles cmdEnviarEmail.Click
        If FuncionesComunes.TieneConexionAInternet() Then
            For Each fila As DataGridViewRow In grid_Facturas.Rows
                ' "No" is the mark chkMarcarTodos writes on selected rows, so only those rows are
                ' collected.
                If fila.Cells("Enviar").Value = "No" Then
                    listadoRetenciones.Add(fila.Cells("numRet").Value.ToString())
                End If
            Next

            ' The list only gates the run here; the batch routines pick their rows through their
            ' own queries.
            If listadoRetenciones.Count > 0 Then
                frEspera.Visible = True
                If FuncionesComunes.TieneConexionAInternet() Then
                    ' modo is compared lowercase without being stored; these substring groups
                    ' differ from the ones cargarFacturas and btnTicket_Click use.
                    If Me.modo.ToLower.Contains("august") Or Me.modo.ToLower.Contains("leroy") Or Me.modo.ToLower.Contains("fashionadicct") Then
                        EnvioAutomaticoVeriFactu()
                    ElseIf Me.modo.ToLower.Contains("jmp") Or Me.modo.ToLower.Contains("eni") Or Me.modo.ToLower.Contains("linea") Then
                        EnvioAutomaticoVeriFactu_Facturacion()
                    Else
                        EnvioAutomaticoVeriFactu_tpv()
                    End If
                    lblEnviado.Visible = True
                Else
                    MsgBox("No se cuenta con acceso a Internet, vuelva a intentarlo.", MsgBoxStyle.Information, "Sin conexión a internet")
                    lblEnviado.Visible = False
                End If
                ' The routines above are synchronous, so the wait frame can be hidden as soon as
                ' they return.
                tmrEspera.Enabled = False
                frEspera.Visible = False

                ' Reloading through the current view's handler clears listadoRetenciones and the
                ' grid, then requeries, so the rows show their state after sending.
                If esTicket Then
                    btnTicket_Click(btnTicket, Nothing)
                Else
                    btnFactura_Click(btnFactura, Nothing)
                End If
            Else
                MsgBox("No existen facturas registradas", MsgBoxStyle.Information, "No disponible")
            End If
        Else
            MsgBox("No cuenta con acceso a Internet por favor intente transcurrido unos minutos...", MsgBoxStyle.Information, "No disponible")
        End If

    End Sub


    ''' <summary>
    ''' Joins up to numRetImpresion entries starting at numRetImprimir and sends them. Example: 5
    ''' entries, offset 0, batch size 2 gives "a,b", the offset becomes 2 and the label reads "2
    ''' Enviados de 5".
    ''' </summary>
    Private Sub cargarGrid()

        Dim cadena As String = ""
        Dim i As Integer = 0
        While i < numRetImpresion And numRetImprimir + i < listadoRetenciones.Count
            cadena += listadoRetenciones(numRetImprimir + i) & ","
            i += 1
        End While
        ' Drops the trailing comma that the loop adds after every entry.
        cadena = cadena.Substring(0, cadena.Length - 1)

        cargarFacturas(cadena)

        ' Advances by the count actually joined, which can be less than the batch size near the
        ' end of the list.
        numRetImprimir += i
        lblCuentaEnvios.Text = numRetImprimir & " Enviados de " & listadoRetenciones.Count

    End Sub
    ''' <summary>
    ''' Chooses a sender class from modo, builds it with the comma-separated numbers and esTicket,
    ''' and runs its Enviar on mThreadCarga. With mostrarEspera True the call returns only after the
    ''' thread ends; with False it returns while sending is still running.
    ''' </summary>
    Private Sub cargarFacturas(ByVal listadoFacturas As String, Optional ByVal mostrarEspera As Boolean = True)
        frEspera.Visible = True
        ' Stores modo lowercased so the later Contains checks ignore case.
        modo = modo.ToLower
        If modo.Contains("august") Or modo.Contains("leroy") Or modo.Contains("fashionadicct") Then
            enviarFactT = New EnviarFacturaVF_T(Principal.bd, listadoFacturas, esTicket)
            mThreadCarga = New Thread(AddressOf enviarFactT.Enviar)
        ElseIf modo.Contains("jmp") Or modo.Contains("vade") Then
            enviarFactF = New EnviarFacturaVF_F(Principal.bd, listadoFacturas, esTicket)
            mThreadCarga = New Thread(AddressOf enviarFactF.Enviar)
        Else
            enviarFactR = New EnviarFacturaVF_R(Principal.bd, listadoFacturas, esTicket)
            mThreadCarga = New Thread(AddressOf enviarFactR.Enviar)
        End If


        ' Blocks the calling thread for five seconds before the send thread starts.
        Thread.Sleep(5000)
        mThreadCarga.Start()



        If mostrarEspera Then
            frEspera.Visible = True
            tmrEspera.Enabled = True
            Dim vivo As Boolean = True
            ' Polls IsAlive while DoEvents keeps the form repainting and tmrEspera ticking, then
            ' hides the wait frame once the thread has finished.
            Do
                vivo = mThreadCarga.IsAlive
                Application.DoEvents()
                If vivo = False Then
                    tmrEspera.Enabled = False
                    frEspera.Visible = False
                End If
            Loop While vivo = True
        End If

        cmdEnviarEmail.Visible = False
    End Sub

    Private Sub txtEmailsSeleccionados_TextChanged(sender As Object, e As EventArgs) Handles txtEmailsSeleccionados.TextChanged
        Dim activar As Boolean = False
        If txtEmailsSeleccionados.Text.Length > 0 Then

            If CInt(txtEmailsSeleccionados.Text) > 0 Then activar = True

        End If

    End Sub

    ''' <summary>
    ''' Checking writes "No" on every row, which marks it for sending; unchecking blanks the mark.
    ''' The selected count goes into txtEmailsSeleccionados.
    ''' </summary>
    Private Sub chkMarcarTodos_CheckedChanged(sender As Object, e As EventArgs) Handles chkMarcarTodos.CheckedChanged
        For Each fila As DataGridViewRow In grid_Facturas.Rows
            fila.Cells("Enviar").Value = IIf(chkMarcarTodos.Checked, "No", "")
        Next

        If chkMarcarTodos.Checked Then
            txtEmailsSeleccionados.Text = grid_Facturas.RowCount
        Else
            txtEmailsSeleccionados.Text = 0
        End If
    End Sub

    ''' <summary>
    ''' Moves the bar one step per tick and wraps from 100 back to 0 as a running activity
    ''' indicator.
    ''' </summary>
    Private Sub tmrEspera_Tick(sender As Object, e As EventArgs) Handles tmrEspera.Tick
        If ProgressBar1.Value = 100 Then
            ProgressBar1.Value = 0
        Else
            ProgressBar1.Value = ProgressBar1.Value + 1
        End If
    End Sub

    ''' <summary>
    ''' Invoice view: resets the list and grid, sets esTicket False, then loads rectifications,
    ''' invoices and the per-user date grid in that order; txtCantidad shows the resulting row
    ''' count.
    ''' </summary>
    Private Sub btnFactura_Click(sender As Object, e As EventArgs) Handles btnFactura.Click

        cmdEnviarEmail.Visible = False
        btnFactura.BackColor = col.ObtenerColor_Foco
        btnTicket.BackColor = col.ObtenercolorFondoBoton

        If listadoRetenciones.Count > 0 Then
            listadoRetenciones.Clear()
        End If
        If grid_Facturas.Rows.Count > 0 Then
            grid_Facturas.Rows.Clear()
        End If

        esTicket = False
        CargarFacturasRectificativas()
        CargarFacturas()
        cargarGridFacturasFechasPorUsuario()
        txtCantidad.Text = grid_Facturas.Rows.Count
    End Sub
    ''' <summary>
    ''' Ticket view: the first two modo groups make the same calls; other modes load the dated grid
    ''' instead of CargarDatos.
    ''' </summary>
    Private Sub btnTicket_Click(sender As Object, e As EventArgs) Handles btnTicket.Click

        cmdEnviarEmail.Visible = False
        btnFactura.BackColor = col.ObtenercolorFondoBoton
        btnTicket.BackColor = col.ObtenerColor_Foco

        If listadoRetenciones.Count > 0 Then
            listadoRetenciones.Clear()
        End If
        If grid_Facturas.Rows.Count > 0 Then
            grid_Facturas.Rows.Clear()
        End If

        esTicket = True
        modo = modo.ToLower
        If modo.Contains("august") Or modo.Contains("leroy") Or modo.Contains("fashionadicct") Then
            CargarDatos()
            cmdMostrarReporte()
        ElseIf modo.Contains("jmp") Or modo.Contains("vade") Then
            CargarDatos()
            cmdMostrarReporte()
        Else
            cargarGridFacturasFechas()
            cmdMostrarReporte()

        End If
        txtCantidad.Text = grid_Facturas.Rows.Count
    End Sub

    ''' <summary>
    ''' Reloads whichever view esTicket says is active.
    ''' </summary>
    Private Sub Button10_Click(sender As Object, e As EventArgs) Handles Button10.Click
        If esTicket Then
            btnTicket_Click(btnTicket, Nothing)
        Else
            btnFactura_Click(btnFactura, Nothing)
        End If
    End Sub

End Class
