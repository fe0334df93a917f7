' Lists clients whose licences fall due in a date window set by two pickers, optionally narrowed
' to one program chosen from a touch panel that is built from a database query. CargarClientes
' builds the SQL, binds the result to the grid, then runs extra queries per row to colour it and
' fill an amount cell. A grid click either raises ClickCliente with the row's client code or
' toggles that row's mark cell, and one button writes a record for every marked row. The send
' button reads CodClienteSeleccionado, which grid clicks set, to look up addresses and program,
' choose subject and body, mail the client and log the send.
Imports System.Data.OleDb
Imports ConexionBD.ConexionBD
Imports Utilidades.Utilidades1
Imports EnvioEmail
Public Class BoteLicencias
    Friend ConexionBD As Global.ConexionBD.ConexionBD
    Friend Utilidades As Global.Utilidades.Utilidades1
    ''' <summary>
    ''' Passed unchanged to GuardarHistoricoEnvios when a send is logged.
    ''' </summary>
    Friend UsuarioPermisos As Long
    Friend WithEvents objpanel_Programa As PanelTactil.ObjetoPanel
    ''' <summary>
    ''' Starts with the same resource text as the panel's first "all programs" button, and is
    ''' overwritten both by panel clicks and by EnviarAvisoEnvioLicencia.
    ''' </summary>
    Dim cod_programa_seleccionado As String = My.Resources.Varios.varios2
    ''' <summary>
    ''' -1 means no program filter; CargarClientes appends the program clause only when this is
    ''' above -1.
    ''' </summary>
    Dim programa_seleccionado As Integer = -1
    ''' <summary>
    ''' Stays -1 until a click on the client column of the grid; the send button reads it to find
    ''' the recipient.
    ''' </summary>
    Public CodClienteSeleccionado As Long = -1
    Public Event ClickCliente()
    Public Event CierraBote()
    ''' <summary>
    ''' The sender and recipient are filled only by EnviarAvisoEnvioLicencia. Subject and body start
    ''' as the same default pair that EnviarCorreo's last branch sets.
    ''' </summary>
    Dim remitenteEmailBot As String
    Dim destinatarioEmailBot As String
    Dim asuntoEmailBot As String = My.Resources.Varios.varios9
    Dim mensajeEmailBot As String = My.Resources.Varios.varios37

    ''' <summary>
    ''' On a Friday the window runs from the Wednesday after next to the following Saturday (+5 to
    ''' +8 days), covering the weekend. On any other day it spans just two days (+5 and +6).
    ''' </summary>
    Private Sub BoteLicencias_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If Date.Now.DayOfWeek = DayOfWeek.Friday Then
            dtpDesde.Value = Date.Now.AddDays(5)
            dtpHasta.Value = Date.Now.AddDays(8)
        Else
            dtpDesde.Value = Date.Now.AddDays(5)
            dtpHasta.Value = Date.Now.AddDays(6)
        End If
    End Sub
    ''' <summary>
    ''' The first button is yellow with value -1, so choosing it clears the program filter. Each
    ''' query row then adds a button that is light green when its description contains the resource
    ''' text varios3. Every button gets the same click handler.
    ''' </summary>
    Private Sub Crear_PanelProgramas()
        Dim listaObj As New List(Of Object)
        objpanel_Programa = New PanelTactil.ObjetoPanel
        objpanel_Programa = CrearObjetoPanel(Color.Yellow, -1, My.Resources.Varios.varios2, 8)
        AddHandler objpanel_Programa.ClickBoton, AddressOf panelProgramas_ClickBoton
        listaObj.Add(objpanel_Programa)
        Dim consulta As String = My.Resources.Varios.varios5
        Dim dtProgramas As DataTable = ConexionBD.ConsultaBD_DataTable(consulta)
        For Each row As DataRow In dtProgramas.Rows
            Dim colorp As Color = Color.White
            If (row(My.Resources.Varios.varios6).ToString.Contains(My.Resources.Varios.varios3)) Then
                colorp = Color.LightGreen
            End If
            objpanel_Programa = New PanelTactil.ObjetoPanel
            objpanel_Programa = CrearObjetoPanel(colorp, row(My.Resources.Varios.varios4), row(My.Resources.Varios.varios6).ToString, 8)
            AddHandler objpanel_Programa.ClickBoton, AddressOf panelProgramas_ClickBoton
            listaObj.Add(objpanel_Programa)
        Next
        'Añado los objetos
        panelProgramas.MostrarLista(listaObj)
    End Sub
    ''' <summary>
    ''' Applies a fixed style to a new panel button. Valor carries the program id that the click
    ''' handler later reads back.
    ''' </summary>
    Public Function CrearObjetoPanel(ByVal colorBoton As Color, ByVal valor As Long, ByVal descripcion As String, ByVal tamLetra As Integer) As PanelTactil.ObjetoPanel
        Dim objpanel As New PanelTactil.ObjetoPanel
        objpanel = New PanelTactil.ObjetoPanel
        objpanel.ColorBoton = colorBoton
        objpanel.ColorMarcoBoton = Color.Silver
        objpanel.MostrarImagen = False
        objpanel.VisibleLabel = False
        objpanel.AlineacionTextoLabel = ContentAlignment.MiddleCenter
        objpanel.ColorLetraLabel = Color.Black
        objpanel.ModoTamañoImagenPictureBox = PictureBoxSizeMode.CenterImage
        objpanel.FuenteTextoBoton = New Font("Calibri", tamLetra, FontStyle.Regular)
        objpanel.TextoBoton = descripcion
        objpanel.Anchor = AnchorStyles.Bottom + AnchorStyles.Left + AnchorStyles.Right + AnchorStyles.Top
        objpanel.Padding = New Padding(10, 0, 0, 0)
        objpanel.Valor = valor
        Return objpanel
    End Function

    ''' <summary>
    ''' e is the clicked panel button itself; buttons without a value are ignored. The grid reloads
    ''' before the label changes, the list hides, and Button1 reappears so the list can be reopened.
    ''' </summary>
    Private Sub panelProgramas_ClickBoton(ByVal sender As Object, ByVal e As Object)
        Dim obj As New PanelTactil.ObjetoPanel
        obj = CType(e, PanelTactil.ObjetoPanel)
        If obj.Valor Is Nothing Then Exit Sub
        cod_programa_seleccionado = obj.TextoBoton
        programa_seleccionado = obj.Valor
        CargarClientes()
        lblPrograma.Text = cod_programa_seleccionado
        frProgramas.Visible = False
        Button1.Visible = True
    End Sub
    ''' <summary>
    ''' The picture and the button both just reload the grid with the current dates and program.
    ''' </summary>
    Private Sub picAceptar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles picAceptar.Click, btnAceptar.Click
        CargarClientes()
    End Sub
    Private Sub CargarClientes()
        Dim consulta = My.Resources.Consultas.bote2
        Dim filtros = ""

        ' The client date must fall between 60 days before Desde and Hasta, and the line date must
        ' fall within the same window moved back one year. For example, if Desde is day D, client
        ' dates from D-60 onward qualify, while line dates must be within Desde-1yr to Hasta-1yr.
        ' Dates are written with the resource format inside # delimiters, and a resource suffix
        ' closes the text.
        filtros = My.Resources.Consultas.bote1 & consulta & " WHERE CLI.f_aniopasado BETWEEN #" & dtpDesde.Value.AddDays(-60).ToString(My.Resources.FechaEuropeaFormato.FechaEuropea) & "# AND #" & dtpHasta.Value.ToString(My.Resources.FechaEuropeaFormato.FechaEuropea) & "# and (producto_basico.inactivo is null or producto_basico.inactivo=false) AND CLI.B_ControlaLicencia=true AND dl.f_aniopasado BETWEEN #" & dtpDesde.Value.AddYears(-1).ToString(My.Resources.FechaEuropeaFormato.FechaEuropea) & "# AND #" & dtpHasta.Value.AddYears(-1).ToString(My.Resources.FechaEuropeaFormato.FechaEuropea) & My.Resources.Varios.varios15
        If programa_seleccionado > -1 Then
            ' The program id is appended as a number after a resource clause.
            filtros = filtros & My.Resources.Varios.varios1 & programa_seleccionado
        End If
        Dim dt As DataTable = ConexionBD.ConsultaBD_DataTable(filtros)
        gridRegistros.DataSource = dt
        Dim registrosRenovados As Integer = 0
        ' A row with a value in column varios7 counts as renewed: it turns green and its mark cell
        ' is preset. Otherwise it turns yellow when RenovadoUltMes finds recent activity. Every
        ' row also gets its amount from a separate query, so large grids cost up to two extra
        ' queries per row.
        For Each row As DataGridViewRow In gridRegistros.Rows
            If Not IsDBNull(row.Cells(My.Resources.Varios.varios7).Value) Then
                registrosRenovados = registrosRenovados + 1
                'Ponemos el fondo verde si el cliente ya ha comprado mensualidad/licencia anual
                row.DefaultCellStyle.BackColor = Color.LightGreen
                row.Cells(My.Resources.Varios.varios11).Value = My.Resources.Varios.varios17
            Else
                If (RenovadoUltMes(row.Cells(My.Resources.Varios.varios14).Value)) Then
                    row.DefaultCellStyle.BackColor = Color.LightYellow
                End If
            End If
            row.Cells(My.Resources.Varios.varios13).Value = ImportesLicenciasEnviadas(row.Cells(My.Resources.Varios.varios14).Value)
        Next
        ' The total is the grid row count, while the renewed figure counts only rows with a
        ' varios7 value.
        lblTotal.Text = My.Resources.Varios.varios16 & gridRegistros.Rows.Count
        lblRenovados.Text = My.Resources.Varios.varios32 & registrosRenovados
    End Sub
    Private Function RenovadoUltMes(ByVal codcliente As Long) As Boolean
        Dim correcto As Boolean = False
        ' The cutoff is 30 days before the current time, not the chosen window.
        Dim SQL = My.Resources.Consultas.bote3() & codcliente & My.Resources.Consultas.bote4 & Date.Now.AddDays(-30).ToString(My.Resources.FechaEuropeaFormato.FechaEuropea) & My.Resources.Varios.varios15
        Dim myReader As OleDbDataReader = ConexionBD.ConsultaBD(SQL)
        ' Any returned row at all means true.
        If myReader.Read Then
            correcto = True
        End If
        myReader.Close()
        Return correcto
    End Function
    Private Function ImportesLicenciasEnviadas(ByVal codcliente As Long) As Long
        Dim total As Long = 0
        Dim SQL = My.Resources.Varios.varios21 & codcliente
        Dim myReader As OleDbDataReader = ConexionBD.ConsultaBD(SQL)
        If myReader.Read Then
            ' The first row's column is used; DBNull or no row gives 0.
            total = IIf(IsDBNull(myReader(My.Resources.Varios.varios28)), 0, myReader(My.Resources.Varios.varios28))
        End If
        myReader.Close()
        Return total
    End Function
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        ' The event is raised before the form hides, so handlers still see it visible.
        RaiseEvent CierraBote()
        Me.Visible = False
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        ' The panel list is rebuilt from the database each time it opens and aligned with
        ' Button3's left edge.
        Crear_PanelProgramas()
        frProgramas.Left = Button3.Left
        frProgramas.Visible = True
        Button1.Visible = False
    End Sub
    Private Sub gridRegistros_CellClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles gridRegistros.CellClick
        If gridRegistros.Rows.Count > 0 Then
            ' RowIndex -1 is the header row and is ignored.
            If e.RowIndex > -1 Then
                If e.ColumnIndex = gridRegistros.Columns(My.Resources.Varios.varios29).Index Then
                    CodClienteSeleccionado = gridRegistros.Rows(e.RowIndex).Cells(My.Resources.Varios.varios14).Value
                    RaiseEvent ClickCliente()
                Else
                    If e.ColumnIndex = gridRegistros.Columns(My.Resources.Varios.varios11).Index Then
                        ' This toggles the cell: a varios30 value becomes varios17, and any other
                        ' value, including empty, becomes varios30.
                        If gridRegistros.Rows(e.RowIndex).Cells(My.Resources.Varios.varios11).Value = My.Resources.Varios.varios30 Then
                            gridRegistros.Rows(e.RowIndex).Cells(My.Resources.Varios.varios11).Value = My.Resources.Varios.varios17
                        Else
                            gridRegistros.Rows(e.RowIndex).Cells(My.Resources.Varios.varios11).Value = My.Resources.Varios.varios30
                        End If
                    End If
                End If
            End If
        End If
    End Sub
    Private Sub Button1_Click_1(sender As Object, e As EventArgs) Handles Button2.Click
        ' The order matters. The lookup replaces the program code with the client's own,
        ' EnviarCorreo then picks subject and body from that code, and only then are the mail and
        ' the history entry built. If the lookup finds no row, the previous addresses and code are
        ' reused.
        EnviarAvisoEnvioLicencia()
        EnviarCorreo()
        Dim envioemail As New EnvioEmail.EnviarCorreo(ConexionBD, Utilidades)
        envioemail.EnviarMensajeNotificacionLicAnual(destinatarioEmailBot, cod_programa_seleccionado, remitenteEmailBot, mensajeEmailBot, asuntoEmailBot)
        Dim mensaje As String = My.Resources.Varios.varios22 & cod_programa_seleccionado
        Call envioemail.GuardarHistoricoEnvios(CodClienteSeleccionado, My.Resources.Varios.varios23, destinatarioEmailBot, mensaje, UsuarioPermisos)
    End Sub
    Private Sub EnviarAvisoEnvioLicencia()
        ' Reads the client chosen by the last grid click; with -1 the lookup simply matches
        ' nothing.
        Dim consulta As String = My.Resources.Varios.varios18 & CodClienteSeleccionado
        Dim myReader As OleDbDataReader = ConexionBD.ConsultaBD(consulta)
        If myReader.Read Then
            remitenteEmailBot = myReader(My.Resources.Varios.varios38)
            destinatarioEmailBot = myReader(My.Resources.Varios.varios34)
            ' A DBNull program becomes an empty string, which makes EnviarCorreo keep the current
            ' subject and body.
            cod_programa_seleccionado = IIf(IsDBNull(myReader(My.Resources.Varios.varios27)), "", myReader(My.Resources.Varios.varios27))
        End If
    End Sub
    Private Sub EnviarCorreo()
        If cod_programa_seleccionado.Length > 0 Then
            ' The first check is case-sensitive, while the second compares against the upper-cased
            ' code. The first match wins, and anything else falls back to the default pair.
            If cod_programa_seleccionado.Contains(My.Resources.Varios.varios3) Then
                mensajeEmailBot = My.Resources.Varios.varios31
                asuntoEmailBot = My.Resources.Varios.varios33
            ElseIf UCase(cod_programa_seleccionado).Contains(My.Resources.Varios.varios10) Then
                mensajeEmailBot = My.Resources.Varios.varios8
                asuntoEmailBot = My.Resources.Varios.varios35
            Else
                mensajeEmailBot = My.Resources.Varios.varios37
                asuntoEmailBot = My.Resources.Varios.varios9
            End If
        End If
    End Sub

    Private Sub BtnDesMarcarTodos_Click(sender As Object, e As EventArgs) Handles Button4.Click
        For Each row As DataGridViewRow In gridRegistros.Rows
            ' Only rows whose mark cell holds varios30 are written, keyed by the varios19 column.
            ' ExisteDatoLicenciaLlego prevents a duplicate record when a row was already stored.
            If row.Cells(My.Resources.Varios.varios11).Value = My.Resources.Varios.varios30 Then
                Dim consulta As String = My.Resources.Varios.varios36 & row.Cells(My.Resources.Varios.varios19).Value
                If Not ExisteDatoLicenciaLlego(row.Cells(My.Resources.Varios.varios19).Value) Then
                    Dim respuesta As Integer = ConexionBD.GrabacionBD(consulta)
                End If
            End If
        Next

        ' The confirmation shows even when no row was marked or written.
        Dim result As MsgBoxResult = MsgBox("Se ha efectuado el marcado automatico de los clientes", MsgBoxStyle.OkOnly)

    End Sub
    Private Function ExisteDatoLicenciaLlego(ByVal codCliente As Long) As Boolean
        Dim existe As Boolean = False
        Dim consulta As String = My.Resources.Varios.varios20 & codCliente
        Dim myReader As OleDbDataReader = ConexionBD.ConsultaBD(consulta)
        ' Any returned row means a record already exists for that client.
        If myReader.Read Then
            existe = True
        End If
        myReader.Close()
        Return existe
    End Function

    Private Sub Button5_Click(sender As Object, e As EventArgs) Handles Button5.Click
        ' Starts whatever the resource varios39 names through the shell.
        Dim proceso As Process = Process.Start(My.Resources.Varios.varios39)
    End Sub

    Private Sub AbrirVentanaClientesRenovacion(sender As Object, e As EventArgs) Handles Button6.Click
        ' Opens modally, sharing this form's connection and utilities.
        Dim frmRenovacion As New frmClientesRenovacion(ConexionBD, Utilidades)
        Dim temp As DialogResult
        temp = frmRenovacion.ShowDialog()
    End Sub
End Class
