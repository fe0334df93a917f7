' Shows a promotional SMS recipient list from a caller-supplied DataSet, checks each phone number
' and sends one template message to the chosen clients through a web service. On Load,
' obtenerCreditos reads the credit balance, the required phone length, the user code and the IP
' first, because cdrgUsuarios and comprobarTelefonos depend on those values. A light pink
' background on a row's telefono cell marks an invalid number. Template filling, the Si/No toggle,
' the valid-only filter and obtenerListaenviar all test that colour instead of re-checking the
' number. The number of rows to send is kept as text in txtEnviar, and the send step compares it
' with the credits.
Imports System.IO

Imports Redimensionar
Imports Utilidades
Imports ConexionBD
Imports App
Public Class frmListaClientesPromos

#Region "Variables Globales"
    ''' <summary>
    ''' Form size recorded after CambiarTamaño has already scaled the form to the screen.
    ''' </summary>
    Dim ANCHOORIGINAL As Double
    Dim ALTOORIGINAL As Double

    Dim CONSULTA_LISTADO As DataSet
    Dim NOM_AYUDA As String
    Dim UTILIDADES_GENERALES As Utilidades1 'Clase con funciones generales
    Dim REDIMENSIONADOR As New Redimensionar.Redimensionar() 'Clase de redimensionar el formulario
    Dim COLOREADOR As Redimensionar.Colorear
    ''' <summary>
    ''' Shared single instance: Instance creates it and cmd_Salir_Click sets it back to Nothing.
    ''' </summary>
    Private Shared c_instancia As frmListaClientesPromos 'instancia del fomulario
    ''' <summary>
    ''' Loaded from the cpp column and used as the exact phone length required, e.g. with 9,
    ''' "612345678" is valid and "61234567" is not.
    ''' </summary>
    Dim CREDITOS_POR_PREFIJO As Integer
    ''' <summary>
    ''' Prepended to every recipient in the destination string built by obtenerListaenviar.
    ''' </summary>
    Dim USERCODE As String = ""
    Dim IP As String = ""
    Private BD As Object 'Objeto de conexión a la base de datos
#End Region
    ''' <param name="_bd">parentFrm.cn   <- conexión a la base de datos</param>
    ''' <param name="_ut">frmp.utilidades <- funciones generales</param>
    Sub New(ByVal _bd As ConexionBD.ConexionBD, ByVal _ut As Utilidades.Utilidades1, ByVal titulo As String, ByVal _listado As DataSet, nomAyuda As String)
        ' BD and UTILIDADES_GENERALES must be set before lanzarPrincipal, which reads BD.conexion,
        ' disco_num and proc to build the colouring object.
        BD = _bd
        UTILIDADES_GENERALES = _ut
        lanzarPrincipal()
        lblTitulo.Text = titulo
        ' Only stored here; the grid is bound to it later, in the Load handler.
        CONSULTA_LISTADO = _listado
        NOM_AYUDA = nomAyuda
    End Sub
    ''' <summary>
    ''' Este objeto simula ser un singleton y solo permite crear una instancia del formulario
    ''' </summary>
    ''' <param name="_bd">parentFrm.cn   <- conexión a la base de datos</param>
    ''' <param name="_ut">frmp.utilidades <- funciones generales</param>
    Public Shared ReadOnly Property Instance(ByVal _bd As ConexionBD.ConexionBD, _ut As Utilidades.Utilidades1, ByVal titulo As String, ByVal _listado As DataSet, ByVal nomAyuda As String) As frmListaClientesPromos
        Get
            ' On later calls the existing form is only activated, and the new title, list and help
            ' name passed in are ignored.
            If (c_instancia Is Nothing) Then
                c_instancia = New frmListaClientesPromos(_bd, _ut, titulo, _listado, nomAyuda)
            Else
                c_instancia.Activate()
            End If
            Return c_instancia
        End Get
    End Property


    ''' <summary>
    ''' Creates the controls, applies colours and scales the form to the primary screen's working
    ''' area; also sets the shared DatabaseHelpers colours used elsewhere.
    ''' </summary>
    Public Sub lanzarPrincipal()
        InitializeComponent()

        COLOREADOR = New Redimensionar.Colorear(BD.conexion, UTILIDADES_GENERALES.disco_num, UTILIDADES_GENERALES.proc)
        COLOREADOR.ColorearFormulario(Me)

        ' The legend uses the same light pink that comprobarTelefonos paints on invalid phones.
        frLeyendaColor.BackColor = Color.LightPink


        REDIMENSIONADOR.CambiarTamaño(Me, Me.Width, Me.Height, System.Windows.Forms.Screen.PrimaryScreen.WorkingArea.Width, System.Windows.Forms.Screen.PrimaryScreen.WorkingArea.Height)

        ANCHOORIGINAL = Me.Width
        ALTOORIGINAL = Me.Height

        DatabaseHelpers.AlternateColor = COLOREADOR.Obtenercolorletra
        DatabaseHelpers.HighlightColor = cmd_Salir.FlatAppearance.BorderColor

    End Sub
