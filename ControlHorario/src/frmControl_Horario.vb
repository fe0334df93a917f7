' Implements a touch-screen clock-in and clock-out form that records each employee's movements in
' the movimiento table. The employee picks entry or exit, taps their name tile, types a password
' on the on-screen keyboard and confirms. cargarEmpleados builds one tile per active employee.
' Clickempleado copies that employee's code into Label2 and their password into the Tag of
' txtClaveEmpleado, and Button3_Click checks both and writes the movement. An exit closes today's
' open entry, found by TieneFechaSalida, or is inserted as its own row; the shared Instance
' property keeps a single form open.
Imports System.Data.OleDb
Imports PanelTactil
Imports Redimensionar
Imports PermisosEmpleado
Imports ConexionBD
Public Class frmControl_Horario
    Dim F As DataGridViewRow = Nothing
    Dim iColumnasPanelEmpleados As Integer = 2
    Dim Permisos As PermisosEmpleado.PermisosEmpleado
    Dim BD As ConexionBD.ConexionBD
    Friend WithEvents objpanel_Prov As ObjetoPanel
    Friend WithEvents objpanel_Secc As ObjetoPanel
    Friend WithEvents objpanel_Empl As ObjetoPanel
    Friend WithEvents objpanel_Empleado As ObjetoPanel
    Public colorDefecto1 As Color = Color.Silver
    Public colorDefecto2 As Color = Color.LightGray
    Public colorDefecto3 As Color = Color.Gainsboro
    Public colorDefecto4 As Color = Color.WhiteSmoke
    ''' <summary>
    ''' Movement kind written to TIPOMOVIMIENTO: 1 for entry, 2 for exit, set by bt_entrada_Click
    ''' and bt_salida_Click.
    ''' </summary>
    Dim iTipoMovimiento As Integer = 1

    Dim AltoBoton As Integer
    Dim AnchoBoton As Integer
    ''' <summary>
    ''' Starts at 1 and is raised before each check, so the third wrong password takes it to 4 and
    ''' closes the form.
    ''' </summary>
    Dim iContadorContrasErroneas As Integer = 1
    Dim ColorPulsadoEnLista As Color
    ''' <summary>
    ''' Stays False until entry or exit is pressed; Button3_Click refuses to record anything while
    ''' it is False.
    ''' </summary>
    Dim PulsadoEnLista As Boolean = False
    ''' <summary>
    ''' The text box that the on-screen keyboard writes into; it is set only when txtClaveEmpleado
    ''' gets focus, and until then key presses do nothing.
    ''' </summary>
    Dim cEnter As TextBox = Nothing
    Dim lfechaActual As Long
    Dim m_Valor As Object = Nothing
    ''' <summary>
    ''' Used by TieneFechaSalida to turn the day into query text; the escaped slashes keep '/'
    ''' literal whatever the current culture's date separator is.
    ''' </summary>
    Dim Formato As String = "yyyy\/MM\/dd HH:mm:ss"
    Dim FormatoConHoras As String = "yyyy\/MM\/dd HH:mm"
    ''' <summary>
    ''' The single open form handed out by Instance; each close path and FormClosing set it back to
    ''' Nothing so the next request builds a fresh form.
    ''' </summary>
    Private Shared m_Instance As frmControl_Horario
    Dim EsSqlServer As Boolean = False
    Public col As Colorear
    Public Sub New(ByVal _bd As ConexionBD.ConexionBD)
        Me.BD = _bd
        ' Llamada necesaria para el Diseñador de Windows Forms.
        InitializeComponent()
        ' Cambiar tamaño de letra en funcion del tamaño de resolucion
        Dim r As New Redimensionar.Redimensionar
        ' Scales the form's controls from their designed size to the primary screen's working
        ' area.
        r.CambiarTamaño(Me, Me.Width, Me.Height, Screen.PrimaryScreen.WorkingArea.Width, Screen.PrimaryScreen.WorkingArea.Height)
        ' Colorear reads the colour scheme through the same connection, and the Load handler and
        ' the keyboard focus code take their colours from it.
        col = New Colorear(BD.conexion, "", "")
        col.ColorearFormulario(Me)
        ' The provider in the connection string picks the date formats. Jet gets a day-first
        ' FormatoConHoras. The SQL Server providers set EsSqlServer and a Formato without seconds,
        ' which changes the query text in TieneFechaSalida.
        If UCase(BD.conexion.ConnectionString).Contains("PROVIDER=MICROSOFT.JET") Then FormatoConHoras = "dd/MM/yyyy HH:mm:ss"
        If UCase(BD.conexion.ConnectionString).Contains("PROVIDER=MICROSOFT.JET") Then
            FormatoConHoras = "dd\/MM\/yyyy HH:mm:ss"
        ElseIf LCase(BD.conexion.ConnectionString).Contains("provider=sqloledb") Or LCase(BD.conexion.ConnectionString).Contains("provider=sqlncli") Then
            EsSqlServer = True
            Formato = "yyyy\/MM\/dd HH:mm"
        End If
    End Sub

    ''' <summary>
    ''' Opens its own connection and applies only the Jet format rule, so EsSqlServer stays False and
    ''' Formato keeps seconds whatever the provider.
    ''' </summary>
    Public Sub New()
        ' The form opens its own connection here instead of receiving one from the caller.
        BD = ConexionBD.ConexionBD.AbrirConexion()
        ' Llamada necesaria para el Diseñador de Windows Forms.
        InitializeComponent()
        ' Cambiar tamaño de letra en funcion del tamaño de resolucion
        Dim r As New Redimensionar.Redimensionar
        r.CambiarTamaño(Me, Me.Width, Me.Height, Screen.PrimaryScreen.WorkingArea.Width, Screen.PrimaryScreen.WorkingArea.Height)
        If UCase(BD.conexion.ConnectionString).Contains("PROVIDER=MICROSOFT.JET") Then FormatoConHoras = "dd/MM/yyyy HH:mm:ss"
        col = New Colorear(BD.conexion, "", "")
        col.ColorearFormulario(Me)
    End Sub

    ''' <summary>
    ''' Holds the Empleado who last entered a correct password; Button3_Click sets it just before it
    ''' records the movement.
    ''' </summary>
    Public Property Valor() As Object
        Set(ByVal value As Object)
            m_Valor = value
        End Set
        Get
            Return m_Valor
        End Get
    End Property
    Private Sub frmCliente_Tactil_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Lets the form see key presses before the focused control does.
        Me.KeyPreview = True
        BackColor = col.ObtenerColor_Barras
        cargarEmpleados()
        CargarDatosIniciales()
        ' Stacks the child frame directly under the header, and the button bar under both, with a
        ' one-pixel gap between each.
        frHijo.Top = fr_cabecera.Height + 1
        fr_botones.Top = fr_cabecera.Height + frHijo.Height + 2
    End Sub
    Sub CargarDatosIniciales()
        ' Reads only the first config row; a null value in that column is stored as 0.
        Dim reader As OleDb.OleDbDataReader = BD.ConsultaBD("SELECT * FROM config")
        If reader.Read Then
            iColumnasPanelEmpleados = IIf(IsDBNull(reader("ContadorContraseñasErroneas")), 0, reader("ContadorContraseñasErroneas"))
        End If
        reader.Close()


        ' Keeps the designed button size so the entry and exit handlers can enlarge the chosen
        ' button by 20 pixels and put the other one back.
        AltoBoton = bt_entrada.Height
        AnchoBoton = bt_entrada.Width
        lblEmpSeleccionado.Text = ""
        txtClaveEmpleado.Text = ""
    End Sub


    Private Sub cargarEmpleados()
        Dim con As Integer = 0
        Dim lista As New List(Of Object)
        ' Only active employees are shown, in ascending code order, and that order is the order of
        ' the tiles.
        Dim reader As OleDb.OleDbDataReader = BD.ConsultaBD("SELECT CODIGO,NOMBRE,APELLIDOS,IMAGEN,COLOR,CONTRASEÑA FROM EMPLEADOS where ACTIVO = TRUE ORDER BY CODIGO ASC")
        Dim RutaImagenes As String = Application.StartupPath & "\IMAGENES\"
        While reader.Read

            ' Each field goes through ToString, so a null column reaches Empleado as an empty
            ' string rather than DBNull.
            Dim em As New Empleado(reader("CODIGO").ToString, reader("NOMBRE").ToString,
                                         reader("APELLIDOS").ToString, reader("IMAGEN").ToString,
                                         reader("COLOR").ToString, reader("CONTRASEÑA").ToString)
            objpanel_Empleado = New ObjetoPanel


            ' An image is loaded only when the column has a name and that file exists in the
            ' IMAGENES folder beside the executable; otherwise the tile has no picture.
            If Not IsDBNull(reader("IMAGEN")) Then
                If reader("IMAGEN").ToString.Length > 0 Then
                    If System.IO.File.Exists(RutaImagenes & reader("IMAGEN")) Then
                        objpanel_Empleado.ImagenPictureBox = Image.FromFile(RutaImagenes & reader("IMAGEN"))
                    End If

                End If
            End If

            If reader("COLOR").ToString.Length > 0 Then
                ' COLOR is read as a whole ARGB number and the alpha is then forced to 255. For
                ' example, a stored 255 has alpha 0 and blue 255, and becomes opaque blue.
                objpanel_Empleado.ColorBoton = Color.FromArgb(255, Color.FromArgb(reader("COLOR")))
            Else
                objpanel_Empleado.ColorBoton = col.ObtenercolorHijo
            End If

            objpanel_Empleado.AlineacionTextoLabel = ContentAlignment.MiddleCenter
            objpanel_Empleado.ColorLetraLabel = col.Obtenercolorletra
            objpanel_Empleado.ModoTamañoImagenPictureBox = PictureBoxSizeMode.StretchImage
            objpanel_Empleado.FuenteTextoBoton = New Font("Calibri", 12, FontStyle.Bold)

            objpanel_Empleado.TextoLabel = reader("NOMBRE") & " " & reader("APELLIDOS")
            objpanel_Empleado.Anchor = AnchorStyles.Left Or AnchorStyles.Top Or AnchorStyles.Right Or AnchorStyles.Bottom
            objpanel_Empleado.ColorMarcoBoton = ColorPulsadoEnLista
            objpanel_Empleado.Valor = em
            ' Every tile routes its click to Clickempleado, which gets the tile back and reads the
            ' Empleado from its Valor.
            AddHandler objpanel_Empleado.ClickBoton, AddressOf Clickempleado
            lista.Add(objpanel_Empleado)
            con += 1
        End While
        reader.Close()
        ' panelEmpleados lays out the whole list at once after the reader is closed.
        panelEmpleados.MostrarLista(lista)
    End Sub

    ''' <summary>
    ''' Maps an index from 0 to 3 onto the four public default colours, from darkest to lightest.
    ''' </summary>
    Function cargarColorDefecto(ByVal indice) As Color
        Select Case indice
            Case 0
                Return colorDefecto1
            Case 1
                Return colorDefecto2
            Case 2
                Return colorDefecto3
            Case 3
                Return colorDefecto4
            Case Else
        End Select
    End Function


    Private Sub Clickempleado(ByVal sender As System.Object, ByVal contenedor As Object)
        Dim obj As ObjetoPanel = contenedor
        Dim v As Empleado = obj.Valor
        ' Shows the first letter of the surname; with no surname the first name stands alone.
        lblEmpSeleccionado.Text = If(String.IsNullOrEmpty(v.apellidos), v.nombre, v.nombre & " " & v.apellidos.Substring(0, 1) & ".")
        ' The label's Tag keeps the chosen Empleado so Button3_Click can pass it on through Valor.
        lblEmpSeleccionado.Tag = v
        ' The expected password is kept in the Tag, and Button3_Click compares the typed text
        ' against it.
        txtClaveEmpleado.Tag = v.contraseña
        txtClaveEmpleado.Focus()
        ' Label2 carries the employee code that Button3_Click and TieneFechaSalida read back with
        ' Val.
        Label2.Text = v.codigo
        txtClaveEmpleado.Focus()
        txtClaveEmpleado.BackColor = col.ObtenerColor_Foco
        Label2.Text = v.codigo
        ' The password panel and the keyboard appear only once an employee has been chosen.
        Panel_contras.Visible = True
        Panel_teclado.Visible = True
        txtClaveEmpleado.Focus()
    End Sub
    ''' <summary>
    ''' Reads the code of an ElementoPanel tile, or an empty string when the tile has no value.
    ''' </summary>
    Private Sub AccionBotonMovimiento(ByVal sender As System.Object, ByVal contenedor As Object)
        Dim obj As ObjetoPanel = contenedor
        Dim texto As String
        If obj.Valor Is Nothing Then
            texto = ""
        Else
            Dim v As ElementoPanel = obj.Valor
            texto = v.codigo
        End If
    End Sub

    Private Sub bt_entrada_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bt_entrada.Click
        ' The chosen movement button grows by 20 pixels and takes the focus colour, while the
        ' other button returns to its designed size and colour.
        bt_entrada.Height = AltoBoton + 20
        bt_entrada.Width = AnchoBoton + 20
        bt_entrada.BackColor = col.ObtenerColor_Foco
        bt_salida.Height = AltoBoton
        bt_salida.Width = AnchoBoton
        bt_salida.BackColor = col.ObtenercolorFondoBoton

        iTipoMovimiento = 1
        ' Marks that a movement kind has been chosen, which Button3_Click needs before it records
        ' anything.
        PulsadoEnLista = True
        Panel_empleados.Visible = True
    End Sub

    Private Sub bt_salida_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bt_salida.Click
        bt_entrada.Height = AltoBoton
        bt_entrada.Width = AnchoBoton
        bt_entrada.BackColor = col.ObtenercolorFondoBoton

        bt_salida.Height = AltoBoton + 20
        bt_salida.Width = AnchoBoton + 20
        bt_salida.BackColor = col.ObtenerColor_Foco

        iTipoMovimiento = 2
        PulsadoEnLista = True
        Panel_empleados.Visible = True
    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        'Cuando un empleado pulsa la tecla intro tras poner su contraseña comprobamos que sea correcta la 
        'clave tecleada con la que tiene asignada el empleado, y en ese caso insertamos su código
        'en la tabla de movimientos con el tipo de movimiento que ha realizado (entrada : 1 o salida : 2) y la fecha
        Dim auxFecha As Date = Date.Now.ToString("yyyy/MM/dd")
        Dim FechaEntrada As Date = Date.Now.ToString("yyyy/MM/dd HH:mm")

        'controlamos si el codigo de empleado es igual que la contraseña de la tabla empleados
        If txtClaveEmpleado.Text = txtClaveEmpleado.Tag Then
            Valor = lblEmpSeleccionado.Tag
            ' Val reads the leading number in Label2, and Label2 holding no number gives code 0.
            Dim codigoEmpleado As Integer = CInt(Val(Label2.Text))
            If PulsadoEnLista = True Then
                If iTipoMovimiento = 1 Then
                    ' Fields are sent as NAME@value pairs, each ending with ';'. Dates are turned
                    ' into text by the language's default Date conversion.
                    Dim textoInsertMovimiento As String = "CODIGOEMPLEADO@" & codigoEmpleado & ";"
                    textoInsertMovimiento = textoInsertMovimiento & "FECHAINICIO@" & auxFecha & ";"
                    textoInsertMovimiento = textoInsertMovimiento & "HORAINICIO@" & FechaEntrada & ";"
                    textoInsertMovimiento = textoInsertMovimiento & "TIPOMOVIMIENTO@" & iTipoMovimiento & ";"
                    BD.Insert_BD_Local("movimiento", textoInsertMovimiento, "")


                ElseIf iTipoMovimiento = 2 Then
                    'Comprobamos si la ultima vez que se fichó fue entrada, luego podemos ficharle su salida
                    Dim iFechaSalidaAnterior As Long = TieneFechaSalida(auxFecha)
                    ' With no open entry today, the exit is inserted as its own type-2 row
                    ' carrying FECHAFIN.
                    If iFechaSalidaAnterior = -1 Then
                        Dim textoInsertMovimiento As String = "CODIGOEMPLEADO@" & codigoEmpleado & ";"
                        textoInsertMovimiento = textoInsertMovimiento & "FECHAINICIO@" & auxFecha & ";"
                        textoInsertMovimiento = textoInsertMovimiento & "TIPOMOVIMIENTO@" & iTipoMovimiento & ";"
                        textoInsertMovimiento = textoInsertMovimiento & "FECHAFIN@" & FechaEntrada & ";"
                        BD.Insert_BD_Local("movimiento", textoInsertMovimiento, "")
                    Else
                        Dim textoUpdateMovimiento As String = "FECHAFIN@" & FechaEntrada & ";"
                        ' Closes the open entry by filling its FECHAFIN, so one row holds both the
                        ' entry and the exit.
                        BD.Update_BD_Local("movimiento", textoUpdateMovimiento, "ID=" & iFechaSalidaAnterior)
                    End If
                End If


                ' Clearing the shared instance before closing lets Instance build a new form next
                ' time.
                m_Instance = Nothing
                Me.Close()
            Else
                MsgBox("Debe seleccionar el tipo de movimiento que va a realizar.", MsgBoxStyle.OkOnly)
            End If


        Else
            iContadorContrasErroneas += 1
            ' Wrong tries 1 and 2 take the counter to 2 and 3 and ask again; try 3 takes it to 4
            ' and closes with Cancel.
            If iContadorContrasErroneas < 4 Then
                MsgBox("La contraseña no es correcta. " & vbCrLf & "Por favor vuelva a introducirla.", MsgBoxStyle.Critical, "Error de acceso.")
                txtClaveEmpleado.Focus()
                ' Clearing the box lets the employee type the password again from scratch.
                txtClaveEmpleado.Text = ""
            Else
                DialogResult = Windows.Forms.DialogResult.Cancel
                Me.Close()
            End If

        End If

    End Sub


    ''' <summary>
    ''' Returns one more than the largest CODIGO in MOVIMIENTO. An empty table gives a null maximum,
    ''' read as 0, so the result is 1; a maximum of 41 gives 42.
    ''' </summary>
    Function ObtenerCodigo() As Long
        Dim idRet As Long = 1

        Dim consIDNuevo As String = "SELECT MAX(CODIGO) AS MAXCODIGO FROM MOVIMIENTO "
        Dim reader As OleDb.OleDbDataReader = BD.ConsultaBD(consIDNuevo)
        If reader.Read Then
            idRet = IIf(IsDBNull(reader("MAXCODIGO")), 0, reader("MAXCODIGO"))
            idRet += 1
        End If
        reader.Close()
        Return idRet
    End Function

    Function TieneFechaSalida(ByVal fecha As Date) As Long
        Dim idRet As Long = -1
        ' The date sits between '#' delimiters in the query text. auxFecha is midnight, so with
        ' Formato it reads as the day followed by 00:00:00, or by 00:00 under SQL Server.
        Dim Instruccion As String = "SELECT ID, FECHAFIN FROM MOVIMIENTO WHERE (FECHAINICIO=#" & Format(fecha, Formato) & "#) AND CODIGOEMPLEADO=" & Val(Label2.Text)
        ' Only entry rows are searched, so an earlier exit row cannot be matched.
        Instruccion += " AND TIPOMOVIMIENTO=1"

        If EsSqlServer Then
            Instruccion = "SELECT ID, FECHAFIN FROM MOVIMIENTO WHERE (FECHAINICIO=#" & Format(fecha, Formato) & "#) AND CODIGOEMPLEADO=" & Val(Label2.Text)
            Instruccion += " AND TIPOMOVIMIENTO=1"
        End If

        Dim reader As OleDb.OleDbDataReader = BD.ConsultaBD(Instruccion)
        ' Only the first matching row is looked at; if that row already has FECHAFIN, the result
        ' stays -1 even when another entry is open.
        If reader.Read Then
            If IsDBNull(reader("FECHAFIN")) Then
                idRet = IIf(IsDBNull(reader("ID")), -1, reader("ID"))
            End If
        End If
        reader.Close()
        Return idRet
    End Function

    Function TieneFechaEntrada(ByVal fecha As Date) As Long
        Dim idRet As Long = -1
        ' The value after CODIGO= is the Date parameter turned into text by the default
        ' conversion.
        Dim Instruccion As String = "SELECT ID, FECHAINICIO FROM MOVIMIENTO WHERE CODIGO=" & fecha
        Dim reader As OleDb.OleDbDataReader = BD.ConsultaBD(Instruccion)
        If reader.Read Then
            ' Returns the row's ID only when the row has a FECHAINICIO, and otherwise -1.
            If Not IsDBNull(reader("FECHAINICIO")) Then
                idRet = IIf(IsDBNull(reader("ID")), -1, reader("ID"))
            End If
        End If
        reader.Close()
        Return idRet
    End Function
    ''' <summary>
    ''' Types the key whose button is passed in into cEnter. A one-character Tag gives its character
    ''' code; the Tags "Borrar" and "Espacio" give Backspace and Space.
    ''' </summary>
    Public Sub EscribirTeclado(ByVal tecla As Object)
        'Hay teclas que no tienen ningun valor en el campo Tag y que son complementos del teclado como Bloq, Supr..
        'En estos casos si le pasas un valor vacio no hace nada
        Dim TipoTecla As Control

        TipoTecla = CType(tecla, Button)
        Select Case TipoTecla.Text
            ' A button whose caption is "Supr" is ignored before its Tag is read.
            Case "Supr" : Exit Sub
        End Select


        If Not cEnter Is Nothing Then

            'hay que posicionar el puntero al final del texto
            If cEnter.SelectionLength = cEnter.Text.Length Then cEnter.Text = ""
            cEnter.SelectionStart = cEnter.Text.Length

            Dim k As Integer
            If TipoTecla.Tag.Length > 1 Then
                If TipoTecla.Tag = "Borrar" Then
                    k = Keys.Back
                ElseIf TipoTecla.Tag = "Espacio" Then
                    k = Keys.Space
                End If
            Else
                Dim c As Char = CChar(TipoTecla.Tag)

                k = Asc(c)

            End If

            ' Any error raised while writing the text is ignored until On Error GoTo 0.
            On Error Resume Next
            If Not cEnter.ReadOnly Then     'solo escribe si no es de solo lectura

                ' Backspace removes the last character and does nothing on an empty box; Enter
                ' adds nothing, because confirming goes through txtClave_keypress.
                If k = Keys.Back And Len(cEnter.Text) > 0 Then
                    cEnter.Text = cEnter.Text.Substring(0, Len(cEnter.Text) - 1)
                Else
                    If k <> Keys.Back And k <> Keys.Enter Then
                        cEnter.Text = cEnter.Text & Chr(k)
                    End If
                End If
            End If
            On Error GoTo 0
        End If
    End Sub

    Private Sub GotFocustxtClave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtClaveEmpleado.GotFocus
        ' Selecting all the text means the next key typed on the on-screen keyboard replaces it
        ' (see EscribirTeclado).
        txtClaveEmpleado.SelectAll()
        cEnter = CType(sender, TextBox)
        txtClaveEmpleado.BackColor = col.ObtenerColor_Foco
    End Sub
    ''' <summary>
    ''' Every on-screen key button is wired here and passes itself to EscribirTeclado, which reads
    ''' its Text and Tag.
    ''' </summary>
    Private Sub GotFocusControl(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click, Button40.Click, Button42.Click, Button44.Click, Button58.Click, Button62.Click, Button64.Click, Button66.Click, Button69.Click, Button71.Click,
        Button1.Click, Button46.Click, Button48.Click, Button50.Click, Button56.Click, Button63.Click, Button65.Click, Button67.Click, Button68.Click, Button70.Click, Button72.Click, Button75.Click,
        Button2.Click, Button37.Click, Button39.Click, Button41.Click, Button43.Click, Button45.Click, Button47.Click, Button49.Click, Button51.Click, Button53.Click, Button55.Click,
        Button38.Click, Button52.Click, Button54.Click, Button57.Click, Button59.Click, Button60.Click, Button61.Click,
         Button73.Click, Button74.Click, Button76.Click, Button77.Click
        EscribirTeclado(sender)
    End Sub

    Private Sub txtClave_keypress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtClaveEmpleado.KeyPress
        ' Pressing Enter on a real keyboard confirms the password the same way as Button3.
        If e.KeyChar = Convert.ToChar(Keys.Enter) Then
            Button3_Click(Button3, Nothing)
        End If
    End Sub
    Private Sub cmd_Salir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd_Salir.Click
        m_Instance = Nothing
        Me.Close()
    End Sub
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        panelEmpleados.Visible = True
    End Sub

    Private Sub EntrarControl(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtClaveEmpleado.Enter
        ' Enter is raised before GotFocus, so the focus colour set in GotFocustxtClave replaces
        ' this yellow.
        sender.Backcolor = Color.Yellow
        sender.SelectAll()
    End Sub

    Private Sub SalirControl(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtClaveEmpleado.Leave
        sender.Backcolor = Color.White
    End Sub

    Private Sub Ayuda_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblTitulo.Click
        ' The help file name is the title in lower case with spaces removed, so a title "Control
        ' Horario" looks for controlhorario.chm in the Ayuda folder.
        If System.IO.File.Exists(Application.StartupPath & "\Ayuda\" & LCase(Replace(lblTitulo.Text, " ", "")) & ".chm") Then
            Process.Start(Application.StartupPath & "\Ayuda\" & LCase(Replace(lblTitulo.Text, " ", "")) & ".chm")
        Else
            MsgBox("No se encuentra el archivo de ayuda " & LCase(Replace(lblTitulo.Text, " ", "")) & ".chm en la carpeta " & Application.StartupPath & "\Ayuda", MsgBoxStyle.Information, "Ayuda")
        End If
    End Sub

    Private Sub PicboxUsrPass_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Panel_contras.Paint
        Dim posicionY As Integer = 0

        Dim posicionX As Integer = 0
        Dim ancho As Integer = sender.Width
        Dim alto As Integer = sender.Height
        Dim colorInicio As Color = Color.White
        Dim colorFIN As Color
        ' The panel is filled with a vertical gradient that starts as white at the top and runs to
        ' colorFIN at the bottom.
        Dim oBrush As New Drawing2D.LinearGradientBrush(New Point(posicionX, posicionY), New Point(posicionX, posicionY + alto), colorInicio, colorFIN)
        e.Graphics.FillRectangle(oBrush, posicionX, posicionY, ancho, alto)
        oBrush.Dispose()
        posicionY = posicionY + (alto + 10)
    End Sub


    Private Sub pctBx_Cabecera_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles fr_cabecera.Paint
        ' The header's background is set to transparent each time it is painted.
        sender.BackColor = Color.Transparent
    End Sub


    Private Sub Label2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label2.Click
        Dim sitio As String = "http://www.empresa-soft.example/index.php"
        ' Process.Start passes the address to the system's default handler.
        Process.Start(sitio)
    End Sub

    Private Sub pctBx_Logo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles fr_cabecera.Click
        m_Instance = Nothing
        Me.Close()
    End Sub


    Private Sub frmLogin_tac_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        m_Instance = Nothing
    End Sub

    ''' <summary>
    ''' Returns the open form, bringing it to the front, or builds a new one on the given connection
    ''' when none is open; the connection is used only on the first call.
    ''' </summary>
    Public Shared ReadOnly Property Instance(ByVal _bd As ConexionBD.ConexionBD) As frmControl_Horario
        Get
            If m_Instance Is Nothing Then
                m_Instance = New frmControl_Horario(_bd)
            Else
                m_Instance.Activate()
            End If
            Return m_Instance
        End Get
    End Property

    ''' <summary>
    ''' Holds a code and a name for a panel tile, and is read by AccionBotonMovimiento.
    ''' </summary>
    Private Class ElementoPanel
        Private m_codigo As String
        Private m_nombre As String

        Public Sub New(ByVal cod As String, ByVal nombre As String)
            m_codigo = cod
            m_nombre = nombre
        End Sub

        Public ReadOnly Property codigo() As String
            Get
                Return m_codigo
            End Get
        End Property

        Public ReadOnly Property nombre() As String
            Get
                Return m_nombre
            End Get
        End Property
    End Class

End Class

''' <summary>
''' Holds one employee row as strings, including the stored password. Each tile keeps one in its
''' Valor, and Clickempleado reads the fields back from it.
''' </summary>
Public Class Empleado
    Private m_codigo As String
    Private m_nombre As String
    Private m_apellidos As String
    Private m_imagen As String
    Private m_color As String
    Private m_contraseña As String

    Public Sub New(ByVal cod As String, ByVal nombre As String, ByVal apellidos As String, ByVal imagen As String, ByVal color As String, ByVal contraseña As String)
        m_codigo = cod
        m_nombre = nombre
        m_apellidos = apellidos
        m_imagen = imagen
        m_color = color
        m_contraseña = contraseña
    End Sub

    Public ReadOnly Property codigo() As String
        Get
            Return m_codigo
        End Get
    End Property

    Public ReadOnly Property nombre() As String
        Get
            Return m_nombre
        End Get
    End Property

    Public ReadOnly Property apellidos() As String
        Get
            Return m_apellidos
        End Get
    End Property

    Public ReadOnly Property imagen() As String
        Get
            Return m_imagen
        End Get
    End Property

    Public ReadOnly Property color() As String
        Get
            Return m_color
        End Get
    End Property

    Public ReadOnly Property contraseña() As String
        Get
            Return m_contraseña
        End Get
    End Property
End Class
