Imports ConexionBD
Imports System.Data.OleDb
Imports PanelTactil

Public Class frmPrincipal

    Friend WithEvents objPanel_Empleado As ObjetoPanel
    Dim autoaceptar As Boolean = False
    Dim numIntentos As Integer = 1
    Dim _rutaImagen As String = ""

    Public permisoEmp As PermisosEmpleado.PermisosEmpleado
    'Variables generales de la Clase
    Private mibd As ConexionBD.ConexionBD
    Private mi_ut As Utilidades.Utilidades1

    Private _bd As String
    Private _proc As String
    Private Shared _instancia_frmPrincipal As frmPrincipal

    Private misColores As Redimensionar.Colorear

    ''' <summary>
    '''  Constructor  de clase con parametros, Conexion a la BD que sirve de enlace a la clase CnnBD y
    '''  las utilidades que se usaran en la Clase
    ''' </summary>
    ''' <param name="_bd"></param>
    ''' <param name="_ut"></param>
    ''' <remarks></remarks>
    Public Sub New(ByVal _bd As ConexionBD.ConexionBD, ByVal _ut As Utilidades.Utilidades1)
        mibd = _bd
        mi_ut = _ut
        ' Llamada necesaria para el diseñador.
        InitializeComponent()

        Dim redimensionador As New Redimensionar.Redimensionar
        redimensionador.CambiarTamaño(Me, Me.Width, Me.Height, Screen.PrimaryScreen.WorkingArea.Width, Screen.PrimaryScreen.WorkingArea.Height)

        'Creamos el objeto PaletaColores que nos ayudará a cambiar los colores de los objetos y formularios.
        misColores = New Redimensionar.Colorear(mibd.conexion, mi_ut.disco_num, mi_ut.proc)
        misColores.ColorearFormulario(Me)

        'Miro si no estoy conectado al Director
        If mibd.conexion.ConnectionString.Contains("\Server\DatosDTLinux\DB") Then
            Exit Sub
        Else
            If UCase$(mibd.conexion.ConnectionString).Contains("SRVCENTRAL.EXAMPLE") Then
                Exit Sub
            Else
                If LCase(mibd.conexion.ConnectionString).Contains("clave_secreta") Or LCase(mibd.conexion.ConnectionString).Contains("superusuario") Then
                    EmbeddedResources.PanelLoader.UseLocalImages = False
                End If
            End If
        End If
    End Sub
    Public Sub New()

        ' Llamada necesaria para el diseñador.
        InitializeComponent()

        mibd = ConexionBD.ConexionBD.AbrirConexion
        _bd = "Server=" & "172.16.1.25\SQLEXPRESS2005" & ";" & "User Id=" & "app_login" & ";" & "Password=" & "CLAVE_BD"
        _proc = "é¦É}8!ù¨Ö|ÞïÌ)Þ×Õà8Àñꙸ"

        Dim redimensionador As New Redimensionar.Redimensionar
        redimensionador.CambiarTamaño(Me, Me.Width, Me.Height, Screen.PrimaryScreen.WorkingArea.Width, Screen.PrimaryScreen.WorkingArea.Height)

        'Creamos el objeto PaletaColores que nos ayudará a cambiar los colores de los objetos y formularios.
        misColores = New Redimensionar.Colorear(mibd.conexion, _bd, _proc)
        misColores.ColorearFormulario(Me)
    End Sub
    ''' <summary>
    ''' Método de acceso a la instancia de la Clase
    ''' </summary>
    ''' <param name="_bd"></param>
    ''' <param name="_ut"></param>
    ''' <returns>_instancia_frmPrincipal</returns>
    ''' <remarks></remarks>
    Public Shared ReadOnly Property Instance(ByVal _bd As ConexionBD.ConexionBD, ByVal _ut As Utilidades.Utilidades1) As frmPrincipal
        Get
            If _instancia_frmPrincipal Is Nothing Then
                _instancia_frmPrincipal = New frmPrincipal(_bd, _ut)
            Else
                _instancia_frmPrincipal.Activate()
            End If
            Return _instancia_frmPrincipal
        End Get
    End Property
    Private Sub frmPrincipal_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        txtPW.Text = ""
        txtPW.Tag = ""
    End Sub
    Private Sub FrmPrincipal_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load


        Dim lista_objetos As List(Of Object)

        Me.BackColor = misColores.ObtenerColor_Barras
        _rutaImagen = Application.StartupPath & "\Dorrovex.jpg"

        'Nombre de la empresa
        MostrarEmpresa()


        'Mostramos los empleados en el panelEmpleados
        lista_objetos = EmbeddedResources.PanelLoader.LoadPanelObjects(mibd)
        For Each objeto As ObjetoPanel In lista_objetos
            AddHandler objeto.ClickBoton, AddressOf MostrarPassword
        Next

        panelEmpleados.MostrarLista(lista_objetos)


        'Seleccionamos automáticamente el director (o sea el primer empleado del panelEmpleados)
        If lista_objetos.Count = 1 Then
            btnDirector_Click(btnDirector, Nothing)
            cmd_Aceptar_Click(cmd_Aceptar, Nothing)
        End If

        frModoDireccion.Location = frPideClave.Location
        frPideClave.Visible = False
        frModoDireccion.Visible = True
    End Sub
    Private Sub MostrarEmpresa()

        Dim strSQL As String
        Dim EmpresaBD As OleDbDataReader

        strSQL = "SELECT Descripcion FROM Empresa"

        If mibd.idCliente > 0 Then
            strSQL = strSQL & " WHERE idCliente=" & mibd.idCliente
            If mibd.tienda > 0 Then
                strSQL = strSQL & " AND idTienda=" & mibd.tienda
            End If
        End If

        EmpresaBD = mibd.ConsultaBD(strSQL)

        If EmpresaBD.Read Then
            lblTitulo.Text = EmpresaBD.Item("Descripcion")
        End If

    End Sub

    Private Sub MostrarPassword(ByVal sender As Object, ByVal objetoBoton As Object)
        'Mostrar La Clave y el Nombre de Empleado
        Dim objectPanel As New ObjetoPanel
        objectPanel = objetoBoton

        Dim Empleado As Empleado

        Empleado = objectPanel.Valor

        lblNomEmpleado.Text = Empleado.nombre & " " & Empleado.apellidos
        lblNomEmpleado.Tag = Empleado.codigo
        txtPW.Tag = IIf(IsDBNull(Empleado.contraseña) = True, "", Empleado.contraseña)

        cmdRecordarContraseña.Visible = True

        If (txtPW.Tag = "") Then
            cmd_Aceptar_Click(cmd_Aceptar, Nothing)
        Else
            frModoDireccion.Visible = False
            frPideClave.Visible = True

            txtPW.Focus()
        End If
    End Sub
    'Pulsar aceptar en acceso al programa
    Private Sub cmd_Aceptar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd_Aceptar.Click
        ' Mirar que PW se ha introducido y compararlo con el contrato

        If (lblNomEmpleado.Tag Is Nothing) Then
            Exit Sub
        End If

        If txtPW.Tag = txtPW.Text Then

            permisoEmp = New PermisosEmpleado.PermisosEmpleado(Long.Parse(Me.lblNomEmpleado.Tag), Me.lblNomEmpleado.Text)

            If permisoEmp.codigo > 0 Then
                permisoEmp.ObtenerListaRestricciones(mibd)
            End If
            Me.DialogResult = System.Windows.Forms.DialogResult.OK
            Me.Close()
        Else
            'Si el password introducido no es el correcto salta un MsgBox y al 3r fallo cierra el programa.
            If numIntentos < 3 Then
                MsgBox("El Password introducido no es correcto." & vbCrLf & "Vuelve a intentarlo.", vbOKOnly + vbExclamation, "Seguridad de Acceso")
                numIntentos += 1
            Else
                Me.DialogResult = System.Windows.Forms.DialogResult.Abort
                Me.Close()
            End If
        End If

    End Sub

    Private Sub salida(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd_Salir.Click
        'Cerrar el formulario
        Me.Close()


    End Sub
    Private Sub btnDirector_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDirector.Click, Button1.Click
        'Automáticamente ponemos el director
        lblNomEmpleado.Text = "Director"
        lblNomEmpleado.Tag = 1
        cmdRecordarContraseña.Visible = True

        'Leemos el password del director en la BD local, porque el TAG ya fué leido en el servidor y eso no está al día.
        Dim consultaSQL As String = "SELECT Contraseña FROM Empleados WHERE Codigo=1"
        Dim valores As OleDbDataReader = mibd.ConsultaBD(consultaSQL)
        If valores.Read Then
            txtPW.Tag = IIf(IsDBNull(valores.Item("Contraseña")) = True, "", valores.Item("Contraseña"))
        Else
            txtPW.Tag = ""
        End If

        ' Nivel Director (txtPW.Tag = "" ) Entra Directo y No saca DSesionBD
        If (txtPW.Tag = "") Then
            cmd_Aceptar_Click(cmd_Aceptar, Nothing)
        Else
            frModoDireccion.Visible = False
            frPideClave.Visible = True

            txtPW.Focus()
        End If

    End Sub

    Private Sub txtPW_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPW.GotFocus
        txtPW.BackColor = Color.Yellow
    End Sub

    Private Sub txtPW_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPW.LostFocus
        txtPW.BackColor = Color.White
    End Sub

    Private Sub cmdRecordarContraseña_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdRecordarContraseña.Click
        Dim frm As frmCambioPWDireccion = frmCambioPWDireccion.Instance(mibd, mi_ut, True)
        frm.Show()
    End Sub

    Private Sub Panel1_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Panel1.Paint

    End Sub
    Private Sub Panel3_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Panel3.Paint

    End Sub

    Private Sub PanelEmpleados_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Label1.Paint, panelEmpleados.Paint
        sender.BackColor = Color.Transparent
    End Sub

End Class