#Region "Botones Formulario"
    Private Sub cmd_Salir_Click(sender As Object, e As EventArgs) Handles cmd_Salir.Click
        ' Clearing the shared instance lets the next Instance call build a fresh form.
        c_instancia = Nothing
        Me.Close()
        Exit Sub
    End Sub

    Private Sub frmListaClientesPromos_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Must run before cdrgUsuarios: if sms_telefonos has no row, CREDITOS_POR_PREFIJO stays 0
        ' and every phone fails the length check.
        obtenerCreditos()
        cdrgUsuarios()
        DatabaseHelpers.ResetPanel(Frame4)
    End Sub

#End Region

#Region "Rejilla con los usuarios"

    Private Sub cdrgUsuarios()
        ' The list is the DataSet's one table, whatever name its caller gave it.
        Me.gridClientes.DataSource() = CONSULTA_LISTADO.Tables(0)
        ' Runs before comprobarEnviados because it forces invalid rows to "No", which the send
        ' count must reflect.
        comprobarTelefonos()
        comprobarEnviados()
    End Sub
    Private Sub obtenerCreditos()
        Dim dr As DataTableReader
        ' Only the first row of sms_telefonos is read.
        dr = BD.ConsultaBD_DataTableReader("SELECT * FROM sms_telefonos")

        If dr.Read() Then

            CREDITOS_POR_PREFIJO = IIf(IsDBNull(dr("cpp")), 0, dr("cpp"))
            ' The balance stays as text here and is parsed as a Double in cmdEnviar_Click.
            txtCreditos.Text = IIf(IsDBNull(dr("creditos")), "", dr("creditos"))
            USERCODE = IIf(IsDBNull(dr("usercode")), "", dr("usercode"))
            IP = IIf(IsDBNull(dr("ip")), "", dr("ip"))
        End If
    End Sub

    Private Sub comprobarTelefonos()
        Dim numValidos As Integer = 0
        For Each dRow As DataGridViewRow In Me.gridClientes.Rows
            Dim fallo As Boolean = False
            ' Null or empty phones are invalid; Or evaluates both sides, and DBNull's ToString
            ' gives an empty string.
            If IsDBNull(dRow.Cells("telefono").Value) Or dRow.Cells("telefono").Value.ToString.Length = 0 Then
                fallo = True
            Else
                If (dRow.Cells("telefono").Value.ToString.Length <> CREDITOS_POR_PREFIJO) Then fallo = True
            End If
            If fallo Then
                ' Invalid rows are forced to "No" and painted pink; valid rows keep whatever
                ' enviar value the DataSet brought.
                dRow.Cells("enviar").Value = "No"
                dRow.Cells("telefono").Style.BackColor = Color.LightPink
            Else
                numValidos += 1
            End If
        Next

        ' txtValidos counts rows that passed, while txtTotal counts every grid row.
        txtValidos.Text = numValidos
        txtTotal.Text = Me.gridClientes.Rows.Count
    End Sub

    Private Sub comprobarEnviados()
        Dim numEnviados As Int64 = 0
        For Each dRow As DataGridViewRow In Me.gridClientes.Rows
            If dRow.Cells("enviar").Value = "Si" Then
                numEnviados += 1
            End If
        Next
        txtEnviar.Text = numEnviados
    End Sub
#End Region


