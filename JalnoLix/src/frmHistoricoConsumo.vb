' Shows a client's past sales in a grid and lets the user open or email the invoice of one sale.
' The shared Instance property keeps at most one open window, and FormClosing clears it. On Load
' the form sets a six-month date range, reads the client's email once into correoCliente, and runs
' the same filter as the filter button. Grid clicks read the sale number from the row, and the
' Enviar column waits for the PDF file before mailing it.
Imports System.IO
Imports EnvioEmail
Imports ConexionBD
Imports ImpresionVentas
Public Class frmHistoricoConsumo
    Private idCliente As Long
    Private Utilidades As Utilidades.Utilidades1
    Private BD As ConexionBD.ConexionBD
    ''' <summary>
    ''' Holds the single open form. It is set by Instance and reset to Nothing on FormClosing.
    ''' </summary>
    Shared _Instance As frmHistoricoConsumo
    ''' <summary>
    ''' Filled once on Load. It is empty when the client has no row or a null address.
    ''' </summary>
    Private correoCliente As String

    Public Sub New(ByVal _bd As ConexionBD.ConexionBD, ByVal _ut As Utilidades.Utilidades1, ByVal _codCliente As Long)
        Me.BD = _bd
        Me.Utilidades = _ut
        Me.idCliente = _codCliente
        InitializeComponent()

        Dim redimensionador As New Redimensionar.Redimensionar()
        redimensionador.CambiarTamaño(Me, Me.Width, Me.Height, Screen.PrimaryScreen.WorkingArea.Width, Screen.PrimaryScreen.WorkingArea.Height)

        'Coloreamos el formulario
        Dim coloreador As New Redimensionar.Colorear(BD.conexion, Utilidades.disco_num, Utilidades.proc)
        coloreador.ColorearFormulario(Me)

    End Sub

    'Para actualizar el control
    Public Shared ReadOnly Property Instance(ByVal _bd As ConexionBD.ConexionBD, ByVal _ut As Utilidades.Utilidades1, ByVal _codCliente As Long) As frmHistoricoConsumo
        Get
            ' When a form already exists, the arguments are ignored and that form, with its
            ' original client, is brought to front.
            If (_Instance Is Nothing) Then
                _Instance = New frmHistoricoConsumo(_bd, _ut, _codCliente)
            Else
                _Instance.Activate()
            End If
            Return _Instance
        End Get
    End Property

    ''' <summary>
    ''' Parameterless path uses client 1 and leaves Utilidades as Nothing. It also skips colouring.
    ''' </summary>
    Public Sub New()
        BD = ConexionBD.ConexionBD.AbrirConexion()
        idCliente = 1
        InitializeComponent()
        Dim redimensionador As New Redimensionar.Redimensionar()
        redimensionador.CambiarTamaño(Me, Me.Width, Me.Height, Screen.PrimaryScreen.WorkingArea.Width, Screen.PrimaryScreen.WorkingArea.Height)
    End Sub

    Private Sub cmdSalir_Click(sender As Object, e As EventArgs) Handles cmdSalir.Click
        Me.Close()
    End Sub

    Private Sub frmHistoricoConsumo_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' Clearing the shared reference lets the next Instance call build a fresh form.
        _Instance = Nothing
    End Sub

    Private Sub cmdFiltroVentas_Click(sender As Object, e As EventArgs) Handles cmdFiltroVentas.Click
        Dim sentenciaDatosVentas As String
        Dim datosVentas As DataTable

        ' Dates are sent as day/month/year text with the time dropped. BETWEEN includes both end
        ' days.
        sentenciaDatosVentas = "SELECT * FROM dbo.viewVentas WHERE cliente= " & idCliente & " AND fechaVenta BETWEEN '" & dtpDesde.Value.ToString("dd/MM/yyyy") & "' AND '" & dtpHasta.Value.ToString("dd/MM/yyyy") & "'"

        If txtNumero.Text.Length > 0 Then
            Dim numeroVenta As Long
            If Long.TryParse(txtNumero.Text.Trim(), numeroVenta) Then
                sentenciaDatosVentas = sentenciaDatosVentas & " AND numero= " & numeroVenta
            Else
                ' Non-numeric input such as "12a" adds a false condition, so the grid comes back
                ' empty instead of unfiltered.
                sentenciaDatosVentas = sentenciaDatosVentas & " AND 1 = 0"
            End If
        End If

        ' The store filter is nested, so idtienda is only applied when a contract id is also set.
        If BD.idCliente > -1 Then   'Si el cliente es nulo, se me sale todo
            sentenciaDatosVentas = sentenciaDatosVentas & " and numero_contrato_tienda = " & BD.idCliente
            If BD.tienda > -1 Then
                sentenciaDatosVentas = sentenciaDatosVentas & " AND idtienda = " & BD.tienda
            End If
        End If

        sentenciaDatosVentas = sentenciaDatosVentas & " ORDER BY fechaVenta DESC, numero DESC"

        datosVentas = BD.ConsultaBD_DataTable(sentenciaDatosVentas)
        gridVentas.DataSource = datosVentas
    End Sub

    Private Sub frmHistoricoConsumo_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' The dates must be set before the filter runs, and the email must be loaded before any
        ' send.
        dtpDesde.Value = DateTime.Now.AddMonths(-6)
        dtpHasta.Value = DateTime.Now
        correoCliente = obtenerCorreoCliente()
        cmdFiltroVentas_Click(cmdFiltroVentas, Nothing)
    End Sub

    Private Sub gridVentas_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles gridVentas.CellClick
        If gridVentas.RowCount > 0 AndAlso e.RowIndex >= 0 Then
            ' The sale number comes from the clicked row's "numero" cell, whichever column was
            ' pressed.
            Dim idVenta As Long = CLng(gridVentas.Rows(e.RowIndex).Cells("numero").Value)

            If e.ColumnIndex = gridVentas.Columns("Ver").Index Then     'Pulsa sobre el botón Ver
                Dim posicion As Point = New Point(0, 0)
                posicion.Y = Me.Top + Me.ClientRectangle.Top + Panel6.Top
                posicion.X = Me.Left + Me.ClientRectangle.Left + Panel6.Left

                Dim j = New MostrarReport(BD, "", idVenta, "", "", False)
            ElseIf e.ColumnIndex = gridVentas.Columns("Enviar").Index Then
                EnviarCorreoCliente(idVenta)
            End If
        End If
    End Sub

    Private Sub EnviarCorreoCliente(ByVal codVenta As Long)
        If correoCliente.Length > 0 Then
            ' IIf(False, ...) always picks the invoice folder. For sale 123 the path is
            ' StartupPath\PDFS\Facturas\123.pdf.
            Dim ruta_adjunto As String = Application.StartupPath & "\" & IIf(False, "Recursos\pdfs\presupuestos\", "PDFS\Facturas\") & codVenta & ".pdf"
            Dim web = New MostrarReport(BD, "", codVenta, ruta_adjunto, "", False)

            Dim j As Long = 0
            ' Checks for the file up to 5000 times and stops as soon as it exists. If it never
            ' appears, nothing is sent and no message is shown.
            While j < 5000 And Not (File.Exists(ruta_adjunto))
                j += 1
            End While

            If File.Exists(ruta_adjunto) Then
                Dim correo As EnviarCorreo = New EnvioEmail.EnviarCorreo(BD, Utilidades)
                correo.nomArchivo = ruta_adjunto
                correo.destinatario = correoCliente
                correo.EnviarVenta(False)
                ' The send is logged against this form's client and the address used.
                correo.GuardarHistoricoEnvios(idCliente, "", correoCliente, "Envio de Facturas desde el panel pequeiro = " & codVenta, -1)
            End If
        Else
            MsgBox("No se ha encontrado el correo del cliente", MsgBoxStyle.Information, "Correo desconocido")
        End If

    End Sub

    Private Function CalcularTamañoPanel() As Size
        Dim nuevo_size As Size

        nuevo_size.Width = Me.ClientSize.Width
        nuevo_size.Height = Me.Panel6.Height

        Return nuevo_size
    End Function

    Private Function CalcularPosicionPanel() As Point

        Dim nueva_posicion As New Point(0, 0)
        ' Half the difference between outer and client width gives one side border. For example,
        ' (816 - 800) / 2 = 8.
        Dim borderheigth As Single = ((Me.Width - Me.ClientSize.Width) / 2)
        ' Total height difference minus one side border leaves the title bar height. For example,
        ' 639 - 600 - 8 = 31.
        Dim borderwidth As Single = Me.Height - Me.ClientSize.Height - borderheigth

        nueva_posicion.Y = borderwidth + Me.Top + Panel6.Top
        nueva_posicion.X = borderheigth + Me.Left

        Return nueva_posicion

    End Function

    'Coge el correo del cliente
    Private Function obtenerCorreoCliente() As String

        Dim correoCliente As String = ""
        ' Reuses the same contract and store scoping as the sales query, with numero_tienda as the
        ' store column.
        Dim consulta = "SELECT correo_e FROM clientes WHERE codigo = " & idCliente
        If BD.idCliente > -1 Then
            consulta = consulta & " AND numero_contrato_tienda = " & BD.idCliente
            If BD.tienda > -1 Then
                consulta = consulta & " AND numero_tienda = " & BD.tienda
            End If
        End If


        Dim datosCorreoCliente As OleDb.OleDbDataReader = BD.ConsultaBD(consulta)
        If datosCorreoCliente.Read Then
            ' Only the first row is read. A DBNull value becomes an empty string, which
            ' EnviarCorreoCliente treats as no address.
            correoCliente = IIf(IsDBNull(datosCorreoCliente("correo_e")), "", datosCorreoCliente("correo_e"))
        End If
        datosCorreoCliente.Close()

        Return correoCliente
    End Function

End Class
