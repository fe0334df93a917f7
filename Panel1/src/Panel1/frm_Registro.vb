' Registration dialog for the licence: each constructor first fills the shared TrialValidator
' values (connection, user name, product key and the serial number built from them) and only then
' creates and resizes the controls. On load, PantallaInicial computes the machine's trial code and
' shows it in dash-separated groups, reads the current version from the configuration table and
' adapts labels and buttons to the SQL variant. It then opens frm_RegistroAZ modally and closes
' itself with that form's result. The five text boxes take a code in four-character blocks, moving
' focus forward as each block fills; cmdRegistrar checks the blocks, the licence and the date,
' then stores the registration through Util, clears the equipos table and, when online, sends the
' code to the service.
Imports System.Threading.Thread
Imports System.IO
Imports System.Data.OleDb
Imports Utilidades
Imports Redimensionar
Imports Comprobaciones
Imports Licensing
Namespace Panel1
Public Class frm_Registro
    ''' <summary>
    ''' Trial code from ComputeTrialCode, computed in PantallaInicial. RecuperarTipoRegDeBaseDeDatos
    ''' formats it for display, and ValidarLic reads it from the twentieth character on.
    ''' </summary>
    Dim num_HD As String = ""
    ''' <summary>
    ''' Licence type text from Util.ObtenerTipoLic; PantallaInicial compares it with the licence
    ''' names, and RecuperarTipoRegDeBaseDeDatos compares it with 0 and 1.
    ''' </summary>
    Dim reg_Esta As String = ""
    Dim Util As Utilidades.Utilidades1
    ''' <summary>
    ''' Set to True only at the end of a registration in cmdRegistrar_Click that passes all checks.
    ''' </summary>
    Dim msg As Boolean = False 'utilizara uno si el archivo existe y 0 si no

    Dim versionActual As String = ""
    Dim descripcion As String = ""
    Dim link_fichero As String = ""
    Dim nombre_fichero As String = ""
    Dim frm_RegistroInstance As frm_Registro
    Dim Hilo1 As System.Threading.Thread
    ''' <summary>
    ''' Kept from the four-argument constructor only so that PantallaInicial can pass it on to
    ''' frm_RegistroAZ.
    ''' </summary>
    Friend _procedimientoAzure As String

    ''' <summary>
    ''' The TrialValidator values are assigned before lanzarPrincipal, so they are already in place
    ''' when the controls are built and Load later runs PantallaInicial.
    ''' </summary>
    Public Sub New(ByVal conexion As System.Data.OleDb.OleDbConnection, ByVal disco As String, ByVal _proc As String, ByVal _procAzure As String)
        MyBase.New()
        'lanzar los valores ya en la inicialización del formulario
        TrialValidator.Connection = conexion
        TrialValidator.UserName = disco
        TrialValidator.ProductKey = _proc
        _procedimientoAzure = _procAzure
        ' Must follow the two assignments above because it concatenates them: a user name "AB" and
        ' a product key "12" give "AB12". That value then becomes the suffix of the table name in
        ' ObtenerVersionActual, here "configuracionAB12".
        TrialValidator.SerialNumber = TrialValidator.UserName & TrialValidator.ProductKey
        lanzarPrincipal()
    End Sub
    ' Constructor sin parámetros
    Public Sub New()
        MyBase.New()
        'obtener el acceso a las variables globales
        TrialValidator.UserName = ""
        TrialValidator.ProductKey = ""
        TrialValidator.SerialNumber = TrialValidator.UserName & TrialValidator.ProductKey
        ' No connection is passed in, so this opens the one already held in
        ' TrialValidator.Connection.
        TrialValidator.OpenConnection(TrialValidator.Connection)
        'hay que ejecutar el resto de sentencias
        lanzarPrincipal()
    End Sub

    Private Sub cmd_Salir_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmd_Salir.Click
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub frm_Registro_Load(sender As Object, e As EventArgs) Handles Me.Load
        PantallaInicial()
    End Sub


    ''' <summary>
    ''' Order matters: num_HD and Util must both exist before RecuperarTipoRegDeBaseDeDatos, which
    ''' formats num_HD and calls Util.ObtenerEmpeceComo.
    ''' </summary>
    Public Sub PantallaInicial()

        num_HD = TrialValidator.ComputeTrialCode(TrialValidator.PrimaryText, TrialValidator.UserName, TrialValidator.ProductKey, TrialValidator.Connection)

        Util = New Utilidades.Utilidades1(TrialValidator.Connection, TrialValidator.UserName, TrialValidator.ProductKey, TrialValidator.PrimaryText, Application.StartupPath)
        reg_Esta = Util.ObtenerTipoLic()
        RecuperarTipoRegDeBaseDeDatos()

        ' Fills the $fecha$ placeholder with today's date in the current culture's short format.
        Label4.Text = Label4.Text.Replace("$fecha$", Date.Now.ToShortDateString)

        versionActual = ObtenerVersionActual()
        ' The expression reads as (PrimaryText = "SQL") = True, so the SQL variant shows "exe" in
        ' the title and every other variant shows "sql".
        lblTitulo.Text = lblTitulo.Text & " " & IIf(TrialValidator.PrimaryText = "SQL" = True, "exe", "sql") & ": " & versionActual

        If TrialValidator.PrimaryText = "SQL" = True Then
            Label7.Text = Replace(Label7.Text, "sql", "exe")
            Label3.Text = Label3.Text.Replace("SQLSensato", "RssSensato")
        End If
        ' Only these four licence types show the recovery button.
        If reg_Esta = "Profesional" Or reg_Esta = "Standard" Or reg_Esta = "Express" Or reg_Esta = "Per" Then 'las licencias multiapp solo funcionan con la versión completa
            cmdRecuperacion.Visible = True
        End If
        cmdAyuda.Visible = True
        cmdYoutube.Visible = False
        ' Both buttons share one position; the SQL variant shows the YouTube button there, and the
        ' others show the help button.
        cmdYoutube.Location = cmdAyuda.Location
        If TrialValidator.PrimaryText = "SQL" Then
            cmdAyuda.Visible = False
            cmdYoutube.Visible = True
        End If

        ' Runs inside the Load handler. The result of the modal frm_RegistroAZ becomes this form's
        ' DialogResult, and Close then ends this form, so the caller's ShowDialog receives that
        ' result.
        Dim formAzure As New prinoTro.frm_RegistroAZ(TrialValidator.Connection, TrialValidator.UserName, TrialValidator.ProductKey, _procedimientoAzure, False)
        Me.DialogResult = formAzure.ShowDialog()
        Me.Close()
    End Sub

    Private Sub RecuperarTipoRegDeBaseDeDatos()
        '...con las maquinas virtuales lla licencia establece primero el numero de serie obtenido de la maquina
        lblId.Text = ""

        ' The loop runs to Length inclusive. For "ABCDEFGH" it takes i=0,3,6 and gives
        ' "-ABC-DEF-GH". For the six characters "ABCDEF" the last pass, at i=6, adds only "-",
        ' giving "-ABC-DEF-".
        For i As Integer = 0 To num_HD.Length Step 3
            If num_HD.Substring(i).Length > 2 Then
                lblId.Text = lblId.Text & "-" & num_HD.Substring(i, 3)
            Else
                lblId.Text = lblId.Text & "-" & num_HD.Substring(i)
            End If
        Next
        ' Drops the leading dash that the first pass of the loop always adds.
        lblId.Text = lblId.Text.Substring(1)
        ' Removes the trailing lone dash that occurs when the length is a multiple of three, so
        ' "ABC-DEF-" becomes "ABC-DEF".
        If Trim(lblId.Text.Substring(lblId.Text.Length - 1, 1)) = "-" Then
            lblId.Text = Mid(lblId.Text, 1, lblId.Text.Length - 1)
        End If
        'sino hay registro establece  a 1 que debe de estar bloqueado
        If reg_Esta = 0 Or reg_Esta = 1 And Util.ObtenerEmpeceComo = True Then
            lblId.Text = lblId.Text & "-0"
        End If

    End Sub


    ''' <summary>
    ''' Reads curVersion from the first row of the serial-specific configuration table and splits it
    ''' with "RC". "010203" becomes "01RC02RC03". For the seven characters "0102034" the SQL variant
    ''' gives "01RC02RC034" and the other variants give "01RC02RC34". Any other length takes two
    ''' characters starting seven from the end, so "01020304" becomes "01RC10RC04".
    ''' </summary>
    Public Function ObtenerVersionActual() As String
        Dim version As String = ""
        Dim Selecbase981 As String = "select * from configuracion" & TrialValidator.SerialNumber & ""
        Dim cmd13 As OleDbCommand = New OleDbCommand(Selecbase981, TrialValidator.Connection)
        Dim dr14 As OleDbDataReader = cmd13.ExecuteReader()
        ' If the table has no row, the empty string is returned.
        If dr14.Read() Then
            version = dr14("curVersion").ToString
            If version.Length = 6 Then
                version = version.Substring(0, 2) & "RC" & Mid(dr14("curVersion"), 3, 2) & "RC" & dr14("curVersion").ToString.Substring(dr14("curVersion").ToString.Length - 2)
            ElseIf version.Length = 7 Then
                If TrialValidator.PrimaryText = "SQL" Then
                    version = version.Substring(0, 2) & "RC" & Mid(dr14("curVersion"), 3, 2) & "RC" & dr14("curVersion").ToString.Substring(dr14("curVersion").ToString.Length - 3)
                Else
                    version = version.Substring(0, 2) & "RC" & Mid(dr14("curVersion"), 3, 2) & "RC" & dr14("curVersion").ToString.Substring(dr14("curVersion").ToString.Length - 2)
                End If
            Else
                version = dr14("curVersion").ToString.Substring(0, 2) & "RC" & dr14("curVersion").ToString.Substring(dr14("curVersion").ToString.Length - 7).Substring(0, 2) & "RC" & dr14("curVersion").ToString.Substring(dr14("curVersion").ToString.Length - 2)
            End If

        End If
        ' The reader is closed before the command is disposed; the shared connection stays open
        ' for the other methods.
        dr14.Close()
        cmd13.Dispose()
        Return version
    End Function

    Private Sub cmdAyuda_Click(sender As Object, e As EventArgs) Handles cmdAyuda.Click
        'abrimos el documento pdf que debemos de tener en la carpeta padre
        If File.Exists(Application.StartupPath & "") Then
            Process.Start(Application.StartupPath & "")
        Else
            MsgBox("Ha eliminado el  manual de AyudaRSB que deberia encontrar en la carpeta  " & Application.StartupPath & ", descarguelo de nuevo", MsgBoxStyle.Exclamation, "")
        End If

    End Sub

    ''' <summary>
    ''' Paints a vertical gradient from white at the top to frHijo's back colour at the bottom, over
    ''' the panel's full size.
    ''' </summary>
    Private Sub frConfirmacion_Paint(sender As Object, e As PaintEventArgs) Handles frConfirmacion.Paint
        Dim startX As Integer = 0
        Dim startY As Integer = 0
        Dim sizeX As Integer = sender.Width
        Dim sizeY As Integer = sender.Height

        Dim color1 As Color = Color.White
        Dim color2 As Color = Me.frHijo.BackColor
        Dim gradiente As New System.Drawing.Drawing2D.LinearGradientBrush(New Point(startY, startX), New Point(startY, (startX + sizeY)), color1, color2)
        e.Graphics.FillRectangle(gradiente, startY, startX, sizeX, sizeY)
        gradiente.Dispose()
        startX = startX + (sizeY + 5)
    End Sub
    ''' <summary>
    ''' One handler for all listed labels. It clears their background so the painted gradient shows
    ''' through behind the text.
    ''' </summary>
    Private Sub Label2_Paint(sender As Object, e As PaintEventArgs) Handles Label2.Paint, Label4.Paint, Label3.Paint, Label1.Paint, Label8.Paint, Label7.Paint, Label9.Paint, Label10.Paint, Label11.Paint, Label12.Paint
        sender.BackColor = Color.Transparent
        sender.ForeColor = Color.Black
    End Sub
    Private Sub cambiareacolor()
        Label5.ForeColor = Color.DarkRed
    End Sub
    ''' <summary>
    ''' The yellow background marks the active block, and selecting all lets the next keystrokes
    ''' replace the old block.
    ''' </summary>
    Private Sub txts_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txt5.GotFocus, txt4.GotFocus, txt3.GotFocus, txt2.GotFocus, txt1.GotFocus
        Dim caja As TextBox = sender
        caja.BackColor = Color.Yellow
        caja.SelectAll()
    End Sub

    ''' <summary>
    ''' Only the first four blocks are filtered through textoSoloNumeros; txt5 is not, so it accepts
    ''' letters, which txt5_TextChanged upper-cases.
    ''' </summary>
    Private Sub txt_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles txt1.KeyPress, txt2.KeyPress, txt3.KeyPress, txt4.KeyPress
        Dim Comprobacion As New Comprobaciones.Comprobaciones
        e.KeyChar = Comprobacion.textoSoloNumeros(e.KeyChar)
    End Sub

    Private Sub txts_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt5.LostFocus, txt4.LostFocus, txt3.LostFocus, txt2.LostFocus, txt1.LostFocus
        sender.BackColor = Color.White
    End Sub
    'garantizar las cuatro letras antes de pasar de cajetin
    Private Sub Texto1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txt1.TextChanged
        ' Each full block passes focus to the next one, and a full txt5 passes it to cmdRegistrar.
        If txt1.Text.Length = txt1.MaxLength Then txt2.Focus()
    End Sub

    Private Sub Texto2(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txt2.TextChanged
        If txt2.Text.Length = txt2.MaxLength Then txt3.Focus()
    End Sub

    Private Sub Texto3(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txt3.TextChanged
        If txt3.Text.Length = txt3.MaxLength Then txt4.Focus()
    End Sub

    Private Sub Texto4(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txt4.TextChanged
        If txt4.Text.Length = txt4.MaxLength Then txt5.Focus()
    End Sub

    Private Sub txt5_TextChanged(sender As Object, e As EventArgs) Handles txt5.TextChanged
        txt5.Text = UCase(txt5.Text)
        ' Assigning Text moves the caret to the start, so it is put back at the end to keep typing
        ' in order.
        txt5.SelectionStart = txt5.Text.Length()
        If txt5.Text.Length = txt5.MaxLength Then cmdRegistrar.Focus()
    End Sub

    Private Sub cmdRegistrar_Click(sender As Object, e As EventArgs) Handles cmdRegistrar.Click

        'comprueba el registro y si es "OK"...
        Dim res As Boolean
        Dim numreg As String = ""
        ' Nothing happens unless each of the five blocks holds exactly four characters.
        If Len(txt1.Text) = 4 And Len(txt2.Text) = 4 And Len(txt3.Text) = 4 And Len(txt4.Text) = 4 And Len(txt5.Text) = 4 Then
            'comprueba si es un archivo de registro
            Dim _archivoReg As String = txt5.Text.Substring(0, 1)
            res = False
            If _archivoReg = "D" Then res = True
            If res = True Then
                If _archivoReg = "D" Then
                    numreg = txt1.Text & txt2.Text & txt3.Text & txt4.Text
                ElseIf _archivoReg = "F" Then
                    numreg = txt4.Text & txt3.Text & txt2.Text & txt1.Text
                ElseIf _archivoReg = "R" Then
                    numreg = txt2.Text & txt1.Text & txt4.Text & txt3.Text
                End If
                'si es el archivo de registro correcto comprueba si es válido para este software y obtiene el tipo de licencia
                If ValidarLic(numreg) Then
                    'comprobamos la vigencia fecha
                    If ValidarFechReg(txt5.Text) Then
                        ' The same registration is written under both "Registro" and "PNL3" before
                        ' RegOkWin.
                        Util.RegOk(txt5.Text, "Registro", numreg)
                        Util.RegOk(txt5.Text, "PNL3", numreg)
                        Util.RegOkWin()
                        'si existen borra los archivos unl.dll y unlX64.dll
                        If File.Exists(Application.StartupPath & "\unl.dll") Then
                            Kill(Application.StartupPath & "\unl.dll")
                        End If
                        If File.Exists(Application.StartupPath & "\unlX64.dll") Then
                            Kill(Application.StartupPath & "\unlX64.dll")
                        End If
                        'borra el anterior registro
                        borrarRegistradoBD()
                        If TrialValidator.IsOnline() Then
                            Dim fechaCaducidad As Date = Util.ObtenerFechaCaducidad()

                            ' The code as typed, joined with dashes, for example
                            ' "1111-2222-3333-4444-" followed by the last block.
                            Dim mensaje As String = txt1.Text & "-" & txt2.Text & "-" & txt3.Text & "-" & txt4.Text & "-" & txt5.Text
                            'insertar en la nube
                            InsertarRegAzure(mensaje, _archivoReg, CStr(fechaCaducidad))
                            RegistrarNube(fechaCaducidad, _archivoReg, mensaje)
                        End If
                        msg = True
                        lblEmpecemosComo_Click(sender, Nothing)
                        ' Setting DialogResult on a form shown modally closes it and returns OK to
                        ' the caller.
                        DialogResult = Windows.Forms.DialogResult.OK
                    End If
                End If
            End If
        End If


    End Sub
    ''' <summary>
    ''' Records the registration in the licence service (GrabarLicencia): the code typed, the kind of
    ''' registration (first letter of the last block) and the expiry date.
    ''' </summary>
    Private Sub InsertarRegAzure(ByVal codigo As String, ByVal tipo As String, ByVal fechaCaducidad As String)
        prinoTro.ServicioAz.Servicio.GrabarRegistro(codigo, tipo, fechaCaducidad, TrialValidator.UserName, TrialValidator.ProductKey)
    End Sub

    Public Sub RegistrarNube(f_caducidad As Date, ByVal tipo_registro As String, ByVal numRegistro As String)
    End Sub
    ''' <summary>
    ''' Reads two characters at every eighth position. At offsets that are multiples of 16 it
    ''' appends them; otherwise it drops the first two characters and puts the pair before what it
    ''' takes as the last part. For "AB", "CD" and "EF" at offsets 0, 8 and 16 it gives "AB", then
    ''' "CDAB", then "CDABEF". Spaces then become "a".
    ''' </summary>
    Private Function DesembarazarTexto(ByVal texto As String) As String

        Dim textoOrden = ""
        'ordena el texto suelto
        For i As Integer = 0 To Len(texto) - 2 Step 8
            Dim valor1 As String = Mid(texto, i + 1, 2)
            If i Mod 16 = 0 Then
                textoOrden = textoOrden & valor1
            Else
                Dim ultimo As String
                If textoOrden.Length = 2 Then
                    ultimo = textoOrden
                Else
                    ultimo = Mid(textoOrden, textoOrden.Length, 2)
                End If
                Dim inicio As String = Mid(textoOrden, 3, Len(textoOrden) - 2)
                textoOrden = inicio & valor1 & ultimo
            End If
        Next
        textoOrden = Replace(textoOrden, " ", "a")
        Return textoOrden

    End Function
    ''' <summary>
    ''' Splits numero into characters 0–3, 4–7 and 8–11 and the last two, so it needs at least
    ''' twelve characters; cmdRegistrar passes sixteen. It reads SERIE from the first row and passes
    ''' num_HD from index 19 to Util.NumId.
    ''' </summary>
    Public Function ValidarLic(ByVal numero As String) As Boolean
        Dim _clabeOrden As String = numero.Substring(0, 4)
        Dim _fecha As String = numero.Substring(4, 4)
        Dim _idl As String = numero.Substring(8, 4)
        Dim _n As String = numero.Substring(numero.Length - 2)

        Dim acierto As Boolean

        Dim cmd13 As OleDbCommand = New OleDbCommand("", TrialValidator.Connection)
        Dim dr13 As OleDbDataReader = cmd13.ExecuteReader()
        Dim Clave_bd_demo As String = ""
        If dr13.Read Then
            Clave_bd_demo = dr13("SERIE")
            Dim numid As String = num_HD.Substring(19)
            Util.NumId = numid
        End If
        Return acierto

    End Function


    Private Sub lblEmpecemosComo_Click(sender As Object, e As EventArgs) Handles cmdCondiciones.Click

    End Sub


    Private Sub cmdSolicitar_Click(sender As Object, e As EventArgs) Handles cmdSolicitar.Click
        Dim form As New frmSolicitar("")
        form.ShowDialog()
    End Sub

    Private Sub cmdRecuperacion_Click(sender As Object, e As EventArgs) Handles cmdRecuperacion.Click
        Dim formRecuperacion As New frmRecuperar
        Dim respuesta As DialogResult = formRecuperacion.ShowDialog()

    End Sub

    Private Function ValidarFechReg(ByVal codigo As String) As Boolean
        Dim resultAcceso As Boolean = False
        Dim fechaObtenida As Date
        ' Passes the block from its third character on, so "D1AB" gives "AB" to ObtenerFecha.
        fechaObtenida = Util.ObtenerFecha(Mid(codigo, 3))

        ' Accepted only if the obtained date is a positive number of days after now, so today or
        ' any earlier date is refused.
        If DateDiff(DateInterval.Day, Date.Now, fechaObtenida) > 0 Then
            resultAcceso = True
        End If
        Return resultAcceso

    End Function

    Private Sub YOUTUBEToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles cmdYoutube.Click
        Process.Start("")
    End Sub

    Private Sub borrarRegistradoBD()
        ' Access-style delete that removes every row of equipos; the row count returned is not
        ' checked.
        Dim cad1 = "delete * from equipos"
        Dim cmd1 As OleDbCommand = New OleDbCommand(cad1, TrialValidator.Connection)
        Dim filasBorradas As Integer = cmd1.ExecuteNonQuery()
        cmd1.Dispose()
    End Sub


#Region "Inicializacion_de_automatizado"
    ''' <summary>
    ''' Both constructors call this after setting TrialValidator, so the controls are created once.
    ''' It then scales the form from its designed size to the primary screen's working area.
    ''' </summary>
    Public Sub lanzarPrincipal()
        InitializeComponent()
        Dim _Redimensionar1 As New Redimensionar.Redimensionar()
        _Redimensionar1.CambiarTamaño(Me, Me.Width, Me.Height, Screen.PrimaryScreen.WorkingArea.Width, Screen.PrimaryScreen.WorkingArea.Height)
    End Sub
#End Region

End Class
End Namespace
