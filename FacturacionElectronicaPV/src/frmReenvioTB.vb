''' <summary>
''' A dialog that resends a single document number through the Ticketbai submission classes and
''' shows progress while it does so. The constructor stores the database wrapper, the connection,
''' the number, the kind (tipo) and the boleta flag, and then builds the form. lanzarPrincipal
''' records the lowercased database name in Principal.tipo_programa, and cmdAceptar_Click uses that
''' name to choose one of three dispatch routines. Each routine has blocks gated by tipo and
''' esBoleta: a block writes a row to mstPendientesEnvioTB, queries mstFacturasVentaPantalla against
''' that pending table, and passes each matching row to a sender whose Enviar does the submission.
''' ProgressBar1 advances one step per row and wraps to zero whenever it reaches its maximum.
''' esAbono lets the modification blocks choose between credit-note senders and modification
''' senders.
''' </summary>
Public Class frmReenvioTB

#Region "Constructores"

    ''' <summary>
    ''' The order of steps matters here. conexion has to be set before lanzarPrincipal because
    ''' obtenerNombreBD reads it, and colorear and pantalla have to exist because lanzarPrincipal
    ''' calls them. TraducirFormulario runs once InitializeComponent has created the controls. The
    ''' title is copied from lblTitulo last, so it picks up any translated text.
    ''' </summary>
    Public Sub New(ByVal _bd As ConexionNet, ByVal posicion As Point, ByVal tamaño As Size, ByVal _numero As Int64, ByVal _tipo As String, ByVal _esBoleta As Boolean)
        MyBase.New()
        bd = _bd
        conexion = _bd._conexion
        tipo = _tipo
        num = _numero
        esBoleta = _esBoleta
        ' ColorearNet gets an identifier built from the assembly name and the form's type name,
        ' joined by ":".
        colorear = New ColorearNet(conexion, Principal.disco_num, Principal.procesador, Reflection.Assembly.GetExecutingAssembly.GetName.Name & ":" & Me.GetType.ToString)
        pantalla = New RedimensionarNet(conexion, Principal.disco_num, Principal.procesador)
        lanzarPrincipal(tamaño, posicion)
        TraducirFormulario()
        Me.Text = lblTitulo.Text
    End Sub

#End Region

