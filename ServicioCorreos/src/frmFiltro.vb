' Lets the user pick a client filter (all clients, postal code, consumption count, birthday range
' or visit count) and turns it into a SQL WHERE fragment plus a readable description. It then
' hides itself while frmListadoClientesGestion shows those modally, and reappears when that form
' closes. One shared form is reused through Instance, and the exit button clears it so the next
' request builds a new form. Both constructors size the form to the primary screen's working area,
' apply the colour scheme, choose a number-format code from the connection string and load a flag
' picture. The Load event then reads decimal places and language from PARAMETROS, which the
' consumption key filter depends on.
Partial Public Class frmFiltro
    ''' <summary>
    ''' Shared by all callers of Instance; the exit button resets it to Nothing, and Instance
    ''' replaces it when it finds it disposed.
    ''' </summary>
    Private Shared _instance As frmFiltro
    '->Variables de zoom
    Friend FocusBackColor As Color 'Antes de entrar en el Control el color de Fondo
    ''' <summary>
    ''' Shadows hides the inherited Form.DefaultBackColor inside this class.
    ''' </summary>
    Friend Shadows DefaultBackColor As Color 'Guardar el color antes de perder el foco.
    ''' <summary>
    ''' Keeps 2 unless CargarDatosIniciales finds a PARAMETROS row, and a null column there sets it
    ''' to 0; the consumption key filter receives this value.
    ''' </summary>
    Friend DecimalDigits As Integer = 2 'El numero de decimales
    ''' <summary>
    ''' Holds IDIOMA from PARAMETROS, or an empty string when that column is null.
    ''' </summary>
    Friend StoredValue As String
    Private Resizer As Redimensionar.Redimensionar

    Private coloreador As Redimensionar.Colorear
    Private Utilities As Utilidades.Utilidades1
    Private Connection As ConexionBD.ConexionBD
    Private DatabaseType As String = "1" 'Establecer numeros españoles, decimales = , miles = .
    Private TemplateName As String

    ''' <summary>
    ''' The arguments are used only when a new form must be built; a live existing form is activated
    ''' and returned with its original connection, utilities and template name.
    ''' </summary>
    Public Shared ReadOnly Property Instance(ByVal _bd As ConexionBD.ConexionBD, ByVal _ut As Utilidades.Utilidades1, ByVal _nomplantila As String) As frmFiltro
        Get
            If _instance Is Nothing OrElse _instance.IsDisposed Then
                _instance = New frmFiltro(_bd, _ut, _nomplantila)
            Else
                _instance.Activate()
            End If
            Return _instance
        End Get
    End Property


    Public Sub New(ByVal _bd As ConexionBD.ConexionBD, ByVal _ut As Utilidades.Utilidades1, ByVal _nomplantila As String)
        MyBase.New()
        Connection = _bd
        Utilities = _ut
        TemplateName = _nomplantila

        InitializeComponent()
        'Abrir Redimensionar.Cambiar estos dos parametros.
        Dim oRedimensionar As New Redimensionar.Redimensionar
        ' Runs after InitializeComponent so the controls exist, and scales them from the designed
        ' size to the primary screen's working area.
        oRedimensionar.CambiarTamaño(Me, Me.Width, Me.Height, Screen.PrimaryScreen.WorkingArea.Width, Screen.PrimaryScreen.WorkingArea.Height)
        ' Needs the connection and Utilities, so it must follow their assignment; the focus
        ' handlers below take their colours from this object.
        coloreador = New Redimensionar.Colorear(Connection.conexion, Utilities.disco_num, Utilities.proc)
        coloreador.ColorearFormulario(Me)

        ' UCase makes the match case-insensitive, but it needs the trailing semicolon; when
        ' neither database name matches, DatabaseType stays "1".
        If UCase(Connection.conexion.ConnectionString).Contains("DATABASE=DRARIVAN;") Then
            DatabaseType = "2" 'Establecer numeros INGLESES, decimales = . , miles = ,
        ElseIf UCase(Connection.conexion.ConnectionString).Contains("DATABASE=BRIRAVEX_PORTUGALES;") Then
            DatabaseType = "3" 'Establecer numeros PORTUGUESES, decimales = , miles = .
        End If

        CargarBandera()

    End Sub

    Public Sub New()
        MyBase.New()
        ' This overload opens its own connection and builds Utilities with empty strings and the
        ' startup path instead of receiving them.
        Connection = ConexionBD.ConexionBD.AbrirConexion()
        Utilities = New Utilidades.Utilidades1(Connection.conexion, "", "", "", Application.StartupPath)

        InitializeComponent()
        'Abrir Redimensionar.Cambiar estos dos parametros.
        Dim oRedimensionar As New Redimensionar.Redimensionar
        oRedimensionar.CambiarTamaño(Me, Me.Width, Me.Height, Screen.PrimaryScreen.WorkingArea.Width, Screen.PrimaryScreen.WorkingArea.Height)
        coloreador = New Redimensionar.Colorear(Connection.conexion, Utilities.disco_num, Utilities.proc)
        coloreador.ColorearFormulario(Me)

        If UCase(Connection.conexion.ConnectionString).Contains("DATABASE=DRARIVAN;") Then
            DatabaseType = "2" 'Establecer numeros INGLESES, decimales = . , miles = ,
        ElseIf UCase(Connection.conexion.ConnectionString).Contains("DATABASE=BRIRAVEX_PORTUGALES;") Then
            DatabaseType = "3" 'Establecer numeros PORTUGUESES, decimales = , miles = .
        End If

        CargarBandera()

    End Sub

    Private Sub CargarBandera()
        ' Any error in the query or the image load jumps to SinBandera, so the constructor goes on
        ' with the picture empty and hidden.
        On Error GoTo SinBandera
        Bandera.Image = Nothing
        Bandera.Visible = False

        Dim sql As String = "SELECT IDIOMAS_TEMPLATES.[IDIOMA], IDIOMAS.[BANDERA] FROM IDIOMAS_TEMPLATES"
        ' A value of -1 or below adds no filter, and the store filter is added only inside the
        ' client filter; for example, client 5 and store 2 give WHERE [CODCLIENTE]=5 AND
        ' [nºtienda]=2.
        If Connection.idCliente > -1 Then
            sql &= " WHERE  [CODCLIENTE]=" & Connection.idCliente
            If Connection.tienda > -1 Then
                sql &= " AND [nºtienda]=" & Connection.tienda
            End If
        End If

        Dim lector As DataTableReader = Connection.ConsultaBD_DataTableReader(sql)
        ' Only the first row counts; its Bandera value is taken as a file name under the startup
        ' path's flag folder, and a missing file leaves the picture hidden.
        If lector.Read Then
            If System.IO.File.Exists(Application.StartupPath & "\Imagenes_campañas\Banderas\" & lector("Bandera")) Then
                Bandera.Load(Application.StartupPath & "\Imagenes_campañas\Banderas\" & lector("Bandera"))
                Bandera.Visible = True
            End If
        End If

        On Error GoTo 0
        Exit Sub
SinBandera:
        Bandera.Image = Nothing
        Bandera.Visible = False
    End Sub

    Private Sub cmd_Salir_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmd_Salir.Click
        ' Clearing the shared field makes the next Instance call build a new form.
        _instance = Nothing
        Me.Close()
    End Sub

    Private Sub Form_Load_Renamed(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        PantallaInicial()
        ' DecimalDigits and StoredValue get their values here, on every Load, after the
        ' constructor has run.
        CargarDatosIniciales()
    End Sub

    Public Sub PantallaInicial()

    End Sub

    ''' <summary>
    ''' Each option has its own If block, so a later block overwrites the description. Only valid
    ''' input sets condicion, so empty or non-numeric input shows a message, focuses the field and
    ''' opens no listing.
    ''' </summary>
    Private Sub cmdAceptarSeccion_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdAceptarSeccion.Click
        Dim condicion As Boolean = False
        Dim conddescripcion As String = "TODOS"
        Dim condConsumo As Boolean = False
        Dim condVisitas As Boolean = False
        Dim wheresql As String = " WHERE 1=1"

        If optTodos.Checked Then
            condicion = True
        End If
        If optCP.Checked Then
            If txtCP.Text.Length > 0 Then
                conddescripcion = "SOLO DEL CP: " & txtCP.Text
                ' Single quotes are doubled, and the text may appear anywhere in either the postal
                ' code or the delivery postal code.
                wheresql &= " AND ([cod_postal] LIKE '%" & txtCP.Text.Replace("'", "''") & "%' OR [cp_entrega] LIKE '%" & txtCP.Text.Replace("'", "''") & "%')"
                condicion = True
            Else
                MsgBox("Introduce algún dato en el campo código postal", MsgBoxStyle.Information, "")
                txtCP.Focus()
            End If
        End If
        If optConsumo.Checked Then
            If txtConsumo.Text.Length > 0 AndAlso IsNumeric(txtConsumo.Text) Then
                condConsumo = True
                wheresql = " AND ( "
                If optConsumoMayor.Checked Then
                    conddescripcion = "CON EL CONSUMO MAYOR DE: " & txtConsumo.Text
                    ' COUNT on a column counts only non-null rows, and the comparison is strict.
                    wheresql &= " (select count(DESCRIPCIONPRODUC) from VENTAS1 where VENTAS1.CODCLIENT = V_ZOOM_CLIENTE.codcliente) >  " & txtConsumo.Text
                Else
                    conddescripcion = "CON EL CONSUMO MENOR DE: " & txtConsumo.Text
                    wheresql &= " (select count(DESCRIPCIONPRODUC) from VENTAS1 where VENTAS1.CODCLIENT = V_ZOOM_CLIENTE.codcliente) <  " & txtConsumo.Text
                End If
                wheresql &= " ) "
                condicion = True
            Else
                MsgBox("Introduce algún dato en el campo consumo", MsgBoxStyle.Information, "")
                txtConsumo.Focus()
            End If
        End If
        If optCumple.Checked Then
            conddescripcion = "CLIENTES QUE CUMPLEN AÑOS ENTRE " & dtpDesde.Value.ToShortDateString & " y " & dtpHasta.Value.ToShortDateString

            ' Example: from 30 Jan to 2 Feb gives NDias 3, so i runs 0 to 3 and yields the pairs
            ' 1/30, 1/31, 2/1 and 2/2; the birth year is not compared, so any year matches.
            Dim NDias As Integer = DateDiff("d", dtpDesde.Value, dtpHasta.Value)
            Dim i As Integer
            Dim mes As Integer
            Dim conMeses As String = ""
            For i = 0 To NDias
                mes = Month(dtpDesde.Value.AddDays(i))
                conMeses &= " OR (MONTH(FECHANACIMIENTO) = " & mes & " AND DAY(FECHANACIMIENTO) = " & dtpDesde.Value.AddDays(i).Day & ")"
            Next
            ' Mid from position 5 drops the leading " OR " left by the loop.
            conMeses = Mid(conMeses, 5)

            wheresql &= " AND (" & conMeses & ")"

            condicion = True
        End If
        If optVisitas.Checked Then
            If txtVisitas.Text.Length > 0 AndAlso IsNumeric(txtVisitas.Text) Then
                condVisitas = True
                wheresql = " AND ( "
                If optVistasMayor.Checked Then
                    conddescripcion = "CON LAS VISITAS RECIBIDAS MAYOR DE: " & txtVisitas.Text & " FECHAS"
                    ' The visit filters use inclusive comparisons, unlike the strict ones for
                    ' consumption.
                    wheresql &= " (select count(FECHA) from actividades where actividades.CODCLIENTE = V_ZOOM_CLIENTE.codcliente) >= " & txtVisitas.Text
                Else
                    conddescripcion = "CON LAS VISITAS RECIBIDAS MENOR DE: " & txtVisitas.Text & " FECHAS"
                    wheresql &= " (select count(FECHA) from actividades where actividades.CODCLIENTE = V_ZOOM_CLIENTE.codcliente) <= " & txtVisitas.Text
                End If
                wheresql &= " )"
                condicion = True
            Else
                MsgBox("Introduce algún dato en el campo visitas", MsgBoxStyle.Information, "")
                txtVisitas.Focus()
            End If
        End If

        If condicion Then
            Me.Hide()

            ' The two flags tell the listing form which count subquery was chosen; hiding before
            ' and showing after the modal dialog keeps one of the two forms visible at a time.
            Dim oSec = New frmListadoClientesGestion(Connection, Utilities, wheresql, condConsumo, condVisitas, conddescripcion, TemplateName, "")
            oSec.ShowDialog()
            Me.Show()
        End If

    End Sub

    Private Sub Text_GotFocus(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtCP.GotFocus, txtConsumo.GotFocus, txtVisitas.GotFocus

        ' BackColor is reached through late binding on the sender; Text_LostFocus sets it back.
        eventSender.BackColor = coloreador.ObtenerColor_Foco

    End Sub

    Private Sub Text_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtCP.KeyPress, txtVisitas.KeyPress
        Dim comp As New Comprobaciones.Comprobaciones
        ' The pressed key is replaced by whatever the helper returns, and the postal code and
        ' visit boxes share this check.
        eventArgs.KeyChar = comp.textoSoloNumeros(eventArgs.KeyChar)

    End Sub

    Private Sub txtConsumo_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtConsumo.KeyPress
        Dim comp As New Comprobaciones.Comprobaciones
        ' Unlike the other boxes, this helper also receives the textbox and DecimalDigits.
        eventArgs.KeyChar = comp.textoNumerico(eventArgs.KeyChar, eventSender, DecimalDigits)

    End Sub

    Private Sub Text_LostFocus(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtCP.LostFocus, txtConsumo.LostFocus, txtVisitas.LostFocus

        eventSender.BackColor = coloreador.ObtenercolorTextBox

    End Sub

    Public Sub CargarDatosIniciales()
        Dim lector As DataTableReader = Connection.ConsultaBD_DataTableReader("SELECT DECIMALES_LITERALES, IDIOMA FROM PARAMETROS")
        If lector.Read() Then
            ' Null columns become "" and 0; when PARAMETROS has no row, both fields keep their
            ' earlier values.
            StoredValue = IIf(IsDBNull(lector("idioma")), "", lector("idioma"))
            DecimalDigits = IIf(IsDBNull(lector("DECIMALES_LITERALES")), 0, lector("DECIMALES_LITERALES"))
        End If
    End Sub

    Private Sub frmFiltro_Shown(sender As Object, e As EventArgs) Handles Me.Shown
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click


    End Sub
End Class
