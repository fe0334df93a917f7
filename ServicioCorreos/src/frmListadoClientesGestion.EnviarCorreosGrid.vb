Imports System.Threading
Imports System.Text
Imports System.Text.RegularExpressions
Imports System.Drawing.Imaging
Imports System.Data.SqlClient
Imports System.ServiceModel
Imports CodeLookup

Partial Public Class frmListadoClientesGestion
    Inherits System.Windows.Forms.Form


    '**********************************************
    '*************** ENVIO PROMO GESTION **********
    '**********************************************
    Private Sub EnviarCorreosGrid()
        'Captar el programa deseado
        If (MsgBox(StringTable2.GetString(126957), MsgBoxStyle.OkCancel) = MsgBoxResult.Ok) Then
            ' The sender depends on which table string EntornoActual contains, and the first match
            ' wins. The same three-way choice appears in EnviarCorreoEnHilo and
            ' OnEnviarPruebaClick.
            If EntornoActual.Contains(StringTable2.GetString(120423)) Then
                RemitenteCorreo = StringTable2.GetString(126988)
            ElseIf EntornoActual.Contains(StringTable2.GetString(120488)) Then
                RemitenteCorreo = StringTable2.GetString(127039)
            Else
                RemitenteCorreo = StringTable2.GetString(99928)
            End If

            ' The counter restarts for each batch, so txtEnviados shows only the emails sent by
            ' this run.
            _sentCount = 0
            'Recorrer Grid y si tiene envio, enviar
            For Each row As DataGridViewRow In grid_Clientes.Rows
                ' Only rows whose marker cell equals this table string are sent. All other rows
                ' are skipped and keep their color.
                If row.Cells(StringTable2.GetString(122987)).Value = StringTable2.GetString(100831) Then
                    ' A NULL address becomes an empty string, and the row is still sent and
                    ' logged.
                    Dim email As String = IIf(IsDBNull(row.Cells(StringTable2.GetString(121909)).Value), "", row.Cells(StringTable2.GetString(121909)).Value)
                    ' Each row gets its own sender object, and the call blocks the UI thread until
                    ' that send returns.
                    Dim emailRemitente As New EnviarCorreo(_database, RemitenteCorreo, AsuntoCorreo, PlantillaCorreo, email, Nothing, FirmaCorreo, AsuntoCorreo, txtNomCorreo.Text)
                    emailRemitente.EnviarSendGridPromoGestion()


                    ' The history row uses -1 as the recipient code and 1 as the employee code,
                    ' with the subject appended to the description.
                    GuardarHistoricoEnvios(-1, StringTable2.GetString(127086), email, StringTable2.GetString(127089) & AsuntoCorreo, 1)

                    Dim sentencia As String = ""
                    ' Records the address and today's short date in the local table, with quotes
                    ' in the address doubled.
                    sentencia = StringTable2.GetString(126942) & (Replace(email, "'", "''")) & StringTable2.GetString(270)
                    sentencia += StringTable2.GetString(100074) & System.DateTime.Now.ToShortDateString() & StringTable2.GetString(270)
                    _database.Insert_BD_Local(StringTable2.GetString(127128), sentencia, "")

                    _sentCount += 1
                    ' Refresh repaints the counter at once, since the loop holds the UI thread and
                    ' the screen would not update otherwise.
                    txtEnviados.Text = _sentCount
                    txtEnviados.Refresh()
                    row.DefaultCellStyle.BackColor = Drawing.Color.LightGreen
                End If
            Next

            'tiempo de espera
            tmrEspera.Enabled = False
            frEspera.Visible = False
            txtEnviados.Text = _sentCount
            txtEnviados.Refresh()
            MsgBox(StringTable2.GetString(127169), MsgBoxStyle.OkOnly)
            ' The label runs the total count query again, so it includes the rows just written.
            lblRegistrosBD.Text = StringTable2.GetString(124483) & TotalNumEnviosBD()

        End If

    End Sub

    ''' <summary>
    ''' Reads the current history code, writes that code plus one back through Update_BD_Local, and
    ''' returns the code it read. For example, a stored 15 returns 15 and leaves 16 for the next
    ''' call. When the query gives no row, it returns 1 and writes nothing back.
    ''' </summary>
    Private Function ObtenerSiguienteCodigoHistorico() As Long
        Dim cod As Long = 1
        Dim strSql As String = StringTable2.GetString(81)
        Dim dat_Sql As DataTableReader = _database.ConsultaBD_DataTableReader(strSql)

        If dat_Sql.Read Then
            cod = dat_Sql(StringTable2.GetString(213))
            _database.Update_BD_Local(StringTable2.GetString(224), StringTable2.GetString(257) & (cod + 1) & StringTable2.GetString(270), StringTable2.GetString(273))
        End If

        Return cod

    End Function

    ''' <summary>
    ''' Each call takes a new code from ObtenerSiguienteCodigoHistorico, so every history row uses
    ''' up one number even if the insert that follows fails.
    ''' </summary>
    Public Sub GuardarHistoricoEnvios(codDestinatario As Long, tipoDestinatario As String, direccion As String, descripcion As String, codEmpleado As Long)
        Dim strFormato As String = StringTable2.GetString(653)
        ' The statement is built as text, with each fragment followed by the same separator
        ' string. Only the address and the description have single quotes doubled; the other
        ' values go in as they are.
        Dim sentencia As String = StringTable2.GetString(322) & ObtenerSiguienteCodigoHistorico() & StringTable2.GetString(270)
        sentencia += StringTable2.GetString(341) & codDestinatario & StringTable2.GetString(270)
        sentencia += StringTable2.GetString(364) & tipoDestinatario & StringTable2.GetString(270)
        sentencia += StringTable2.GetString(389) & Replace(direccion, "'", "''") & StringTable2.GetString(270)
        ' The date uses the format string read just above, and the time uses the short time
        ' pattern of the current culture.
        sentencia += StringTable2.GetString(410) & System.DateTime.Now.ToString(strFormato) & StringTable2.GetString(270)
        sentencia += StringTable2.GetString(423) & System.DateTime.Now.ToShortTimeString & StringTable2.GetString(270)
        sentencia += StringTable2.GetString(434) & Replace(descripcion, "'", "''") & StringTable2.GetString(270)
        sentencia += StringTable2.GetString(469) & codEmpleado & StringTable2.GetString(270)

        _database.Insert_BD_Local(StringTable2.GetString(494), sentencia, "")
    End Sub

    ''' <summary>
    ''' Unlike EnviarCorreosGrid, the send runs on a worker thread. The sender object is kept in
    ''' EnviadorCorreo and the thread in mThreadCarga.
    ''' </summary>
    Private Sub EnviarCorreoEnHilo(pDestinatario As String, Optional pEspera As Boolean = True)
        'Captar el programa deseado
        If EntornoActual.Contains(StringTable2.GetString(120423)) Then
            RemitenteCorreo = StringTable2.GetString(126988)
        ElseIf EntornoActual.Contains(StringTable2.GetString(120488)) Then
            RemitenteCorreo = StringTable2.GetString(127039)
        Else
            RemitenteCorreo = StringTable2.GetString(99928)
        End If

        EnviadorCorreo = New EnviarCorreo(_database, RemitenteCorreo, AsuntoCorreo, PlantillaCorreo, pDestinatario, Nothing, FirmaCorreo, AsuntoCorreo, txtNomCorreo.Text)

        mThreadCarga = New Thread(AddressOf EnviadorCorreo.EnviarSendGridPromoGestion)

        ' The pause runs on the calling thread, before the worker starts.
        Thread.Sleep(1000)
        mThreadCarga.Start()

        ' With pEspera False, the method returns without waiting for the worker, which may still
        ' be sending.
        If pEspera Then
            'Cosas si espera
            frEspera.Visible = True
            tmrEspera.Enabled = True

            Dim isAliveThread As Boolean = True
            ' Polls the worker and pumps messages with DoEvents, so the form keeps painting. Other
            ' UI events can also run during the wait. The wait panel is hidden on the first pass
            ' that finds the worker finished.
            Do
                isAliveThread = mThreadCarga.IsAlive
                Application.DoEvents()
                If (Not isAliveThread) Then

                    'tiempo de espera
                    tmrEspera.Enabled = False
                    frEspera.Visible = False
                    txtEnviados.Text = _sentCount
                    txtEnviados.Refresh()
                End If
            Loop While isAliveThread
        End If


        'Fin cosas si espera
        cmdEnviarEmail.Visible = False
        ' Reloads the account labels once sending is over, or right away when not waiting.
        CargarDatos()
    End Sub

    ''' <summary>
    ''' Actualizar los créditos restantes en el servidor.
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub ActualizarCreditosServicio()
        'Hay que actualizar los créditos que tiene la empresa.

        'ACTUALIZAR CREDITOS EN EL SERVIDOR.
        Dim tcpBinding As BasicHttpBinding = New BasicHttpBinding()
        ' The binding and the endpoint address are built on each call, and the address comes from
        ' the table.
        Dim tcpEndpoint As EndpointAddress = New EndpointAddress(StringTable2.GetString(99254))
        Dim factory As New ChannelFactory(Of ServicioCorreosWCF.IService1)(tcpBinding, tcpEndpoint)

        Dim channel As ServicioCorreosWCF.IService1 = factory.CreateChannel()
        Try
            ' Credits are sent to the service only when EstaActivo returns True. The amount sent
            ' is the number of entries in ListaDestinatarios.
            If channel.EstaActivo Then
                Dim res = channel.ActualizarCreditos(ClaveServicio, ListaDestinatarios.Count)
            End If
            CType(channel, IClientChannel).Close()
            factory.Close()
        Finally
            CType(channel, IClientChannel).Abort()
            factory.Abort()
        End Try

        'ACTUALIZAR CREDITOS EN LOCAL.
        Dim creditosUsados As Integer = _database.GrabacionBD(StringTable2.GetString(123424) & ListaDestinatarios.Count & StringTable2.GetString(123568) & ListaDestinatarios.Count)

        Dim mensajeSMTP As String = ""
        Dim contador As Integer = 0
        ' Every recipient's record shares this one code, taken once before the loop, and each is
        ' saved with state 101 and the subject as its type.
        Dim idCorreos As Integer = ObtenerSiguienteCodigoRegistro()
        For Each direccion As String In ListaDestinatarios
            GuardarRegistroCorreos(idCorreos, _
                                    RemitenteCorreo, _
                                    direccion, _
                                    AsuntoCorreo, _
                                    PlantillaCorreo, _
                                    101, _
                                    AsuntoCorreo)


        Next
    End Sub


    Public Sub GuardarRegistroCorreos(codigo As Integer, _
                                  remitente As String, _
                                  destinatario As String, _
                                  asunto As String, _
                                  mensaje As String, _
                                  estado As Integer, _
                                  Optional tipo As String = "Puntual", _
                                  Optional cliente As Long = -1)

        ' The cleaned text also has one table string swapped for another. Text longer than 50
        ' characters is cut to its first 49, while text of exactly 50 is kept whole. For example,
        ' 60 characters become 49.
        Dim mensajeLimpiado As String = LimpiarHtml(mensaje)
        mensajeLimpiado = mensajeLimpiado.Replace(StringTable2.GetString(32763), StringTable2.GetString(32760))
        If (mensajeLimpiado.Length > 50) Then mensajeLimpiado = mensajeLimpiado.Substring(0, 49)

        Dim strSentencia As String = ""
        strSentencia = StringTable2.GetString(99979) & codigo & StringTable2.GetString(270)
        strSentencia += StringTable2.GetString(99994) & Replace(remitente, "'", "''") & StringTable2.GetString(270)
        strSentencia += StringTable2.GetString(100015) & Replace(destinatario, "'", "''") & StringTable2.GetString(270)
        strSentencia += StringTable2.GetString(100042) & Replace(asunto, "'", "''") & StringTable2.GetString(270)
        ' Unlike the other text fields, the cleaned message is inserted without its quotes
        ' doubled.
        strSentencia += StringTable2.GetString(100057) & mensajeLimpiado & StringTable2.GetString(270)
        strSentencia += StringTable2.GetString(100074) & System.DateTime.Now.ToShortDateString() & StringTable2.GetString(270)
        strSentencia += StringTable2.GetString(100087) & System.DateTime.Now.ToShortTimeString & StringTable2.GetString(270)
        strSentencia += StringTable2.GetString(100098) & estado & StringTable2.GetString(270)
        strSentencia += StringTable2.GetString(100113) & cliente & StringTable2.GetString(270)
        strSentencia += StringTable2.GetString(100130) & tipo & StringTable2.GetString(270)
        _database.Insert_BD_Local(StringTable2.GetString(100162), strSentencia, "")


    End Sub

    Public Function LimpiarHtml(html As String) As String
        Try
            ' The pattern comes from the table, and matches are replaced with nothing. Any
            ' exception, such as a null input to Regex.Replace, makes the result an empty string.
            LimpiarHtml = Regex.Replace(html, StringTable2.GetString(100193), "")
        Catch ex As Exception
            LimpiarHtml = String.Empty
        End Try
    End Function

    ''' <summary>
    ''' Returns the stored value plus one. A stored 7 gives 8. A missing row or a NULL value gives
    ''' 1, and a result of 0 is raised to 1, so a stored -1 also gives 1.
    ''' </summary>
    Private Function ObtenerSiguienteCodigoRegistro() As Integer
        Dim cod As Integer = 1
        Dim strSql As String = StringTable2.GetString(100204)
        Dim dat_Sql As DataTableReader = _database.ConsultaBD_DataTableReader(strSql)

        If dat_Sql.Read Then

            If Not IsDBNull(dat_Sql(StringTable2.GetString(100295))) Then
                cod = IIf(IsDBNull(dat_Sql(StringTable2.GetString(100295))), 1, Integer.Parse(dat_Sql(StringTable2.GetString(100295)).ToString()) + 1)
            End If

        Else
            cod = 1
        End If
        If cod = 0 Then
            cod = 1
        End If
        dat_Sql.Close()
        Return cod

    End Function

    ''' <summary>
    ''' Returns an empty string when no row is found or the column is NULL. At form load the result
    ''' becomes RemitenteCorreo.
    ''' </summary>
    Private Function ObtenerTextoConsulta() As String
        Dim cadena As String = ""
        Dim strSql As String = StringTable2.GetString(113070)
        Dim dat_Sql As DataTableReader = _database.ConsultaBD_DataTableReader(strSql)

        If dat_Sql.Read Then
            cadena = IIf(IsDBNull(dat_Sql(StringTable2.GetString(99241))), "", dat_Sql(StringTable2.GetString(99241)))

        End If

        dat_Sql.Close()
        Return cadena

    End Function 'ObtenerTextoConsulta

    ''' <summary>
    ''' This handler has no body, so changing the combo selection alone does not reload the grid.
    ''' </summary>
    Private Sub OnFormLoad2(sender As Object, e As EventArgs) Handles cbTipoPrograma.SelectedIndexChanged

    End Sub


    ''' <summary>
    ''' Returns 0 when there is no data source or an error is shown. Otherwise it returns the number
    ''' of rows that pass the filter.
    ''' </summary>
    Public Function Filtrar(ByVal BindingSource As BindingSource, ByRef DataGridView As DataGridView) As Integer

        If BindingSource.DataSource Is Nothing Then
            Return 0
        End If
        Try
            ' When the box is empty, FiltroEnvios keeps whatever value it had before, so the
            ' earlier filter is applied again.
            If txtNroEnvios.Text.Length > 0 Then
                FiltroEnvios = StringTable2.GetString(127204) & txtNroEnvios.Text
            End If
            BindingSource.Filter = FiltroEnvios
            DataGridView.DataSource = BindingSource.DataSource
            Return BindingSource.Count
        Catch ex As Exception
            MsgBox(ex.Message.ToString(), MsgBoxStyle.Critical)
        End Try

        Return 0

    End Function

    Private Sub OnNroEnviosChanged(sender As Object, e As EventArgs) Handles txtNroEnvios.TextChanged
        ' TryParse guards against text that is not a whole number, such as a pasted value; in that
        ' case nothing is counted. An empty box shows the prompt text instead.
        If txtNroEnvios.Text.Length > 0 Then
            Dim nroEnvios As Integer
            If Integer.TryParse(txtNroEnvios.Text, nroEnvios) Then LoadShipmentCounts(nroEnvios)
        Else
            Label14.Text = StringTable2.GetString(127227)
        End If
    End Sub

    Private Sub OnNroEnviosKeyPress(sender As Object, e As KeyPressEventArgs) Handles txtNroEnvios.KeyPress
        Dim comprobacion As New Comprobaciones.Comprobaciones
        e.KeyChar = comprobacion.textoSoloNumeros(e.KeyChar)
    End Sub

    ''' <summary>
    ''' Stores the combo text first, because cargarGridClientes reads TipoProgramaSeleccionado to
    ''' decide the program filter.
    ''' </summary>
    Private Sub OnTipoProgramaChanged(sender As Object, e As EventArgs) Handles Button2.Click
        TipoProgramaSeleccionado = cbTipoPrograma.Text
        cargarGridClientes()
    End Sub

    Private Sub OnEnviarPruebaClick(sender As Object, e As EventArgs) Handles Button3.Click
        'Enviar email de prueba
        If (MsgBox(StringTable2.GetString(127254), MsgBoxStyle.OkCancel) = MsgBoxResult.Ok) Then

            If EntornoActual.Contains(StringTable2.GetString(120423)) Then
                RemitenteCorreo = StringTable2.GetString(126988)
            ElseIf EntornoActual.Contains(StringTable2.GetString(120488)) Then
                RemitenteCorreo = StringTable2.GetString(127039)
            Else
                RemitenteCorreo = StringTable2.GetString(99928)
            End If


            ' The test email goes only to the typed address, and nothing is written to history or
            ' to the local tables.
            Dim dest As String = txtEmailPrueba.Text
            Dim email As New EnviarCorreo(_database, RemitenteCorreo, AsuntoCorreo, PlantillaCorreo, dest, Nothing, FirmaCorreo, AsuntoCorreo, txtNomCorreo.Text)
            email.EnviarSendGridPromoGestion()

            MsgBox(StringTable2.GetString(127303), MsgBoxStyle.OkOnly)
        End If


    End Sub

    Private Sub OnProgresoTick(sender As Object, e As EventArgs) Handles Timer1.Tick
        ' The bar climbs by one per tick and drops from 100 back to 0, so one full cycle takes 101
        ' ticks.
        If (ProgressBar1.Value = 100) Then
            ProgressBar1.Value = 0
        Else
            ProgressBar1.Value = ProgressBar1.Value + 1
        End If
    End Sub

    Private Sub OnContarEnviosKeyPress(sender As Object, e As KeyPressEventArgs) Handles txtNroRegistros.KeyPress
        Dim comprobacion As New Comprobaciones.Comprobaciones
        e.KeyChar = comprobacion.textoSoloNumeros(e.KeyChar)
    End Sub

    Private Sub OnNoOpEvent(sender As Object, e As EventArgs) Handles txtNroRegistros.TextChanged

    End Sub

    ''' <summary>
    ''' Counts run only for text that parses as an integer. Clearing the box leaves the label as it
    ''' was.
    ''' </summary>
    Private Sub OnContarEnviosChanged(sender As Object, e As EventArgs) Handles txtContarEnvios.TextChanged
        Dim contarEnvios As Integer
        If txtContarEnvios.Text.Length > 0 AndAlso Integer.TryParse(txtContarEnvios.Text, contarEnvios) Then LoadShipmentCounts(contarEnvios)

    End Sub
End Class
