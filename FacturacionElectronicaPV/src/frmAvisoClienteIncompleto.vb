' Shows a dialog for completing a customer's fiscal data (name, surnames, tax ID, postal code,
' address, foreign flag and country) and writes it back to tbClientes. The constructor colours,
' resizes, positions and translates the form. Load chooses VeriFactu or TicketBai mode, which
' fixes which fields are required and shown. It then fills the fields from the customer record and
' blinks a warning icon beside each value that was missing or invalid on load. The accept button
' validates the input and runs one UPDATE whose columns depend on the database name. DialogResult
' tells the caller whether data was saved.
Imports System.Data.OleDb
Imports System.IO
Imports ComprobacionQR


Public Class frmAvisoClienteIncompleto
    ''' <summary>
    ''' Raw OleDb connection received from the caller; every helper object in this form is built on
    ''' it.
    ''' </summary>
    Dim conn As OleDbConnection
    Dim cColor As ColorearNet
    Dim idioma_maquina As String = "Español"
    Dim idiomas As IdiomasNet
    Dim _codCliente As Long
    Dim cRedimen As RedimensionarNet

    ''' <summary>
    ''' Wrapper created in Load, not in the constructor, so the methods that use it can only run
    ''' after the form has loaded.
    ''' </summary>
    Dim _conn As ConexionNet
    ''' <summary>
    ''' These flags record whether each value was already valid when loaded; nothing in this form
    ''' changes them after Load, and tmrPic blinks the icon of each one that is False.
    ''' </summary>
    Dim primerNomOK As Boolean = False
    Dim primerDniOK As Boolean = False
    Dim primerCpOk As Boolean = False
    Dim primerDirOK As Boolean = False
    ''' <summary>
    ''' True when VeriFactu is active; postal code and address are then neither shown nor required.
    ''' </summary>
    Dim esVeriFactu As Boolean = False

    'recibimos la conexión con la base de datos
    Public Sub New(ByVal _con As OleDbConnection, ByVal disco_num As String, ByVal procesador As String, ByVal _idioma As String, ByVal posicion As Point, ByVal tamaño As Size, ByVal _codCliente As Long)
        ' cColor and cRedimen must exist before lanzarPrincipal, which uses both on the newly
        ' created controls.
        conn = _con
        idioma_maquina = _idioma
        cColor = New ColorearNet(conn, disco_num, procesador, System.Reflection.Assembly.GetExecutingAssembly().GetName().Name + "." + Me.GetType.ToString)
        cRedimen = New RedimensionarNet(conn, disco_num, procesador)
        Me._codCliente = _codCliente
        lanzarPrincipal(tamaño, posicion)
        traducirFormulario()

    End Sub

    ''' <summary>
    ''' Spanish is the design language, so forms are only translated for any other language.
    ''' </summary>
    Private Sub traducirFormulario()
        If idioma_maquina <> "Español" Then
            idiomas = New IdiomasNet()
            idiomas.TraducirFormulario(conn, Me)
        End If
    End Sub
    Public Sub lanzarPrincipal(ByVal tamaño As Size, posicion As Point)
        InitializeComponent()
        cColor.ColorearFormulario(Me)
        ' Scales the form from its designed size to the size the caller passed, then places it at
        ' the caller's point.
        cRedimen.CambiarTamaño(Me, Me.Width, Me.Height, tamaño.Width, tamaño.Height, False)
        Me.Top = posicion.Y
        Me.Left = posicion.X
    End Sub


    Private Sub frmTRegalo_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        _conn = New ConexionNet(conn)

        Me.BackColor = cColor.ObtenerColor_Barras

        ' In VeriFactu mode the labels refer to simplified tickets-invoices, and the postal code,
        ' address and foreign controls are hidden. The VeriFactu label takes Label16's place.
        If FuncionesComunes.TieneActivadoVeriFactu(_conn) Then
            esVeriFactu = True
            Label16.Text = Label16.Text.Replace(" facturas ", " tickets-facturas simplificadas ")
            Label4.Text = Label4.Text.Replace(" facturas ", " tickets-facturas simplificadas ")
            Label5.Visible = False ' Cod postal
            Label6.Visible = False   'Direccion
            txtCP.Visible = False : picCp.Visible = False
            txtDireccion.Visible = False : picDir.Visible = False
            chkEsExtranjero.Visible = False
            lblVeriFactu.Location = Label16.Location
            lblVeriFactu.Visible = True
            Label16.Visible = False
        End If

        ' obtenerNombreBD returns upper case and is lowered here, so every later Contains test on
        ' tipo_programa must use lower-case text.
        Principal.tipo_programa = obtenerNombreBD()
        Principal.tipo_programa = Principal.tipo_programa.ToLower

        If esVeriFactu Then cargarSoloTitularxVeriFactu() Else cargarSoloTitularXTicketBai()

        ' These database types have no surnames field, which matches the UPDATE branch in the
        ' accept handler that leaves apellidos out.
        If Principal.tipo_programa.Contains("avant") Or Principal.tipo_programa.Contains("locales") Then
            Label8.Visible = False
            txtApellidos.Visible = False
            Label7.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Takes the first space-separated word of the data source's file name. For example,
    ''' "C:\datos\Mi Base.mdb" gives "Mi", which is returned as "MI". If the connection string
    ''' contains either of two markers, the connection's Database name is used instead.
    ''' </summary>
    Public Function obtenerNombreBD() As String
        Dim respuesta As String = ""

        respuesta = Split(System.IO.Path.GetFileName(conn.DataSource))(0)

        If LCase(conn.ConnectionString).Contains("pridelia") Or LCase(conn.ConnectionString).Contains("valrivel") Then
            respuesta = conn.Database
        End If

        Return UCase(respuesta)
    End Function

    Private Sub cargarSoloTitularXTicketBai()
        Dim nombre As String = ""
        Dim apellidos As String = ""
        Dim nif As String = ""
        Dim cp As String = ""
        Dim dir As String = ""
        Dim pais As String = ""
        Dim esExtranjero As Boolean = False
        ' Name is the return value; the other fields come back through ByRef arguments.
        nombre = FuncionesComunes.ObtenerDatosTicketBaiClienteXCodigoSinValidar(_conn, _codCliente, apellidos, nif, cp, dir, esExtranjero, pais)


        txtnombre.Text = nombre
        txtApellidos.Text = apellidos
        txtNIF.Text = nif
        txtCP.Text = cp
        txtDireccion.Text = dir
        chkEsExtranjero.Checked = esExtranjero
        cmbPaises.Text = pais


        ' A tax ID counts as valid on load only if it is present, the customer is not foreign and
        ' validarDni accepts it. A foreign customer with a tax ID keeps primerDniOK False, so its
        ' icon still blinks.
        If txtNIF.Text.Length > 0 Then
            If esExtranjero = False Then
                If validarDni(nif) = False Then
                    picErrorDni.Visible = True
                Else
                    primerDniOK = True
                End If
            End If
        Else
            picErrorDni.Visible = True
        End If

        If txtnombre.Text.Length > 0 Then
            primerNomOK = True
        Else
            picNom.Visible = True
        End If

        If txtCP.Text.Length > 0 Then
            primerCpOk = True
        Else
            picCp.Visible = True
        End If
        If txtDireccion.Text.Length > 0 Then
            primerDirOK = True
        Else
            picDir.Visible = True
        End If

        ' The timer starts only if at least one of the four checks failed; with all four valid, no
        ' icon blinks.
        If primerCpOk = False Or primerNomOK = False Or primerDniOK = False Or primerDirOK = False Then tmrPic.Enabled = True

    End Sub
    ''' <summary>
    ''' Same loading as the TicketBai version, but only name and tax ID are checked, because postal
    ''' code and address are hidden in this mode.
    ''' </summary>
    Private Sub cargarSoloTitularxVeriFactu()
        Dim nombre As String = ""
        Dim apellidos As String = ""
        Dim nif As String = ""
        Dim cp As String = ""
        Dim dir As String = ""
        Dim pais As String = ""
        Dim esExtranjero As Boolean = False
        nombre = FuncionesComunes.ObtenerDatosVeriFactuClienteXCodigoSinValidar(_conn, _codCliente, apellidos, nif, cp, dir, esExtranjero, pais)

        txtnombre.Text = nombre
        txtApellidos.Text = apellidos
        txtNIF.Text = nif
        txtCP.Text = cp
        txtDireccion.Text = dir
        chkEsExtranjero.Checked = esExtranjero
        cmbPaises.Text = pais


        If txtNIF.Text.Length > 0 Then
            If esExtranjero = False Then
                If validarDni(nif) = False Then
                    picErrorDni.Visible = True
                Else
                    primerDniOK = True
                End If
            End If
        Else
            picErrorDni.Visible = True
        End If

        If txtnombre.Text.Length > 0 Then
            primerNomOK = True
        Else
            picNom.Visible = True
        End If

        If primerNomOK = False Or primerDniOK = False Then tmrPic.Enabled = True

    End Sub

    ''' <summary>
    ''' Rejects any text containing '@', '.' or '-'. Otherwise it returns True as soon as the CIF,
    ''' NIF or NIE check accepts the value, tried in that order, and False if none does.
    ''' </summary>
    Public Function validarDni(dni As String) As Boolean
        Dim respuesta As Boolean = True
        If dni.Contains("@") Or dni.Contains(".") Or dni.Contains("-") Then
            respuesta = False
            Return respuesta
        End If

        Dim calculoCif As Boolean = CalculosCIFDNI.ValidarCIF(dni)
        If calculoCif Then Return respuesta
        respuesta = False
        Dim resp_validar_NIF As Boolean = FuncionesComunes.Verificar_NIF(dni)
        If resp_validar_NIF Then
            respuesta = True
            Return respuesta
        End If

        respuesta = False
        Dim respValidaNIE As Boolean = FuncionesComunes.Verificar_NIE(dni)

        If respValidaNIE Then
            respuesta = True
            Return respuesta
        End If

        respuesta = False
        Return respuesta
    End Function

    ''' <summary>
    ''' Checks only that the required fields are non-empty; the format of the tax ID is checked
    ''' separately by the caller.
    ''' </summary>
    Public Function comprobarObligatorios() As Boolean
        If esVeriFactu Then
            If txtnombre.Text.Length > 0 And txtNIF.Text.Length > 0 Then
                Return True
            End If
        Else
            If txtnombre.Text.Length > 0 And txtNIF.Text.Length > 0 And txtCP.Text.Length > 0 And txtDireccion.Text.Length > 0 Then
                Return True
            End If
        End If

        Return False
    End Function

    ''' <summary>
    ''' Doubles single quotes so text can sit inside a quoted SQL literal, e.g. O'Neil becomes
    ''' O''Neil; Nothing becomes an empty string.
    ''' </summary>
    Private Function EscaparSql(valor As String) As String
        If valor Is Nothing Then Return ""
        Return valor.Replace("'", "''")
    End Function

    Private Sub cmdAplicaTRegalo_Click(sender As Object, e As EventArgs) Handles cmdAplicaTRegalo.Click
        If comprobarObligatorios() Then
            ' A tax ID that fails validation is still accepted when the customer is marked foreign
            ' and a country has been entered.
            If validarDni(txtNIF.Text) Or (chkEsExtranjero.Checked AndAlso cmbPaises.Text.Length > 0) Then
                Dim pais As String = ""
                If cmbPaises.Text.Length > 0 Then
                    ' Country entries may carry a code before a colon; only that part is stored,
                    ' e.g. "FR:Francia" saves "FR".
                    If cmbPaises.Text.Contains(":") Then
                        pais = cmbPaises.Text.Split(":")(0)
                    Else
                        pais = cmbPaises.Text
                    End If
                End If
                Dim campos As String = ""
                ' Column names depend on the database type. These types store no foreign or
                ' country data; "avant"/"locales" use the *_comercial address columns and no
                ' surnames.
                If Principal.tipo_programa.Contains("synolin") Or Principal.tipo_programa.Contains("tornerel") Or Principal.tipo_programa.Contains("dalravia") Then
                    campos = campos & "razon_social='" & EscaparSql(txtnombre.Text) & "',"
                    campos = campos & "apellidos='" & EscaparSql(txtApellidos.Text) & "',"
                    campos = campos & "nif='" & EscaparSql(txtNIF.Text) & "',"
                    campos = campos & "direccion='" & EscaparSql(txtDireccion.Text) & "',"
                    campos = campos & "cod_postal='" & EscaparSql(txtCP.Text) & "',"
                Else
                    If Principal.tipo_programa.Contains("avant") Or Principal.tipo_programa.Contains("locales") Then
                        campos = campos & "razon_social='" & EscaparSql(txtnombre.Text) & "',"
                        campos = campos & "nif='" & EscaparSql(txtNIF.Text) & "',"
                        campos = campos & "direccion_comercial='" & EscaparSql(txtDireccion.Text) & "',"
                        campos = campos & "cod_postal_comercial='" & EscaparSql(txtCP.Text) & "',"
                        ' The Boolean is concatenated as text, so the column receives 'True' or
                        ' 'False'.
                        campos = campos & "es_extranjero='" & chkEsExtranjero.Checked & "',"
                        campos = campos & "pais='" & EscaparSql(pais) & "',"
                    Else
                        campos = campos & "razon_social='" & EscaparSql(txtnombre.Text) & "',"
                        campos = campos & "apellidos='" & EscaparSql(txtApellidos.Text) & "',"
                        campos = campos & "nif='" & EscaparSql(txtNIF.Text) & "',"
                        campos = campos & "direccion='" & EscaparSql(txtDireccion.Text) & "',"
                        campos = campos & "cod_postal='" & EscaparSql(txtCP.Text) & "',"
                        campos = campos & "es_extranjero='" & chkEsExtranjero.Checked & "',"
                        campos = campos & "pais='" & EscaparSql(pais) & "',"
                    End If

                End If

                ' Updates only the row whose cod_cliente equals the code given to the constructor.
                _conn.Update_BD_Local("tbClientes", campos, "", False, "cod_cliente=" & _codCliente, False, "", "", "", -1)
                ' Setting OK before closing is how the caller learns the customer data was saved.
                DialogResult = Windows.Forms.DialogResult.OK
                Me.Close()
            Else
                picErrorDni.Visible = True
                MsgBox("El DNI/CIF/NIF o NIE no está bien formado", MsgBoxStyle.Information, "Error al escribir")
            End If
        Else
            MsgBox("Rellene todos los campos obligatorios por favor", MsgBoxStyle.Information, "Error al escribir")
        End If
    End Sub

    Private Sub cmdCancelaTRegalo_Click(sender As Object, e As EventArgs) Handles cmdCancelaTRegalo.Click
        DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub txtnombre_GotFocus(sender As Object, e As EventArgs) Handles txtnombre.GotFocus
        ' sender is late-bound; it highlights the field and selects its text so typing replaces
        ' it.
        sender.BackColor = cColor.ObtenerColor_Foco
        sender.SelectAll()
    End Sub
    Private Sub txtnombre_LostFocus(sender As Object, e As EventArgs) Handles txtnombre.LostFocus
        sender.BackColor = cColor.ObtenercolorTextBox
    End Sub

    ''' <summary>
    ''' Each tick flips the visibility of every warning icon whose load-time flag is False, which
    ''' makes it blink. Postal code and address icons are skipped in VeriFactu mode because those
    ''' fields are hidden.
    ''' </summary>
    Private Sub tmrPic_Tick(sender As Object, e As EventArgs) Handles tmrPic.Tick
        If primerNomOK = False Then
            If picNom.Visible Then
                picNom.Visible = False
            Else
                picNom.Visible = True
            End If
        End If

        If primerDniOK = False Then
            If picErrorDni.Visible Then
                picErrorDni.Visible = False
            Else
                picErrorDni.Visible = True
            End If
        End If

        If esVeriFactu = False Then
            If primerCpOk = False Then
                If picCp.Visible Then
                    picCp.Visible = False
                Else
                    picCp.Visible = True
                End If
            End If

            If primerDirOK = False Then
                If picDir.Visible Then
                    picDir.Visible = False
                Else
                    picDir.Visible = True
                End If
            End If
        End If

    End Sub

    Private Sub Panel2_Paint(sender As Object, e As PaintEventArgs) Handles Panel2.Paint

    End Sub

    ''' <summary>
    ''' Shows the country selector and its label when the customer is marked as foreign.
    ''' </summary>
    Private Sub chkEsExtranjero_CheckedChanged(sender As Object, e As EventArgs) Handles chkEsExtranjero.CheckedChanged
        If chkEsExtranjero.Checked = True Then
            cmbPaises.Visible = True
            LblPais.Visible = True
        End If

    End Sub
End Class