#Region "Botones Inferiores"

    ''' <summary>
    ''' Hides the message area and send button until a template is chosen. On OK, it fills the
    ''' mensaje column and shows them again.
    ''' </summary>
    Private Sub cmdSeleccionPlantilla_Click(sender As Object, e As EventArgs) Handles cmdSeleccionPlantilla.Click

        frMensaje.Visible = False
        cmdEnviar.Visible = False
        ' Places the selection dialog over the frFechas area, 3 px in and 23 px below the
        ' separator, sized down to the form's bottom.
        Dim LOCATION_POINT As New System.Drawing.Point(Me.Left + frFechas.Left + 3, Me.Top + frFechas.Top + fr_SeparacionH1.Height + 23)
        Dim SIZE_POINT As Size = frFechas.Size
        SIZE_POINT.Height = Me.Height - frFechas.Top - fr_SeparacionH1.Height - 23
        Dim frSeleccionPlantilla As New frmSeleccionPlantilla(BD, UTILIDADES_GENERALES, LOCATION_POINT, SIZE_POINT)
        If frSeleccionPlantilla.ShowDialog() = Windows.Forms.DialogResult.OK Then
            Dim mensaje As String = frSeleccionPlantilla._selectedTemplate
            txtMensaje.Text = mensaje
            frMensaje.Visible = True
            cmdEnviar.Visible = True
            For Each dRow As DataGridViewRow In Me.gridClientes.Rows

                ' Pink (invalid) rows get a fixed "not sent" text instead of the template.
                If dRow.Cells("telefono").Style.BackColor = Color.LightPink Then
                    dRow.Cells("mensaje").Value = "No se envia el mensaje"
                Else
                    dRow.Cells("mensaje").Value = mensaje
                End If
            Next
            cmdEnviar.Visible = True
        End If
        ' Disposed whether or not the dialog returned OK.
        frSeleccionPlantilla.Dispose()


    End Sub
#End Region

#Region "Acciones de la rejilla"

    Private Sub gridClientes_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles gridClientes.CellClick

        ' RowIndex -1 is the header row, so only clicks on data cells of the enviar column toggle.
        If e.RowIndex > -1 And e.ColumnIndex = Me.gridClientes.Columns("enviar").Index Then

            Dim dRow As DataGridViewRow = Me.gridClientes.Rows(e.RowIndex)
            ' Invalid rows cannot be switched to "Si".
            If dRow.Cells("telefono").Style.BackColor <> Color.LightPink Then
                If dRow.Cells("enviar").Value = "Si" Then
                    dRow.Cells("enviar").Value = "No"
                    ' Relies on VB's implicit string-to-number conversion to keep the txtEnviar
                    ' counter in step with the toggle.
                    txtEnviar.Text -= 1

                Else
                    dRow.Cells("enviar").Value = "Si"
                    txtEnviar.Text += 1

                End If
            End If
        End If
    End Sub

    Private Sub cmdSoloValidos_Click(sender As Object, e As EventArgs) Handles cmdSoloValidos.Click
        ' The current cell is cleared first because a DataGridView cannot hide the row holding the
        ' current cell.
        Me.gridClientes.ClearSelection()
        Me.gridClientes.CurrentCell = Nothing
        For Each dRow As DataGridViewRow In Me.gridClientes.Rows
            If dRow.Cells("telefono").Style.BackColor = Color.LightPink Then dRow.Visible = False
        Next
        ' The two buttons share one spot, so exactly one filter button shows at a time.
        Me.cmdMostrarTodos.Location = Me.cmdSoloValidos.Location
        Me.cmdSoloValidos.Visible = False
        Me.cmdMostrarTodos.Visible = True

    End Sub

    Private Sub cmdMostrarTodos_Click(sender As Object, e As EventArgs) Handles cmdMostrarTodos.Click
        Me.gridClientes.ClearSelection()
        Me.gridClientes.CurrentCell = Nothing
        For Each dRow As DataGridViewRow In Me.gridClientes.Rows
            dRow.Visible = True
        Next
        Me.cmdSoloValidos.Visible = True
        Me.cmdMostrarTodos.Visible = False
    End Sub


#End Region

