' Runs the licence registration dialog. Each constructor first fills the shared NumberGenerator
' state (connection, process and unit codes, combined LastNumber) and then builds and scales the
' form, so that state is ready when Load runs PantallaInicial. PantallaInicial derives the machine
' identifier, licence type and stored key from NumberGenerator and Utilidades1 and adjusts labels
' and buttons. The user types a serial across five SerialPart boxes that advance focus on their
' own. cmdRegistrar checks part lengths, ValidarLic and the serial date. It then writes the
' registration through Utilidades1, removes demo marker files, clears the usuarios table and, when
' NumberGenerator reports the cloud file, records the registration remotely.
Imports System.IO
Imports System.Threading
Imports Embedded

Public Class frm_Registro

    ''' <summary>
    ''' Identifier built in PantallaInicial; CambioEtq displays it in chunks and ValidarLic slices
    ''' it and writes a shortened value back.
    ''' </summary>
    Dim _idWin As String = ""
    Dim _tipo_licencia As String = ""
    ''' <summary>
    ''' Created in PantallaInicial; supplies the licence type, NumId, Crypt, the registration writes
    ''' and the expiry date, so it must exist before any button handler runs.
    ''' </summary>
    Dim _tipo_registro As Utilidades.Utilidades1
    Dim mostrar_recuperacion As Boolean = False
    ''' <summary>
    ''' Stored value read at load; shown in the title and sent as one column of the remote insert.
    ''' </summary>
    Dim key As String = ""
    Dim nombre As String = ""
    Dim valorAux1 As String = ""
    Dim valorAux2 As String = ""

    Dim frRegistro As frm_Registro
    Dim t1 As Thread

    ''' <summary>
    ''' Uses a connection supplied by the caller; LastNumber is the process code followed by the
    ''' unit code.
    ''' </summary>
    Public Sub New(ByVal conexion As OleDb.OleDbConnection, ByVal disco As String, ByVal proc As String)
        NumberGenerator.Connection = conexion
        NumberGenerator.ProcessCode = disco
        NumberGenerator.UnitCode = proc
        NumberGenerator.LastNumber = NumberGenerator.ProcessCode & NumberGenerator.UnitCode
        lanzarPrincipal()
    End Sub

    ''' <summary>
    ''' Same as the three-argument constructor, but also sets ReferenceText from procAzure.
    ''' </summary>
    Public Sub New(ByVal conexion As OleDb.OleDbConnection, ByVal disco As String, ByVal proc As String, ByVal procAzure As String)
        NumberGenerator.Connection = conexion
        NumberGenerator.ProcessCode = disco
        NumberGenerator.UnitCode = proc
        NumberGenerator.ReferenceText = procAzure
        NumberGenerator.LastNumber = NumberGenerator.ProcessCode & NumberGenerator.UnitCode
        lanzarPrincipal()
    End Sub

    ''' <summary>
    ''' Uses fixed names, so LastNumber becomes "Datos.mdbRegistro.dat".
    ''' </summary>
    Public Sub New()
        NumberGenerator.ProcessCode = "Datos.mdb"
        NumberGenerator.UnitCode = "Registro.dat"
        NumberGenerator.ReferenceText = "RegistroNube.dat"
        NumberGenerator.LastNumber = NumberGenerator.ProcessCode & NumberGenerator.UnitCode
        ' Runs before the form is built, so what it prepares on the shared connection is in place
        ' when FormatRecord and Utilidades1 use it at Load.
        NumberGenerator.OpenConnection(NumberGenerator.Connection)
        lanzarPrincipal()
    End Sub

    Private Sub cmd_Salir_Click(sender As Object, e As System.EventArgs) Handles cmd_Salir.Click
        ' Cancel lets a caller of ShowDialog tell this apart from the OK set after a successful
        ' registration.
        DialogResult = DialogResult.Cancel
        Close()
    End Sub

    Private Sub Form1_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load
        PantallaInicial()
    End Sub

    ''' <summary>
    ''' Order matters: _idWin must be set before CambioEtq splits it, and _tipo_registro must exist
    ''' before ObtenerTipoLic is read.
    ''' </summary>
    Public Sub PantallaInicial()
        _idWin = NumberGenerator.FormatRecord(NumberGenerator.ActiveMode, NumberGenerator.ProcessCode, NumberGenerator.UnitCode, NumberGenerator.Connection)
        _tipo_registro = New Utilidades.Utilidades1(NumberGenerator.Connection, NumberGenerator.ProcessCode, NumberGenerator.UnitCode, NumberGenerator.ActiveMode, Application.StartupPath)
        _tipo_licencia = _tipo_registro.ObtenerTipoLic
        CambioEtq()
        ' Replaces the § placeholder in the designer text with today's short date.
        Label4.Text = Label4.Text.Replace("§", Date.Now.ToShortDateString)

        key = NumberGenerator.ReadStoredValue(NumberGenerator.ProcessCode & NumberGenerator.UnitCode)
        ' DEMO mode appends " (TRIAL)" and any other mode appends " (DEMO)", followed by the
        ' stored key.
        lblTitulo.Text = lblTitulo.Text & " " & IIf(NumberGenerator.ActiveMode = "DEMO", " (TRIAL)", " (DEMO)") & " - " & key
        If NumberGenerator.ActiveMode = "FREE" Then
            Label7.Text = Replace(Label7.Text, "licencia", "licencia gratuita")
            Label3.Text = Label3.Text.Replace("licencia", "licencia gratuita")
        End If

        ' The recovery button is made visible only for these four licence types; for other types
        ' it keeps its designer visibility.
        If _tipo_licencia = "ADMINISTRATIVO" _
            Or _tipo_licencia = "ADMINISTRATIVO PLUS" _
            Or _tipo_licencia = "PROFESIONAL" _
            Or _tipo_licencia = "FREE EMPRENDEDOR" Then cmdRecuperacion.Visible = True

        ' Help and video buttons share one position, and only one of them is visible; DEMO mode
        ' shows the video button.
        cmdAyuda.Visible = True
        cmdYoutube.Visible = False
        cmdYoutube.Location = cmdAyuda.Location
        If NumberGenerator.ActiveMode = "DEMO" Then
            cmdAyuda.Visible = False
            cmdYoutube.Visible = True
        End If

    End Sub

    'tunea label
    Private Sub CambioEtq()

        ' Splits _idWin into 20-character chunks joined by " - ". A 45-character id gives chunks
        ' of 20, 20 and 5, then Substring(3) removes the leading " - ". _idWin must be non-empty
        ' for the substring calls to succeed.
        Me.IdLabel.Text = ""
        For i As Integer = 0 To _idWin.Length Step 20
            If (_idWin.Substring(i)).Length > 20 Then
                Me.IdLabel.Text = Me.IdLabel.Text & " - " & _idWin.Substring(i, 20)
            Else
                Me.IdLabel.Text = Me.IdLabel.Text & " - " & _idWin.Substring(i)
            End If
        Next

        Me.IdLabel.Text = Me.IdLabel.Text.Substring(3)
        ' When the length is a multiple of 20, the loop also reaches i = Length and appends " - "
        ' with an empty chunk. For 40 characters this leaves "A - B - ", and this step removes the
        ' trailing separator.
        If Trim(Me.IdLabel.Text.Substring((Me.IdLabel.Text.Length - 3), 3)) = "-" Then Me.IdLabel.Text = Mid(Me.IdLabel.Text, 1, Me.IdLabel.Text.Length - 3)

        ' And binds tighter than Or, so the space is added when the type equals 1, or when it
        ' equals 3 and ObtenerEmpeceComo is true.
        If _tipo_licencia = 1 Or _tipo_licencia = 3 And _tipo_registro.ObtenerEmpeceComo Then Me.IdLabel.Text = Me.IdLabel.Text & " "

    End Sub

    Private Sub cmdAyuda_Click(sender As System.Object, e As System.EventArgs) Handles cmdAyuda.Click
        ' Opens the page with whatever program the system associates with .htm.
        If File.Exists(Application.StartupPath & "\Ayuda\registro.htm") Then
            System.Diagnostics.Process.Start(Application.StartupPath & "\Ayuda\registro.htm")
        Else
            MsgBox("No se encuentra el archivo de ayuda en la carpeta " & Application.StartupPath & "\Ayuda", MsgBoxStyle.OkOnly, "Ayuda")
        End If
    End Sub

    ''' <summary>
    ''' Fills frConfirmacion with a vertical gradient from white at the top to ChildPanel's back
    ''' colour at the bottom, recomputed from the panel size on each paint.
    ''' </summary>
    Private Sub Panel3_Paint(sender As System.Object, e As System.Windows.Forms.PaintEventArgs) Handles frConfirmacion.Paint
        Dim X As Integer = 0
        Dim Y As Integer = 0
        Dim ancho As Integer = sender.width
        Dim alto As Integer = sender.height
        Dim colorGradiente1 As Color = Color.White
        Dim colorGradiente2 As Color = Me.ChildPanel.BackColor
        Dim brushDegradado2 As New System.Drawing.Drawing2D.LinearGradientBrush(New Point(Y, X), New Point(Y, X + alto), colorGradiente1, colorGradiente2)
        'e es el evento de pintar
        Dim graphics As System.Drawing.Graphics = e.Graphics
        graphics.FillRectangle(brushDegradado2, Y, X, ancho, alto)
        brushDegradado2.Dispose()
        X = X + (alto + 0)

    End Sub

    ''' <summary>
    ''' Resets the listed labels to transparent black text on each paint so they show over the
    ''' gradient panel.
    ''' </summary>
    Private Sub Label2_Paint(sender As System.Object, e As System.Windows.Forms.PaintEventArgs) Handles Label2.Paint, Label8.Paint, Label7.Paint, Label4.Paint, Label3.Paint, Label1.Paint, Label12.Paint, Label11.Paint, Label10.Paint, Label9.Paint
        sender.BackColor = Color.Transparent
        sender.ForeColor = Color.Black
    End Sub

    Private Sub Label2_Paint_Windows7()
        Label5.ForeColor = Color.DarkRed
    End Sub

    ''' <summary>
    ''' Highlights the focused part and selects its text so typing replaces it rather than
    ''' appending.
    ''' </summary>
    Private Sub txt1_GotFocus(sender As System.Object, e As System.EventArgs) Handles SerialPart5.GotFocus, SerialPart4.GotFocus, SerialPart3.GotFocus, SerialPart2.GotFocus, SerialPart1.GotFocus
        Dim t As TextBox = sender
        t.BackColor = Color.Yellow
        t.SelectAll()
    End Sub

    ''' <summary>
    ''' Only parts 1 to 4 go through the numeric filter; SerialPart5 is not filtered and its text is
    ''' upper-cased in txt5_TextChanged instead.
    ''' </summary>
    Private Sub txt2_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles SerialPart4.KeyPress, SerialPart3.KeyPress, SerialPart2.KeyPress, SerialPart1.KeyPress
        Dim Comprobacion As New Comprobaciones.Comprobaciones
        e.KeyChar = Comprobacion.textoSoloNumeros(e.KeyChar)
    End Sub

    Private Sub txt2_LostFocus(sender As System.Object, e As System.EventArgs) Handles SerialPart5.LostFocus, SerialPart4.LostFocus, SerialPart3.LostFocus, SerialPart2.LostFocus, SerialPart1.LostFocus
        sender.BackColor = Color.White
    End Sub

    ''' <summary>
    ''' Once a part reaches its MaxLength, focus moves on: 1 to 2 to 3 to 4 to 5, then to
    ''' cmdRegistrar.
    ''' </summary>
    Private Sub txt1_TextChanged(sender As System.Object, e As System.EventArgs) Handles SerialPart1.TextChanged
        If SerialPart1.Text.Length = SerialPart1.MaxLength Then
            SerialPart2.Focus()
        End If
    End Sub

    Private Sub txt2_TextChanged(sender As System.Object, e As System.EventArgs) Handles SerialPart2.TextChanged
        If SerialPart2.Text.Length = SerialPart2.MaxLength Then
            SerialPart3.Focus()
        End If
    End Sub

    Private Sub txt3_TextChanged(sender As System.Object, e As System.EventArgs) Handles SerialPart3.TextChanged
        If SerialPart3.Text.Length = SerialPart3.MaxLength Then
            SerialPart4.Focus()
        End If
    End Sub

    Private Sub txt4_TextChanged(sender As System.Object, e As System.EventArgs) Handles SerialPart4.TextChanged
        If SerialPart4.Text.Length = SerialPart4.MaxLength Then
            SerialPart5.Focus()
        End If
    End Sub

    Private Sub txt5_TextChanged(sender As System.Object, e As System.EventArgs) Handles SerialPart5.TextChanged
        ' Assigning Text moves the caret to the start, so it is put back at the end to keep typing
        ' in order.
        Me.SerialPart5.Text = UCase(Me.SerialPart5.Text)
        SerialPart5.SelectionStart = SerialPart5.Text.Length
        If SerialPart5.Text.Length = SerialPart5.MaxLength Then
            cmdRegistrar.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Parts must be exactly 4, 5, 5, 5 and 6 characters long; otherwise the click does nothing.
    ''' serie leaves out part 1, and its first dash part (SerialPart2) is the licence type.
    ''' </summary>
    Private Sub cmdRegistrar_Click(sender As System.Object, e As System.EventArgs) Handles cmdRegistrar.Click
        Dim res As Boolean
        Dim codlicencia As String = ""
        If Len(SerialPart1.Text) = 4 And Len(SerialPart2.Text) = 5 And Len(SerialPart3.Text) = 5 And Len(SerialPart4.Text) = 5 And Len(SerialPart5.Text) = 6 Then
            Dim serie As String = SerialPart2.Text.Substring(0, 5) & "-" & SerialPart3.Text.Substring(0, 5) & "-" & SerialPart4.Text.Substring(0, 5) & "-" & SerialPart5.Text.Substring(0, 6)
            Dim tipo As String
            tipo = serie.Split("-"c)(0)
            res = True
            ' A serial whose second part is "FREEE" is refused here before any validation.
            If tipo = "FREEE" Then res = False

            If res Then
                ' The 25-character code that ValidarLic slices into 4, 5, 5 and the last 6
                ' characters.
                codlicencia = SerialPart1.Text & SerialPart2.Text & SerialPart3.Text & SerialPart4.Text & SerialPart5.Text
                If ValidarLic(codlicencia) Then
                    If cifras(serie) Then
                        ' The same serial and code are written under two keys, then RegOkWin runs;
                        ' all of this happens only after both checks pass.
                        _tipo_registro.RegOk(serie, "estadoLic", codlicencia)
                        _tipo_registro.RegOk(serie, "estadoLicRegistra", codlicencia)
                        _tipo_registro.RegOkWin()

                        ' Deleting the demo and advert marker files takes away the local markers
                        ' of an unregistered install.
                        If IO.File.Exists(Application.StartupPath & "\VersionDemo.adc") Then
                            Kill(Application.StartupPath & "\VersionDemo.adc")
                        End If

                        If IO.File.Exists(Application.StartupPath & "\appadvert.adc") Then
                            Kill(Application.StartupPath & "\appadvert.adc")
                        End If
                        ' Empties the usuarios table on the shared connection once registration
                        ' has succeeded.
                        BorrarDesdeAdmin()

                        ' Remote recording happens only when the cloud file exists: first through
                        ' the service, then straight into the remote database, using the dashed
                        ' key and the stored expiry date.
                        If NumberGenerator.existeFicheroAzure() Then
                            Dim _fcad As Date = _tipo_registro.ObtenerFechaCaducidad
                            Dim _keyReg As String = SerialPart1.Text & "-" & SerialPart2.Text & "-" & SerialPart3.Text & "-" & SerialPart4.Text & "-" & SerialPart5.Text
                            ActualizarTabla(_keyReg, tipo, CStr(_fcad))
                            RegistrarNube(_fcad, tipo, _keyReg)
                        End If
                        mostrar_recuperacion = True
                        Pass_2(sender, Nothing)
                        ' Setting DialogResult on a form shown with ShowDialog closes it and
                        ' returns OK to the caller.
                        DialogResult = Windows.Forms.DialogResult.OK
                    End If
                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' Opens its own SQLOLEDB connection, counts rows in registroUsuarios that match the process
    ''' code, unit code and integer Tag, and inserts one row only when none match. Any exception
    ''' ends the method with nothing reported to the caller.
    ''' </summary>
    Public Sub RegistrarNube(ByVal f_caducidad As Date, ByVal tipo_registro As String, ByVal numRegistro As String)
        Dim db_fileOpDominio As String
        Try

            db_fileOpDominio = "Provider=SQLOLEDB;Data Source=sql.example;Initial Catalog=Registro;User Id=<usuario>;Password=<password>;"
            Dim ConBaseOpDominio As New OleDb.OleDbConnection(db_fileOpDominio)
            ConBaseOpDominio.Open()

            If ConBaseOpDominio.State = ConnectionState.Open Then
                Dim resExiste As Boolean = False

                'Comprobamos si existe en la nube el registroUsuario
                Dim cn As New ConexionBD.ConexionBD(ConBaseOpDominio, 0, 0)
                ' Single quotes are doubled to escape them inside the SQL literals; Tag goes
                ' through CInt, so only its integer form reaches the query.
                Dim SQLExiste As String = "SELECT COUNT(*) AS total FROM registroUsuarios WHERE nomBD = '" & Replace(NumberGenerator.ProcessCode, "'", "''") & _
                                          "' AND procBD = '" & Replace(NumberGenerator.UnitCode, "'", "''") & _
                                          "' AND idRegistro = '" & CStr(CInt(NumberGenerator.Tag)) & "'"
                Dim rtt As OleDb.OleDbDataReader = cn.ConsultaBD(SQLExiste)
                If rtt.Read Then
                    If rtt.Item("total") >= 1 Then
                        resExiste = True
                    End If
                End If

                If resExiste = False Then
                    ' The values are positional and must follow the table's column order; both
                    ' registration dates are today in yyyy/MM/dd form, and the serial is stored
                    ' with a "No.Registro.: " prefix.
                    cn.GrabacionBD("INSERT INTO registroUsuarios VALUES (" & CStr(CInt(NumberGenerator.Tag)) & ", '" &
                                   Replace(NumberGenerator.ProcessCode, "'", "''") & "', '" &
                                   Replace(NumberGenerator.UnitCode, "'", "''") & "', '" &
                                   strFullCod(valorAux1) & "', '" &
                                   strFullCod(nombre) & "', '" &
                                   Replace(valorAux2, "'", "''") & "', '" &
                                   DateTime.Now.ToString("yyyy/MM/dd") & "', '" &
                                   f_caducidad.ToString("yyyy/MM/dd") & "', '" &
                                   Replace(tipo_registro, "'", "''") & "', '" &
                                   DateTime.Now.ToString("yyyy/MM/dd") & "', '" &
                                   Replace(key, "'", "''") & "', 'No.Registro.: " &
                                   Replace(numRegistro, "'", "''") & "')")
                End If

                ConBaseOpDominio.Close()
            End If

        Catch ex As Exception
            Dim mensage = ex
        End Try

    End Sub

    ''' <summary>
    ''' Records the registration in the licence service (GrabarLicencia): the key typed, the licence type (the
    ''' serial's first part) and the expiry date.
    ''' </summary>
    Private Sub ActualizarTabla(ByVal clave As String, ByVal tipo As String, ByVal fechaCaducidad As String)
        ServicioAz.Servicio.GrabarRegistro(clave, tipo, fechaCaducidad, NumberGenerator.ProcessCode, NumberGenerator.UnitCode)
    End Sub

    ''' <summary>
    ''' Concatenates 6-character blocks for every block start up to Len - 7. For a 20-character
    ''' input, ini takes 0, 6 and 12 (the bound is 13), each even, so the result is characters 1 to
    ''' 18. Empty or short input returns an empty string. Quotes are doubled for the insert.
    ''' </summary>
    Private Function strFullCod(ByVal cc As String) As String
        Dim str As String = ""
        Dim ini As Integer
        For ini = 0 To Len(cc) - 7 Step 6
            Dim texto As String = Mid(cc, ini + 1, 6)
            If (ini Mod 2) = 0 Then
                str = str & texto
            Else
                Dim aux As String
                If str.Length = 6 Then
                    aux = str
                Else
                    aux = Mid(str, str.Length, 1)
                End If
                Dim s As String = Mid(str, 1, Len(str) - 1)
                str = s & texto & aux
            End If
        Next
        str = Replace(str, "'", "''")
        Return str
    End Function

    ''' <summary>
    ''' Slices the 25-character code into its parts, derives helper values from _idWin, loads num_id
    ''' from regdor for the Crypt comparisons and sets NumId. The value returned is what
    ''' msDisplayOne.Comprobacion gives for the shortened _idWin and the full code.
    ''' </summary>
    Public Function ValidarLic(ByVal numero As String) As Boolean
        Dim parte1 As String = numero.Substring(0, 4)
        Dim parte2 As String = numero.Substring(4, 5)
        Dim parte3 As String = numero.Substring(9, 5)
        Dim parte4 As String = numero.Substring(numero.Length - 6)

        Dim resultado As Boolean
        Dim DC As String
        Dim F_CAD As String

        ' DC takes the second and third of the last three characters of _idWin, and F_CAD drops
        ' its first six characters; _idWin must be at least nine characters long for these slices.
        DC = _idWin.Substring(_idWin.Length - 3)
        DC = DC.Substring(1, 2)
        F_CAD = _idWin.Substring(4, _idWin.Length - 4)
        F_CAD = F_CAD.Substring(2)

        Dim NUM, DAYS, STR_ORME, F_CADN As String
        NUM = _idWin.Substring(4, 5) & F_CAD.Substring(0, 4)
        DAYS = _idWin.Substring(_idWin.Length - 5).Substring(0, 4) & F_CAD.Substring(F_CAD.Length - 6)
        STR_ORME = DC.Substring(DC.Length - 1)
        F_CADN = _idWin.Substring(_idWin.Length - 4) & DC.Substring(0, 1)

        resultado = True

        Dim d_num As String = ""
        ' Reads the first row of regdor over the shared connection; num_id is the key passed to
        ' every Crypt call below.
        Dim comandoNumIni As New OleDb.OleDbCommand("select * from regdor", NumberGenerator.Connection)
        Dim leerNumIni As OleDb.OleDbDataReader = comandoNumIni.ExecuteReader
        Dim ins As msDisplayOne
        If leerNumIni.Read Then
            d_num = leerNumIni.Item("num_id")
            ' NumId receives _idWin without its first four characters.
            Dim idc As String = _idWin.Substring(4)
            _tipo_registro.NumId = idc
            If _tipo_registro.Crypt(_tipo_registro.Crypt(_tipo_registro.Crypt(_tipo_registro.Crypt(_tipo_registro.Crypt(parte1, d_num), d_num), d_num), d_num), d_num) = _tipo_registro.Crypt(_tipo_registro.Crypt(_tipo_registro.Crypt(_tipo_registro.Crypt(_tipo_registro.Crypt(_tipo_registro.Cifras(d_num, False), d_num), d_num), d_num), d_num), d_num) _
                    And _tipo_registro.Crypt(_tipo_registro.Crypt(_tipo_registro.Crypt(_tipo_registro.Crypt(_tipo_registro.Crypt(parte2, d_num), d_num), d_num), d_num), d_num) = _tipo_registro.Crypt(_tipo_registro.Crypt(_tipo_registro.Crypt(_tipo_registro.Crypt(_tipo_registro.Crypt(_tipo_registro.Cifras(d_num, False), d_num), d_num), d_num), d_num), d_num) _
                    And _tipo_registro.Crypt(_tipo_registro.Crypt(_tipo_registro.Crypt(_tipo_registro.Crypt(_tipo_registro.Crypt(parte3, d_num), d_num), d_num), d_num), d_num) = _tipo_registro.Crypt(_tipo_registro.Crypt(_tipo_registro.Crypt(_tipo_registro.Crypt(_tipo_registro.Crypt(_tipo_registro.Cifras(d_num, False), d_num), d_num), d_num), d_num), d_num) _
                    And _tipo_registro.Crypt(_tipo_registro.Crypt(_tipo_registro.Crypt(_tipo_registro.Crypt(_tipo_registro.Crypt(parte4, d_num), d_num), d_num), d_num), d_num) = _tipo_registro.Crypt(_tipo_registro.Crypt(_tipo_registro.Crypt(_tipo_registro.Crypt(_tipo_registro.Crypt(_tipo_registro.Cifras(d_num, False), d_num), d_num), d_num), d_num), d_num) Then
                resultado = True
            End If

        End If

        ins = New msDisplayOne()

        ' Assigns back to the field, so each call removes two more characters from _idWin and a
        ' later click works on the shorter value.
        _idWin = _idWin.Substring(0, _idWin.Length - 2)

        resultado = ins.Comprobacion(_idWin, numero)

        Return resultado
    End Function

    ''' <summary>
    ''' Handles cmdCondiciones.Click and is also called directly after a successful registration.
    ''' </summary>
    Private Sub Pass_2(sender As System.Object, e As System.EventArgs) Handles cmdCondiciones.Click

    End Sub

    Private Sub cmdSolicitar_Click(sender As System.Object, e As System.EventArgs) Handles cmdSolicitar.Click
        Dim html As String = ""
        ' Opens the request form modally with an empty html string.
        Dim form As New frmSolicitar(html)
        form.ShowDialog()
    End Sub

    Private Sub cmdRecuperacion_Click(sender As System.Object, e As System.EventArgs) Handles cmdRecuperacion.Click
        Dim recup As New frmRecuperar
        recup.ShowDialog()
    End Sub

    ''' <summary>
    ''' Builds a date from the serial's second, third and fourth dash parts and returns True only
    ''' when DateDiff gives a positive day count from now to that date. A date of today or earlier
    ''' returns False, and a month or day out of range throws from the Date constructor.
    ''' </summary>
    Private Function cifras(ByVal ca As String) As Boolean
        Dim r As Boolean = False
        Dim pl As String = "FREEE"
        'comprobar si la licencia esta caducada
        Dim elAño As Integer = CLng(pl & ca.Split("-")(1))
        Dim elMes As Integer = CInt(ca.Split("-")(2))
        Dim elDia As Integer = CInt(ca.Split("-")(3))
        Dim fechaItem As New Date(elAño, elMes, elDia)

        Dim lic As Long
        Dim fechaAct As Date = Date.Now

        lic = DateDiff(DateInterval.Day, fechaAct, fechaItem)

        If lic > 0 Then
            r = True
        End If

        Return r
    End Function

    Private Sub cmdYoutube_Click(sender As Object, e As EventArgs) Handles cmdYoutube.Click
        ' Opens the help video address with the system's default handler.
        System.Diagnostics.Process.Start("https://videos.example/ayuda-registro")
    End Sub

    ''' <summary>
    ''' Removes every row of usuarios; the affected-row count is not used.
    ''' </summary>
    Private Sub BorrarDesdeAdmin()
        Dim DeleteData As String = "delete from usuarios;"
        Dim dbCommandTrans As New System.Data.OleDb.OleDbCommand(DeleteData, NumberGenerator.Connection)
        Dim count As Integer = dbCommandTrans.ExecuteNonQuery()
        dbCommandTrans.Dispose()
    End Sub

    ''' <summary>
    ''' InitializeComponent must run before resizing so the controls exist. Every constructor calls
    ''' this last, after NumberGenerator has been set up.
    ''' </summary>
    Public Sub lanzarPrincipal()
        InitializeComponent()
        ' Scales the form from its designer size to the primary screen's working area.
        Dim RsizeObjeto As New Redimensionar.Redimensionar
        RsizeObjeto.CambiarTamaño(Me, Me.Width, Me.Height, Screen.PrimaryScreen.WorkingArea.Width, Screen.PrimaryScreen.WorkingArea.Height)
    End Sub

End Class
