Public Class frmCitas
    Private anchoInicial As Double 'mantiene el ancho del form al iniciar el programa
    Private altoInicial As Double 'mantiene el alto del form al iniciar el programa
    Private Shared instancia As frmCitas
    Dim formatoFecha As String = App.ResourceStrings.ReadString(8250) 'formato de la fecha para la consulta
    Dim enProceso As Boolean = False
    Private util As Utilidades.Utilidades1
    Dim redimensionador As New Redimensionar.Redimensionar 'objeto para manipular el tamaño
    Dim colores As Redimensionar.Colorear
    Dim numCitaSeleccionada As Long = -1 'numero de cita por si hay que contactar con el cliente
    Dim digitosTelefono As Integer 'número de dígitos que debe tener el teléfono
    Dim nombreEmpresa As String = ""
    Dim textoInicioSMS As String = ""

    Dim bd As ConexionBD.ConexionBD

    Public Shared ReadOnly Property Instance(ByVal _bd As ConexionBD.ConexionBD, ByVal _ut As Utilidades.Utilidades1) As frmCitas
        Get
            ' Only one form exists at a time. A second call brings the existing one to the front.
            If instancia Is Nothing OrElse instancia.IsDisposed Then
                instancia = New frmCitas(_bd, _ut)
            Else
                instancia.Activate()
            End If
            Return instancia
        End Get
    End Property

    Public Sub New(ByVal _bd As ConexionBD.ConexionBD, ByVal _ut As Utilidades.Utilidades1)
        bd = _bd
        util = _ut
        lanzarPrincipal()
    End Sub

    Public Sub lanzarPrincipal()
        ' This must run first, because the colouring and resizing below touch controls it creates.
        Me.InitializeComponent() 'Es obligatorio para cargar los controles del diseñador
        colores = New Redimensionar.Colorear(bd.conexion, util.disco_num, util.proc)
        colores.ColorearFormulario(Me)

        frLeyendaColor.BackColor = Color.LightPink

        'Cambiamos el tamaño del formulario:

        redimensionador.CambiarTamaño(Me, Me.Width, Me.Height, Screen.PrimaryScreen.WorkingArea.Width, Screen.PrimaryScreen.WorkingArea.Height)
        ' This is read after CambiarTamaño, so it holds the resized width, not the designer width.
        anchoInicial = Me.Width
        altoInicial = Me.Height
        App.DatabaseHelpers.AlternateColor = colores.Obtenercolorletra
        App.DatabaseHelpers.HighlightColor = cmd_Salir.FlatAppearance.BorderColor

    End Sub


    Private Sub frmCitas_Load(sender As Object, e As EventArgs) Handles Me.Load
        redimensionaObjetos()
        RecuperarParamNecesarios()
        cargarCitas() 'carga de citas
        'Idiomas:
        App.DatabaseHelpers.ResetPanel(Frame4)
    End Sub
    Private Sub redimensionaObjetos()
        ' The send panel and the credit-error panel overlay cmdEnviar's spot. cmdMostrarTodos sits
        ' where cmdSoloValidos is, and the two are shown alternately.
        frEnvio.Location = cmdEnviar.Location
        frErrorCreditos.Location = cmdEnviar.Location
        cmdMostrarTodos.Location = cmdSoloValidos.Location
    End Sub

    Private Sub RecuperarParamNecesarios()
        'Recuperamos los parámetros necesarios para el plugin que son:
        ' - Número de dígitos del teléfono.
        ' - Créditos Disponibles.
        ' - Nombre de la empresa y texto de inicio del SMS.
        'Sacamos de la tabla de parámetros
        Dim dtrParam As DataTableReader = bd.ConsultaBD_DataTableReader(App.ResourceStrings.ReadString(3865))
        ' With no parameter row, digitosTelefono stays 0, so every phone fails the length check.
        ' txtCreditos also stays empty, which CDbl rejects when credits are compared later.
        If dtrParam.Read Then
            'Obtenemos el número de dígitos
            digitosTelefono = IIf(IsDBNull(dtrParam.Item(App.ResourceStrings.ReadString(5995))), 0, dtrParam.Item(App.ResourceStrings.ReadString(5995)))
            txtCreditos.Text = IIf(IsDBNull(dtrParam.Item(App.ResourceStrings.ReadString(6010))), "", dtrParam.Item(App.ResourceStrings.ReadString(6010))) 'Recuperamos los créditos disponibles
            nombreEmpresa = IIf(IsDBNull(dtrParam.Item(App.ResourceStrings.ReadString(6025))), "", dtrParam.Item(App.ResourceStrings.ReadString(6025))) 'recuperamos el nombre de la empresa para el texto del SMS
            textoInicioSMS = IIf(IsDBNull(dtrParam.Item(App.ResourceStrings.ReadString(3916))), "", dtrParam.Item(App.ResourceStrings.ReadString(3916))) 'recuperamos el texto con el que empieza el SMS es parte de la parametrizacion
        End If
    End Sub

    Private Sub cargarCitas()
        ' The chosen day is written into the query text using formatoFecha, and every date change
        ' reruns this query (1094).
        Dim DatosFisc As String = App.ResourceStrings.ReadString(6048) + Format(dtFecha.Value, formatoFecha) + App.ResourceStrings.ReadString(7172)
        Dim adaptador As New OleDb.OleDbDataAdapter(DatosFisc, bd.conexion)
        Dim data1 As New DataSet()
        Dim numregs As Integer
        data1.Reset()
        numregs = adaptador.Fill(data1, App.ResourceStrings.ReadString(7225))
        gridCitas.DataSource = data1.Tables(App.ResourceStrings.ReadString(7225))


        ' DBNull.ToString gives an empty string, so a DBNull reason is also filled in from
        ' ObtenerMotivo.
        For Each registro As DataGridViewRow In gridCitas.Rows
            If registro.Cells(App.ResourceStrings.ReadString(5178)).Value.ToString.Length = 0 Then
                registro.Cells(App.ResourceStrings.ReadString(5178)).Value = ObtenerMotivo(registro.Cells(App.ResourceStrings.ReadString(5308)).Value)
            End If
            With registro
                ' Rows already flagged get a red code cell and are put in the unselected state
                ' (7251). AgregaSMS toggles between this value and 7576, and only 7576 counts as
                ' selected.
                If .Cells(App.ResourceStrings.ReadString(5325)).Value = True Then
                    '(pintamos en rojo)
                    .Cells(App.ResourceStrings.ReadString(5242)).Style.BackColor = Color.Red
                    .Cells(App.ResourceStrings.ReadString(5242)).Value = App.ResourceStrings.ReadString(7236)
                    .Cells(App.ResourceStrings.ReadString(5290)).Value = App.ResourceStrings.ReadString(7251)

                End If

            End With
        Next


        'Comprobamos los teléfonos:
        CompruebaTelefonos()
        'Contabilizo el total de citas a enviar:
        CompruebaEnviar()
    End Sub

    Private Sub CompruebaTelefonos()
        Dim errores As Integer = 0
        Dim esError As Boolean
        'Comprobamos si los formatos de las telefónos son correctos:


        For Each registro As DataGridViewRow In gridCitas.Rows
            esError = False
            With registro
                ' Or evaluates both sides. DBNull.ToString gives an empty string, so a DBNull
                ' phone is treated as empty and does not throw.
                If IsDBNull(registro.Cells(App.ResourceStrings.ReadString(5161)).Value) Or registro.Cells(App.ResourceStrings.ReadString(5161)).Value.ToString.Length = 0 Then
                    esError = True
                Else
                    'Si no tiene el número necesario de dígitos también es un error
                    If .Cells(App.ResourceStrings.ReadString(5161)).Value.ToString.Length <> digitosTelefono Then
                        esError = True
                    End If
                End If

                If esError Then
                    'El teléfono no es correcto: Tenemos que ponerlo en rojo:
                    .Cells(App.ResourceStrings.ReadString(5290)).Value = App.ResourceStrings.ReadString(7251)
                    ' The LightPink back colour on the phone cell is the only "invalid phone"
                    ' marker. AgregaSMS, EnviarSMSAhora, cmdSoloValidos, ObtenerListaEnvio and
                    ' Generacion_Preenvio all test this colour, so changing it here means changing
                    ' it in every one of them.
                    .Cells(App.ResourceStrings.ReadString(5161)).Style.BackColor = Color.LightPink
                    .Cells(App.ResourceStrings.ReadString(5242)).Value = App.ResourceStrings.ReadString(7256)

                Else
                    'Es correcto:
                    errores += 1
                End If
            End With
        Next

        ' errores holds the number of rows whose phone passed both checks.
        txtValidos.Text = errores
        'Contabilizo el total:
        txtTotal.Text = gridCitas.Rows.Count
    End Sub
    Private Function ObtenerMotivo(ccod_cita As Long) As Object

        Dim dtrAux As DataTableReader

        dtrAux = bd.ConsultaBD_DataTableReader(App.ResourceStrings.ReadString(7285) + CStr(ccod_cita))

        Dim cod_cliente As String = ""
        While dtrAux.Read()

            cod_cliente = cod_cliente &
                         dtrAux.Item(App.ResourceStrings.ReadString(7519)) &
                         App.ResourceStrings.ReadString(7540)
        End While
        ' When the query returns no rows, the empty string is returned unchanged.
        If cod_cliente.Length > 0 Then
            ' This drops the separator appended after the last item. It relies on that separator
            ' being two characters long.
            cod_cliente = Mid(cod_cliente, 1, cod_cliente.Length - 2)
        End If

        Return cod_cliente
    End Function
    Private Sub cmd_Salir_Click(sender As Object, e As EventArgs) Handles cmd_Salir.Click
        ' Clearing the shared field lets Instance build a new form next time. This is the only
        ' place in this class that resets it.
        instancia = Nothing
        Me.Close()
    End Sub

    Private Sub cmd_Ayuda_Click(sender As Object, e As EventArgs) Handles cmd_Ayuda.Click
        If System.IO.File.Exists(Application.StartupPath + App.ResourceStrings.ReadString(7545) + LCase(Replace(lblTitulo.Text, App.ResourceStrings.ReadString(7562), "")) + App.ResourceStrings.ReadString(7565)) Then
            Dim rutaEjecucion As Process
            rutaEjecucion = Process.Start(Application.StartupPath + App.ResourceStrings.ReadString(7545) + LCase(Replace(lblTitulo.Text, App.ResourceStrings.ReadString(7562), "")) + App.ResourceStrings.ReadString(7565))
        End If
    End Sub

    Private Sub gridCitas_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles gridCitas.CellClick
        'Vamos a comprobar si queremos seleccionar el SMS para enviar:
        numCitaSeleccionada = -1
        ' RowIndex -1 is the header row, which is not a selection.
        If e.RowIndex > -1 Then
            Select Case e.ColumnIndex
                Case gridCitas.Columns(App.ResourceStrings.ReadString(5290)).Index
                    AgregaSMS(gridCitas.Rows(e.RowIndex))
                Case gridCitas.Columns(App.ResourceStrings.ReadString(5242)).Index
                    'Llamar al programa de envío:
                    EnviarSMSAhora(gridCitas.Rows(e.RowIndex))
                    'hay que saber que cita se puede enviar:
                    numCitaSeleccionada = CLng(gridCitas.Rows(e.RowIndex).Cells(App.ResourceStrings.ReadString(5308)).Value)

            End Select
        End If
    End Sub
    Private Sub CompruebaEnviar()
        'Será validada cuando: Sms Correcto y con Check.:
        Dim errores As Long = 0
        For Each registro As DataGridViewRow In gridCitas.Rows
            With registro
                If .Cells(App.ResourceStrings.ReadString(5290)).Value = App.ResourceStrings.ReadString(7576) Then

                    errores += 1

                End If
            End With
        Next
        txtEnviar.Text = errores
    End Sub
    ''' <summary>
    ''' This toggles the selection only for valid phones on rows not yet flagged. txtEnviar is
    ''' adjusted by one here instead of being recounted, so it must start from the value
    ''' CompruebaEnviar set.
    ''' </summary>
    Private Sub AgregaSMS(rowAgre As DataGridViewRow)
        'Agrego o elimino, según esté antes.
        If rowAgre.Cells(App.ResourceStrings.ReadString(5161)).Style.BackColor <> Color.LightPink And rowAgre.Cells(App.ResourceStrings.ReadString(5325)).Value = False Then 'solo los que no tengan el telefono erroneo
            If rowAgre.Cells(App.ResourceStrings.ReadString(5290)).Value = App.ResourceStrings.ReadString(7576) Then
                rowAgre.Cells(App.ResourceStrings.ReadString(5290)).Value = App.ResourceStrings.ReadString(7251)
                txtEnviar.Text = CDbl(txtEnviar.Text) - 1
            Else
                rowAgre.Cells(App.ResourceStrings.ReadString(5290)).Value = App.ResourceStrings.ReadString(7576)
                txtEnviar.Text = CDbl(txtEnviar.Text) + 1
            End If
        End If
    End Sub
    Private Sub EnviarSMSAhora(rowAgre As DataGridViewRow)
        ' A click on a row with an invalid phone is ignored with no message.
        If rowAgre.Cells(App.ResourceStrings.ReadString(5161)).Style.BackColor <> Color.LightPink Then
            ' The server is checked before credits, so an unreachable server shows its message
            ' even when credits are zero.
            If App.DatabaseHelpers.IsServerReachable() Then
                'Créditos
                If CDbl(txtCreditos.Text) >= 1 Then
                    GenerarMensaje(rowAgre)
                Else
                    'Faltan créditos:
                    frErrorCreditos.Visible = True
                End If
            Else
                MsgBox(App.ResourceStrings.ReadString(7581), MsgBoxStyle.Information, App.ResourceStrings.ReadString(7662))
            End If
        End If
    End Sub
    Private Sub GenerarMensaje(rowAgre As DataGridViewRow) 'aqui generamos el mensaje
        Dim motivo As String = rowAgre.Cells(App.ResourceStrings.ReadString(5178)).Value
        'pasamos tambien la hora de la cita
        Dim textoSMS As String = CrearMensaje(rowAgre.Cells(App.ResourceStrings.ReadString(5040)).Value, rowAgre.Cells(App.ResourceStrings.ReadString(5100)).Value, motivo)

        ' This places the dialog over the list area, just below the header.
        Dim NuevaLocationAux As New Point(Me.Left + 3, Me.Top + frLista.Top + 24)
        Dim NuevaSizeAux As New Size(Me.Width - 1, Me.Height - frLista.Top - 25)

        Dim ccfrmConfirmarEnvio As New frmConfirmarEnvio(bd, util, NuevaLocationAux, NuevaSizeAux,
                                                        CStr(rowAgre.Cells(App.ResourceStrings.ReadString(5109)).Value), CStr(rowAgre.Cells(App.ResourceStrings.ReadString(5161)).Value), textoSMS)

        ' The list is refreshed only on OK. cargarCitas rebuilds every row, so all selections and
        ' colours are reset.
        If ccfrmConfirmarEnvio.ShowDialog() = DialogResult.OK Then

            EnviarSMSCita(rowAgre.Cells(App.ResourceStrings.ReadString(5161)).Value, rowAgre.Cells(App.ResourceStrings.ReadString(7687)).Value,
                                        textoSMS, rowAgre.Cells(App.ResourceStrings.ReadString(5308)).Value)
            App.DatabaseHelpers.SaveSequenceState(bd)

            'Refrescamos:
            cargarCitas()
        End If

    End Sub

    Private Sub EnviarSMSCita(ctelf As String, ccod_cliente As Long, textoSMS As String, ccod_citas As Long)
        Dim auxFrase As String = ""
        Dim auxResultado As String = ""
        Dim auxcoderror As String = ""
        Dim ercliente As Boolean = False

        ercliente = App.WebServiceClient.RequestWithOptionalFields(App.DatabaseHelpers.CurrentSendKey, App.DatabaseHelpers.ConfigSendKey, textoSMS.Replace(App.ResourceStrings.ReadString(7708), App.ResourceStrings.ReadString(7711)), ctelf, textoInicioSMS, "", "", "", "", auxcoderror)

        ' History is written and the appointment is marked only when the request returns True.
        ' Otherwise nothing is recorded and the row stays as it was.
        If ercliente Then

            ' The reply should split into at least three parts; with fewer, the history text stays
            ' empty. Part 0 is the status tested below, and part 2 is the text saved to the history.
            Dim auxMenErr() As String = Split(auxcoderror, App.ResourceStrings.ReadString(2933))
            If auxMenErr.Length > 2 Then auxFrase = auxMenErr(2)
            auxResultado = auxMenErr(0) 'es el estado del SMS que sirve para determinar si se puede dar por enviado o no

            Select Case auxResultado
                Case App.ResourceStrings.ReadString(2778)
                    lblMensajeEnvio.Text = App.ResourceStrings.ReadString(7720)
                Case App.ResourceStrings.ReadString(7714)
                    lblMensajeEnvio.Text = App.ResourceStrings.ReadString(7759)
                Case App.ResourceStrings.ReadString(3092)
                    lblMensajeEnvio.Text = App.ResourceStrings.ReadString(7814)
                Case App.ResourceStrings.ReadString(2939)
                    lblMensajeEnvio.Text = App.ResourceStrings.ReadString(7881)
                Case App.ResourceStrings.ReadString(7717)
                    frErrorCreditos.Visible = True
            End Select
            'Registramos el envío con el codigo que nos devuelve el sistema
            App.DatabaseHelpers.InsertHistoryRecord(bd, ccod_cliente, App.ResourceStrings.ReadString(7938), ctelf, auxResultado, auxFrase, App.ResourceStrings.ReadString(2778), textoSMS, App.ResourceStrings.ReadString(2778), True)

            Dim soloDado As String = App.ResourceStrings.ReadString(7955)

            Dim sql2 As String = App.ResourceStrings.ReadString(7994) & ccod_citas
            bd.Update_BD_Local(App.ResourceStrings.ReadString(8017), soloDado, sql2)

        End If
    End Sub
    ''' <summary>
    ''' At an interval of 50 ms, 100 ticks from 0 take about 5 seconds. The message changes once the
    ''' value passes 80.
    ''' </summary>
    Private Sub tmrProgreso_Tick(sender As Object, e As EventArgs) Handles tmrProgreso.Tick
        If ProgressBar1.Value < 100 Then
            If ProgressBar1.Value > 80 Then
                lblMensajeEnvio.Text = App.ResourceStrings.ReadString(8030)
            End If
            ProgressBar1.Value += 1
        Else
            tmrProgreso.Enabled = False
        End If
    End Sub

    Private Sub dtFecha_ValueChanged(sender As Object, e As EventArgs) Handles dtFecha.ValueChanged
        'Al cambiar la fecha, cargamos de nuevo los datos:
        cargarCitas()
    End Sub

    Private Sub cmdSoloValidos_Click(sender As Object, e As EventArgs) Handles cmdSoloValidos.Click
        gridCitas.ClearSelection()
        gridCitas.CurrentCell = Nothing
        For Each reg As DataGridViewRow In gridCitas.Rows
            If reg.Cells(App.ResourceStrings.ReadString(5161)).Style.BackColor = Color.LightPink Then
                'Erroneo.
                reg.Visible = False
            End If
        Next

        cmdSoloValidos.Visible = False
        cmdMostrarTodos.Visible = True
    End Sub

    Private Sub cmdMostrarTodos_Click(sender As Object, e As EventArgs) Handles cmdMostrarTodos.Click
        gridCitas.ClearSelection()
        gridCitas.CurrentCell = Nothing

        For Each reg As DataGridViewRow In gridCitas.Rows
            reg.Visible = True
        Next
        cmdSoloValidos.Visible = True
        cmdMostrarTodos.Visible = False
    End Sub

    Private Sub cmdEnviar_Click(sender As Object, e As EventArgs) Handles cmdEnviar.Click
        ' The button stays hidden unless the confirmation is cancelled (1150). When credits run
        ' short, frErrorCreditos takes its place at the same location.
        cmdEnviar.Visible = False
        'Comparamos:
        Dim evEnviar As Long = CLng(txtEnviar.Text)
        ' This compares the credits with the number of selected rows. CDbl throws if txtCreditos
        ' is empty.
        If CDbl(txtCreditos.Text) >= evEnviar Then
            Confirmacion_ValoresPreenvio()

        Else
            frErrorCreditos.BackColor = colores.ObtenerColor_Foco
            frErrorCreditos.Visible = True
        End If
    End Sub
    Private Sub Confirmacion_ValoresPreenvio()
        Dim NuevaLocationAux As New Point(Me.Left + 3, Me.Top + frLista.Top + 24)
        Dim NuevaSizeAux As New Size(Me.Width - 1, Me.Height - frLista.Top - 25)
        Dim ccfrmConfirmarLista As New frmConfirmarEnvio(bd, util, NuevaLocationAux, NuevaSizeAux,
                                                        CLng(txtEnviar.Text))

        'Despues de repasar los parámetros vamos generar uno a uno todos los mensajes.
        If ccfrmConfirmarLista.ShowDialog() = DialogResult.OK Then
            Generacion_Preenvio()
            App.DatabaseHelpers.SaveSequenceState(bd)
            'Refrescamos:
            cargarCitas()
        Else

            cmdEnviar.Visible = True
        End If
    End Sub
    Private Function ObtenerListaEnvio(ByRef arrcitas As List(Of Long), ByRef arrnumerostelefono As List(Of String), ByRef arrcodcliente As List(Of Long)) As String

        ' The caller's lists are emptied first, so after the call they hold only the rows
        ' currently selected.
        arrcitas.Clear()
        arrnumerostelefono.Clear()
        arrcodcliente.Clear()

        Dim textosalida As String = ""
        'recorremos la lista de citas:
        For Each registro As DataGridViewRow In gridCitas.Rows
            With registro
                ' This uses the same filter as Generacion_Preenvio: selected, and phone not marked
                ' invalid.
                If .Cells(App.ResourceStrings.ReadString(5290)).Value = App.ResourceStrings.ReadString(7576) And
                             .Cells(App.ResourceStrings.ReadString(5161)).Style.BackColor <> Color.LightPink Then
                    textosalida = textosalida + nombreEmpresa & .Cells(App.ResourceStrings.ReadString(5161)).Value & App.ResourceStrings.ReadString(8071)

                    'Introducimos los datos extra:
                    arrcitas.Add(CLng(.Cells(App.ResourceStrings.ReadString(7687)).Value))
                    arrnumerostelefono.Add(.Cells(App.ResourceStrings.ReadString(5161)).Value)
                    arrcodcliente.Add(CLng(.Cells(App.ResourceStrings.ReadString(5308)).Value))

                End If
            End With
        Next
        If textosalida.Length > 0 Then
            ' This drops the separator after the last pair. It relies on the separator from 8071
            ' being one character.
            textosalida = textosalida.Substring(0, textosalida.Length - 1) 'eliminamos el ultimo caracter que nos sobra
        End If
        Return textosalida

    End Function

    Private Sub Generacion_Preenvio()
        'recorremos la lista de citas:
        For Each registro As DataGridViewRow In gridCitas.Rows
            With registro
                ' A row that is selected but was later marked LightPink is still skipped.
                If .Cells(App.ResourceStrings.ReadString(5290)).Value = App.ResourceStrings.ReadString(7576) And
                   .Cells(App.ResourceStrings.ReadString(5161)).Style.BackColor <> Color.LightPink Then
                    'Obtenemos la fecha y la hora de la cita
                    Dim fechaCita As DateTime = CDate(.Cells(App.ResourceStrings.ReadString(5040)).Value) 'Convertimos a la fecha para que pueda operar con ella
                    Dim horaCita As DateTime = CDate(.Cells(App.ResourceStrings.ReadString(5100)).Value) 'Convertimos a la fecha para que pueda operar con ella
                    Dim motivoCita As String = CStr(.Cells(App.ResourceStrings.ReadString(5178)).Value)
                    'pasamos tambien la hora de la cita
                    Dim textoSMS As String = CrearMensaje(fechaCita, horaCita, motivoCita)

                    'Añadimos el mensaje a la tabla:
                    EnviarSMSCita(CStr(.Cells(App.ResourceStrings.ReadString(5161)).Value), CLng(.Cells(App.ResourceStrings.ReadString(5340)).Value), textoSMS, CLng(.Cells(App.ResourceStrings.ReadString(5308)).Value))
                End If
            End With
        Next
    End Sub

    Private Function CrearMensaje(ByVal fechaCita As Date, ByVal horaCita As Date, ByVal motivoCita As String) As String
        'controlamos que la longitud total motivo+frase no supere un num de caracteres
        Dim cFrase As String = textoInicioSMS & App.ResourceStrings.ReadString(8074) & fechaCita.ToShortDateString & App.ResourceStrings.ReadString(8149) & horaCita.ToShortTimeString & App.ResourceStrings.ReadString(8164)
        'Si supera la long truncamos el motivo
        If cFrase.Length + motivoCita.Length > 150 Then
            ' The extra 3 makes the cut three characters deeper than the overflow, leaving room
            ' for the text appended after it. Example: fixed part 100 and reason 70 give 170 >
            ' 150, so cexedida = 173 - 150 = 23 and the reason keeps its first 47 characters. If
            ' the fixed part alone exceeds 147 characters, cexedida is larger than the reason and
            ' Remove throws ArgumentOutOfRangeException.
            Dim cexedida As Integer = (cFrase.Length + motivoCita.Length + 3) - 150
            'Tenemos que cortar el motivo
            motivoCita = motivoCita.Remove(motivoCita.Length - cexedida) & App.ResourceStrings.ReadString(8167)
        End If
        Return textoInicioSMS & App.ResourceStrings.ReadString(8174) & motivoCita & App.ResourceStrings.ReadString(8223) & fechaCita.ToShortDateString & App.ResourceStrings.ReadString(8149) & horaCita.ToShortTimeString & App.ResourceStrings.ReadString(8164)

    End Function

End Class
