' Form that lists stored SMS messages for a chosen date range or year and shows their status and
' text. The constructor stores the connection, utilities object and list kind, builds and colours
' the form, then picks the date format for queries from the connection string. On Shown, some list
' kinds first ask for a customer or a year; Continue runs the query matching the list kind, fills
' the grid, and swaps the date panel for the results panel. Clicking a grid cell shows that row's
' message text.
Imports System.Data.OleDb
Imports App
Public Class frmListados
    Dim p_AnchoForm As Double
    Dim p_AltoForm As Double
    Dim pNombreListado As String
    ''' <summary>
    ''' Format used to write the range dates inside the cdate literals; it becomes day-first for
    ''' connections detected in the constructor.
    ''' </summary>
    Dim pValFecha As String = "MM/dd/yyyy"
    Dim p_access_demo As Boolean = False
    Dim c_ut As Utilidades.Utilidades1
    Dim d_re As New Redimensionar.Redimensionar
    Dim d_cl As Redimensionar.Colorear
    ''' <summary>
    ''' Stays at -1 until a customer is picked in _buscarCliente.
    ''' </summary>
    Dim p_codigoCliente As Long = -1
    Dim p_ConexionBD As ConexionBD.ConexionBD

    Public Sub New(_bd As ConexionBD.ConexionBD, _ut As Utilidades.Utilidades1, _titulo As String, _listado As String)

        ' These two fields must be set before lanzarPrincipal, which reads both to build the
        ' colouring helper.
        p_ConexionBD = _bd
        c_ut = _ut
        Call lanzarPrincipal()
        lblTitulo.Text = _titulo
        pNombreListado = _listado

        ' The connection string is lowercased, so either substring matches regardless of case.
        If LCase(p_ConexionBD.conexion.ConnectionString).Contains("base_conectada_10") Or LCase(p_ConexionBD.conexion.ConnectionString).Contains("demo") Then
            p_access_demo = True
            pValFecha = "dd/MM/yyyy"
        End If

    End Sub
    ''' <summary>
    ''' Builds the controls, colours and resizes the form to the primary screen's working area, then
    ''' records the resulting size. It also sets shared colours on DatabaseHelpers, so they affect
    ''' any other code that reads them.
    ''' </summary>
    Sub lanzarPrincipal()

        Call InitializeComponent()
        d_cl = New Redimensionar.Colorear(p_ConexionBD.conexion, c_ut.disco_num, c_ut.proc)
        d_cl.ColorearFormulario(Me)
        d_re.CambiarTamaño(Me, Me.Width, Me.Height, Screen.PrimaryScreen.WorkingArea.Width, Screen.PrimaryScreen.WorkingArea.Height)
        p_AnchoForm = Me.Width
        p_AltoForm = Me.Height

        DatabaseHelpers.AlternateColor = d_cl.Obtenercolorletra
        DatabaseHelpers.HighlightColor = cmd_Salir.FlatAppearance.BorderColor
    End Sub

    Private Sub cmd_Ayuda_Click(sender As Object, e As EventArgs) Handles cmd_Ayuda.Click
        ' The help file name is the form title, lowercased with "#" removed, plus ".pdf" under the
        ' help folder. Nothing happens if that file does not exist.
        If System.IO.File.Exists(Application.StartupPath & PUB_ArchivoPDFAyuda & LCase(Replace(Me.lblTitulo.Text, "#", "")) & ".pdf") Then
            System.Diagnostics.Process.Start(Application.StartupPath & PUB_ArchivoPDFAyuda & LCase(Replace(Me.lblTitulo.Text, "#", "")) & ".pdf")

        End If
    End Sub
    Private Sub cmd_Salir_Click(sender As Object, e As EventArgs) Handles cmd_Salir.Click
        Me.Close()
    End Sub
    Private Sub cmdContinuar_Click(sender As Object, e As EventArgs) Handles cmdContinuar.Click
        Select Case pNombreListado
            Case "estados"
                Call _muestraListadoMensajes()
            Case "estados_paginacion"
                Call _muestraListadoMensajesPag()

            Case "estados_ultimapaginacion"
                Call _muestraPaginacionMensajes()
            Case "anios"
                Call _muestraMensajesPorAnio()

        End Select
        ' Runs for every list kind, including unmatched ones, so the results panel is always
        ' shown.
        Call _MuestraResultadosListado()
    End Sub

    Private Sub _muestraListadoMensajes()
        Dim strSql As String = "select * from historicos_mensajes_sms where (fecha between cdate('" _
                                & Format(mcDesde.SelectionEnd, pValFecha) & "') and cdate('" _
                                & Format(mcHasta.SelectionEnd, pValFecha) & "')) order by fecha,Hora desc"
        Dim DataAdapter As New OleDbDataAdapter(strSql, p_ConexionBD.conexion)
        Dim i As New DataSet
        DataAdapter.Fill(i, "historicos_mensajes_sms")
        gridInformes.DataSource = i.Tables("historicos_mensajes_sms")
        For Each fila As DataGridViewRow In gridInformes.Rows
            ' Status codes 0 to 5 become text; any other code gives an empty string.
            fila.Cells(estado.Name).Value = _estadomensaje(fila.Cells(cod_estado.Name).Value)
            ' Empty recipients and a lone "#" both show as PUB_textoVacio.
            If Convert.ToString(fila.Cells(destinatario.Name).Value) = "" Then
                fila.Cells(destinatario.Name).Value = PUB_textoVacio

            ElseIf fila.Cells(destinatario.Name).Value.ToString = "#" Then
                fila.Cells(destinatario.Name).Value = PUB_textoVacio
            End If
        Next

    End Sub
    Private Sub _muestraListadoMensajesPag()
        ' The inner query takes the first 100 matching rows by ascending date and time; the outer
        ' one keeps the last 50 of those, newest first. With 130 matches, rows 51 to 100 of the
        ' ascending order are shown in reverse.
        Dim strSql As String = "SELECT TOP 50 * FROM " _
        & "(" _
        & "SELECT TOP 100 * FROM Historicos_mensajes_sms where (fecha between cdate('" _
                                & Format(mcDesde.SelectionEnd, pValFecha) & "') and cdate('" _
                                & Format(mcHasta.SelectionEnd, pValFecha) & "')) order by fecha, hora asc" _
        & ") ORDER BY fecha desc, hora desc"

        Dim DataAdapter As New OleDbDataAdapter(strSql, p_ConexionBD.conexion)
        Dim i As New DataSet
        DataAdapter.Fill(i, "historicos_mensajes_sms")
        gridInformes.DataSource = i.Tables("historicos_mensajes_sms")
        For Each fila As DataGridViewRow In gridInformes.Rows
            fila.Cells(estado.Name).Value = _estadomensaje(fila.Cells(cod_estado.Name).Value)
            If Convert.ToString(fila.Cells(destinatario.Name).Value) = "" Then
                fila.Cells(destinatario.Name).Value = PUB_textoVacio

            ElseIf fila.Cells(destinatario.Name).Value.ToString = "#" Then
                fila.Cells(destinatario.Name).Value = PUB_textoVacio
            End If

        Next
    End Sub
    Private Sub _muestraPaginacionMensajes()
        Dim strSql As String = "SELECT TOP 50 * FROM " _
        & "(" _
        & "SELECT TOP 100 * FROM Historicos_mensajes_sms where (fecha between cdate('" _
                                & Format(mcDesde.SelectionEnd, pValFecha) & "') and cdate('" _
                                & Format(mcHasta.SelectionEnd, pValFecha) & "')) and fecha<=#" & p_codigoCliente _
        & "# order by fecha, hora asc" _
        & ") ORDER BY fecha desc, hora desc"
        Dim DataAdapter As New OleDbDataAdapter(strSql, p_ConexionBD.conexion)
        Dim i As New DataSet
        DataAdapter.Fill(i, "historicos_mensajes_sms")
        gridInformes.DataSource = i.Tables("historicos_mensajes_sms")
        For Each fila As DataGridViewRow In gridInformes.Rows
            fila.Cells(estado.Name).Value = _estadomensaje(fila.Cells(cod_estado.Name).Value)
            If Convert.ToString(fila.Cells(destinatario.Name).Value) = "" Then
                fila.Cells(destinatario.Name).Value = PUB_textoVacio

            ElseIf fila.Cells(destinatario.Name).Value.ToString = "#" Then
                fila.Cells(destinatario.Name).Value = PUB_textoVacio
            End If
        Next
    End Sub
    Private Sub _muestraMensajesPorAnio()
        Dim strSql As String = "SELECT * FROM historicos_mensajes_sms " _
        & "where fecha<=DateSerial(" _
        & cbAnio.SelectedText & ",1,10) order by fecha,Hora"
    End Sub

    ''' <summary>
    ''' Returns the status label for a numeric message state code.
    ''' </summary>
    Private Function _estadomensaje(_digito As Integer) As String
        Dim _texto As String = ""
        Select Case _digito
            Case 0
                _texto = "PENDIENTE"
            Case 1
                _texto = "ENVIADO"
            Case 2
                _texto = "RECIBIDO"
            Case 3
                _texto = "ERROR ENVIADO"
            Case 4
                _texto = "ERROR EN RECEPCION"
            Case 5
                _texto = "CADUCADO"
        End Select

        Return _texto
    End Function


    ''' <summary>
    ''' Moves the results panel to where the date panel was and the message panel to where the
    ''' Continue button was, so the two views share the same space.
    ''' </summary>
    Private Sub _MuestraResultadosListado()
        frListado.Location = frFechas.Location
        frFechas.Visible = False
        frListado.Visible = True

        frMuestraMensaje.Location = cmdContinuar.Location
        frMuestraMensaje.Visible = True

        cmdContinuar.Visible = False

        ' Count of the rows currently in the grid.
        txtTotal.Text = gridInformes.Rows.Count
    End Sub


    Private Function _buscarCliente() As Boolean

        Dim frBuscar As Clientes.frmBuscarClientes = Clientes.frmBuscarClientes.Instance(p_ConexionBD, c_ut)
        ' If the dialog is not confirmed, no Return runs and the function yields False, Boolean's
        ' default, so the caller closes the form.
        If frBuscar.ShowDialog() = DialogResult.OK Then
            If Not frBuscar.codigoSeleccionado = 0 Then
                p_codigoCliente = frBuscar.codigoSeleccionado

                Return True

            Else
                Return False
            End If
        End If
    End Function

    Private Sub frmListados_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        ' This list kind needs a customer before anything else; closing happens when none is
        ' chosen.
        If pNombreListado = "estados_ultimapaginacion" Then
            If Not _buscarCliente() Then
                Me.Close()
            End If

        ElseIf pNombreListado = "anios" Then
            ' Fills the year list from the current year down to 1995, newest first, so index 0 is
            ' the current year.
            Dim i As Integer = Date.Now.Year
            While i >= 1995
                cbAnio.Items.Add(i)
                i = i - 1
            End While
            lblDesde.Visible = False
            lblHasta.Visible = False
            lblSelFechas.Visible = False
            mcDesde.Visible = False
            mcHasta.Visible = False
            ' Centres the year panel inside the date panel; with heights 300 and 100 the top is
            ' 100.
            frSelAnio.Top = CInt(frFechas.Height / 2 - frSelAnio.Height / 2)
            frSelAnio.Left = CInt(frFechas.Width / 2 - frSelAnio.Width / 2)
            frSelAnio.Visible = True
            cbAnio.SelectedIndex = 0
        End If

        DatabaseHelpers.ResetPanel(Me.Frame4)
    End Sub
    Private Sub gridInformes_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles gridInformes.CellClick
        ' Header clicks give index -1, so they are ignored.
        If e.RowIndex > -1 And e.ColumnIndex > -1 Then
            txtMensaje.Text = gridInformes.Rows(e.RowIndex).Cells(mensaje.Name).Value
        End If

    End Sub

    Private Sub frmListados_Load(sender As Object, e As EventArgs) Handles Me.Load

    End Sub
End Class