#Region "Envio de Mensaje"

    Private Sub cmdEnviar_Click(sender As Object, e As EventArgs) Handles cmdEnviar.Click
        cmdEnviar.Visible = False
        ' Example: with credits "50" and 60 rows marked, the error panel is shown instead of the
        ' send confirmation.
        Dim enviar As Int64 = CType(txtEnviar.Text, Int64)
        If CType(txtCreditos.Text, Double) >= enviar Then
            enviarMensaje()
        Else
            ' The send button stays hidden after the credit error, so the user must pick a
            ' template again to retry.
            frErrorCreditos.BackColor = COLOREADOR.ObtenerColor_Foco
            frErrorCreditos.Location = frMensaje.Location
            frErrorCreditos.Visible = True
            frMensaje.Visible = False
        End If

    End Sub

    Private Sub enviarMensaje()
        Dim LOCATION_POINT As New System.Drawing.Point(Me.Left + 3, Me.Top + frFechas.Top + 24)
        Dim SIZE_POINT As New Size(Me.Width - 1, Me.Height - frFechas.Top - 25)

        ' The confirmation dialog receives the number of rows to send.
        Dim frConfirmarEnvio As New frmConfirmarEnvio(BD, UTILIDADES_GENERALES, LOCATION_POINT, SIZE_POINT, CType(txtEnviar.Text, Int64))

        If frConfirmarEnvio.ShowDialog() = Windows.Forms.DialogResult.OK Then
            Call generarEnvio()
        Else
            ' A cancelled confirmation restores the send button.
            cmdEnviar.Visible = True
        End If
    End Sub

    Private Sub cmdInforme_Click(sender As Object, e As EventArgs) Handles cmdInforme.Click

        Dim LOCATION_POINT As New System.Drawing.Point(Me.Left + frFechas.Left + 3, Me.Top + frFechas.Top + fr_SeparacionH1.Height + 23)
        Dim SIZE_POINT As Size = frFechas.Size
        SIZE_POINT.Height = Me.Height - frFechas.Top - fr_SeparacionH1.Height - 23
        ' Opened non-modally, so this form stays usable.
        Dim frInforme As New frmInformes(BD, UTILIDADES_GENERALES, LOCATION_POINT, SIZE_POINT)
        frInforme.Show()

    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        ' The local statistics page opens only when DatabaseHelpers reports the server reachable;
        ' otherwise an information box is shown.
        If DatabaseHelpers.IsServerReachable() Then
            Process.Start("landing_estadisticas_promo.html")
        Else
            MsgBox("La plataforma de envio los informes no esta activa." + Chr(13) +
                        "Para poder acceder a los informes necesita poner en contacto con el administrador para activar el servicio." +
                        Chr(13) + "Mediante el teléfono 900.000.000", vbInformation, "Critica")
        End If
    End Sub
#End Region

