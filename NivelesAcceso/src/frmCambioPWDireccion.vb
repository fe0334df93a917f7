Imports ConexionBD
Imports System.Data.OleDb
Imports Utilidades
Imports Redimensionar

''' <summary>
''' Form that changes the password stored for employee 1 and records a date plus a surname used
''' later to recover it. When built with recordando set to True, it opens in recovery mode and shows
''' that stored password once the user supplies the matching data.
''' </summary>
Public Class frmCambioPWDireccion
#Region "Variables privadas"
    Private bd As ConexionBD.ConexionBD
    Private recordando As Boolean = False
    ''' <summary>
    ''' Starts with the value read from the embedded resources. A constructor replaces it with
    ''' "andromeda" or "leonis" only when the connection string names one of those, and
    ''' PantallaInicial uses those two values to show the help buttons.
    ''' </summary>
    Private cadenaConexion As String = EmbeddedResources.StringResourceReader.GetString(4938)
    Private ut As Utilidades1
    Private colores As Colorear
#End Region

#Region "Constructores"
    'Constructores de la clase. Hay uno por defecto y otro que necesita pasarle el objeto conexionBD.    
    Public Sub New(ByVal _bd As ConexionBD.ConexionBD, ByVal _ut As Utilidades1, ByVal _recordando As Boolean)
        bd = _bd
        ut = _ut
        recordando = _recordando
        InitializeComponent()
        Dim r As Redimensionar.Redimensionar = New Redimensionar.Redimensionar
        r.CambiarTamaño(Me, Me.Width, Me.Height, Screen.PrimaryScreen.WorkingArea.Width, Screen.PrimaryScreen.WorkingArea.Height)
        ' The colouring is built after InitializeComponent and the resize, so it reaches the
        ' controls at their final size.
        colores = New Redimensionar.Colorear(bd.conexion, ut.disco_num, ut.proc)
        colores.ColorearFormulario(Me)
        ' The checks are case-insensitive and only the first match applies. Because "asteroides"
        ' contains "asteroide", the second Contains alone already covers both. That branch sets a
        ' shared flag, and guardar_pw and guardar_fecha read it to decide whether their inserts
        ' include id_cliente.
        If (UCase(bd.conexion.ConnectionString).Contains("ANDROMEDA")) Then
            cadenaConexion = "andromeda"
        ElseIf (UCase(bd.conexion.ConnectionString).Contains("LEONIS")) Then
            cadenaConexion = "leonis"
        ElseIf (LCase(bd.conexion.ConnectionString).Contains("asteroides") Or LCase(bd.conexion.ConnectionString).Contains("asteroide")) Then
            EmbeddedResources.PanelLoader.UseLocalImages = True
        End If
    End Sub
    Public Sub New()
        ' With no arguments, the form opens its own connection and builds its own Utilidades1, and
        ' recordando keeps its default of False.
        bd = ConexionBD.ConexionBD.AbrirConexion()
        ut = New Utilidades1(bd.conexion, "<clave>", "<usuario>", cadenaConexion, Application.StartupPath)
        InitializeComponent()
        Dim r As Redimensionar.Redimensionar = New Redimensionar.Redimensionar
        r.CambiarTamaño(Me, Me.Width, Me.Height, Screen.PrimaryScreen.WorkingArea.Width, Screen.PrimaryScreen.WorkingArea.Height)
        colores = New Redimensionar.Colorear(bd.conexion, "", "")
        colores.ColorearFormulario(Me)
        If (UCase(bd.conexion.ConnectionString).Contains("ANDROMEDA")) Then
            cadenaConexion = "andromeda"
        ElseIf (UCase(bd.conexion.ConnectionString).Contains("LEONIS")) Then
            cadenaConexion = "leonis"
        ElseIf (LCase(bd.conexion.ConnectionString).Contains("asteroides") Or LCase(bd.conexion.ConnectionString).Contains("asteroide")) Then
            EmbeddedResources.PanelLoader.UseLocalImages = True
        End If
    End Sub
#End Region

#Region "Variables y funciones del patrón Singleton"
    Private Shared instancia As frmCambioPWDireccion
    ''' <summary>
    ''' The arguments are used only when no instance exists. Otherwise the existing form is brought
    ''' to the front and the arguments are ignored.
    ''' </summary>
    Public Shared ReadOnly Property Instance(ByVal _bd As ConexionBD.ConexionBD, ByVal _ut As Utilidades1, ByVal _recordando As Boolean) As frmCambioPWDireccion
        Get
            If instancia Is Nothing Then
                instancia = New frmCambioPWDireccion(_bd, _ut, _recordando)
            Else
                instancia.Activate()
            End If
            Return instancia
        End Get
    End Property