#Region "Propiedades"

    Private conexion As OleDb.OleDbConnection
    Private colorear As ColorearNet
    ''' <summary>
    ''' Starts with the same value that TraducirFormulario compares against, so translation only
    ''' happens when the two differ.
    ''' </summary>
    Private Idioma As String = L01(141862)
    Private traductor As IdiomasNet
    Private pantalla As RedimensionarNet
    Private bd As ConexionNet
    ''' <summary>
    ''' These three fields are set only by the constructor and control which blocks the dispatch
    ''' routines run. num is the document number used in every query, tipo is compared against
    ''' "factura" and other kind values, and esBoleta selects the ticket variants.
    ''' </summary>
    Dim num As Int64
    Dim tipo As String = ""
    Dim esBoleta As String = ""
#End Region

#Region "Métodos"

    ''' <summary>
    ''' Creates the IdiomasNet translator only when needed and lets it translate the form's controls
    ''' through the open connection.
    ''' </summary>
    Private Sub TraducirFormulario()
        If Idioma <> L01(141862) Then
            traductor = New IdiomasNet
            traductor.TraducirFormulario(conexion, Me)
        End If
    End Sub

    ''' <summary>
    ''' InitializeComponent has to come first, because both the colouring and the resizing walk
    ''' controls that it creates. CambiarTamaño receives the form's current designer size and the
    ''' size requested by the caller. The method also overwrites the shared Principal.tipo_programa,
    ''' which later decides the dispatch in cmdAceptar_Click.
    ''' </summary>
    Public Sub lanzarPrincipal(ByVal tamaño As Size, ByVal posicion As Point)
        InitializeComponent()

        colorear.ColorearFormulario(Me)
        pantalla.CambiarTamaño(Me, Me.Width, Me.Height, tamaño.Width, tamaño.Height, False)

        Principal.tipo_programa = obtenerNombreBD()
        Principal.tipo_programa = Principal.tipo_programa.ToLower
    End Sub

    ''' <summary>
    ''' Takes the file name part of DataSource and keeps only the text before the first L01(2222)
    ''' separator; if the separator is absent, the whole file name is kept. When the connection
    ''' string contains either of the two markers, conexion.Database is used instead. The result is
    ''' uppercased here and then lowercased again by lanzarPrincipal.
    ''' </summary>
    Public Function obtenerNombreBD() As String
        Dim Nombre_BD As String = ""
        Nombre_BD = Split(IO.Path.GetFileName(conexion.DataSource), L01(2222))(0)
        If LCase(conexion.ConnectionString).Contains(L01(627)) Or LCase(conexion.ConnectionString).Contains(L01(10634)) Then
            Nombre_BD = conexion.Database
        End If
        Return UCase(Nombre_BD)
    End Function

#End Region

#Region "Eventos"

    Private Sub frmReenvioTB_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Every "3" in the label text is replaced with the document number, so "…3…" with num 125
        ' becomes "…125…".
        Label1.Text = Label1.Text.Replace("3", CStr(num))

    End Sub

    ''' <summary>
    ''' The timer is enabled and the percentage label reset before a routine is chosen. The albarán
    ''' spellings are tested first, so a name that matches both groups goes to
    ''' EnvioAutomaticoTicketbai. Anything that matches no group goes to the TPV routine.
    ''' </summary>
    Private Sub cmdAceptar_Click(sender As Object, e As EventArgs) Handles cmdAceptar.Click
        If TieneConexionAInternet() Then

            TmrContador.Enabled = True
            Label2.Text = "0 %"

            If Principal.tipo_programa.ToLower.Contains("albaran") Or Principal.tipo_programa.ToLower.Contains("albarán") Or Principal.tipo_programa.ToLower.Contains("albarn") Then
                ' envio de facturas
                EnvioAutomaticoTicketbai()
            ElseIf Principal.tipo_programa.ToLower.Contains("facturac") Or Principal.tipo_programa.ToLower.Contains("pos") Or Principal.tipo_programa.ToLower.Contains(L01(82590)) Then
                ' envio de facturacion
                EnvioAutomaticoTicketbai_Facturacion()
            Else
                ' envio de tpv
                EnvioAutomaticoTicketbai_tpv()
            End If
        Else
            ' With no internet connection, nothing is sent and only this message appears.
            ' Execution still falls through to the lines that set OK and close the form.
            MsgBox("No se ha podido conectar con internet.", MsgBoxStyle.Information, "Entorno QA")
        End If

        ' This line is reached on both branches, so a DialogResult of OK does not show whether
        ' anything was actually sent.
        DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub cmd_Salir_Click(sender As Object, e As EventArgs) Handles cmd_Salir.Click
        ' Closes without setting DialogResult, so a caller that used ShowDialog gets Cancel.
        Me.Close()
    End Sub

#End Region