#Region "Envio a la Cola"
    ''' <summary>
    ''' Método para el envio de mensajes:
    ''' </summary>
    Private Sub generarEnvio()
        ' Filled ByRef by obtenerListaenviar with client codes and phones at matching positions;
        ' later passed to InsertHistoryBatch.
        Dim listaIntIdCliente As New List(Of Int64)
        Dim listaIntTelefonos As New List(Of String)
        Dim destinatarios As String = obtenerListaenviar(listaIntIdCliente, listaIntTelefonos)

        Dim resultado As String = ""
        Dim arrayResultado() As String
        Dim mensaje As String = ""
        ' Apostrophes in the message become double quotes before sending; the server reply comes
        ' back through resultado.
        Dim resValidaPostback As Boolean = WebServiceClient.RequestWithOptionalFields(DatabaseHelpers.CurrentSendKey, DatabaseHelpers.ConfigSendKey, txtMensaje.Text.Replace("'", """"), destinatarios, IP, "", "", "", "", resultado)
        If resValidaPostback Then
            ' The reply should have at least three "#"-separated fields: field 0 is the result code
            ' and field 2 the message. A shorter reply leaves the message empty.
            arrayResultado = Split(resultado, "#")
            If arrayResultado.Length > 2 Then mensaje = arrayResultado(2)
            Dim crResultado As String = arrayResultado(0)
            frEnvio.Visible = True
            ' The progress bar is a timed animation driven by tmrProgreso and does not track the
            ' real send; lblMensajeEnvio appears when it finishes.
            tmrProgreso.Enabled = True
            ProgressBar1.Value = 0
            ProgressBar1.Visible = True
            ' Codes not listed, including a successful one, leave lblMensajeEnvio with its
            ' designer text; "105" shows the credit error panel instead.
            Select Case crResultado
                Case "100"
                    lblMensajeEnvio.Text = "No hay clientes disponibles para el envío del mensaje"
                Case "102"
                    lblMensajeEnvio.Text = "No se han adjuntado clientes para enviar, el envio no puede realizarse"
                Case "103"
                    lblMensajeEnvio.Text = "No existe el usuario que solicita el envio. Error grave del programa"
                Case "104"
                    lblMensajeEnvio.Text = "No se ha encontrado la plantilla que se envia.  Error grave del programa"
                Case "105"

                    frErrorCreditos.Location = frEnvio.Location
                    frErrorCreditos.Visible = True
            End Select
            ' History is recorded for every reply that passed validation, with the returned code
            ' and message, whatever the code.
            DatabaseHelpers.InsertHistoryBatch(BD, listaIntIdCliente, listaIntTelefonos, crResultado, mensaje, "100", txtMensaje.Text, "100", True)

            DatabaseHelpers.SaveSequenceState(BD)
        End If
    End Sub

    ''' <summary>
    '''     obtenerListaenviar: Función que obtiene
    '''         * La cadena con los teléfonos que se van a enviar
    '''         * La lista con los teléfonos que se van a enviar
    ''' </summary>
    ''' <param name="listaIntIdCliente">Lista con los ID de los registros que se van a grabar</param>
    ''' <param name="listaIntTelefonos">Lista con los telefonos que se van a enviar</param>
    ''' <returns>Devuelve la cadena con los movíles que se van a enviar</returns>
    Private Function obtenerListaenviar(ByRef listaIntIdCliente As List(Of Int64), ByRef listaIntTelefonos As List(Of String)) As String
        ' Both lists are emptied so repeated calls do not accumulate entries.
        listaIntIdCliente.Clear()
        listaIntTelefonos.Clear()
        Dim destinatarios As String = ""

        For Each dRow As DataGridViewRow In Me.gridClientes.Rows


            ' Rows need "Si" and a phone that is not pink.
            If dRow.Cells("enviar").Value = "Si" And dRow.Cells("telefono").Style.BackColor <> Color.LightPink Then
                ' Example: with USERCODE "AB" and phones 612345678 and 698765432, this builds
                ' "AB612345678;AB698765432;".
                destinatarios = destinatarios + USERCODE & dRow.Cells("telefono").Value & ";"
                listaIntIdCliente.Add(dRow.Cells("codigo").Value)
                listaIntTelefonos.Add(dRow.Cells("telefono").Value)
            End If
        Next
        ' Drops the trailing ";"; with no rows selected the string stays empty.
        If destinatarios.Length > 0 Then destinatarios = destinatarios.Substring(0, destinatarios.Length - 1)
        Return destinatarios
    End Function

    Private Sub tmrProgreso_Tick(sender As Object, e As EventArgs) Handles tmrProgreso.Tick
        ' Takes 100 ticks to fill, then hides the bar, stops the timer and shows the result label
        ' in the bar's place.
        If ProgressBar1.Value < 100 Then
            ProgressBar1.Value = ProgressBar1.Value + 1
        Else
            ProgressBar1.Visible = False
            tmrProgreso.Enabled = False
            lblMensajeEnvio.Location = ProgressBar1.Location
            lblMensajeEnvio.Visible = True
        End If

    End Sub

#End Region


    Private Sub cmd_Ayuda_Click(sender As Object, e As EventArgs) Handles cmd_Ayuda.Click

        ' Example: NOM_AYUDA "sms_Promos" opens ayudas\promos.pdf under the startup folder. "sms_"
        ' is removed before lowercasing, so the match is case-sensitive. Nothing happens if the
        ' file is missing.
        If IO.File.Exists(Application.StartupPath & "\ayudas\" + LCase(Replace(NOM_AYUDA, "sms_", "")) & ".pdf") Then

            System.Diagnostics.Process.Start(Application.StartupPath & "\ayudas\" + LCase(Replace(NOM_AYUDA, "sms_", "")) & ".pdf")
        End If
        Exit Sub

    End Sub

End Class
