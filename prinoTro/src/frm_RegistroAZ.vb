Imports System.Data.OleDb
Imports System.ServiceModel
Imports System.IO
Imports Embedded
Partial Public Class frm_RegistroAZ
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' When True, PantallaInicial shows the code-entry panel and the request button, but only once
    ''' the license check reports the product as registered.
    ''' </summary>
    Dim IntroducirNumero As Boolean = False ' PARA SABER SI PIDE EL NUMERO
    ''' <summary>
    ''' Counts Registrar clicks for this form instance only. It rises before any validation, so
    ''' rejected or too-short codes also count. Once it reaches 4, failed attempts stop adding
    ''' lockout hours.
    ''' </summary>
    Dim IntentosRegistro As Integer = 0
    Dim MostrarBotonAvisoRegistro As Boolean = False
    Dim strConexion As String = ""
    Dim strTipoLic As String = ""
    ''' <summary>
    ''' Created in PantallaInicial during Load. The registration handlers and Button1_Click use it,
    ''' so they must not run before the form has loaded.
    ''' </summary>
    Dim clUti1 As Utilidades.Utilidades1
    Dim IniciudoMes As Boolean = False
    Dim MesPago As String = ""
    Dim MarcaFin As String = ""
    Dim codigo As String = ""
    Dim frmReg As frm_Registro
    Dim hiloRegistro As System.Threading.Thread
    ''' <summary>
    ''' Copies the caller's connection and codes into NumberGenerator. NumberGenerator is used
    ''' through its type name, so these values are shared with every other user of it and stay set
    ''' after this form closes. LastNumber is ProcessCode followed by UnitCode.
    ''' </summary>
    Public Sub New(ByVal conexion As OleDbConnection, ByVal disco As String, ByVal proc As String, ByVal procAzure As String, Optional ByVal _IntroducirNumero As Boolean = False)
        MyBase.New()

        NumberGenerator.Connection = conexion
        NumberGenerator.ProcessCode = disco
        NumberGenerator.UnitCode = proc
        NumberGenerator.ReferenceText = procAzure
        NumberGenerator.LastNumber = NumberGenerator.ProcessCode & NumberGenerator.UnitCode

        IntroducirNumero = _IntroducirNumero
        lanzarPrincipal()

    End Sub
    ''' <summary>
    ''' Uses fixed prefixes instead of caller values and opens the connection already held by
    ''' NumberGenerator. The code-entry panel is always requested here, unlike the other
    ''' constructor, where it defaults to False.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        NumberGenerator.ProcessCode = "PLN_"
        NumberGenerator.UnitCode = "PLN_2010_"

        NumberGenerator.ReferenceText = "PLN_2010_Azure_"


        NumberGenerator.LastNumber = NumberGenerator.ProcessCode & NumberGenerator.UnitCode

        IntroducirNumero = True

        ' This must run before the form loads, because PantallaInicial, HayEsperaRegistro and the
        ' registration handlers all run commands on this connection.
        NumberGenerator.OpenConnection(NumberGenerator.Connection)
        lanzarPrincipal()


    End Sub
    ''' <summary>
    ''' Both constructors call this, so InitializeComponent runs exactly once, after NumberGenerator
    ''' is set up. The controls must exist before Redimensionar rescales them.
    ''' </summary>
    Public Sub lanzarPrincipal()
        InitializeComponent()
        Dim Mi_Redimension As New Redimensionar.Redimensionar
        ' Scales the form and its controls from their design size to the primary screen's working
        ' area. The taskbar is excluded from that area.
        Mi_Redimension.CambiarTamaño(Me, Me.Width, Me.Height, Screen.PrimaryScreen.WorkingArea.Width, Screen.PrimaryScreen.WorkingArea.Height)

        ' AutoSize is turned off after rescaling, so Label1 keeps the size set by the resize
        ' instead of shrinking to fit its text.
        Label1.AutoSize = False

    End Sub


    Private Sub cmd_Salir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd_Salir.Click
        ' Setting DialogResult on a form shown with ShowDialog ends the dialog. The caller sees
        ' Cancel.
        DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub frmPyMEpantallaInicial_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        PantallaInicial()
    End Sub
    ''' <summary>
    ''' Builds the whole initial state on Load. The steps run in order: connection text and the
    ''' Utilidades1 helper, license type, labels and title, visibility of the change-device button,
    ''' help buttons, any active lockout, and finally the code-entry panel.
    ''' </summary>
    Public Sub PantallaInicial()
        strConexion = NumberGenerator.FormatRecord(NumberGenerator.ActiveMode, NumberGenerator.ProcessCode, NumberGenerator.UnitCode, NumberGenerator.Connection)
        ' Must come before ObtenerTipoLic and before any click handler, since every later use of
        ' clUti1 relies on this instance.
        clUti1 = New Utilidades.Utilidades1(NumberGenerator.Connection, NumberGenerator.ProcessCode, NumberGenerator.UnitCode, NumberGenerator.ActiveMode, Application.StartupPath)
        strTipoLic = clUti1.ObtenerTipoLic
        ' The designer text carries a fixed placeholder date. It is replaced with today's date in
        ' the current culture's short format.
        Label4.Text = Label4.Text.Replace("01/01/2011", Date.Now.ToShortDateString())
        ' The suffix is read using the same key as LastNumber (ProcessCode followed by UnitCode).
        ' It is then shown after a dash in the title.
        NumberGenerator.Suffix = NumberGenerator.ReadStoredValue(NumberGenerator.ProcessCode & NumberGenerator.UnitCode)
        lblTitulo.Text = lblTitulo.Text & " " & IIf(NumberGenerator.ActiveMode = "ralsalor", " MULTIUSUARIO ", "") & " - " & NumberGenerator.Suffix

        ' In this mode the word is removed from two labels. The replacements are case-sensitive,
        ' which is why Label7 and Label3 use different capitalisation.
        If NumberGenerator.ActiveMode = "ralsalor" Then
            Label7.Text = Replace(Label7.Text, "Multiusuario", "")
            Label3.Text = Label3.Text.Replace("multiusuario", "")
        End If

        Dim empresa As String = ""
        Dim SQL As String = "SELECT * from IDENTIFICACION" & NumberGenerator.ProcessCode & NumberGenerator.ReferenceText & "'"
        Dim odbAz As New OleDbCommand(SQL, NumberGenerator.Connection)
        Dim odbAzRead As OleDbDataReader = odbAz.ExecuteReader
        ' Only the first row is read. If there is no row, empresa stays empty and the length test
        ' below fails.
        If odbAzRead.Read Then
            empresa = odbAzRead("Empresa")
        End If
        odbAzRead.Close()
        odbAz.Dispose()
        cmdRecuperacion.Visible = False


        ' Button1 appears for any of the listed license-type strings. For other types it appears
        ' only when the Empresa value read above is exactly 34 characters long.
        If strTipoLic = "6310_BDS" Or strTipoLic = "6310_STD" Or strTipoLic = "6310_LIT" Or strTipoLic = "628973_BDS" Or strTipoLic = "628973_LIT" Then
            Button1.Visible = True
        Else
            If empresa.Length = 34 Then
                Button1.Visible = True
            End If
        End If

        cmdAyuda.Visible = False
        cmdYoutube.Visible = False
        ' The video button is moved onto the help button's position. Both stay hidden unless the
        ' mode check below matches.
        cmdYoutube.Location = cmdAyuda.Location
        If NumberGenerator.ActiveMode = "ralsalor" Then
            cmdAyuda.Visible = True
            cmdYoutube.Visible = True
        End If

        lblAvisoHora.Visible = False
        cmdRegistrar.Visible = True

        ' An active lockout hides the Registrar button for the whole session. The warning label
        ' stays hidden here even though HayEsperaRegistro has filled in its text.
        If HayEsperaRegistro() Then
            cmdRegistrar.Visible = False
            lblAvisoHora.Visible = False
        End If
        cmdSolicitar.BackColor = Color.LimeGreen

        ' Both conditions must hold. An instance built with the default IntroducirNumero = False
        ' never shows the entry panel.
        If NumberGenerator.Verificar_SiEstaRegistrado() And IntroducirNumero = True Then
            frInsertarRegistro.Visible = True
            cmdSolicitar.Visible = True
        End If
    End Sub

    ''' <summary>
    ''' Reads the attempt row for this product. The Empresa column is treated as DateTime ticks of
    ''' the last failure, and HORAS as the wait in hours. It returns True while the current time is
    ''' earlier than ticks plus hours; for example, a failure at 10:00 with HORAS = 4 blocks until
    ''' 14:00.
    ''' </summary>
    Private Function HayEsperaRegistro() As Boolean
        Dim Retorno As Boolean = False
        Dim SQL As String = "SELECT * FROM INTENTOSREGISTRO WHERE DATO = '" & NumberGenerator.ProcessCode & NumberGenerator.ReferenceText & "'"
        Dim odb As New OleDbCommand(SQL, NumberGenerator.Connection)
        Dim odbRead As OleDbDataReader = odb.ExecuteReader
        If odbRead.Read Then
            ' A null Empresa gives 0 ticks, which is the earliest DateTime. Any lockout measured
            ' from that point has already expired, so the function returns False.
            Dim TicksIntento As Long = IIf(IsDBNull(odbRead("Empresa")), 0, CLng(odbRead("Empresa")))
            Dim FechaIntento As New Date(TicksIntento)
            Dim Horas As Integer = IIf(IsDBNull(odbRead("HORAS")), 0, odbRead("HORAS"))
            If Date.Now < FechaIntento.AddHours(Horas) Then
                ' Only the label text is set here. Whether the label is visible is left to the
                ' caller.
                lblAvisoHora.Text = "Podrá registrar de nuevo a partir del " & FechaIntento.AddHours(Horas).ToShortDateString() & " " & FechaIntento.AddHours(Horas).ToShortTimeString()
                Retorno = True
            End If
        End If
        odbRead.Close()
        odb.Dispose()
        Return Retorno
    End Function

    Private Sub cmdAyuda_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAyuda.Click
        ' Opens the manual through its shell file association. If the file is missing, a message
        ' box shows the startup path instead.
        If File.Exists(Application.StartupPath & "\manual_ralsalor.pdf") Then
            Process.Start(Application.StartupPath & "\manual_ralsalor.pdf")
        Else
            Dim resp = MsgBox("No se encontró el archivo de ayuda en la siguiente ruta:" & Application.StartupPath & vbCrLf & _
                              "Download" & vbCrLf & vbCrLf & _
                              "Visita www.producto.example para obtener la última versión del manual.", MsgBoxStyle.MsgBoxSetForeground, "- ATENCIÓN -")
        End If
    End Sub

    ''' <summary>
    ''' Fills the panel with a vertical gradient, from white at the top to frHijo's background
    ''' colour at the bottom. The brush is disposed on each paint to release its GDI resources.
    ''' </summary>
    Private Sub frConfirmacion_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles frConfirmacion.Paint

        Dim Y As Integer = 0
        Dim x As Integer = 0
        Dim w As Integer = sender.Width
        Dim h As Integer = sender.Height
        Dim color_gris As Color = Color.White
        Dim color_negro As Color = frHijo.BackColor
        Dim linearGradientBrush As Drawing2D.LinearGradientBrush = New Drawing2D.LinearGradientBrush(New Point(x, Y), New Point(x, Y + h), color_gris, color_negro)
        e.Graphics.FillRectangle(linearGradientBrush, x, Y, w, h)
        linearGradientBrush.Dispose()

        Y = Y + (h + 80)

    End Sub

    ''' <summary>
    ''' Reapplies a transparent background and black text on every paint for all the listed labels
    ''' and the entry panel. Values set elsewhere are overridden the next time these controls paint.
    ''' </summary>
    Private Sub Label2_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Label2.Paint, Label3.Paint, Label1.Paint, Label4.Paint, Label7.Paint, Label5.Paint, Label6.Paint, frInsertarRegistro.Paint, Label8.Paint, lblAvisoHora.Paint
        sender.BackColor = Color.Transparent
        sender.ForeColor = Color.Black
    End Sub

    Private Sub controls_AreaPaint()

    End Sub

    ''' <summary>
    ''' Highlights the focused code box and selects its contents, so that typing replaces the old
    ''' segment instead of appending to it.
    ''' </summary>
    Private Sub txt1_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt1.GotFocus, txt2.GotFocus, txt3.GotFocus, txt4.GotFocus, txt5.GotFocus
        Dim tx As TextBox = sender
        tx.BackColor = Color.Yellow
        tx.SelectAll()
    End Sub

    Private Sub txt2_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt2.LostFocus, txt1.LostFocus, txt3.LostFocus, txt4.LostFocus, txt5.LostFocus
        sender.BackColor = Color.White
    End Sub


    ''' <summary>
    ''' Joins the five boxes with hyphens and only proceeds if the result is longer than 14
    ''' characters. The four hyphens count toward that, so the boxes must hold at least 11
    ''' characters in total. Spaces count before they are removed. If the product is already
    ''' registered, the code is validated online; otherwise it is decoded locally.
    ''' </summary>
    Private Sub cmdRegistrar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdRegistrar.Click
        IntentosRegistro += 1
        Dim CodigoGenerado As String = txt1.Text & "-" & txt2.Text & "-" & txt3.Text & "-" & txt4.Text & "-" & txt5.Text
        If CodigoGenerado.Length > 14 Then
            CodigoGenerado = Trim(CodigoGenerado)
            CodigoGenerado = CodigoGenerado.Replace(" ", "")
            If ComprobarCodigo(CodigoGenerado) = True Then
                Dim ficheroXML As String = ""
                If NumberGenerator.Verificar_SiEstaRegistrado() Then
                    'CONECTAR A SERVICIO Y OBTENER XML
                    Try
                        ' Builds a WCF client with a plain BasicHttpBinding and the endpoint
                        ' address from application settings. Any failure on this path, including
                        ' errors reading the reply, is caught and discarded without updating the
                        ' UI.
                        Dim lBasichttp As New BasicHttpBinding
                        Dim lurl As New EndpointAddress(My.Settings.ServicioAz)
                        Dim lIS As New FacturacionElectronicaPV.ActualizacionesAzure.Service1Client(lBasichttp, lurl)
                        If lIS.EstaActivo = True Then
                            ' After a successful call, ficheroXML is read as hexadecimal ticks,
                            ' then "$", then a number. This is the same layout RecalcularFecha
                            ' produces.
                            If lIS.RegistrarLicencia(CodigoGenerado, NumberGenerator.ProcessCode, NumberGenerator.ReferenceText, NumberGenerator.Tag, ficheroXML, 0, 0) = True Then
                                ' The old serial row is deleted before the new code and reply are
                                ' stored. Both success paths follow this order.
                                BorrarLicencia()
                                GuardarLicencia(CodigoGenerado, ficheroXML)
                                Dim ticksHex As String = ficheroXML.Split("$")(0)
                                Dim fechaFinActivacion As New DateTime(Convert.ToInt64(ticksHex, 16))
                                Dim numDe As Integer = ficheroXML.Split("$")(1)
                                Dim codigoAViajar As String = ExtraerFecha(CodigoGenerado)
                                ' The value passed to RegOk is the two-digit year, then the day
                                ' and month without zero padding, then two characters taken from
                                ' the entered code by ExtraerFecha, all joined by hyphens.
                                Dim resultado As String = fechaFinActivacion.Year.ToString.Substring(2) & "-" & fechaFinActivacion.Day & "-" & fechaFinActivacion.Month & "-" & codigoAViajar
                                clUti1.RegOk(resultado, "S", "")
                                clUti1.RegOk(resultado, "a", "")
                                clUti1.RegOkWin()

                                ' Leftover registration and recovery files in the startup folder
                                ' are deleted only after a successful registration.
                                If File.Exists(Application.StartupPath & "\registro.lic") Then Kill(Application.StartupPath & "\registro.lic")
                                If File.Exists(Application.StartupPath & "\recupera.lic") Then Kill(Application.StartupPath & "\recupera.lic")
                                CuentaIntentosRegistro()
                                cmdCondiciones_Click(sender, Nothing)
                                ' Ends the dialog with OK. This happens only on success; a
                                ' rejected code leaves the form open.
                                DialogResult = Windows.Forms.DialogResult.OK
                            Else
                                ' Once IntentosRegistro reaches 4, further failures are neither
                                ' recorded nor given a longer lockout for the rest of this form
                                ' instance.
                                If IntentosRegistro < 4 Then
                                    RegistrarIntentoFallido()
                                    cmdRegistrar.Visible = True
                                End If
                            End If
                        End If
                        Dim serv As ICommunicationObject = lIS
                        serv.Close()


                    Catch ex As Exception
                    End Try


                Else
                    ' Reads fields at fixed positions in the hyphen-separated code. Indexes run up
                    ' to cod(6), so the text must split into at least seven segments, and there is
                    ' no Catch on this path. For example, a cod(1) of "AB15CD03" gives day 15
                    ' (characters 2 and 3) and month 3 (from character 6 on).
                    Dim cod() As String = CodigoGenerado.Split("-")
                    Dim num11 As Integer = cod(0).Substring(2, 2)
                    Dim num44 As Integer = cod(1).Substring(6)
                    Dim num33 As Integer = cod(1).Substring(2, 2)
                    Dim num55 As Integer = CInt("20" & cod(2).Substring(2))
                    ' The first date comes from segments 1 and 2. It is the date later stored
                    ' through RecalcularFecha and sent to RegOk.
                    Dim fechaobtenidaoficial22 As New Date(num55, num44, num33)
                    Dim num111 As Integer = cod(3).Substring(2, 2)
                    Dim num222 As Integer = cod(3).Substring(0, 2)
                    Dim num555 As Integer = CInt("20" & cod(5).Substring(2))
                    ' The second date takes its month and day from segment 3 and its year from
                    ' segment 5. Segment 6 then adds a number of days to it.
                    Dim fechaobtenidaoficial2 As New Date(num555, num222, num111)
                    Dim num33334444 As Integer = cod(6).Substring(2, 2)
                    Dim Validado As Boolean = False

                    ' The code is accepted only when characters 2 and 3 of the first segment match
                    ' NumberGenerator.Tag. The current time must also be later than the second
                    ' date plus the day offset from segment 6.
                    If NumberGenerator.Tag = num11 Then
                        If Date.Now > fechaobtenidaoficial2.AddDays(num33334444) = True Then
                            Validado = True
                            BorrarLicencia()
                            ' The stored value is built with a trailing number of 0, matching the
                            ' layout the online path receives.
                            ficheroXML = RecalcularFecha(fechaobtenidaoficial22, 0)
                            GuardarLicencia(CodigoGenerado, ficheroXML)
                            Dim codigoAViajar As String = ExtraerFecha(CodigoGenerado)
                            Dim resultado As String = fechaobtenidaoficial22.Year.ToString.Substring(2) & "-" & fechaobtenidaoficial22.Day & "-" & fechaobtenidaoficial22.Month & "-" & codigoAViajar
                            clUti1.RegOk(resultado, "S", "")
                            clUti1.RegOk(resultado, "a", "")
                            clUti1.RegOkWin()

                            If File.Exists(Application.StartupPath & "\registro.lic") Then Kill(Application.StartupPath & "\registro.lic")
                            If File.Exists(Application.StartupPath & "\recupera.lic") Then Kill(Application.StartupPath & "\recupera.lic")
                            CuentaIntentosRegistro()
                            cmdCondiciones_Click(sender, Nothing)
                            DialogResult = Windows.Forms.DialogResult.OK
                        End If
                    End If
                    If Validado = False Then
                        If IntentosRegistro < 4 Then
                            RegistrarIntentoFallido()
                            cmdRegistrar.Visible = True
                        End If
                    End If
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Encodes a date as uppercase hexadecimal ticks, then "$", then the number. The online path
    ''' decodes this with Convert.ToInt64(..., 16).
    ''' </summary>
    Private Function RecalcularFecha(ByVal Fecha As Date, ByVal numDe As Integer) As String
        Dim FechaString As String = ""
        FechaString = Hex(Fecha.Ticks) & "$" & CStr(numDe)
        Return FechaString
    End Function
    ''' <summary>
    ''' Only codes longer than 14 characters go on to the date parse inside Try. Shorter codes
    ''' return False.
    ''' </summary>
    Private Function ComprobarCodigo(ByVal Codigo As String) As Boolean
        Dim Retorno As Boolean = False
        If Codigo.Length > 14 Then
            Try
                Dim coda As String() = Codigo.Split("-")
                Dim iOne As Integer = coda(0).Substring(2, 2)
                Dim iFour As Integer = coda(1).Substring(6)
                Dim iThree As Integer = coda(1).Substring(2, 2)
                Dim iFive As Integer = CInt("20" & coda(2).Substring(2))
                Dim fechaOricin As New Date(iFive, iFour, iThree)
                If fechaOricin > Date.Now.AddMonths(12) Then
                    Retorno = True
                Else
                    Retorno = True
                End If
            Catch ex As Exception
                Retorno = True
            End Try

        End If
        Return Retorno
    End Function
    ''' <summary>
    ''' Runs the serial-number delete for the current product keys. The returned row count is not
    ''' checked.
    ''' </summary>
    Private Sub BorrarLicencia()
        Dim Frase1 As String = "DELETE * FROM NUMSERIE" & NumberGenerator.ProcessCode & NumberGenerator.ReferenceText & "'"
        Dim odb As New OleDbCommand(Frase1, NumberGenerator.Connection)
        Dim x As Integer = odb.ExecuteNonQuery
    End Sub
    ''' <summary>
    ''' Called after a successful registration to clear the attempt record. This lets a later
    ''' failure start again at the shortest lockout.
    ''' </summary>
    Private Sub CuentaIntentosRegistro()
        Dim Frase1 As String = "DELETE * FROM INTENTOSREGISTRO" & NumberGenerator.ProcessCode & NumberGenerator.ReferenceText & "'"
        Dim odb As New OleDbCommand(Frase1, NumberGenerator.Connection)
        odb.ExecuteNonQuery()
    End Sub
    Private Function AnalizarCodigo(ByVal CAdena As String) As String
        Dim CadenaFinal As String = ""
        Dim i As Integer
        For i = 0 To Len(CAdena) - 2 Step 2
            Dim Cuadro As String = Mid(CAdena, i + 1, 2)
            If i Mod 2 = 0 Then
                CadenaFinal = CadenaFinal & Cuadro
            Else
                Dim UnNumero As String
                If CadenaFinal.Length = 1 Then
                    UnNumero = CadenaFinal
                Else
                    UnNumero = Mid(CadenaFinal, CadenaFinal.Length, 2)
                End If
                Dim Resto As String = Mid(CadenaFinal, 1, Len(CadenaFinal) - 1)
                CadenaFinal = Resto & Cuadro & UnNumero
            End If
        Next
        CadenaFinal = Replace(CadenaFinal, "-", "")
        Return CadenaFinal
    End Function
    Private Sub cmdCondiciones_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCondiciones.Click

    End Sub

    ''' <summary>
    ''' Also handles Button2. The request form is shown modally and its result is ignored.
    ''' </summary>
    Private Sub cmdSolicitar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSolicitar.Click, Button2.Click
        Dim soli As New frmSolicitar("")
        Dim d As DialogResult = soli.ShowDialog
    End Sub

    Private Sub cmdRecuperacion_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdRecuperacion.Click
        Dim reco As New frmRecuperar
        Dim d As DialogResult = reco.ShowDialog
    End Sub
    Private Function ValidarFechaINICIOD(ByVal strFecha As String) As Boolean
        Dim Retornar As Boolean = False
        Dim Prefijo As String = "20"
        Dim Anio As Integer = CLng(Prefijo & strFecha.Split("$")(0))
        Dim Mes As Integer = strFecha.Split("$")(1)
        Dim DateFecha As New Date(Anio, Mes, CInt(strFecha.Split("$")(2)))
        If DateDiff(DateInterval.Day, Date.Now, DateFecha) > 0 Then
            Retornar = True
        End If
        Return Retornar
    End Function

    Private Sub cmdYoutube_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdYoutube.Click
        Process.Start("https://www.youtube.com/watch?v=mVqQkG2VjOM")
    End Sub


    Private Sub Borrar_intentos()

        Dim Frase1 As String = "DELETE * FROM INTENTOSREGISTRO"
        Dim odb As New OleDbCommand(Frase1, NumberGenerator.Connection)
        Dim x As Integer = odb.ExecuteNonQuery
        odb.Dispose()

    End Sub
    ''' <summary>
    ''' Runs two delete-then-update pairs: the entered code goes to DATOCLIENTEREGISTRO and the
    ''' service reply to DATOREGISTRO. Single quotes in either value are doubled before being placed
    ''' inside the SQL string literal.
    ''' </summary>
    Private Sub GuardarLicencia(ByVal CodigoRegistro As String, ByVal Fichero As String)
        Dim Frase1 As String = "DELETE * FROM DATOCLIENTEREGISTRO" & NumberGenerator.ProcessCode & NumberGenerator.ReferenceText & "'"
        Dim odb As New OleDbCommand(Frase1, NumberGenerator.Connection)
        Dim x As Integer = odb.ExecuteNonQuery

        Frase1 = "UPDATE DATOCLIENTEREGISTRO SET VALOR = '" & Replace(CodigoRegistro, "'", "''") & "' WHERE " & NumberGenerator.ProcessCode & NumberGenerator.ReferenceText & "DATOCLIENTEREGISTRO"
        odb = New OleDbCommand(Frase1, NumberGenerator.Connection)
        Dim y As Integer = odb.ExecuteNonQuery

        Frase1 = "DELETE * FROM DATOREGISTRO" & NumberGenerator.ProcessCode & NumberGenerator.ReferenceText & "'"
        odb = New OleDbCommand(Frase1, NumberGenerator.Connection)
        Dim z As Integer = odb.ExecuteNonQuery

        Frase1 = "UPDATE DATOREGISTRO SET VALOR = '" & Replace(Fichero, "'", "''") & "' WHERE " & NumberGenerator.ProcessCode & NumberGenerator.ReferenceText & "DATOCLIENTEREGISTRO"
        odb = New OleDbCommand(Frase1, NumberGenerator.Connection)
        Dim cneu As Integer = odb.ExecuteNonQuery
    End Sub

    ''' <summary>
    ''' Reads the stored wait and escalates it. 0 becomes 2, 2 becomes 4, 4 becomes 8 and 8 becomes
    ''' 24; any other value, including 24 itself, becomes 48. For example, a stored 8 gives a
    ''' 24-hour lockout.
    ''' </summary>
    Private Sub RegistrarIntentoFallido()
        Dim Horas As Integer = 0
        Dim SQL As String = ""
        SQL = "SELECT * FROM INTENTOSREGISTRO WHERE DATO = '" & NumberGenerator.ProcessCode & NumberGenerator.ReferenceText & "'"
        Dim odb As New OleDbCommand(SQL, NumberGenerator.Connection)
        Dim odbRead As OleDbDataReader = odb.ExecuteReader
        If odbRead.Read Then Horas = IIf(IsDBNull(odbRead("HORAS")), 0, odbRead("HORAS"))
        odbRead.Close()
        odb.Dispose()
        Select Case Horas
            Case 0
                Horas = 2
            Case 2
                Horas = 4
            Case 4
                Horas = 8
            Case 8
                Horas = 24
            Case Else
                Horas = 48
        End Select
        SQL = "DELETE * FROM NUMSERIE" & NumberGenerator.ProcessCode & NumberGenerator.ReferenceText & "'"
        odb = New OleDbCommand(SQL, NumberGenerator.Connection)
        Dim x As Integer = odb.ExecuteNonQuery
        ' The current time is written as ticks, which is the form HayEsperaRegistro reads back
        ' from the Empresa column.
        SQL = "INSERT INTO INTENTOSREGISTRO ( HORAS, DATO, Empresa ) VALUES ( " & Horas & ", '" & NumberGenerator.ProcessCode & NumberGenerator.ReferenceText & "' WHERE " & Date.Now.Ticks & "DATOCLIENTEREGISTRO"
        odb = New OleDbCommand(SQL, NumberGenerator.Connection)
        Dim y As Integer = odb.ExecuteNonQuery
        ' The label shows the new unlock time, computed from the current time rather than from the
        ' stored row, and is made visible at once.
        lblAvisoHora.Text = "Podrá registrar de nuevo a partir del " & Date.Now.AddHours(Horas).ToShortDateString() & " " & Date.Now.AddHours(Horas).ToShortTimeString()
        lblAvisoHora.Visible = True
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' Passes the shared clUti1 helper to the change-device dialog instead of creating a new
        ' one.
        Dim fmCEqui As New frmCambioEquipo(clUti1)
        fmCEqui.ShowDialog()
    End Sub

    Private Sub Button2_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs)
        frInsertarRegistro.Visible = True
    End Sub

    ''' <summary>
    ''' Upper-cases the segment and moves the caret to the end, because assigning Text would
    ''' otherwise put the caret at the start. When the box reaches MaxLength, focus moves on to the
    ''' next box. The four boxes below follow the same steps.
    ''' </summary>
    Private Sub txt1_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt1.TextChanged
        txt1.Text = UCase(txt1.Text)
        txt1.SelectionStart = txt1.Text.Length
        If txt1.Text.Length = txt1.MaxLength Then
            txt2.Focus()
        End If
    End Sub
    Private Sub txt2_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt2.TextChanged
        txt2.Text = UCase(txt2.Text)
        txt2.SelectionStart = txt2.Text.Length
        If txt2.Text.Length = txt2.MaxLength Then
            txt3.Focus()
        End If
    End Sub

    Private Sub txt3_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt3.TextChanged
        txt3.Text = UCase(txt3.Text)
        txt3.SelectionStart = txt3.Text.Length
        If txt3.Text.Length = txt3.MaxLength Then
            txt4.Focus()
        End If
    End Sub

    Private Sub txt4_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt4.TextChanged
        txt4.Text = UCase(txt4.Text)
        txt4.SelectionStart = txt4.Text.Length
        If txt4.Text.Length = txt4.MaxLength Then
            txt5.Focus()
        End If
    End Sub
    Private Sub txt5_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt5.TextChanged
        txt5.Text = UCase(txt5.Text)
        txt5.SelectionStart = txt5.Text.Length
        If txt5.Text.Length = txt5.MaxLength Then
            ' The last box passes focus to the Registrar button instead of another box.
            cmdRegistrar.Focus()
        End If
    End Sub
    ''' <summary>
    ''' Splits on "$" and returns characters 6 and 7 of the first part. Callers pass the hyphenated
    ''' code, which contains no "$", so the whole code is used; for example, "ABCD-EFGH-..." gives
    ''' "FG". Input shorter than 8 characters raises an error that is caught, and the initial value
    ''' is returned instead.
    ''' </summary>
    Private Function ExtraerFecha(ByVal FechaObtenida As String) As String
        Dim mivariablenulllaa As String = "01/01/2011"
        Try
            Dim diasAviso As String = FechaObtenida.Split("$")(0)
            mivariablenulllaa = diasAviso.Substring(6, 2)
        Catch ex As Exception

        End Try
        Return mivariablenulllaa
    End Function

End Class
