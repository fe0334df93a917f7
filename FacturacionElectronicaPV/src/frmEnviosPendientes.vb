' Shows how many electronic-invoice sends are pending and, on confirmation, pushes the queued
' records through the sender classes. The constructor builds, colours, resizes and optionally
' translates the form. Load then creates ConexionClase, counts pending rows from two tables, and
' hides the accept button once a stored date has passed. Accept either runs GenerarLROE, when the
' issuer province matches one value, or one of three send routines chosen by the lowercased
' program type. Each routine works through its queues in a fixed order: new sends first, then
' modifications and credit notes, then cancellations.
Imports System.Data.OleDb
Imports System.IO

Public Class frmEnviosPendientes
    ''' <summary>
    ''' Connection handed in by the caller. It is passed to the colour, resize and translation
    ''' helpers and read by obtenerNombreBD.
    ''' </summary>
    Dim con As OleDbConnection

    Dim cColores As ColorearNet
    ''' <summary>
    ''' Default language string. configurarIdioma compares against the same lookup, so translation
    ''' only happens when the caller passes a different language.
    ''' </summary>
    Dim msIdioma As String = cTransp.Aplicacion(141862)
    Dim cIdiomas As IdiomasNet
    Dim cRedimensionar As RedimensionarNet


    ''' <summary>
    ''' Created in the Load handler, not in the constructor. Every query method and esAbono
    ''' dereferences it, so they can only run after Load.
    ''' </summary>
    Private ConexionClase As ConexionNet
    ''' <summary>
    ''' Filled in Load from the issuer settings. cmdAceptar_Click compares it against one value to
    ''' decide between the LROE path and the invoice send routines.
    ''' </summary>
    Dim provEmisora As String = ""

    ''' <summary>
    ''' Order matters here. cColores and cRedimensionar must exist before lanzarPrincipal uses them,
    ''' and translation runs after the controls are built. The window title is copied from lblTitulo
    ''' last, so it reflects the translated text.
    ''' </summary>
    Public Sub New(_con As OleDbConnection, disco_num As String, procesador As String, _idioma As String, posicion As Point, tamaño As Size)
        MyBase.New()
        Principal.disco_num = disco_num
        Principal.procesador = procesador
        con = _con
        msIdioma = _idioma
        cColores = New ColorearNet(con, disco_num, procesador, Reflection.Assembly.GetExecutingAssembly.GetName.Name & cTransp.Aplicacion(12366) & Me.GetType.ToString)
        cRedimensionar = New RedimensionarNet(con, disco_num, procesador)
        lanzarPrincipal(tamaño, posicion)
        configurarIdioma()
        Me.Text = lblTitulo.Text
    End Sub

    ''' <summary>
    ''' Translation is skipped when msIdioma still equals the default lookup value.
    ''' </summary>
    Private Sub configurarIdioma()
        '-------------------------------------------
        'completado el form, cambio el idioma
        '--------------------------------------------
        If msIdioma <> cTransp.Aplicacion(141862) Then
            cIdiomas = New IdiomasNet
            cIdiomas.TraducirFormulario(con, Me)
        End If
        '--------------------------------------------

    End Sub

    ''' <summary>
    ''' Builds the controls, colours them, then scales from the designed size to the requested size.
    ''' It also stores the database name, lowercased, in Principal.tipo_programa, which is what the
    ''' Contains checks in cmdAceptar_Click run against.
    ''' </summary>
    Public Sub lanzarPrincipal(tamaño As Size, posicion As Point)
        InitializeComponent()
        cColores.ColorearFormulario(Me)
        cRedimensionar.CambiarTamaño(Me, Me.Width, Me.Height, tamaño.Width, tamaño.Height, False)
        Principal.tipo_programa = obtenerNombreBD()
        Principal.tipo_programa = Principal.tipo_programa.ToLower
    End Sub

    ''' <summary>
    ''' Takes the file name of the data source and keeps the text before the first separator (the
    ''' whole name if the separator is absent). If the lowercased connection string contains either
    ''' of two markers, the connection's Database name is used instead. The result is uppercased.
    ''' </summary>
    Public Function obtenerNombreBD() As String
        Dim sBase As String = ""
        sBase = Split(Path.GetFileName(con.DataSource), cTransp.Aplicacion(2222))(0)
        If LCase(con.ConnectionString).Contains(cTransp.Aplicacion(627)) Or LCase(con.ConnectionString).Contains(cTransp.Aplicacion(10634)) Then
            sBase = con.Database
        End If
        Return UCase(sBase)
    End Function

    ''' <summary>
    ''' Runs after the constructor. It is the only place ConexionClase and provEmisora are set,
    ''' which the send routines depend on.
    ''' </summary>
    Private Sub frmEnviosPendientes_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim numPendientes As Integer = 0

        ConexionClase = New ConexionNet(con)
        provEmisora = FuncionesComunes.ObtenerProvinciaEmisor(ConexionClase)

        BackColor = cColores.ObtenerColor_Barras

        ' Rows are counted one by one while reading. This first count covers control rows with no
        ' LROE operation but a non-empty TicketBAI operation; every queue row is added next. For
        ' example, 3 control rows plus 2 queue rows gives 5.
        Dim consulta As String = "	SELECT * FROM dbo_control_envios_ticketbai WHERE operacion_lroe Is null And operacion_ticketbai <> '' "
        Dim dtr As DataTableReader = ConexionClase.ConsultaBD_DataTableReader(consulta)
        While dtr.Read
            numPendientes = numPendientes + 1
        End While
        dtr.Close()

        consulta = "	SELECT * FROM dbo_cola_envios_tbai "
        dtr = ConexionClase.ConsultaBD_DataTableReader(consulta)
        While dtr.Read
            numPendientes = numPendientes + 1
        End While
        dtr.Close()


        ' Replaces a placeholder inside the designed label text with the total count.
        Label1.Text = Label1.Text.Replace(cTransp.Aplicacion(150268), CStr(numPendientes))

        ' When the date returned by ObtenerFTbai is earlier than now, the accept button is hidden
        ' and the only way out is cmd_Salir.
        Dim fecha_maxima As DateTime = FuncionesComunes.ObtenerFTbai(ConexionClase, Principal.disco_num, Principal.procesador)
        If fecha_maxima < Date.Now Then
            cmdAceptar.Visible = False
        End If
    End Sub


    ''' <summary>
    ''' Runs three stages over the database. It reads up to five queue rows and sends each through
    ''' EnviarFacturaPV_R, then handles modifications and credit notes, then cancellations. A server
    ''' error during the first stage returns immediately, skipping the later stages and the final
    ''' progress fill.
    ''' </summary>
    Public Sub EnvioAutomaticoTicketbai()
        '11-08
        TopMost = False
        Dim sContador As String

        frEnviandoTicketBai.Visible = True
        Label21.Refresh()
        Dim consulta As String = "	SELECT top 5 * FROM dbo_cola_envios_tbai "
        Dim dtr As DataTableReader = ConexionClase.ConsultaBD_DataTableReader(consulta)
        ' Rows whose id column is null are skipped but still advance the progress bar.
        While dtr.Read
            ProgressBar1.PerformStep()
            ProgressBar1.Refresh()
            If Not IsDBNull(dtr(cTransp.Aplicacion(82606))) Then
                Dim envioFac As New EnviarFacturaPV_R(ConexionClase, CStr(dtr(cTransp.Aplicacion(82606))), False)
                envioFac.Enviar()
                If envioFac.ErrorServidor = True Then
                    Exit Sub
                End If
            End If
            ' The bar wraps back to zero on reaching its maximum, so it keeps cycling however many
            ' rows are processed.
            If ProgressBar1.Value >= ProgressBar1.Maximum Then
                ProgressBar1.Value = 0
            End If
        End While
        dtr.Close()
        If ProgressBar1.Value >= ProgressBar1.Maximum Then
            ProgressBar1.Value = 0
            ProgressBar1.Refresh()
        End If


        ' Both column values must be non-null for a row to be sent. esAbono on the second column
        ' picks the credit-note sender over the modification sender. The two constructors receive
        ' the same pair of values in opposite order.
        sContador = cTransp.Aplicacion(84846)

        dtr = ConexionClase.ConsultaBD_DataTableReader(sContador)
        While dtr.Read
            ProgressBar1.PerformStep()
            ProgressBar1.Refresh()
            If Not IsDBNull(dtr(cTransp.Aplicacion(85176))) And Not IsDBNull(dtr(cTransp.Aplicacion(73573))) Then
                If esAbono(CLng(dtr(cTransp.Aplicacion(73573))), False) Then
                    Dim envio As New AbonoFacturaPV_R(ConexionClase, CStr(dtr(cTransp.Aplicacion(73573))), CStr(dtr(cTransp.Aplicacion(85176))), False)
                    envio.Enviar()
                Else
                    Dim envio As New ModificacionFacturaPV_R(ConexionClase, CStr(dtr(cTransp.Aplicacion(85176))), CStr(dtr(cTransp.Aplicacion(73573))), False)
                    envio.Enviar()
                End If
            End If
            If ProgressBar1.Value >= ProgressBar1.Maximum Then
                ProgressBar1.Value = 0
            End If
        End While
        dtr.Close()
        If ProgressBar1.Value >= ProgressBar1.Maximum Then
            ProgressBar1.Value = 0
            ProgressBar1.Refresh()
        End If


        ' Cancellation pass: each row with a non-null value in the first column is sent through
        ' AnulacionFacturaPV_R.
        sContador = cTransp.Aplicacion(85203)
        dtr = ConexionClase.ConsultaBD_DataTableReader(sContador)
        While dtr.Read
            ProgressBar1.PerformStep()
            If Not IsDBNull(dtr(cTransp.Aplicacion(85176))) Then
                Dim envio As New AnulacionFacturaPV_R(ConexionClase, CStr(dtr(cTransp.Aplicacion(85176))), False)
                envio.Enviar()
            End If
            If ProgressBar1.Value >= ProgressBar1.Maximum Then
                ProgressBar1.Value = 0
            End If
        End While
        dtr.Close()

        ' Forces the bar to full at the end, whatever position the wrapping left it in.
        ProgressBar1.Value = ProgressBar1.Maximum
        ProgressBar1.Refresh()
    End Sub
    ''' <summary>
    ''' Same sequence as EnvioAutomaticoTicketbai but using the _F senders, and without clearing
    ''' TopMost. After the first queue it also drains up to five rows of the _visual queue with the
    ''' flag set to True. Its modification and cancellation stages each run twice, once with False
    ''' and once with True, using different queries.
    ''' </summary>
    Public Sub EnvioAutomaticoTicketbai_Facturacion()
        Dim sContador As String

        frEnviandoTicketBai.Visible = True
        Label21.Refresh()
        Dim consulta As String = "	SELECT top 5 * FROM dbo_cola_envios_tbai "
        Dim dtr As DataTableReader = ConexionClase.ConsultaBD_DataTableReader(consulta)
        While dtr.Read
            ProgressBar1.PerformStep()
            ProgressBar1.Refresh()
            If Not IsDBNull(dtr(cTransp.Aplicacion(82606))) Then
                Dim envioFac As New EnviarFacturaPV_F(ConexionClase, CStr(dtr(cTransp.Aplicacion(82606))), False)
                envioFac.Enviar()
                If envioFac.ErrorServidor = True Then
                    Exit Sub
                End If
            End If
            If ProgressBar1.Value >= ProgressBar1.Maximum Then
                ProgressBar1.Value = 0
            End If
        End While
        dtr.Close()
        If ProgressBar1.Value >= ProgressBar1.Maximum Then
            ProgressBar1.Value = 0
            ProgressBar1.Refresh()
        End If

        ' The server-error check is absent in this loop, so every row read is attempted.
        consulta = "	SELECT top 5 * FROM dbo_cola_envios_tbai_visual "
        dtr = ConexionClase.ConsultaBD_DataTableReader(consulta)
        While dtr.Read
            ProgressBar1.PerformStep()
            ProgressBar1.Refresh()
            If Not IsDBNull(dtr(cTransp.Aplicacion(82606))) Then
                Dim envioFac As New EnviarFacturaPV_F(ConexionClase, CStr(dtr(cTransp.Aplicacion(82606))), True)
                envioFac.Enviar()
            End If
            If ProgressBar1.Value >= ProgressBar1.Maximum Then
                ProgressBar1.Value = 0
            End If
        End While
        dtr.Close()
        If ProgressBar1.Value >= ProgressBar1.Maximum Then
            ProgressBar1.Value = 0
            ProgressBar1.Refresh()
        End If

        '11-08
        sContador = cTransp.Aplicacion(84846)
        dtr = ConexionClase.ConsultaBD_DataTableReader(sContador)
        While dtr.Read
            ProgressBar1.PerformStep()
            ProgressBar1.Refresh()
            If Not IsDBNull(dtr(cTransp.Aplicacion(85176))) And Not IsDBNull(dtr(cTransp.Aplicacion(73573))) Then
                If esAbono(CLng(dtr(cTransp.Aplicacion(73573))), False) Then
                    Dim envio As New AbonoFacturaPV_F(ConexionClase, CStr(dtr(cTransp.Aplicacion(73573))), CStr(dtr(cTransp.Aplicacion(85176))), False)
                    envio.Enviar()
                Else
                    Dim envio As New ModificacionFacturaPV_F(ConexionClase, CStr(dtr(cTransp.Aplicacion(85176))), CStr(dtr(cTransp.Aplicacion(73573))), False)
                    envio.Enviar()
                End If
            End If
            If ProgressBar1.Value >= ProgressBar1.Maximum Then
                ProgressBar1.Value = 0
            End If
        End While
        dtr.Close()
        If ProgressBar1.Value >= ProgressBar1.Maximum Then
            ProgressBar1.Value = 0
            ProgressBar1.Refresh()
        End If

        ' Second modification pass with the flag set to True. Here esAbono is called with esBoleta
        ' True, so the credit-note check reads TPVcabTik2.
        sContador = cTransp.Aplicacion(255421)
        dtr = ConexionClase.ConsultaBD_DataTableReader(sContador)
        While dtr.Read
            ProgressBar1.PerformStep()
            ProgressBar1.Refresh()
            If Not IsDBNull(dtr(cTransp.Aplicacion(85176))) And Not IsDBNull(dtr(cTransp.Aplicacion(73573))) Then
                If esAbono(CLng(dtr(cTransp.Aplicacion(73573))), True) Then
                    Dim envio As New AbonoFacturaPV_F(ConexionClase, CStr(dtr(cTransp.Aplicacion(73573))), CStr(dtr(cTransp.Aplicacion(85176))), True)
                    envio.Enviar()
                Else
                    Dim envio As New ModificacionFacturaPV_F(ConexionClase, CStr(dtr(cTransp.Aplicacion(85176))), CStr(dtr(cTransp.Aplicacion(73573))), True)
                    envio.Enviar()
                End If
            End If
            If ProgressBar1.Value >= ProgressBar1.Maximum Then
                ProgressBar1.Value = 0
            End If
        End While
        dtr.Close()
        If ProgressBar1.Value >= ProgressBar1.Maximum Then
            ProgressBar1.Value = 0
            ProgressBar1.Refresh()
        End If


        sContador = cTransp.Aplicacion(85203)
        dtr = ConexionClase.ConsultaBD_DataTableReader(sContador)
        While dtr.Read
            ProgressBar1.PerformStep()
            If Not IsDBNull(dtr(cTransp.Aplicacion(85176))) Then
                Dim envio As New AnulacionFacturaPV_F(ConexionClase, CStr(dtr(cTransp.Aplicacion(85176))), False)
                envio.Enviar()
            End If
            If ProgressBar1.Value >= ProgressBar1.Maximum Then
                ProgressBar1.Value = 0
            End If
        End While
        dtr.Close()
        If ProgressBar1.Value >= ProgressBar1.Maximum Then
            ProgressBar1.Value = 0
            ProgressBar1.Refresh()
        End If


        ' Second cancellation pass, flag True, driven by its own query.
        sContador = cTransp.Aplicacion(87013)
        dtr = ConexionClase.ConsultaBD_DataTableReader(sContador)
        While dtr.Read
            ProgressBar1.PerformStep()
            If Not IsDBNull(dtr(cTransp.Aplicacion(85176))) Then
                Dim envio As New AnulacionFacturaPV_F(ConexionClase, CStr(dtr(cTransp.Aplicacion(85176))), True)
                envio.Enviar()
            End If
            If ProgressBar1.Value >= ProgressBar1.Maximum Then
                ProgressBar1.Value = 0
            End If
        End While
        dtr.Close()

        ProgressBar1.Value = ProgressBar1.Maximum
        ProgressBar1.Refresh()
    End Sub
    ''' <summary>
    ''' Same three stages as EnvioAutomaticoTicketbai, using the _T senders and without clearing
    ''' TopMost.
    ''' </summary>
    Public Sub EnvioAutomaticoTicketbai_tpv()
        '11-08
        Dim sContador As String

        frEnviandoTicketBai.Visible = True
        Label21.Refresh()
        Dim consulta As String = "	SELECT top 5 * FROM dbo_cola_envios_tbai "
        Dim dtr As DataTableReader = ConexionClase.ConsultaBD_DataTableReader(consulta)
        While dtr.Read
            ProgressBar1.PerformStep()
            ProgressBar1.Refresh()
            If Not IsDBNull(dtr(cTransp.Aplicacion(82606))) Then
                Dim envioFac As New EnviarFacturaPV_T(ConexionClase, CStr(dtr(cTransp.Aplicacion(82606))), False)
                envioFac.Enviar()
                If envioFac.ErrorServidor = True Then
                    Exit Sub
                End If
            End If
            If ProgressBar1.Value >= ProgressBar1.Maximum Then
                ProgressBar1.Value = 0
            End If
        End While
        dtr.Close()
        If ProgressBar1.Value >= ProgressBar1.Maximum Then
            ProgressBar1.Value = 0
            ProgressBar1.Refresh()
        End If

        '11-08
        sContador = cTransp.Aplicacion(84846)
        dtr = ConexionClase.ConsultaBD_DataTableReader(sContador)
        While dtr.Read
            ProgressBar1.PerformStep()
            ProgressBar1.Refresh()
            If Not IsDBNull(dtr(cTransp.Aplicacion(85176))) And Not IsDBNull(dtr(cTransp.Aplicacion(73573))) Then
                If esAbono(CLng(dtr(cTransp.Aplicacion(73573))), False) Then
                    Dim envio As New AbonoFacturaPV_T(ConexionClase, CStr(dtr(cTransp.Aplicacion(73573))), CStr(dtr(cTransp.Aplicacion(85176))), False)
                    envio.Enviar()
                Else
                    Dim envio As New ModificacionFacturaPV_T(ConexionClase, CStr(dtr(cTransp.Aplicacion(85176))), CStr(dtr(cTransp.Aplicacion(73573))), False)
                    envio.Enviar()
                End If
            End If
            If ProgressBar1.Value >= ProgressBar1.Maximum Then
                ProgressBar1.Value = 0
            End If
        End While
        dtr.Close()
        If ProgressBar1.Value >= ProgressBar1.Maximum Then
            ProgressBar1.Value = 0
            ProgressBar1.Refresh()
        End If


        sContador = cTransp.Aplicacion(85203)
        dtr = ConexionClase.ConsultaBD_DataTableReader(sContador)
        While dtr.Read
            ProgressBar1.PerformStep()
            If Not IsDBNull(dtr(cTransp.Aplicacion(85176))) Then
                Dim envio As New AnulacionFacturaPV_T(ConexionClase, CStr(dtr(cTransp.Aplicacion(85176))), False)
                envio.Enviar()
            End If
            If ProgressBar1.Value >= ProgressBar1.Maximum Then
                ProgressBar1.Value = 0
            End If
        End While
        dtr.Close()

        ProgressBar1.Value = ProgressBar1.Maximum
        ProgressBar1.Refresh()
    End Sub
    ''' <summary>
    ''' Looks up Tcklb_ABN for the ticket number, in TPVcabTik2 when esBoleta is set and otherwise
    ''' in VT_TICPROV_SN. It returns True only when a first row exists and the column is non-null
    ''' with non-empty text. For ticket 42, a missing row or an empty value gives False. Any later
    ''' rows are ignored.
    ''' </summary>
    Public Function esAbono(numRet As Long, esBoleta As Boolean) As Boolean
        Dim retorno As Boolean = False
        Dim consulta As String = "SELECT Tcklb_ABN FROM VT_TICPROV_SN WHERE ticknum = " & CStr(numRet)
        If esBoleta Then
            consulta = "SELECT Tcklb_ABN FROM TPVcabTik2 WHERE ticknum = " & CStr(numRet)
        End If
        Dim dtr As DataTableReader = ConexionClase.ConsultaBD_DataTableReader(consulta)
        If dtr.Read Then
            ' The column is read by a name taken from the lookup table.
            If Not IsDBNull(dtr(cTransp.Aplicacion(87688))) Then
                If dtr(cTransp.Aplicacion(87688)).ToString.Length > 0 Then
                    retorno = True
                End If
            End If
        End If
        dtr.Close()
        Return retorno
    End Function

    ''' <summary>
    ''' With internet available, starts the countdown and either generates the LROE (when the
    ''' province matches) or runs the send routine for the program type. Without internet it shows a
    ''' message instead. In both cases the dialog closes with OK.
    ''' </summary>
    Private Sub cmdAceptar_Click(sender As Object, e As EventArgs) Handles cmdAceptar.Click
        If FuncionesComunes.TieneConexionAInternet() Then
            ' Label2 gets a lookup string that TmrContador_Tick parses with CInt, so that text
            ' must be numeric.
            TmrContador.Enabled = True
            Label2.Text = cTransp.Aplicacion(90512)
            If provEmisora = cTransp.Aplicacion(11677) Then
                TopMost = False

                'funcion para generar el lroe pendiente
                frEnviandoTicketBai.Visible = True
                Label21.Refresh()
                ' The progress steps around GenerarLROE are fixed, four steps with wrapping, and
                ' do not reflect the amount of work done.
                ProgressBar1.PerformStep()
                ProgressBar1.Refresh()
                If ProgressBar1.Value >= ProgressBar1.Maximum Then
                    ProgressBar1.Value = 0
                End If

                ProgressBar1.PerformStep()
                ProgressBar1.Refresh()
                If ProgressBar1.Value >= ProgressBar1.Maximum Then
                    ProgressBar1.Value = 0
                End If
                Dim lroe As New GenerarLROE(ConexionClase)
                lroe.Enviar()

                ProgressBar1.PerformStep()
                ProgressBar1.Refresh()
                If ProgressBar1.Value >= ProgressBar1.Maximum Then
                    ProgressBar1.Value = 0
                End If


                ProgressBar1.PerformStep()
                ProgressBar1.Refresh()
                If ProgressBar1.Value >= ProgressBar1.Maximum Then
                    ProgressBar1.Value = 0
                End If

                ProgressBar1.Value = ProgressBar1.Maximum
                ProgressBar1.Refresh()
            Else
                ' The first three substrings select the _R routine and the next three the _F
                ' routine. Any other program type falls through to the _T routine.
                If Principal.tipo_programa.Contains(cTransp.Aplicacion(82499)) Or Principal.tipo_programa.Contains(cTransp.Aplicacion(82520)) Or Principal.tipo_programa.Contains(cTransp.Aplicacion(82537)) Then
                    EnvioAutomaticoTicketbai()
                ElseIf Principal.tipo_programa.Contains(cTransp.Aplicacion(82548)) Or Principal.tipo_programa.Contains(cTransp.Aplicacion(82573)) Or Principal.tipo_programa.Contains(cTransp.Aplicacion(82590)) Then
                    EnvioAutomaticoTicketbai_Facturacion()
                Else
                    EnvioAutomaticoTicketbai_tpv()
                End If
            End If
        Else
            MsgBox(cTransp.Aplicacion(82619), vbInformation, cTransp.Aplicacion(83009))
        End If
        ' Reached on both branches, so the caller sees OK even when nothing was sent.
        DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    Private Sub cmd_Salir_Click(sender As Object, e As EventArgs) Handles cmd_Salir.Click
        ' Cancel tells the caller no send was started.
        DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' Counts Label2 down by one per tick and resets it to 10 after reaching zero. For example, 2
    ''' becomes 1, then 0, then 10.
    ''' </summary>
    Private Sub TmrContador_Tick(sender As Object, e As EventArgs) Handles TmrContador.Tick
        If CInt(Label2.Text) > 0 Then
            Label2.Text = CStr(CInt(Label2.Text) - 1)
            Label2.Refresh()
        Else
            Label2.Text = CStr(10)
            Label2.Refresh()
        End If
    End Sub
End Class