#End Region

    Private Sub cmd_Salir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancelar.Click, cmd_Salir.Click, cmdCancelar2.Click
        ' Clearing the shared reference lets the next Instance call build a fresh form. Only this
        ' handler clears it.
        instancia = Nothing
        Me.Close()
    End Sub

    Private Sub FrmCambioPW_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.BackColor = colores.ObtenerColor_Barras
        PantallaInicial()
    End Sub

    Public Sub PantallaInicial()
#Region "Pantalla"
        ' The year spinner cannot go past the current year, so a future recovery date cannot be
        ' entered.
        numAnyo.Maximum = Date.Now.Year
        ' In recovery mode the recovery panel (Panel6) takes the place and position of the change
        ' panel (Panel7), and the alternate title is centred. For example, with a Width of 900 and
        ' a label 200 wide, Left becomes 900 / 1.8 - 100 = 400.
        If recordando Then
            lblTitulo2.Location = lblTitulo.Location
            lblTitulo2.Left = Me.Width / 1.8 - (lblTitulo2.Width / 2)
            lblTitulo.Visible = False
            lblTitulo2.Visible = True
            cmdRecuerdaPW.Visible = True
            Panel6.Location = Panel7.Location
            Panel7.Visible = False
            Panel6.Visible = True
        End If
        cmdYoutube.Location = cmdAyuda.Location
        ' The string comparison is evaluated first and its Boolean result is then compared with
        ' True.
        If cadenaConexion = "andromeda" = True Then
            cmdAyuda.Visible = True
            cmdYoutube.Visible = True
        End If
        If cadenaConexion = "leonis" = True Then
            cmdAyuda.Visible = True
            cmdYoutube.Visible = True
        End If

        ' Stacks the frames vertically: frHijo sits 20 px under Panel1, and Panel2 sits 5 px under
        ' frHijo.
        frHijo.Top = Panel1.Height + 20
        Panel2.Top = Panel1.Height + frHijo.Height + 5
#End Region
    End Sub
  
    Private Sub vinculo_youtube() Handles cmdYoutube.Click
        Process.Start("https://www.youtube.com/channel/CANAL_EJEMPLO")
    End Sub

    Private Sub cmdAyuda_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAyuda.Click
        If System.IO.File.Exists(Application.StartupPath + "\Ayuda.chm") Then
            Process.Start(Application.StartupPath + "\Ayuda.chm")
        Else
            MsgBox("No se encuentra el fichero Ayuda.CHM en la carpeta " + Application.StartupPath + ".", MsgBoxStyle.Critical)
        End If
    End Sub

    Private Sub limpiar_txtPWAnt()
        txtPWAnt.Text = ""
    End Sub