#Region "Envíos automáticos"

    ''' <summary>
    ''' Runs up to three independent blocks for the stored number: alta, modificación, and
    ''' subsanación of an anulación. Which blocks run depends only on tipo and esBoleta. If the
    ''' server reports an error on an alta, the method returns at once and skips everything that
    ''' follows.
    ''' </summary>
    Public Sub EnvioAutomaticoTicketbai()
        Me.TopMost = False
        ' The sending frame is shown and repainted immediately, because the submission work runs
        ' on the UI thread and the form would not otherwise redraw until the handler returns.
        frEnviandoTicketBai.Visible = True
        Label21.Refresh()
        If tipo = "factura" And esBoleta = False Then
            Dim actualizar As String = ""
            actualizar = L01(189872)
            ' Inside this branch esBoleta is False, so the IIf always yields 1. For num 125, the
            ' L01 fragments wrap "125" and then "1".
            Dim valores As String = L01(16098) & num & L01(11100) & IIf(esBoleta = False, 1, 2)
            ' The next query only matches numbers that are present in mstPendientesEnvioTB, so
            ' this write has to happen before it.
            bd.Update_BD_Local("mstPendientesEnvioTB", actualizar, "", False, valores, False, "", "", "", -1)

            '*
            '* ALTAS
            '*
            Dim alta As String = "SELECT NumFac,FechaFac,SerieFac FROM mstFacturasVentaPantalla WHERE BajaFacturaVTA='F' AND NumFac IN (SELECT numFact FROM mstPendientesEnvioTB WHERE Tipo=1) AND NumFac='" & num & "';"
            ' Selects the invoice if it is not cancelled (BajaFacturaVTA='F') and is pending with
            ' Tipo=1.
            Dim dtr_altas As DataTableReader = bd.ConsultaBD_DataTableReader(alta)
            While dtr_altas.Read
                ' One step per row read; Refresh repaints the bar immediately because the loop
                ' blocks the message pump.
                ProgressBar1.PerformStep()
                ProgressBar1.Refresh()


                If Not IsDBNull(dtr_altas("NumFac")) Then

                    ' A null SerieFac becomes an empty string, and an empty series takes the
                    ' subsanación path below.
                    Dim idLlamada As String = IIf(IsDBNull(dtr_altas("SerieFac")), "", dtr_altas("SerieFac").ToString)

                    ' A series containing the L01(154903) marker is sent with EnviarFacturaPV_R;
                    ' every other alta is sent with SubsanacionAltaPV_R.
                    If idLlamada.Length > 0 AndAlso idLlamada.Contains(L01(154903)) Then
                        Dim EnviarFactura As New EnviarFacturaPV_R(bd, dtr_altas("NumFac"), False)
                        EnviarFactura.Enviar()
                    Else
                        Dim idLLamadaFacturaSubsanada As String = "Declaracion_Responsable_Alta.xsig"
                        ' For NumFac 125, this looks for StartupPath\xml_trabajo\125.xml. If that
                        ' file exists, the call id switches to the _DESCARGAR variant.
                        Dim nombre As String = Application.StartupPath & "\xml_trabajo\" & dtr_altas("NumFac") & ".xml"
                        If IO.File.Exists(nombre) Then
                            idLLamadaFacturaSubsanada = "Declaracion_Responsable_Alta_DESCARGAR"
                        End If
                        Dim EnviarFactura As New SubsanacionAltaPV_R(bd, dtr_altas("NumFac"), False, idLLamadaFacturaSubsanada)
                        EnviarFactura.Enviar()

                        ' A server error ends the whole routine at this point, so the modification
                        ' and anulación blocks and the final progress handling are skipped.
                        If EnviarFactura.ErrorServidor = True Then
                            Return
                        End If
                    End If

                End If

                ' Wrapping the bar to zero at its maximum keeps it cycling when there are more
                ' rows than steps.
                If ProgressBar1.Value >= ProgressBar1.Maximum Then
                    ProgressBar1.Value = 0
                End If
            End While
            dtr_altas.Close()
        End If

        '*******************
        If ProgressBar1.Value >= ProgressBar1.Maximum Then
            ' After each block, a bar that has reached its maximum is reset so the next block
            ' starts from zero.
            ProgressBar1.Value = 0
            ProgressBar1.Refresh()
        End If
        'fin alta


        If tipo = L01(83619) And esBoleta = False Then
            Dim actualizar As String = ""
            actualizar = L01(189872)
            ' Built in the same way as the alta values, with an extra trailing L01(192110)
            ' fragment.
            Dim valores As String = L01(16098) & num & L01(11100) & IIf(esBoleta = False, 1, 2) & L01(192110)
            bd.Update_BD_Local("mstPendientesEnvioTB", actualizar, "", False, valores, False, "", "", "", -1)

            '*
            '* MODIFICACIONES
            '*
            Dim modificaciones As String = "SELECT NumFac,BaseImponibleImporteTotalFactura FROM mstFacturasVentaPantalla WHERE BajaFacturaVTA='F' AND NumFac IN (SELECT numFact FROM mstPendientesEnvioTB WHERE Tipo=4) AND NumFac='" & num & "'"
            ' Selects the invoice if it is not cancelled and is pending with Tipo=4, together with
            ' the second column that the modification sender needs.
            Dim dtr_modificaciones As DataTableReader = bd.ConsultaBD_DataTableReader(modificaciones)
            While dtr_modificaciones.Read
                ProgressBar1.PerformStep()
                ProgressBar1.Refresh()

                ' Both columns have to be non-null. They are passed to ModificacionFacturaPV_R in
                ' the order number, then second column.
                If Not IsDBNull(dtr_modificaciones(L01(85176))) And Not IsDBNull(dtr_modificaciones(L01(73573))) Then
                    Dim EnviarModificacion As New ModificacionFacturaPV_R(bd, dtr_modificaciones(L01(85176)), dtr_modificaciones(L01(73573)), False)
                    EnviarModificacion.Enviar()
                End If

                If ProgressBar1.Value >= ProgressBar1.Maximum Then
                    ProgressBar1.Value = 0
                End If

            End While
            dtr_modificaciones.Close()
        End If
        '*******************
        If ProgressBar1.Value >= ProgressBar1.Maximum Then
            ProgressBar1.Value = 0
            ProgressBar1.Refresh()
        End If
        'fin modificacion


        If tipo = L01(83626) And esBoleta = False Then
            Dim actualizar As String = ""
            actualizar = L01(189872)
            ' The anulación update text is the alta text extended with one more fragment.
            actualizar &= L01(16073)
            Dim valores As String = L01(16098) & num & L01(11100) & IIf(esBoleta = False, 1, 2)

            bd.Update_BD_Local("mstPendientesEnvioTB", actualizar, "", False, valores, False, "", "", "", -1)

            '*
            '* SUBSANACION (ANULACION)
            '*
            Dim subsanacion As String = "SELECT NumFac FROM mstFacturasVentaPantalla WHERE BajaFacturaVTA='T' AND NumFac IN (SELECT numFact FROM mstPendientesEnvioTB WHERE Tipo=2) AND NumFac='" & num & L01(192822)
            ' Only a cancelled invoice (BajaFacturaVTA='T') that is pending with Tipo=2 matches.
            ' The tail of the query comes from L01(192822).
            Dim dtr_subsanacion As DataTableReader = bd.ConsultaBD_DataTableReader(subsanacion)
            While dtr_subsanacion.Read
                ProgressBar1.PerformStep()

                If Not IsDBNull(dtr_subsanacion(L01(85176))) Then
                    Dim SubsanacionAnulacion As New SubsanacionAnulacionPV_R(bd, dtr_subsanacion(L01(85176)), False)
                    SubsanacionAnulacion.Enviar()
                End If

                If ProgressBar1.Value >= ProgressBar1.Maximum Then
                    ProgressBar1.Value = 0
                End If
            End While
            dtr_subsanacion.Close()

            ' In this routine the bar is forced full only at the end of the anulación block, so
            ' the other kinds leave it wherever their rows stopped.
            ProgressBar1.Value = ProgressBar1.Maximum
            ProgressBar1.Refresh()
        End If
        '*******************
        'fin subsanacion


    End Sub

    ''' <summary>
    ''' Variant used for facturación and POS databases. It uses the _F senders and adds boleta
    ''' blocks: the rectificativa subsanación and the ticket modification and anulación. It ends
    ''' with the bar full unless a server error on an alta makes it return early.
    ''' </summary>
    Public Sub EnvioAutomaticoTicketbai_Facturacion()
        frEnviandoTicketBai.Visible = True
        Label21.Refresh()
        If tipo = "factura" And esBoleta = False Then
            Dim actualizar As String = ""
            actualizar = L01(189872)
            Dim valores As String = L01(16098) & num & L01(11100) & IIf(esBoleta = False, 1, 2)
            bd.Update_BD_Local("mstPendientesEnvioTB", actualizar, "", False, valores, False, "", "", "", -1)

            '*
            '* ALTAS
            '*
            Dim alta As String = "SELECT NumFac,FechaFac,SerieFac FROM mstFacturasVentaPantalla WHERE BajaFacturaVTA='F' AND NumFac IN (SELECT numFact FROM mstPendientesEnvioTB WHERE Tipo=1) AND NumFac='" & num & "';"
            Dim dtr_altas As DataTableReader = bd.ConsultaBD_DataTableReader(alta)
            While dtr_altas.Read
                ProgressBar1.PerformStep()
                ProgressBar1.Refresh()

                If Not IsDBNull(dtr_altas("NumFac")) Then

                    ' Unlike the albarán routine, there is no series check here, so every alta row
                    ' goes to SubsanacionAltaPV_F.
                    Dim idLLamadaFacturaSubsanada As String = "Declaracion_Responsable_Alta.xsig"
                    Dim nombre As String = Application.StartupPath & "\xml_trabajo\" & dtr_altas("NumFac") & ".xml"
                    If IO.File.Exists(nombre) Then
                        idLLamadaFacturaSubsanada = "Declaracion_Responsable_Alta_DESCARGAR"
                    End If


                    Dim EnviarFactura As New SubsanacionAltaPV_F(bd, dtr_altas("NumFac"), False, idLLamadaFacturaSubsanada)
                    EnviarFactura.Enviar()
                    ' A server error returns at once, skipping every later block and the final bar
                    ' fill.
                    If EnviarFactura.ErrorServidor Then
                        Return
                    End If
                End If

                If ProgressBar1.Value >= ProgressBar1.Maximum Then
                    ProgressBar1.Value = 0
                End If
            End While
            dtr_altas.Close()
        End If

        '*******************
        If ProgressBar1.Value >= ProgressBar1.Maximum Then
            ProgressBar1.Value = 0
            ProgressBar1.Refresh()
        End If
        'fin alta

        '****************************************************************************************************
        ' 	SUBSANACION FICHERO RECTIFICATIVO

        If tipo = "factura" And esBoleta = True Then
            ' Runs only for a "factura" with esBoleta True, so the IIf below yields 2.
            Dim actualizar As String = ""
            actualizar = L01(189872)
            Dim valores As String = L01(16098) & num & L01(11100) & IIf(esBoleta = False, 1, 2)
            bd.Update_BD_Local("mstPendientesEnvioTB", actualizar, "", False, valores, False, "", "", "", -1)


            '*
            '* SUBSANACION (FACTURARECTIFICATIVA)
            '*
            Dim subsanacion As String = "SELECT NumFac,FechaFac,SerieFac FROM mstFacturasVentaPantalla WHERE BajaFacturaVTA='S' AND NumFac IN (SELECT numFact FROM mstPendientesEnvioTB WHERE Tipo=3) AND NumFac='" & num & L01(195169)
            ' Matches rows whose BajaFacturaVTA is 'S' and that are pending with Tipo=3. The tail
            ' of the query comes from L01(195169).
            Dim dtr_subsanacion As DataTableReader = bd.ConsultaBD_DataTableReader(subsanacion)
            While dtr_subsanacion.Read
                ProgressBar1.PerformStep()
                ProgressBar1.Refresh()

                If Not IsDBNull(dtr_subsanacion("NumFac")) Then

                    Dim idLLamadaFacturaSubsanada As String = "Declaracion_Responsable_Alta.xsig"
                    ' The file suffix comes from L01(189608) here, rather than the ".xml" used in
                    ' the alta blocks.
                    Dim nombre As String = Application.StartupPath & "\xml_trabajo\" & dtr_subsanacion("NumFac") & L01(189608)
                    If IO.File.Exists(nombre) Then
                        idLLamadaFacturaSubsanada = "Declaracion_Responsable_Alta_DESCARGAR"
                    End If

                    ' Uses the same sender as the alta block but passes True instead of False.
                    Dim subsanacionAnulacion As New SubsanacionAltaPV_F(bd, dtr_subsanacion("NumFac"), True, idLLamadaFacturaSubsanada)
                    subsanacionAnulacion.Enviar()
                End If

                If ProgressBar1.Value >= ProgressBar1.Maximum Then
                    ProgressBar1.Value = 0
                End If
            End While
            dtr_subsanacion.Close()
        End If
        '****************************************************************************************************

        '*******************
        If ProgressBar1.Value >= ProgressBar1.Maximum Then
            ProgressBar1.Value = 0
            ProgressBar1.Refresh()
        End If
        'fin facturas rectificativas

        If tipo = L01(83619) And esBoleta = False Then
            Dim actualizar As String = ""
            actualizar = L01(189872)
            ' The type code is fixed at 3 here instead of being derived from esBoleta.
            Dim valores As String = L01(16098) & num & L01(11100) & 3 & L01(192110)

            bd.Update_BD_Local("mstPendientesEnvioTB", actualizar, "", False, valores, False, "", "", "", -1)

            '*
            '* MODIFICACIONES
            '*
            Dim modificaciones As String = "SELECT NumFac,FechaFac,BaseImponibleImporteTotalFactura FROM mstFacturasVentaPantalla WHERE BajaFacturaVTA='F' AND NumFac IN (SELECT numFact FROM mstPendientesEnvioTB WHERE Tipo=4) AND NumFac='" & num & "'"
            Dim dtr_modificaciones As DataTableReader = bd.ConsultaBD_DataTableReader(modificaciones)
            While dtr_modificaciones.Read
                ProgressBar1.PerformStep()
                ProgressBar1.Refresh()

                ' esAbono decides the sender. AbonoFacturaPV_F receives the two columns in the
                ' reverse order from ModificacionFacturaPV_F.
                If Not IsDBNull(dtr_modificaciones(L01(85176))) And Not IsDBNull(dtr_modificaciones(L01(73573))) Then
                    ' veo si es abono o NC
                    If esAbono(dtr_modificaciones(L01(73573)), False) Then
                        '                        NC Abono
                        Dim EnviarModificacion As New AbonoFacturaPV_F(bd, dtr_modificaciones(L01(73573)), dtr_modificaciones(L01(85176)), False)
                        EnviarModificacion.Enviar()

                    Else
                        '                       NC
                        Dim EnviarModificacion As New ModificacionFacturaPV_F(bd, dtr_modificaciones(L01(85176)), dtr_modificaciones(L01(73573)), False)
                        EnviarModificacion.Enviar()

                    End If
                End If

                If ProgressBar1.Value >= ProgressBar1.Maximum Then
                    ProgressBar1.Value = 0
                End If

            End While
            dtr_modificaciones.Close()
        End If
        '*******************
        If ProgressBar1.Value >= ProgressBar1.Maximum Then
            ProgressBar1.Value = 0
            ProgressBar1.Refresh()
        End If
        'fin modificación
        '***************************************************

        If tipo = L01(83619) And esBoleta = True Then
            Dim actualizar As String = ""
            actualizar = L01(189872)
            ' The ticket variant writes type code 4, and its query below additionally requires
            ' FechaFac='4' in the pending table.
            Dim valores As String = L01(16098) & num & L01(11100) & 4 & L01(192110)

            bd.Update_BD_Local("mstPendientesEnvioTB", actualizar, "", False, valores, False, "", "", "", -1)

            '*
            '* MODIFICACIONES
            '*
            Dim modificaciones As String = "SELECT NumFac,FechaFac,BaseImponibleImporteTotalFactura FROM mstFacturasVentaPantalla WHERE BajaFacturaVTA='F' AND NumFac IN (SELECT numFact FROM mstPendientesEnvioTB WHERE Tipo=4 AND FechaFac='4') AND NumFac='" & num & "'"
            Dim dtr_modificaciones As DataTableReader = bd.ConsultaBD_DataTableReader(modificaciones)
            While dtr_modificaciones.Read
                ProgressBar1.PerformStep()
                ProgressBar1.Refresh()
                ' Passing True to esAbono makes it look the number up in mstTickets instead of in
                ' the invoice table.
                If Not IsDBNull(dtr_modificaciones(L01(85176))) And Not IsDBNull(dtr_modificaciones(L01(73573))) Then
                    ' veo si es abono o NC
                    If esAbono(dtr_modificaciones(L01(73573)), True) Then
                        '                        NC Abono
                        Dim EnviarModificacion As New AbonoFacturaPV_F(bd, dtr_modificaciones(L01(73573)), dtr_modificaciones(L01(85176)), True)
                        EnviarModificacion.Enviar()

                    Else
                        '                       NC
                        Dim EnviarModificacion As New ModificacionFacturaPV_F(bd, dtr_modificaciones(L01(85176)), dtr_modificaciones(L01(73573)), True)
                        EnviarModificacion.Enviar()

                    End If
                End If

                If ProgressBar1.Value >= ProgressBar1.Maximum Then
                    ProgressBar1.Value = 0
                End If

            End While
            dtr_modificaciones.Close()
        End If
        '*******************
        If ProgressBar1.Value >= ProgressBar1.Maximum Then
            ProgressBar1.Value = 0
            ProgressBar1.Refresh()
        End If
        'fin modificacion

        If tipo = L01(83626) And esBoleta = False Then
            Dim actualizar As String = ""
            ' Both anulación blocks in this routine start from L01(16054), unlike the albarán
            ' routine, which starts from L01(189872).
            actualizar = L01(16054)
            actualizar &= L01(16073)
            Dim valores As String = L01(16098) & num & L01(11100) & IIf(esBoleta = False, 1, 2)

            bd.Update_BD_Local("mstPendientesEnvioTB", actualizar, "", False, valores, False, "", "", "", -1)

            '*
            '* SUBSANACION (ANULACION)
            '*
            Dim subsanacion As String = L01(195926) & num & L01(192822)
            ' The query text here is built entirely from L01 fragments around num.
            Dim dtr_subsanacion As DataTableReader = bd.ConsultaBD_DataTableReader(subsanacion)
            While dtr_subsanacion.Read
                ProgressBar1.PerformStep()

                If Not IsDBNull(dtr_subsanacion(L01(85176))) Then
                    Dim subsanacionAnulacion As New SubsanacionAnulacionPV_F(bd, dtr_subsanacion(L01(85176)), False)
                    subsanacionAnulacion.Enviar()
                End If

                If ProgressBar1.Value >= ProgressBar1.Maximum Then
                    ProgressBar1.Value = 0
                End If
            End While
            dtr_subsanacion.Close()
        End If
        '*******************
        If ProgressBar1.Value >= ProgressBar1.Maximum Then
            ProgressBar1.Value = 0
            ProgressBar1.Refresh()
        End If
        'fin subsanacion

        If tipo = L01(83626) And esBoleta = True Then
            Dim actualizar As String = ""
            actualizar = L01(16054)
            actualizar &= L01(16073)
            Dim valores As String = L01(16098) & num & L01(11100) & IIf(esBoleta = False, 1, 2)

            bd.Update_BD_Local("mstPendientesEnvioTB", actualizar, "", False, valores, False, "", "", "", -1)

            '*
            '* SUBSANACION (ANULACION)
            '*
            Dim subsanacion As String = "SELECT NumFac FROM mstFacturasVentaPantalla WHERE BajaFacturaVTA='T' AND NumFac IN (SELECT numFact FROM mstPendientesEnvioTB WHERE Tipo=2 AND FechaFac='3') AND NumFac='" & num & L01(192822)
            ' The ticket anulación additionally requires FechaFac='3' in the pending table.
            Dim dtr_subsanacion As DataTableReader = bd.ConsultaBD_DataTableReader(subsanacion)
            While dtr_subsanacion.Read
                ProgressBar1.PerformStep()

                If Not IsDBNull(dtr_subsanacion(L01(85176))) Then
                    Dim subsanacionAnulacion As New SubsanacionAnulacionPV_F(bd, dtr_subsanacion(L01(85176)), True)
                    subsanacionAnulacion.Enviar()
                End If

                If ProgressBar1.Value >= ProgressBar1.Maximum Then
                    ProgressBar1.Value = 0
                End If
            End While
            dtr_subsanacion.Close()
        End If

        ' Reached only when no early return occurred, and leaves the bar full whichever blocks
        ' ran.
        ProgressBar1.Value = ProgressBar1.Maximum
        ProgressBar1.Refresh()
    End Sub


    ''' <summary>
    ''' Variant used when the database name matches neither group. It uses the _T senders and runs
    ''' only the alta, modificación and anulación blocks for non-boleta documents, so a document
    ''' with esBoleta True sends nothing here.
    ''' </summary>
    Public Sub EnvioAutomaticoTicketbai_tpv()
        frEnviandoTicketBai.Visible = True
        Label21.Refresh()
        If tipo = "factura" And esBoleta = False Then
            Dim actualizar As String = ""
            actualizar = L01(189872)
            Dim valores As String = L01(16098) & num & L01(11100) & IIf(esBoleta = False, 1, 2)
            bd.Update_BD_Local("mstPendientesEnvioTB", actualizar, "", False, valores, False, "", "", "", -1)

            '*
            '* ALTAS
            '*
            Dim alta As String = "SELECT NumFac,FechaFac,SerieFac FROM mstFacturasVentaPantalla WHERE BajaFacturaVTA='F' AND NumFac IN (SELECT numFact FROM mstPendientesEnvioTB WHERE Tipo=1) AND NumFac='" & num & "';"
            Dim dtr_altas As DataTableReader = bd.ConsultaBD_DataTableReader(alta)
            While dtr_altas.Read
                ProgressBar1.PerformStep()
                ProgressBar1.Refresh()
                If Not IsDBNull(dtr_altas("NumFac")) Then

                    Dim idLLamadaFacturaSubsanada As String = "Declaracion_Responsable_Alta.xsig"
                    Dim nombre As String = Application.StartupPath & "\xml_trabajo\" & dtr_altas("NumFac") & ".xml"
                    If IO.File.Exists(nombre) Then
                        idLLamadaFacturaSubsanada = "Declaracion_Responsable_Alta_DESCARGAR"
                    End If

                    ' Every alta goes through SubsanacionAltaPV_T, with a call id chosen from the
                    ' presence of the working XML file.
                    Dim subsanacionAnulacion As New SubsanacionAltaPV_T(bd, dtr_altas("NumFac"), False, idLLamadaFacturaSubsanada)
                    subsanacionAnulacion.Enviar()
                    If subsanacionAnulacion.ErrorServidor Then
                        Return
                    End If
                End If

                If ProgressBar1.Value >= ProgressBar1.Maximum Then
                    ProgressBar1.Value = 0
                End If
            End While
            dtr_altas.Close()
        End If

        '*******************
        If ProgressBar1.Value >= ProgressBar1.Maximum Then
            ProgressBar1.Value = 0
            ProgressBar1.Refresh()
        End If
        'fin alta

        If tipo = L01(83619) And esBoleta = False Then
            Dim actualizar As String = ""
            actualizar = L01(189872)
            ' The type code is fixed at 3, as in the facturación routine.
            Dim valores As String = L01(16098) & num & L01(11100) & 3 & L01(192110)

            bd.Update_BD_Local("mstPendientesEnvioTB", actualizar, "", False, valores, False, "", "", "", -1)

            '*
            '* MODIFICACIONES
            '*
            Dim modificaciones As String = "SELECT NumFac,FechaFac,BaseImponibleImporteTotalFactura FROM mstFacturasVentaPantalla WHERE BajaFacturaVTA='F' AND NumFac IN (SELECT numFact FROM mstPendientesEnvioTB WHERE Tipo=4) AND NumFac='" & num & "'"
            Dim dtr_modificaciones As DataTableReader = bd.ConsultaBD_DataTableReader(modificaciones)
            While dtr_modificaciones.Read
                ProgressBar1.PerformStep()
                ProgressBar1.Refresh()
                If Not IsDBNull(dtr_modificaciones(L01(85176))) And Not IsDBNull(dtr_modificaciones(L01(73573))) Then
                    ' veo si es abono o NC
                    If esAbono(dtr_modificaciones(L01(73573)), False) Then
                        '                        NC Abono
                        Dim EnviarModificacion As New AbonoFacturaPV_T(bd, dtr_modificaciones(L01(73573)), dtr_modificaciones(L01(85176)), False)
                        EnviarModificacion.Enviar()

                    Else
                        '                       NC
                        Dim EnviarModificacion As New ModificacionFacturaPV_T(bd, dtr_modificaciones(L01(85176)), dtr_modificaciones(L01(73573)), False)
                        EnviarModificacion.Enviar()

                    End If
                End If

                If ProgressBar1.Value >= ProgressBar1.Maximum Then
                    ProgressBar1.Value = 0
                End If

            End While
            dtr_modificaciones.Close()
        End If
        '*******************
        If ProgressBar1.Value >= ProgressBar1.Maximum Then
            ProgressBar1.Value = 0
            ProgressBar1.Refresh()
        End If
        'fin modificacion

        If tipo = L01(83626) And esBoleta = False Then
            Dim actualizar As String = ""
            actualizar = L01(16054)
            actualizar &= L01(16073)
            Dim valores As String = L01(16098) & num & L01(11100) & IIf(esBoleta = False, 1, 2)

            bd.Update_BD_Local("mstPendientesEnvioTB", actualizar, "", False, valores, False, "", "", "", -1)

            '*
            '* SUBSANACION (ANULACION)
            '*
            Dim subsanacion As String = L01(195926) & num & L01(192822)
            Dim dtr_subsanacion As DataTableReader = bd.ConsultaBD_DataTableReader(subsanacion)
            While dtr_subsanacion.Read
                ProgressBar1.PerformStep()

                If Not IsDBNull(dtr_subsanacion(L01(85176))) Then
                    ' Each non-null number is sent as a subsanación of an anulación with the flag
                    ' False.
                    Dim subsanacionAnulacion As New SubsanacionAnulacionPV_T(bd, dtr_subsanacion(L01(85176)), False)
                    subsanacionAnulacion.Enviar()
                End If

                If ProgressBar1.Value >= ProgressBar1.Maximum Then
                    ProgressBar1.Value = 0
                End If
            End While
            dtr_subsanacion.Close()
        End If
        '*******************
        'fin subsanacion

        ProgressBar1.Value = ProgressBar1.Maximum
        ' This line runs on every path that does not return early, so the bar ends full.
        ProgressBar1.Refresh()
    End Sub

#End Region

#Region "Funciones"

    ''' <summary>
    ''' Looks up Numero by NumFac in the invoice table, or by NumTicket in mstTickets when the
    ''' esBoleta parameter (not the field) is True. Only the first row is read. The result is True
    ''' only when that row exists and Numero is non-null with a non-empty text. A missing row, a
    ''' null value or "" gives False.
    ''' </summary>
    Public Function esAbono(ByVal numRet As Int64, ByVal esBoleta As Boolean) As Boolean
        Dim ret As Boolean = False

        Dim consulta As String = "SELECT Numero FROM mstFacturasVentaPantalla WHERE NumFac = " & numRet
        If esBoleta = True Then
            consulta = "SELECT Numero FROM mstTickets WHERE NumTicket = " & numRet
        End If

        Dim dtr As DataTableReader = bd.ConsultaBD_DataTableReader(consulta)
        If dtr.Read Then
            If Not IsDBNull(dtr("Numero")) Then
                If dtr("Numero").ToString.Length > 0 Then
                    ret = True
                End If
            End If
        End If
        ' There is no early return between opening and closing, so the reader is closed whatever
        ' the lookup finds.
        dtr.Close()

        Return ret
    End Function

#End Region


End Class
