' Handles the buttons of a form that lists invoices or tickets and sends them. The fields
' esTicket, FiltroT and cadFiltro record the current mode and filters, and each refresh handler
' reads them to pick which display routines refill grid_Facturas. The same two filter fields also
' go to the TicketBai sales listing. cola, posicion and numRegistros drive batch sending, and each
' batch runs on a background thread while the UI thread waits and pumps messages. fichero_cobros
' is opened by AbroConexionInformes and closed in the listing handler's Finally block.
Imports System.IO
Imports System.Threading
Imports Microsoft.VisualBasic.FileIO.FileSystem
Partial Public Class frmConsultaFacturas
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Supplies the focus and background colours that mark which of btnFactura and btnTicket is
    ''' active.
    ''' </summary>
    Dim fic As ColorearNet  'Gestion de colores y formatos
    ''' <summary>
    ''' Queue of ids for batch sending. EnviarLoteFacturasRectificativas reads it from index
    ''' posicion, up to numRegistros items at a time.
    ''' </summary>
    Dim cola As List(Of String)
    Dim posicion As Integer
    Dim numRegistros As Integer
    Dim mEnvio As EnviarFacturaPV_R
    ''' <summary>
    ''' True in ticket mode and False in invoice mode. It is set only by btnFactura and btnTicket,
    ''' and it decides both the refresh routines and the id column read in cmdEnviar_Click.
    ''' </summary>
    Dim esTicket As Boolean
    Dim bindingSource1 As BindingSource
    Friend fichero_cobros As OleDb.OleDbConnection
    ''' <summary>
    ''' Status filter passed to the sales listing; the three filter buttons set it to "Rechazados",
    ''' "Pendientes de enviar" or empty.
    ''' </summary>
    Dim FiltroT As String
    ''' <summary>
    ''' Document-type filter ("ANULADA", "RECTIFICATIVA" or empty). It stays set until one of the
    ''' three status filter buttons clears it.
    ''' </summary>
    Dim cadFiltro As String
    Private Sub cmd_Salir_Click(sender As Object, e As EventArgs) Handles cmd_Salir.Click
        Me.Close()
    End Sub
    ''' <summary>
    ''' Builds the TicketBai sales listing for a date and time range chosen in frmFechas. The
    ''' listing class depends on tipo_programa, and nothing is produced if the dialog is cancelled.
    ''' </summary>
    Private Sub cmdEnviarEmail_Click(sender As Object, e As EventArgs) Handles cmdEnviarEmail.Click
        'Annadido para obtener el path de la carpeta Temp y Backup
        AbroConexionInformes()
        Try

        ' Half the gap between the outer width and the client width, taken as the border size. For
        ' example, Width 816 and ClientSize.Width 800 give 8.
        Dim int_Padding As Integer = (Me.Width - ClientSize.Width) / 2
        ' Screen position just under the botones panel, offset by the border, the header and 23
        ' pixels. It is passed with the panel size so the listing can place itself there.
        Dim pto2 As New Point((int_Padding + Me.Left) + botones.Left, (int_Padding + Me.Top) + cabecera.Top + botones.Top + 23)
        Dim tam As New Size(botones.Size.Width, botones.Size.Height)

        ' The substring checks are case-insensitive and the first match wins, so a type containing
        ' both "hostal" and "fotografo" takes this branch.
        If tipo_programa.ToLower.Contains("peluqueria") Or tipo_programa.ToLower.Contains("hostal") Or tipo_programa.ToLower.Contains("reserva_salas") Then
            Dim mListado_Ventas_TicketBai As New Listado_Ventas_R(con, fichero_cobros, pto2, tam, fic, Principal.tam, "VENTAS_TICKETBAI.TXT", tipo_programa, False)
            Dim ff0 As New frmFechas(False)
            If ff0.ShowDialog = DialogResult.OK Then
                mListado_Ventas_TicketBai.CrearListadoVentasTicketBai(ff0.mFMin, ff0.mFMax, ff0.mHMin, ff0.mHMax, FiltroT, cadFiltro)
            End If

        ElseIf tipo_programa.ToLower.Contains("fotografo") Or tipo_programa.ToLower.Contains("multitarifas") Then
            Dim mListado_Ventas_TicketBai As New Listado_Ventas_F(con, fichero_cobros, pto2, tam, fic, Principal.tam, "VENTAS_TICKETBAI.TXT", tipo_programa, False)
            Dim ff0 As New frmFechas(False)
            If ff0.ShowDialog = DialogResult.OK Then
                mListado_Ventas_TicketBai.CrearListadoVentasTicketBai(ff0.mFMin, ff0.mFMax, ff0.mHMin, ff0.mHMax, FiltroT, cadFiltro)
            End If

        Else
            Dim mListado_Ventas_TicketBai As New Listado_Ventas_T(con, fichero_cobros, pto2, tam, fic, Principal.tam, "VENTAS_TICKETBAI.TXT", tipo_programa, False)
            Dim ff0 As New frmFechas(False)
            If ff0.ShowDialog = DialogResult.OK Then
                mListado_Ventas_TicketBai.CrearListadoVentasTicketBai(ff0.mFMin, ff0.mFMax, ff0.mHMin, ff0.mHMax, FiltroT, cadFiltro)
            End If
        End If
        Finally
        ' Closes the connection opened by AbroConexionInformes whether the dialog was accepted,
        ' cancelled or the listing threw.
        fichero_cobros.Close()
        End Try

    End Sub
    ''' <summary>
    ''' Each call replaces fichero_cobros with a new connection that is already open. It points to
    ''' Informes_facturas.accdb in the application folder, through the ACE OLEDB provider.
    ''' </summary>
    Public Sub AbroConexionInformes()
        Dim DB As String = "Provider=Microsoft.ACE.OLEDB.12.0;data source=" & Application.StartupPath & "\Informes_facturas.accdb"
        fichero_cobros = New OleDb.OleDbConnection(DB)
        fichero_cobros.Open()
    End Sub
    ''' <summary>
    ''' Joins the next batch of queued ids with commas, sends it, then advances posicion. Example: 7
    ''' queued ids, posicion 5 and numRegistros 3 give "id5,id6", posicion becomes 7, and the label
    ''' reads "7 de 7".
    ''' </summary>
    Private Sub EnviarLoteFacturasRectificativas()
        Dim cad As String = ""
        Dim Espera As Integer = 0
        Do While Espera < numRegistros And posicion + Espera < cola.Count
            cad &= cola(posicion + Espera) & ","
            Espera += 1
        Loop
        ' Drops the trailing comma. At least one id must remain, with numRegistros above zero, or
        ' cad is empty and Substring gets length -1 and throws.
        cad = cad.Substring(0, cad.Length - 1)
        enviaFacturas(cad)
        posicion += Espera
        lblCuentaEnvios.Text = posicion & " " & "de" & " " & cola.Count
    End Sub

    ''' <summary>
    ''' Runs EnviarFacturaPV_R.Enviar on mThreadCarga for the comma-separated id list. The wait
    ''' panel is shown in both cases, but only when ventana is True does this method block until the
    ''' thread ends.
    ''' </summary>
    Private Sub enviaFacturas(ByVal eli As String, Optional ByVal ventana As Boolean = True)
        ' Envio de lotes de facturas en segundo plano
        frEspera.Visible = True
        mEnvio = New EnviarFacturaPV_R(bd, eli, False)
        mThreadCarga = New Thread(AddressOf mEnvio.Enviar)
        ' Blocks the UI thread for five seconds before the send thread starts.
        System.Threading.Thread.Sleep(5000)
        mThreadCarga.Start()
        If ventana Then
            frEspera.Visible = True
            tmrEspera.Enabled = True
            Dim seguir As Boolean = True
            ' Busy-waits on IsAlive and calls DoEvents so the form repaints and tmrEspera keeps
            ' animating. The timer and panel are turned off on the pass that sees the thread has
            ' ended.
            Do While seguir
                seguir = mThreadCarga.IsAlive
                Application.DoEvents()
                If Not seguir Then
                    tmrEspera.Enabled = False
                    frEspera.Visible = False
                End If
            Loop
        End If
        cmdEnviarEmail.Visible = False
    End Sub
    Private Sub cmdBorrarDatos_Click(sender As Object, e As EventArgs)

    End Sub
    Private Sub cmdBorrarFacturas_Click(sender As Object, e As EventArgs)
    End Sub

    ''' <summary>
    ''' Moves the bar forward one step per tick and wraps from 100 back to 0, so it loops for as
    ''' long as the send runs.
    ''' </summary>
    Private Sub tmrEspera_Tick(sender As Object, e As EventArgs) Handles tmrEspera.Tick
        If progreso.Value = 100 Then
            progreso.Value = 0
        Else
            progreso.Value += 1
        End If
    End Sub
    ''' <summary>
    ''' Switches to invoice mode, highlights this button, then reloads the grid through the invoice
    ''' display routines.
    ''' </summary>
    Private Sub btnFactura_Click(sender As Object, e As EventArgs) Handles btnFactura.Click
        btnFactura.BackColor = fic.ObtenerColor_Foco
        btnTicket.BackColor = fic.ObtenercolorFondoBoton
        esTicket = False
        If grid_Facturas.RowCount > 0 Then grid_Facturas.Rows.Clear()
        MuestraFacturasPendientes_R()
        MuestraFacturasAEnviar()
        cargaGridAFacturar()
    End Sub
    Private Sub btnTicket_Click(sender As Object, e As EventArgs) Handles btnTicket.Click
        btnFactura.BackColor = fic.ObtenercolorFondoBoton
        btnTicket.BackColor = fic.ObtenerColor_Foco
        esTicket = True
        If grid_Facturas.RowCount > 0 Then grid_Facturas.Rows.Clear()
        ' Peluqueria and hostal types use the ticket routines; every other type uses the TPV
        ' routine.
        If tipo_programa.ToUpper.Contains("PELUQUERIA") Or tipo_programa.ToUpper.Contains("HOSTAL") Then
            MuestraTicketsPendientes_R()
            CargarTicketsNoEnviados()
        Else
            MuestraFacturasPendientesTPV_R()
        End If
    End Sub
    ''' <summary>
    ''' Reloads the grid for the current mode without changing either filter, using the same routine
    ''' choice as the mode buttons.
    ''' </summary>
    Private Sub Button10_Click(sender As Object, e As EventArgs) Handles Button10.Click
        If grid_Facturas.RowCount > 0 Then grid_Facturas.Rows.Clear()
        If esTicket = False Then
            MuestraFacturasPendientes_R()
            MuestraFacturasAEnviar()
            cargaGridAFacturar()
        Else
            If tipo_programa.ToUpper.Contains("PELUQUERIA") Or tipo_programa.ToUpper.Contains("HOSTAL") Then
                MuestraTicketsPendientes_R()
                CargarTicketsNoEnviados()
            Else
                MuestraFacturasPendientesTPV_R()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Clears cadFiltro and shows only rejected items, then reloads as in Button10_Click.
    ''' </summary>
    Private Sub btnFiltroRechazados_Click(sender As Object, e As EventArgs) Handles btnFiltroRechazados.Click
        cadFiltro = ""
        FiltroT = "Rechazados"
        If grid_Facturas.RowCount > 0 Then grid_Facturas.Rows.Clear()
        If esTicket = False Then
            MuestraFacturasPendientes_R()
            MuestraFacturasAEnviar()
            cargaGridAFacturar()
        Else
            If tipo_programa.ToUpper.Contains("PELUQUERIA") Or tipo_programa.ToUpper.Contains("HOSTAL") Then
                MuestraTicketsPendientes_R()
                CargarTicketsNoEnviados()
            Else
                MuestraFacturasPendientesTPV_R()
            End If
        End If
    End Sub
    Private Sub btnFiltroRecibidos_Click(sender As Object, e As EventArgs) Handles btnFiltroRecibidos.Click
        cadFiltro = ""
        FiltroT = "Pendientes de enviar"
        If grid_Facturas.RowCount > 0 Then grid_Facturas.Rows.Clear()
        If esTicket = False Then
            MuestraFacturasPendientes_R()
            MuestraFacturasAEnviar()
            cargaGridAFacturar()
        Else
            If tipo_programa.ToUpper.Contains("PELUQUERIA") Or tipo_programa.ToUpper.Contains("HOSTAL") Then
                MuestraTicketsPendientes_R()
                CargarTicketsNoEnviados()
            Else
                MuestraFacturasPendientesTPV_R()
            End If
        End If
    End Sub

    Private Sub btnFiltroTodos_Click(sender As Object, e As EventArgs) Handles btnFiltroTodos.Click
        cadFiltro = ""
        FiltroT = ""
        If grid_Facturas.RowCount > 0 Then grid_Facturas.Rows.Clear()
        If esTicket = False Then
            MuestraFacturasPendientes_R()
            MuestraFacturasAEnviar()
            cargaGridAFacturar()
        Else
            If tipo_programa.ToUpper.Contains("PELUQUERIA") Or tipo_programa.ToUpper.Contains("HOSTAL") Then
                MuestraTicketsPendientes_R()
                CargarTicketsNoEnviados()
            Else
                MuestraFacturasPendientesTPV_R()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Filters bindingSource1 with a LIKE pattern on one column and returns how many rows match. It
    ''' returns 0 when there is no data source or when the filter throws, and then the error is
    ''' shown in a message box.
    ''' </summary>
    Public Function Filtrar_DataGridView(ByVal texto As String, ByVal campo As String, ByVal DataGridView As DataGridView) As Integer

        If bindingSource1.DataSource Is Nothing Then
            Return 0
        End If

        Try
            ' Filtra los datos por el campo especificado.
            Dim filter As String = String.Empty

            ' Verifica si el campo de texto buscar contiene el texto escrito.
            If texto.Length > 0 Then
                ' Crea el patron de validacion que se usara para mostrar los nombres
                ' que coinciden con los caracteres que se van ingresando.
                filter = String.Format("{0} LIKE '%{1}%'", campo, texto.Replace("'", "''"))
            End If

            bindingSource1.Filter = filter
            DataGridView.DataSource = bindingSource1.DataSource
            Return bindingSource1.Count
        Catch ex As Exception
            MsgBox(ex.Message.ToString, MsgBoxStyle.Critical)
        End Try

        Return 0
    End Function

    ''' <summary>
    ''' Sets the annulled filter and reloads only the to-invoice grid. FiltroT and the other
    ''' routines are left untouched.
    ''' </summary>
    Private Sub btnAnuladas_Click(sender As Object, e As EventArgs) Handles btnAnuladas.Click
        cadFiltro = "ANULADA"
        If grid_Facturas.RowCount > 0 Then grid_Facturas.Rows.Clear()
        cargaGridAFacturar()
    End Sub
    ''' <summary>
    ''' Sets the rectifying filter and reloads only through MuestraFacturasAEnviar.
    ''' </summary>
    Private Sub btnRectificados_Click(sender As Object, e As EventArgs) Handles btnRectificados.Click
        cadFiltro = "RECTIFICATIVA"
        If grid_Facturas.RowCount > 0 Then grid_Facturas.Rows.Clear()
        MuestraFacturasAEnviar()
    End Sub
    Private Sub Button5_Click(sender As Object, e As EventArgs) Handles Button5.Click
        Dim F As New frmListaErrores(bd)
        F.ShowDialog()
    End Sub

    Private Sub TextBox1_GotFocus(sender As Object, e As EventArgs) Handles TextBox1.GotFocus
        TextBox1.SelectAll()
    End Sub
    Private Sub TextBox1_TextChanged(sender As Object, e As EventArgs) Handles TextBox1.TextChanged
    End Sub
    ''' <summary>
    ''' State read by cmdComprobar_Click: a document type, whether its file exists, and a PDF path.
    ''' </summary>
    Dim tipoFactura As String
    Dim existeFichero As Boolean
    Dim pdfActual As String
    ''' <summary>
    ''' Opens the file through AbrirFichero only when it exists and the type is "Factura". Otherwise
    ''' it opens pdfActual through the shell if a path is set.
    ''' </summary>
    Private Sub cmdComprobar_Click(sender As Object, e As EventArgs) Handles btnComprobar.Click
        If existeFichero = True And tipoFactura = "Factura" Then
            AbrirFichero()
        Else
            If pdfActual.Length > 0 Then Process.Start(pdfActual)
        End If
    End Sub
    ''' <summary>
    ''' Asks for text in an input box and shows cmdAceptar only if the answer exactly matches a
    ''' second string read from the same lookup.
    ''' </summary>
    Private Sub LblRehacer_Click(ByVal sender As Object, ByVal e As EventArgs) Handles LblRehacer.Click
        Dim cadRespuesta As String
        cadRespuesta = InputBox(A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(190840), "", "")
        If cadRespuesta = A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(190863) Then
            cmdAceptar.Visible = True
        End If
    End Sub
    ''' <summary>
    ''' Needs an internet connection. It updates a local table once for every row in the grid, then
    ''' starts the automatic TicketBai send with -1 and the looked-up text.
    ''' </summary>
    Private Sub cmdEnviar_Click(sender As Object, e As EventArgs) Handles cmdAceptar.Click
        If Not FuncionesComunes.TieneConexionAInternet Then
            MsgBox(A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(82619), MsgBoxStyle.Information, A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(83009))
        Else
            Dim idFacturaModificar As Long = -1
            Dim texto As String
            texto = A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(84839)

            For Each row As DataGridViewRow In grid_Facturas.Rows
                If Not esTicket Then
                    ' The id column differs between invoice and ticket mode. CLng throws if that
                    ' cell is empty or not numeric.
                    idFacturaModificar = CLng(row.Cells(A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(82606)).Value)
                Else
                    idFacturaModificar = CLng(row.Cells(A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(177845)).Value)
                End If

                Dim consulta As String = ""
                consulta = A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(189872)

                ' The filter joins a lookup string, the row id, another lookup string and 1 for
                ' invoices or 2 for tickets, so the update only reaches records of the current
                ' kind.
                Dim strFiltro As String = A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(16098) & idFacturaModificar & A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(11100) & IIf(esTicket = False, 1, 2)

                Dim nombreTabla = A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(12678)
                bd.Update_BD_Local(nombreTabla, consulta, "", False, strFiltro, False, "", "", "", -1)
            Next
            ' The send routine is chosen by tipo_programa in the same first-match order as the
            ' listing. A third routine covers every other type.
            If tipo_programa.ToLower.Contains("peluqueria") Or tipo_programa.ToLower.Contains("hostal") Or tipo_programa.ToLower.Contains("reserva_salas") Then
                EnvioAutomaticoTicketbai(-1, texto, esTicket)

            ElseIf tipo_programa.ToLower.Contains(A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(82548)) Or tipo_programa.ToLower.Contains(A.c8bc10cb5d25b7161c1a6f181b2f5607a.c2116125bdef47f9f4bdc5304693b00c1(82573)) Or tipo_programa.ToLower.Contains("multitarifas") Then
                EnvioAutomaticoTicketbai_Facturacion(-1, texto, esTicket)
            Else
                EnvioAutomaticoTicketbai_tpv(-1, texto, esTicket)
            End If

        End If
    End Sub
End Class