#Region "Botones"
    ''' <summary>
    ''' Late-bound access to BackColor on sender. Each text box named in Handles turns yellow while
    ''' focused and white again on LostFocus.
    ''' </summary>
    Private Sub txtNombre_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPWAnt.GotFocus, txtPwNueva.GotFocus, txtPwConf.GotFocus, txtApellidoMadre.GotFocus
        sender.BackColor = Color.Yellow
    End Sub

    Private Sub txtNombre_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPWAnt.LostFocus, txtPwNueva.LostFocus, txtPwConf.LostFocus, txtApellidoMadre.LostFocus
        sender.BackColor = Color.White
    End Sub

    Private Sub cmb_ComprobarPWAnt(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdAceptar.Click
        ' If employee 1 has no row or a null pwd, cargar_pwAnt returns "", so an empty entry
        ' matches. The new password is not saved here. It is only checked against the
        ' confirmation, and the recovery panel is then shown so guardar_pw runs together with the
        ' date.
        If txtPWAnt.Text = cargar_pwAnt() = True Then
            If txtPwNueva.Text = txtPwConf.Text = True Then
                Panel6.Location = Panel7.Location
                Panel7.Visible = False
                Panel6.Visible = True
            Else
                MsgBox("La claves son distintas, introducelas de nuevo.", MsgBoxStyle.Exclamation, "Aviso")
                txtPwNueva.Text = ""
                txtPwConf.Text = ""
                txtPwNueva.Focus()
            End If
        Else
            MsgBox("La contraseña introducido no es correcto.", MsgBoxStyle.Exclamation, "Aviso")
            txtPWAnt.Text = ""
            txtPwNueva.Text = ""
            txtPwConf.Text = ""
            txtPWAnt.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Builds the date from the three spinners. An impossible day such as 30 February makes the
    ''' Date constructor throw, and the catch turns that into a message instead of going on with the
    ''' default of Now.
    ''' </summary>
    Private Sub cmb_ComprobarDates(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdAceptarFin.Click
        Dim fechaErronea As Boolean = False
        Dim fecha1 As Date = Date.Now

        Try
            fecha1 = New Date(Convert.ToInt32(numAnyo.Value), Convert.ToInt32(numMes.Value), Convert.ToInt32(numDia.Value))
        Catch ex As Exception
            fechaErronea = True
            MsgBox("La fecha que ha recuperado no es correcta.", MsgBoxStyle.Exclamation)
        End Try

        If Not fechaErronea Then
            If txtApellidoMadre.Text.Length > 0 Then
                If recordando Then
                    ' The same "MM/dd/yyyy" pattern is used here and in cargar_fecha's ParseExact,
                    ' so the string round-trips within the current culture.
                    If cargar_fecha(Format(fecha1, "MM/dd/yyyy"), txtApellidoMadre.Text) Then
                        Panel4.Location = Panel7.Location
                        Panel7.Visible = False
                        Panel6.Visible = True
                        Panel3.Visible = False
                        Panel4.Visible = True
                        cmdRecuerdaPW.Visible = True
                        ' On a match, Panel4 shows the stored password inside the recovery panel.
                        txtPWRecordatorio.Text = cargar_pwAnt()
                    Else
                        ' A failed match shows panelError next to Label9. Button1 hides it again
                        ' so the user can retry.
                        panelError.Top = Label9.Top
                        panelError.Left = 7
                        panelError.Visible = True
                    End If
                Else
                    ' The password is saved first. If employee 1 has no row, guardar_pw inserts
                    ' it, so guardar_fecha then finds the row and takes its update branch.
                    guardar_pw()
                    guardar_fecha(Format(fecha1, "MM/dd/yyyy"), txtApellidoMadre.Text)
                    Panel3.Location = Panel7.Location
                    Panel7.Visible = False
                    Panel6.Visible = True
                    Panel3.Visible = True
                End If
            Else
                MsgBox("Debes de introducir la fecha que has usado cuando has pedido la contraseña", MsgBoxStyle.Exclamation)
            End If
        End If
    End Sub

    Private Sub guardar_pw()
        Dim sql As String = "select * from empleados where id_empleado=1"
        Dim rs As OleDbDataReader = bd.ConsultaBD(sql)
        ' Only the existence of a row is needed, so the reader is closed before the update or
        ' insert runs on the same connection.
        Dim existe As Boolean = rs.Read
        rs.Close()
        If existe Then
            ' Single quotes are doubled so the text stays inside the SQL literal; for example
            ' O'Neil becomes O''Neil.
            Dim campos As String = "pwd='" + Replace(Me.txtPwNueva.Text, "'", "''") + "'"
            Dim where As String = "id_empleado = 1"
            bd.Update_BD_Local("empleados", campos, where)
        Else
            ' With the shared flag set, the new row also carries bd.idCliente. In both variants
            ' fecha_cambio_pwd starts at 1 January 1900 until guardar_fecha writes the real date.
            If EmbeddedResources.PanelLoader.UseLocalImages Then
                bd.GrabacionBD("" +
                "insert into empleados (id_empleado, nombre, desabilitado, registro, horas_mes, empresa, cif, direccion, cp, " +
                "localidad, pwd, iva,cota,permisos,Provincia,  fecha_cambio_pwd, id_cliente) " +
                "values (1, '', 0, False, 0, '', '', '', '', " +
                "'', '" + Replace(Me.txtPwNueva.Text, "'", "''") + "', 0, 0, 0, '', #01/01/1900#, " + CType(bd.idCliente, String) + ")")
            Else
                bd.GrabacionBD("" +
                "insert into empleados (id_empleado, nombre, desabilitado, registro, horas_mes, empresa, cif, direccion, cp, " +
                "localidad, pwd, iva, cota, permisos, Provincia,  fecha_cambio_pwd) " +
                "values (1, '', 0, False, 0, '', '', '', '', " +
                "'', '" + Replace(Me.txtPwNueva.Text, "'", "''") + "', 0, 0, 0, '', #01/01/1900#)")
            End If
        End If
    End Sub

    Private Sub guardar_fecha(ByVal fecha As String, ByVal apellidoMadre As String)
        Dim sql As String = "select * from empleados where id_empleado=1"
        Dim rs As OleDbDataReader = bd.ConsultaBD(sql)
        Dim existe As Boolean = rs.Read
        rs.Close()
        If existe Then
            ' Updates the recovery date and the surname together, with the date written as a #
            ' literal and the surname escaped the same way as the password.
            Dim campos As String = "fecha_cambio_pwd=#" + fecha + "#"
            campos = campos + ",apellido_madre_cambio_pwd='" + Replace(apellidoMadre, "'", "''") + "'"
            Dim where As String = "id_empleado = 1"
            bd.Update_BD_Local("empleados", campos, where)
        Else
            ' Unlike guardar_pw's version, the flagged insert omits Provincia while the other one
            ' sets it to ''.
            If EmbeddedResources.PanelLoader.UseLocalImages Then
                bd.GrabacionBD("" +
                "insert into empleados (id_empleado, nombre, desabilitado, registro, horas_mes, empresa, cif, direccion, cp, " +
                "localidad,iva,cota,permisos,  fecha_cambio_pwd, apellido_madre_cambio_pwd, id_cliente) " +
                "values (1, '', 0, False, 0, '', '', '', '', " +
                "'', 0, 0, 0, #" + fecha + "#, '" + Replace(apellidoMadre, "'", "''") + "', " + CType(bd.idCliente, String) + ")")
            Else
                bd.GrabacionBD("" +
                "insert into empleados (id_empleado, nombre, desabilitado, registro, horas_mes, empresa, cif, direccion, cp, " +
                "localidad,iva,cota,permisos, Provincia, fecha_cambio_pwd, apellido_madre_cambio_pwd ) " +
                "values (1, '', 0, False, 0, '', '', '', '', " +
                "'', 0, 0, 0, '', #" + fecha + "#, '" + Replace(apellidoMadre, "'", "''") + "')")
            End If
        End If
    End Sub

    Private Sub txtApellidoMadre_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtPWAnt.TextChanged
    End Sub

    Private Sub cmdRecuerdaPW_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdRecuerdaPW.Click
        ' With no stored password, or an empty one, there is nothing to recover, so only advice is
        ' shown. Otherwise recovery mode ends and the change panel comes back in place of the
        ' recovery panel.
        If cargar_pwAnt() = "" = True Then
            MsgBox("Recuerda la contraseña y cuando te acuerdes, asegúrate de apuntar los datos de recuperación.", MsgBoxStyle.Information, "Aviso")
        Else
            recordando = False
            cmdRecuerdaPW.Visible = False
            Panel6.Location = Panel7.Location
            Panel7.Visible = True
            Panel6.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Returns True only when row 1 exists and both values match. The dates are compared by
    ''' calendar day only and the surname ignores case. For example, a stored 15 March 1990 with
    ''' "García" matches the input "03/15/1990" with "garcía".
    ''' </summary>
    Private Function cargar_fecha(ByVal fecha As String, ByVal apellidoMadre As String) As Boolean
        Dim resul As Boolean = False

        Dim sql As String = "select * from empleados where id_empleado=1"
        Dim rs As OleDbDataReader = bd.ConsultaBD(sql)
        If rs.Read Then
            ' The And operator does not short-circuit, so both comparisons are always evaluated.
            If Convert.ToDateTime(rs.Item("fecha_cambio_pwd")).Date = Date.ParseExact(fecha, "MM/dd/yyyy", System.Globalization.CultureInfo.CurrentCulture).Date And LCase(rs.Item("apellido_madre_cambio_pwd").ToString) = LCase(apellidoMadre) = True Then
                resul = True
            End If
        Else
            resul = False
        End If
        rs.Close()

        Return resul
    End Function

    ''' <summary>
    ''' Returns "" when employee 1 has no row or a null pwd. Both cmb_ComprobarPWAnt and
    ''' cmdRecuerdaPW_Click rely on that empty value.
    ''' </summary>
    Private Function cargar_pwAnt() As String
        Dim resul As String = ""

        Dim rs As OleDbDataReader = bd.ConsultaBD("select pwd from empleados where id_empleado=1")
        If rs.Read Then
            If Not IsDBNull(rs.Item("pwd")) Then resul = rs.Item("pwd")
        End If
        rs.Close()

        Return resul
    End Function

    Private Sub btnErrorSalir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        panelError.Visible = False
    End Sub
#End Region
End Class
