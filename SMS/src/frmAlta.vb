' Sender registration form: the user enters a sender name, company, phone number and e-mail, and
' picks a country from a touch panel built from the PAIS table. The constructor applies colours,
' size and position. Load then fills the company name and the country list. Picking a country
' stores it in Reg_Pais_Seleccionado, which the validation later reads. The Registro button
' validates the fields, checks that the server can be reached, and runs two remote checks. Only if
' both succeed does it rewrite the local registration record, insert two servicios rows and close
' with OK; otherwise it shows the error frame.
Imports System.Windows.Forms.Keys
Imports Utilidades
Imports ConexionBD
Imports System.Data.OleDb
Imports PanelTactil
Imports Redimensionar

Public Class frmAlta
    Private ancho_Filtro As Double
    Private ancho_Letra As Double

    Private bd As ConexionBD.ConexionBD
    Private ut As Utilidades1

    Dim red As New Redimensionar.Redimensionar
    Dim colores As Colorear


    'Tactiles
    Private Reg_Pais_Seleccionado As CountryEntry = Nothing

    ''' <summary>
    ''' Both shared objects must be stored before lanzarPrincipal runs, because it reads
    ''' bd.conexion, ut.disco_num and ut.proc to build the Colorear object.
    ''' </summary>
    Sub New(_bd As ConexionBD.ConexionBD, _ut As Utilidades1, posicion As Point, tamaño As Size)

        'esta aplicación los recojo en el formulario de lanzamiento y se lo paso a todos los formualrios que se llamene apartir de él
        bd = _bd
        ut = _ut

        '(28/09/2019)  Cambio tamaño respecto al parametro de posicion y tamaño con el que nos llaman
        lanzarPrincipal(posicion, tamaño)
    End Sub

    ''' <summary>
    ''' InitializeComponent has to come first: colouring and resizing work on the form's controls,
    ''' which exist only after it runs.
    ''' </summary>
    Public Sub lanzarPrincipal(posicion As Point, tamaño As Size)
        InitializeComponent()
        'coloreo
        colores = New Redimensionar.Colorear(bd.conexion, ut.disco_num, ut.proc)
        colores.ColorearFormulario(Me)

        'tamaño
        red = New Redimensionar.Redimensionar
        ' Receives the designer's Width and Height together with the size requested by the caller,
        ' so the final size is the caller's choice rather than the designer's.
        red.CambiarTamaño(Me, Me.Width, Me.Height, tamaño.Width, tamaño.Height)

        Me.Top = posicion.Y
        Me.Left = posicion.X

        ' These values live on App.DatabaseHelpers rather than on this form, so they are set from
        ' this form's letter colour and its exit button's border colour.
        App.DatabaseHelpers.AlternateColor = colores.Obtenercolorletra
        App.DatabaseHelpers.HighlightColor = cmd_Salir.FlatAppearance.BorderColor


    End Sub

    ''' <summary>
    ''' The company name loads before the country list, and lblPrefijo is cleared here until a
    ''' country is picked.
    ''' </summary>
    Private Sub frmAlta_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        CargarDatosEmpresa()
        CargarPaises()

    End Sub


    Private Sub cmd_Salir_Click(sender As Object, e As EventArgs) Handles cmd_Salir.Click
        DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' One handler serves five text boxes; sender is late-bound, so backcolor is resolved at run
    ''' time on whichever box got focus.
    ''' </summary>
    Private Sub txtRemitente_GotFocus(sender As Object, e As EventArgs) Handles txtRemitente.GotFocus, txtEmail.GotFocus, txtEmpresa.GotFocus, txtTelefono.GotFocus, txtNumDigitos.GotFocus
        sender.backcolor = colores.ObtenerColor_Foco
    End Sub

    ''' <summary>
    ''' Whatever character textoSoloNumeros returns replaces the typed key, for both the phone box
    ''' and the digit-count box.
    ''' </summary>
    Private Sub txtTelefono_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtTelefono.KeyPress, txtNumDigitos.KeyPress
        Dim c As New Comprobaciones.Comprobaciones
        e.KeyChar = c.textoSoloNumeros(e.KeyChar)
    End Sub

    ''' <summary>
    ''' Restores the normal text-box colour, undoing the focus colour set in the GotFocus handler.
    ''' </summary>
    Private Sub txtEmail_LostFocus(sender As Object, e As EventArgs) Handles txtRemitente.LostFocus, txtEmail.LostFocus, txtEmpresa.LostFocus, txtTelefono.LostFocus, txtNumDigitos.LostFocus
        sender.backcolor = colores.ObtenercolorTextBox
    End Sub


    ''' <summary>
    ''' Reads every PAIS row into a DataSet table named "Pais" and makes one CountryEntry per row:
    ''' nombre for the text, the Pais column as image file name, and PREFIJO as prefix. Each entry
    ''' is wrapped in a touch-panel object with font size 9 and a click handler. An empty table
    ''' yields an empty list for panelPais.
    ''' </summary>
    Private Sub CargarPaises()
        Dim elementos As New List(Of Object)
        Dim sql As String

        'Pais
        sql = "SELECT * FROM PAIS "
        Dim myDataAdapt As New OleDbDataAdapter(sql, bd.conexion)
        Dim rd As New DataSet
        rd.Reset()

        Dim k As Integer = myDataAdapt.Fill(rd, "Pais")
        For Each r As DataRow In rd.Tables("Pais").Rows
            'Coloco objetos en la lista de tactiles para seleccionarlo
            'enviamos el objeto a visualizar, tamaño de letra
            'creamos el objeto con la imagen, texto y valor a devolver
            Dim unObj As New CountryEntry(r("nombre").ToString, r("Pais").ToString, r("PREFIJO").ToString)
            objpanel_Bandera = New PanelTactil.ObjetoPanel
            objpanel_Bandera = CrearObjetoPanel(unObj, 9)
            ' Every panel object gets its own click subscription, and the clicked object reaches
            ' Seleccion_Tactil_Pais as tp.
            AddHandler objpanel_Bandera.ClickBoton, AddressOf Seleccion_Tactil_Pais

            elementos.Add(objpanel_Bandera)
        Next
        panelPais.MostrarLista(elementos)
    End Sub

    ''' <summary>
    ''' valor is cast to CountryEntry, so only those entries can be passed in. The picture is loaded
    ''' from the Imagenes folder under the startup path only when a file name is present and the
    ''' file exists. Otherwise no image is set, though MostrarImagen is still True. Valor keeps the
    ''' entry so the click handler can read it back.
    ''' </summary>
    Public Function CrearObjetoPanel(valor As Object, tamLetra As Integer) As PanelTactil.ObjetoPanel
        Dim objpanel As New PanelTactil.ObjetoPanel

        Dim reg As CountryEntry = valor
        objpanel = New ObjetoPanel

        ' CargarPaises already turned a DBNull column into an empty string through ToString, so
        ' the length test is what skips rows without a picture.
        If Not IsDBNull(reg.ImageFile) Then
            If reg.ImageFile.Length > 0 Then
                If System.IO.File.Exists(Application.StartupPath & "\Imagenes\" & reg.ImageFile) Then
                    objpanel.ImagenPictureBox = Image.FromFile(Application.StartupPath & "\Imagenes\" & reg.ImageFile)
                End If
            End If
        End If

        objpanel.MostrarImagen = True
        objpanel.VisibleLabel = True
        objpanel.AlineacionTextoLabel = ContentAlignment.MiddleCenter
        objpanel.ColorLetraLabel = Label2.ForeColor
        objpanel.ModoTamañoImagenPictureBox = PictureBoxSizeMode.StretchImage
        objpanel.FuenteTextoBoton = New Font("Tahoma", tamLetra, FontStyle.Bold)
        objpanel.TextoLabel = reg.DisplayText
        objpanel.Anchor = AnchorStyles.Left Or AnchorStyles.Right Or AnchorStyles.Top Or AnchorStyles.Bottom
        objpanel.Valor = reg
        Return objpanel
    End Function


    ''' <summary>
    ''' When the clicked object carries an entry, it becomes the selected country. Its prefix goes
    ''' into txtPrefijo, which fires txtPrefijo_TextChanged to rewrite lblPrefijo. An object without
    ''' Valor leaves the earlier selection untouched.
    ''' </summary>
    Private Sub Seleccion_Tactil_Pais(sender As Object, tp As Object)
        Dim reg As ObjetoPanel = New ObjetoPanel
        reg = tp
        If reg.Valor Is Nothing Then
        Else
            Reg_Pais_Seleccionado = CType(reg.Valor, CountryEntry)
            txtPrefijo.Text = Reg_Pais_Seleccionado.Prefix
            lblInfoPrefijo.Text = Reg_Pais_Seleccionado.DisplayText
        End If
    End Sub

    ''' <summary>
    ''' Only the row with id 1 is read. A null nombre gives an empty box, and no row leaves
    ''' txtEmpresa as the designer set it.
    ''' </summary>
    Private Sub CargarDatosEmpresa()
        Dim r As DataTableReader = bd.ConsultaBD_DataTableReader("select * from empresa where id = 1")
        If r.Read Then
            txtEmpresa.Text = IIf(IsDBNull(r!nombre), "", r!nombre)
        End If
        lblPrefijo.Text = ""
    End Sub


    ''' <summary>
    ''' An unreachable server ends the click silently here; Registrar_Remitente runs only after
    ''' validation and reachability both pass.
    ''' </summary>
    Private Sub cmdRegistro_Click(sender As Object, e As EventArgs) Handles cmdRegistro.Click
        If Comprobaciones_datosRegistro() Then
            If App.DatabaseHelpers.IsServerReachable() Then
                Registrar_Remitente()
            End If
        End If
    End Sub

    ''' <summary>
    ''' The checks run in a fixed order: sender, company, phone, e-mail, country, prefix. The first
    ''' empty one shows a message and focuses its box. For example, filled sender, company and phone
    ''' with an empty e-mail gives the e-mail message. A missing country gets no focus, since it is
    ''' chosen on the touch panel. True is returned only when every check passes.
    ''' </summary>
    Private Function Comprobaciones_datosRegistro() As Boolean
        Comprobaciones_datosRegistro = False
        If txtRemitente.Text.Length > 0 Then
            If txtEmpresa.Text.Length > 0 Then
                If txtTelefono.Text.Length > 0 Then
                    If txtEmail.Text.Length > 0 Then
                        If Reg_Pais_Seleccionado Is Nothing Then
                            MsgBox("Debes indicar el prefijo del país", vbInformation, "Comprobar Datos")
                        Else
                            If txtPrefijo.Text.Length > 0 Then
                                Comprobaciones_datosRegistro = True
                            Else
                                MsgBox("Debes indicar el prefijo del país", vbInformation, "Comprobar Datos")
                                txtPrefijo.Focus()
                            End If
                        End If
                    Else
                        MsgBox("Debes indicar el e_mail", vbInformation, "Comprobar Datos")
                        txtEmail.Focus()
                    End If
                Else
                    MsgBox("Debes indicar el teléfono", vbInformation, "Comprobar Datos")
                    txtTelefono.Focus()
                End If
            Else
                MsgBox("Debes indicar nombre de la empresa a la que perteneces", vbInformation, "Comprobar Datos")
                txtEmpresa.Focus()
            End If
        Else
            'no ha indicado el nombre del Remitente
            MsgBox("Debes indicar el nombre del remitente", vbInformation, "Comprobar Datos")
            txtRemitente.Focus()
        End If
    End Function

    ''' <summary>
    ''' The digit count follows the phone length, so a nine-character number shows 9;
    ''' Registrar_Remitente later sends this value through Val.
    ''' </summary>
    Private Sub txtTelefono_TextChanged(sender As Object, e As EventArgs) Handles txtTelefono.TextChanged
        txtNumDigitos.Text = txtTelefono.Text.Length
    End Sub

    Private Sub txtPrefijo_TextChanged(sender As Object, e As EventArgs) Handles txtPrefijo.TextChanged
        lblPrefijo.Text = "Prefiero que reciba mis SMS a " & txtPrefijo.Text
    End Sub

    ''' <summary>
    ''' Builds two keys from at most the first 10 characters of ut.disco_num plus the two-digit day
    ''' and hour. For example, "1234567890AB" on day 5 at hour 14 gives esto "12345678900514" and
    ''' estoPrev "05141234567890". A status request comes first, and the sender check runs only if
    ''' it succeeds.
    ''' </summary>
    Private Sub Registrar_Remitente()
        Dim EstadoOk As Boolean = False
        Dim _Obj As String() 'para recoger informacion

        'Comprobar estados
        Dim esto As String = ""
        Dim estoPrev As String = ""
        Dim dia, hora As String


        dia = Now.Day
        ' dia holds the day as text, so a single digit is left-padded, turning 5 into "05"; hora
        ' is padded the same way.
        If dia.Length < 2 Then dia = "0" & dia
        hora = Now.Hour
        If hora.Length < 2 Then hora = "0" & hora


        If ut.disco_num.Length > 10 Then
            esto = ut.disco_num.Substring(0, 10) & dia & hora
            estoPrev = dia & hora & ut.disco_num.Substring(0, 10)
        Else
            esto = ut.disco_num & dia & hora
            estoPrev = dia & hora & ut.disco_num
        End If

        Dim retorno As String = ""
        Dim retorno_comprobacion As Boolean

        ' The reply is read afterwards from retorno, and only the Boolean result decides whether
        ' it is parsed at all.
        retorno_comprobacion = App.WebServiceClient.RequestWithFiveFields(App.DatabaseHelpers.DecodeNumericString("<ENCODED_SERVICE_ADDRESS>"), App.DatabaseHelpers.DecodeNumericString("<ENCODED_SERVICE_KEY>"), esto, estoPrev, txtEmail.Text, retorno)

        If retorno_comprobacion Then ' son iguales
            _Obj = Split(retorno, "<FIELD_SEPARATOR>")
            ' Only the first separated field is inspected. The error code fills lblInfoError, and
            ' any other code leaves EstadoOk False.
            Select Case _Obj(0)
                Case "<CODE_OK>"
                    EstadoOk = True

                Case "<CODE_ERROR>"
                    lblInfoError.Text = "Erro al realizar la comprobación del estado"

            End Select
        Else
            MsgBox("<STATUS_CHECK_PROBLEM_MESSAGE>", MsgBoxStyle.OkOnly)
        End If

        If EstadoOk Then
            ' Reset so that only the sender check's own success lets the data be saved.
            EstadoOk = False
            'Comprobar Remitente
            retorno_comprobacion = App.WebServiceClient.RequestWithFourFields(App.DatabaseHelpers.DecodeNumericString("<ENCODED_SERVICE_ADDRESS>"), App.DatabaseHelpers.DecodeNumericString("<ENCODED_SERVICE_KEY>"), esto, "<SENDER_CHECK_CONTEXT>", retorno)
            If retorno_comprobacion Then ' son iguales
                _Obj = Split(retorno, "<FIELD_SEPARATOR>")
                If _Obj(0) = "<CODE_OK>" Then
                    EstadoOk = True
                End If

            Else
                MsgBox("<SENDER_CHECK_PROBLEM_MESSAGE>")
            End If


            ' The record is six code-prefixed fields, each ended by the separator. Val turns the
            ' digit count into a number, 0 when the box is empty.
            If EstadoOk Then 'si esta bien el Remitente puedn guardarse los datos
                Dim registro As String
                registro = "<CODE_SENDER>" & txtRemitente.Text & "<FIELD_SEPARATOR>" 'registro
                registro = registro & "<CODE_PREFIX>" & txtPrefijo.Text & "<FIELD_SEPARATOR>" 'prefijo
                registro = registro & "<CODE_COMPANY>" & txtEmpresa.Text & "<FIELD_SEPARATOR>" 'empresa
                registro = registro & "<CODE_EMAIL>" & txtEmail.Text & "<FIELD_SEPARATOR>" 'e-mail
                registro = registro & "<CODE_NUM_CHARS>" & Val(txtNumDigitos.Text) & "<FIELD_SEPARATOR>" 'numero digitos
                registro = registro & "<CODE_PHONE>" & txtTelefono.Text & "<FIELD_SEPARATOR>" 'telefono

                'guardarmos el registro de configuracion

                Dim borrar As Integer = bd.Delete_BD_Local("<RECIPIENT_REGISTRATION_TABLE>", "") 'tabla de registro de dataos del destinatario

                Dim insertar As Integer = bd.Insert_BD_Local("<RECIPIENT_REGISTRATION_TABLE>", registro, "") 'tabla de registro de dataos del destinatario


                'CREAR EL ARCHIVO DE SERVICIO 
                Dim sql As String = "insert into servicios(fecha_real, descripcion) VALues(" & App.DatabaseHelpers.MapDigitsToAlphabet(esto, "<ALPHABET>") & ")"
                ' One servicios row is written from esto mapped through MapDigitsToAlphabet, and a
                ' second from estoPrev. Both keys are then kept on App.DatabaseHelpers for use
                ' outside this form.
                Dim carga As Integer = bd.GrabacionBD(sql)

                'En el serv. previo guarda el número en lugar de la fecha-hora, es más fácil de comprobar.
                'Guardará la fecha y hora del disco
                sql = "insert into servicios(fecha_real, descripcion) VALues(" & App.DatabaseHelpers.MapDigitsToAlphabet(estoPrev, "<ALPHABET>") & ")"

                Dim carga_prev As Integer = bd.GrabacionBD(sql)
                App.DatabaseHelpers.CurrentSendKey = esto ' Guardamos el serv. que hemos dado de alta en la tabla servicios
                App.DatabaseHelpers.ConfigSendKey = estoPrev ' Guardamos el serv. previo
                ' OK tells the caller that registration finished, in contrast with the Cancel set
                ' by the exit button.
                DialogResult = System.Windows.Forms.DialogResult.OK


                Me.Close()
            End If
        End If
        ' Reached after a failed request or a non-OK code in either check, and shows
        ' frErrorRegistro at Panel4's position.
        If Not EstadoOk Then
            frErrorRegistro.Location = Panel4.Location
            frErrorRegistro.Visible = True 'MENSAJE DE ERROR
        End If
    End Sub


    Private Sub txtRemitente_TextChanged(sender As Object, e As EventArgs) Handles txtRemitente.TextChanged

    End Sub

    ''' <summary>
    ''' Read-only holder for a country's name, image file name and dialling prefix, carried in
    ''' ObjetoPanel.Valor between the touch panel and this form.
    ''' </summary>
    Private Class CountryEntry
        Private _nombrepais As String
        Private _foto As String
        Private _prefijo_pais As String
        Public Sub New(nombrepais As String, foto As String, prefijo_pais As String)
            _nombrepais = nombrepais
            _foto = foto
            _prefijo_pais = prefijo_pais
        End Sub

        ReadOnly Property DisplayText() As String
            Get
                Return _nombrepais
            End Get
        End Property
        ReadOnly Property ImageFile() As String
            Get
                Return _foto
            End Get

        End Property
        ReadOnly Property Prefix() As String
            Get
                Return _prefijo_pais
            End Get
        End Property

    End Class
End Class
