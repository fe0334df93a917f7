' Loads contact email addresses into the local table Tbl_CONTACTOS_cuestionarios_Programas and
' opens the template and promotion-sending forms. Each load button runs one loader method on a
' worker thread, while the UI thread polls it with DoEvents, shows a wait frame and a timer-driven
' progress bar, and then reports the shared numEmail counter. The loaders open an OLE DB
' connection and copy a query into a DataTable. They pass each address through ValidaEmail and
' ExisteEmail, store it with GuardarRegistroCorreo and delete the matching source row. A separate
' CSV path uses TextFieldParser, SanearEmail and EmailValido to collect addresses for
' CargarCorreosV2, which inserts only addresses not already present.
Imports System.Xml.Serialization
Imports System.IO
Imports System.Text
Imports EnvioEmail
Imports System.Data.OleDb
Imports Microsoft.VisualBasic.FileIO

Public Class frmServiciosEmailGestion

    Private gf2 As Color
    Private gf1 As Color
    Private Tamaño As Redimensionar.Redimensionar
    Private colorear As Redimensionar.Colorear
    Private ut As Utilidades.Utilidades1
    'Ruta del icono
    Dim icono As String = "50"
    ''' <summary>
    ''' Single open instance handed out by Instance; FormClosing sets it back to Nothing so the next
    ''' request builds a fresh form.
    ''' </summary>
    Shared _Instance As frmServiciosEmailGestion

    Dim bd As ConexionBD.ConexionBD
    ''' <summary>
    ''' Guards the three load buttons against re-entry, because the DoEvents polling loop keeps
    ''' handling clicks while a worker thread runs.
    ''' </summary>
    Dim procesando As Boolean = False

    ''' <summary>
    ''' Builds the form only on first request; later calls ignore the arguments and just bring the
    ''' existing window to the front.
    ''' </summary>
    Public Shared ReadOnly Property Instance(ByVal _bd As ConexionBD.ConexionBD, ByVal _ut As Utilidades.Utilidades1) As frmServiciosEmailGestion
        Get
            If _Instance Is Nothing Then
                _Instance = New frmServiciosEmailGestion(_bd, _ut)
            Else
                _Instance.Activate()
            End If

            Return _Instance
        End Get
    End Property
    ''' <summary>
    ''' Reuses the caller's connection and utilities object; both must be set before the styling and
    ''' logo steps, which read bd.conexion and ut.
    ''' </summary>
    Public Sub New(ByVal _bd As ConexionBD.ConexionBD, ByVal _ut As Utilidades.Utilidades1)

        bd = _bd
        ut = _ut
        ' Llamada necesaria para el diseñador.
        InitializeComponent()

        Dim redimensionador As New Redimensionar.Redimensionar
        ' Resizing runs before Colorear so the colours apply to the controls at their final layout
        ' for the primary screen's working area.
        redimensionador.CambiarTamaño(Me, Me.Width, Me.Height, Screen.PrimaryScreen.WorkingArea.Width, Screen.PrimaryScreen.WorkingArea.Height)
        colorear = New Redimensionar.Colorear(Me.bd.conexion, ut.disco_num, ut.proc)
        colorear.ColorearFormulario(Me)

        'Icono
        If UCase(bd.conexion.ConnectionString).Contains("NOVEDADES") Then
            icono = "\img\Icono_Novedades.ico"
        ElseIf UCase(bd.conexion.ConnectionString).Contains("COMERCIALNATUR") Then
            icono = "\img\Icono_Comercial.ico"
        ElseIf UCase(bd.conexion.ConnectionString).Contains("RUBIOS") Then
            icono = "RUBIOS"
        ElseIf UCase(bd.conexion.ConnectionString).Contains("VETERI") Then
            icono = "VETERI"
        ElseIf UCase(bd.conexion.ConnectionString).Contains("PROFESIONAL") Then
            icono = "PROFESIONAL"
        End If
        ' Runs after InitializeComponent because it writes to the Bandera picture box created
        ' there.
        CargarLogoCliente()
    End Sub
    ''' <summary>
    ''' Opens its own connection and builds a utilities object itself, so the form can run without a
    ''' host supplying them; the rest matches the other constructor.
    ''' </summary>
    Public Sub New()
        bd = ConexionBD.ConexionBD.AbrirConexion
        ut = New Utilidades.Utilidades1(bd.conexion, "Alta Plantilla", "TabDinamicos", "0", Application.StartupPath)
        ' Llamada necesaria para el diseñador.
        InitializeComponent()

        Dim redimensionador As New Redimensionar.Redimensionar
        redimensionador.CambiarTamaño(Me, Me.Width, Me.Height, Screen.PrimaryScreen.WorkingArea.Width, Screen.PrimaryScreen.WorkingArea.Height)
        colorear = New Redimensionar.Colorear(Me.bd.conexion, ut.disco_num, ut.proc)
        colorear.ColorearFormulario(Me)


        'Icono
        If UCase(bd.conexion.ConnectionString).Contains("NOVEDADES") Then
            icono = "\img\Icono_Novedades.ico"
        ElseIf UCase(bd.conexion.ConnectionString).Contains("COMERCIALNATUR") Then
            icono = "\img\Icono_Comercial.ico"
        ElseIf UCase(bd.conexion.ConnectionString).Contains("RUBIOS") Then
            icono = "RUBIOS"
        ElseIf UCase(bd.conexion.ConnectionString).Contains("VETERI") Then
            icono = "VETERI"
        ElseIf UCase(bd.conexion.ConnectionString).Contains("PROFESIONAL") Then
            icono = "PROFESIONAL"
        End If
        CargarLogoCliente()

    End Sub
    ''' <summary>
    ''' Shows the client's flag image from the img folder under the startup path, or leaves the
    ''' picture box hidden.
    ''' </summary>
    Private Sub CargarLogoCliente()

        ' Any error in the query, the column read or the image load jumps to the next statement,
        ' so a failure just leaves Bandera hidden and empty.
        On Error Resume Next

        Bandera.Image = Nothing
        Bandera.Visible = False

        Dim str As String = "SELECT Bandera FROM clientes "
        ' The filter is built from the client and store ids: with idCliente 5 and tienda 2 the
        ' query ends "where codigo =5 and tienda =2"; with idCliente -1 there is no filter and the
        ' first returned row is used.
        If bd.idCliente > -1 Then
            str &= "where codigo =" & bd.idCliente
            If bd.tienda > -1 Then
                str &= " and tienda =" & bd.tienda
            End If
        End If
        Dim dr As DataTableReader
        dr = bd.ConsultaBD_DataTableReader(str)
        If dr.Read Then
            If System.IO.File.Exists(Application.StartupPath & "\img\" & dr("Bandera")) Then
                Bandera.Load(Application.StartupPath & "\img\" & dr("Bandera"))
                ' Visible only when Load actually produced an image.
                Bandera.Visible = Bandera.Image IsNot Nothing
            End If
        End If

        On Error GoTo 0


    End Sub

    ''' <summary>
    ''' Opens a new, non-modal promotion form that shares this form's connection and utilities.
    ''' </summary>
    Private Sub lblEnvioPromocion_Click(sender As System.Object, e As System.EventArgs) Handles lblEnvioPromocion.Click, btnEnvioPromocion.Click

        Dim objForm As System.Windows.Forms.Form

        objForm = New FrmSelPlantilla(bd, ut)
        objForm.Show()

    End Sub

    Private Sub lblPlantilas_Click(sender As System.Object, e As System.EventArgs) Handles lblPlantilas.Click, btnPlantillas.Click

        Dim objForm As System.Windows.Forms.Form

        objForm = New frmPlantillas(bd, ut)
        objForm.Show()

    End Sub

    ''' <summary>
    ''' Runs cargarDatosAzure on a worker thread and waits on the UI thread by polling IsAlive with
    ''' DoEvents, so the timer keeps animating the progress bar.
    ''' </summary>
    Private Sub btnCargarDatos_Click(sender As System.Object, e As System.EventArgs) Handles btnCargarDatos.Click, lblCargarDatos.Click
        If procesando Then Exit Sub
        procesando = True
        Dim th As System.Threading.Thread
        th = New System.Threading.Thread(AddressOf cargarDatosAzure)
        th.Start()
        Refresh()

        frEspera.Visible = True
        tmrEspera.Enabled = True

        Dim enEjecucion As Boolean = True
        Do
            enEjecucion = th.IsAlive()
            Application.DoEvents()

            ' After the thread ends, hides the wait frame, stops the timer and shows the running
            ' total of loaded emails.
            If enEjecucion = False Then
                frEspera.Visible = False
                tmrEspera.Enabled = False
                lblCargados.Text = "Correos Cargados: " & numEmail & " emails"
                lblCargados.Visible = True
                lblCargados.Refresh()
                Refresh()
            End If
        Loop While enEjecucion
        procesando = False

    End Sub

    ''' <summary>
    ''' Syntax check only: needs text on both sides of the first "@" and, in the part after it, text
    ''' on both sides of its first dot.
    ''' </summary>
    Private Function ValidaEmail(ByVal email As String) As Boolean

        ' Comprueba que la dirección de email es sintácticamente correcta.
        Dim lEsCorrecta As Boolean = False ' hipótesis inicial
        Dim sCorreo, sDominio As String
        If email.Length > 0 Then
            If email.Contains("@") Then
                sCorreo = Split(email, "@")(0) ' Correo inicial
                sDominio = Split(email, "@")(1) ' Dominio inicial
                If sCorreo.Length > 0 And sDominio.Length > 0 Then ' se comprueba que email y dominio sean válidos
                    If sDominio.Contains(".") Then ' se comprueba si el dominio tiene punto   example.com
                        If Split(sDominio, ".")(0).Length > 0 And Split(sDominio, ".")(1).Length > 0 Then ' comprueba la existencia de caracteres de dominio y extensión
                            lEsCorrecta = True
                        End If
                    End If
                End If

            End If
        End If

        ' comprobamos ahora si la dirección es correcta
        Return lEsCorrecta
    End Function

    Public Function ExisteEmail(ByVal email As String) As Boolean
        Dim resultado As Boolean = False
        Dim dr As DataTableReader
        Dim str_sql As String = "SELECT Email_objetivo FROM Tbl_CONTACTOS_cuestionarios_programas where Email_objetivo = '" & email.Replace("'", "''") & "'"
        dr = bd.ConsultaBD_DataTableReader(str_sql)
        If dr.Read Then
            resultado = True
        End If
        dr.Close()
        Return resultado
    End Function

    ''' <summary>
    ''' Incremented by every loader and never reset, so the label shows the total since the form was
    ''' opened, not just the last run.
    ''' </summary>
    Dim numEmail As Integer = 0
    ''' <summary>
    ''' Connection string used only by CargarCorreosV2.
    ''' </summary>
    Dim Conexion_New As String = "<cadena_conexion_contactos>"
    ''' <summary>
    ''' Location of correos.csv in the application folder.
    ''' </summary>
    Dim rutaCsv As String = Application.StartupPath & "\correos.csv"

    ''' <summary>
    ''' Uses the connection from AbrirConexionNuevo; if it fails to open, the method returns without
    ''' loading anything.
    ''' </summary>
    Private Sub cargarDatosAzure()

        Dim conexion As OleDbConnection = Nothing

        If AbrirConexionNuevo(conexion) Then
            Dim str_sql As String = "SELECT cliente_new.email as Email, programas.nombre_programa, CLIENTE_NEW.CODIGO
FROM (PROGRAMAS INNER JOIN CLIENTE_NEW ON PROGRAMAS.ID_PROGRAMA = CLIENTE_NEW.PROGRAMA) LEFT JOIN (TELEFONO RIGHT JOIN (CODIGOS_POSTALES RIGHT JOIN CLIENTE_NEW ON CODIGOS_POSTALES.CODIGO_POSTAL = CLIENTE_NEW.CODPOSTAL) ON TELEFONO.CODIGO = CLIENTE_NEW.CODIGO) ON (PROGRAMAS.[TIPO] = CLIENTE_NEW.[TIPO]) AND (PROGRAMAS.[TIENDA] = CLIENTE_NEW.[TIENDA]) AND (PROGRAMAS.[PUNTO_VENTA] = CLIENTE_NEW.[PUNTO_VENTA])"

            Dim da As New OleDbDataAdapter(str_sql, conexion)
            Dim dt As New DataTable
            ' The whole result is copied into memory first, so the same open connection is free to
            ' run the DELETE commands inside the read loop.
            da.Fill(dt)
            Dim dr As DataTableReader = dt.CreateDataReader
            While dr.Read
                Dim correo As String = IIf(IsDBNull(dr("Email")), "", dr("Email"))
                Dim prog As String = IIf(IsDBNull(dr("nombre_programa")), "", dr("nombre_programa"))
                ' Null codes become -1.
                Dim codigo As Integer = IIf(IsDBNull(dr("codigo")), -1, dr("codigo"))

                ' Rejects addresses containing an apostrophe or the text "CODIGO" before the
                ' syntax check; addresses already stored are skipped without counting.
                If Not correo.Contains("'") AndAlso Not correo.Contains("CODIGO") AndAlso ValidaEmail(correo) Then
                    If Not ExisteEmail(correo) Then
                        GuardarRegistroCorreo(correo, prog)
                        numEmail += 1
                    End If
                End If

                ' Runs for every row read, whether or not its address was stored, removing the
                ' client code from Cliente_sin_email.
                Dim insert As OleDbCommand =
                        New OleDbCommand("DELETE FROM Cliente_sin_email WHERE Cliente_sin_email.codigo=?",
                                                 conexion)
                insert.Parameters.AddWithValue("?", dr("CODIGO"))
                If insert.ExecuteNonQuery > 0 Then
                End If
                insert.Dispose()
            End While
            dr.Close()
            conexion.Close()
        End If
    End Sub


    ''' <summary>
    ''' Moves clients that have a program, postal code and email into the local contacts table, then
    ''' removes them from clientes_sin_programa.
    ''' </summary>
    Public Sub CargarDatosNuevoV6()
        Dim conexion As OleDbConnection = Nothing

        If AbrirConexionNuevo(conexion) Then
            Dim str_sql As String = "SELECT Cliente_sin_email.*, clientes_sin_programa.programa FROM Cliente_sin_email left JOIN clientes_sin_programa ON Cliente_sin_email.codigo = clientes_sin_programa.codigo where clientes_sin_programa.programa is not null and cliente_sin_email.cp is not null and email is not null"

            Dim da As New OleDbDataAdapter(str_sql, conexion)
            Dim dt As New DataTable
            da.Fill(dt)
            Dim dr As DataTableReader = dt.CreateDataReader
            While dr.Read

                Dim correo As String = IIf(IsDBNull(dr("Email")), "", dr("Email"))
                Dim prog As String = IIf(IsDBNull(dr("programa")), "", dr("programa"))
                Dim codigo As Integer = IIf(IsDBNull(dr("codigo")), "", dr("codigo"))

                ' Same filter as cargarDatosAzure: no apostrophe, no "CODIGO", valid syntax and
                ' not already stored.
                If Not correo.Contains("'") AndAlso Not correo.Contains("CODIGO") AndAlso ValidaEmail(correo) Then
                    If Not ExisteEmail(correo) Then
                        GuardarRegistroCorreo(correo, prog)
                        Dim insert As OleDbCommand =
                                 New OleDbCommand("DELETE FROM clientes_sin_programa WHERE clientes_sin_programa.codigo=?",
                                                  conexion)
                        insert.Parameters.AddWithValue("?", dr("codigo"))
                        ' The counter rises only when the DELETE removed at least one row, so
                        ' numEmail counts deleted source rows rather than inserts.
                        If insert.ExecuteNonQuery > 0 Then
                            numEmail += 1
                        End If
                    End If
                End If


            End While
            dr.Close()
            conexion.Close()
        End If
    End Sub

    ''' <summary>
    ''' Runs two passes: the first on the connection chosen for program type 1, the second on the
    ''' one chosen for type 20.
    ''' </summary>
    Public Sub cargarDatosAntiguo()

        Dim conexion As OleDbConnection = Nothing

        ' esProgramaVB6(1) is True, so this pass uses the VB6 server string.
        If AbrirConexionAzure(conexion, 1) Then

            Dim str_sql As String = "SELECT Cliente_sin_email.*, clientes_sin_programa.programa FROM Cliente_sin_email left JOIN clientes_sin_programa ON Cliente_sin_email.codigo = clientes_sin_programa.codigo where clientes_sin_programa.programa is not null and cliente_sin_email.cp is not null and email is not null"

            Dim da As New OleDbDataAdapter(str_sql, conexion)
            Dim dt As New DataTable
            Dim i As Integer = da.Fill(dt)
            Dim dr As DataTableReader = dt.CreateDataReader
            While dr.Read

                Dim correo As String = IIf(IsDBNull(dr("Email")), "", dr("Email"))
                Dim prog As String = IIf(IsDBNull(dr("programa")), "", dr("programa"))
                Dim codigo As Integer = IIf(IsDBNull(dr("codigo")), "", dr("codigo"))

                If Not correo.Contains("'") AndAlso Not correo.Contains("CODIGO") AndAlso ValidaEmail(correo) Then
                    If Not ExisteEmail(correo) Then
                        GuardarRegistroCorreo(correo, prog)
                        Dim insert As OleDbCommand =
                                           New OleDbCommand("DELETE FROM clientes_sin_programa WHERE clientes_sin_programa.codigo=?",
                                                            conexion)
                        insert.Parameters.AddWithValue("?", dr("codigo"))
                        If insert.ExecuteNonQuery > 0 Then
                            numEmail += 1
                        End If
                    End If
                End If
            End While
            dr.Close()
            conexion.Close()
        End If
        ' The ByRef variable is replaced by a new connection; esProgramaVB6(20) is False, so this
        ' pass uses the default server string.
        If AbrirConexionAzure(conexion, 20) Then

            Dim str_sql As String = "SELECT cliente_new.email as Email, programas.nombre_programa, CLIENTE_NEW.CODIGO
FROM (PROGRAMAS INNER JOIN CLIENTE_NEW ON PROGRAMAS.ID_PROGRAMA = CLIENTE_NEW.PROGRAMA) LEFT JOIN (TELEFONO RIGHT JOIN (CODIGOS_POSTALES RIGHT JOIN CLIENTE_NEW ON CODIGOS_POSTALES.CODIGO_POSTAL = CLIENTE_NEW.CODPOSTAL) ON TELEFONO.CODIGO = CLIENTE_NEW.CODIGO) ON (PROGRAMAS.[TIPO] = CLIENTE_NEW.[TIPO]) AND (PROGRAMAS.[TIENDA] = CLIENTE_NEW.[TIENDA]) AND (PROGRAMAS.[PUNTO_VENTA] = CLIENTE_NEW.[PUNTO_VENTA])"

            Dim da As New OleDbDataAdapter(str_sql, conexion)
            Dim dt As New DataTable
            da.Fill(dt)
            Dim dr As DataTableReader = dt.CreateDataReader
            While dr.Read

                Dim correo As String = IIf(IsDBNull(dr("Email")), "", dr("Email"))
                Dim prog As String = IIf(IsDBNull(dr("nombre_programa")), "", dr("nombre_programa"))
                Dim codigo As Integer = IIf(IsDBNull(dr("codigo")), "", dr("codigo"))

                If Not correo.Contains("'") AndAlso Not correo.Contains("CODIGO") AndAlso ValidaEmail(correo) Then
                    If Not ExisteEmail(correo) Then
                        GuardarRegistroCorreo(correo, prog)
                        ' In this pass the source row is removed from Cliente_sin_email, and only
                        ' for addresses that were newly stored.
                        Dim insert As OleDbCommand =
                                          New OleDbCommand("DELETE FROM Cliente_sin_email WHERE Cliente_sin_email.codigo=?",
                                                           conexion)
                        insert.Parameters.AddWithValue("?", dr("CODIGO"))
                        If insert.ExecuteNonQuery > 0 Then
                            numEmail += 1
                        End If
                    End If
                End If


            End While
            dr.Close()
            conexion.Close()
        End If
    End Sub

    ''' <summary>
    ''' Maps the program name to a publication type: a name containing "bazar" gives "10", one
    ''' containing "combas" gives "1", and any other gives "15". "bazar" is checked first, so
    ''' "Combas Bazar" gives "10".
    ''' </summary>
    Public Sub GuardarRegistroCorreo(ByVal correo As String, ByVal nomPrograma As String)

        Dim tipoPrograma As String = ""
        If nomPrograma.ToLower.Contains("bazar") Then
            tipoPrograma = "10"
        ElseIf nomPrograma.ToLower.Contains("combas") Then
            tipoPrograma = "1"
        Else
            tipoPrograma = "15"
        End If


        ' Builds the value list as four quoted literals: the address, the program name with quotes
        ' doubled, the type code and an empty string.
        Dim campos As String = ""

        campos = "'" & correo.Replace("'", "''") & "', "
        campos &= "'" & nomPrograma.Replace("'", "''") & "', "
        campos &= "'" & tipoPrograma & "', "
        campos &= "''"
        bd.Insert_BD_Local("Tbl_CONTACTOS_cuestionarios_Programas", campos, "")

    End Sub
    ''' <summary>
    ''' Picks the server string by program type, with esProgramaVB6 selecting the alternate one, and
    ''' returns True only if Open succeeds.
    ''' </summary>
    Public Function AbrirConexionAzure(ByRef conexion As OleDbConnection, tipoPrograma As Integer) As Boolean

        Dim da As OleDbDataAdapter
        da = Nothing
        Dim servidor As String = "Provider=SQLOLEDB;Data Source=<servidor_azure>;Initial Catalog=<base_datos>;User ID=<usuario>;Password=<contraseña>;"
        If esProgramaVB6(tipoPrograma) Then
            servidor = "Provider=SQLOLEDB;Data Source=<servidor_azure_vb6>;Initial Catalog=<base_datos>;User ID=<usuario>;Password=<contraseña>;"
        End If
        If tipoPrograma >= 60 And tipoPrograma <= 80 Then
        End If

        conexion = New OleDbConnection(servidor)
        Dim ok As Boolean = True
        Try
            conexion.Open()
        Catch ex As Exception
            MsgBox(ex.ToString)
            ok = False

        End Try


        Return ok
    End Function

    ''' <summary>
    ''' Same open-and-report pattern as AbrirConexionAzure, with a fixed server string.
    ''' </summary>
    Public Function AbrirConexionAzureAndroid(ByRef conexion As OleDbConnection) As Boolean
        Dim da As OleDbDataAdapter
        da = Nothing
        Dim servidor As String = "Provider=SQLOLEDB;Data Source=<servidor_azure_android>;Initial Catalog=<base_datos>;User ID=<usuario>;Password=<contraseña>;"
        conexion = New OleDbConnection(servidor)
        Dim ok As Boolean = True
        Try
            conexion.Open()
        Catch ex As Exception
            MsgBox(ex.ToString)
            ok = False
        End Try
        Return ok

    End Function
    ''' <summary>
    ''' Same open-and-report pattern; used by cargarDatosAzure and CargarDatosNuevoV6.
    ''' </summary>
    Public Function AbrirConexionNuevo(ByRef conexion As OleDbConnection) As Boolean
        Dim da As OleDbDataAdapter
        da = Nothing
        Dim servidor As String = "Provider=SQLOLEDB;Data Source=<servidor_nuevo>;Initial Catalog=<base_datos>;User ID=<usuario>;Password=<contraseña>;"
        conexion = New OleDbConnection(servidor)
        Dim ok As Boolean = True
        Try
            conexion.Open()
        Catch ex As Exception
            MsgBox(ex.ToString)
            ok = False

        End Try


        Return ok
    End Function

    ''' <summary>
    ''' True for program types 1–13, 15, 17, 23, 24 and 30–40; for example, 14 and 20 give False.
    ''' </summary>
    Public Function esProgramaVB6(programa As Integer) As Boolean
        Dim resultado As Boolean = False

        Select Case programa
            Case 1 To 13
                resultado = True
            Case 15
                resultado = True
            Case 17
                resultado = True
            Case 23, 24
                resultado = True
            Case 30 To 40
                resultado = True
            Case Else
                resultado = False
        End Select

        Return resultado
    End Function

    ''' <summary>
    ''' Advances the bar by one per tick and wraps from 100 back to 0, so it cycles endlessly while
    ''' a load runs.
    ''' </summary>
    Private Sub tmrEspera_Tick(sender As System.Object, e As System.EventArgs) Handles tmrEspera.Tick
        If progreso.Value = 100 Then
            progreso.Value = 0
        Else
            progreso.Value = progreso.Value + 1
        End If
    End Sub

    Private Sub frmServiciosEmailGestion_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing
        _Instance = Nothing
    End Sub
    Private Sub bt_salir_Click(sender As System.Object, e As System.EventArgs) Handles bt_salir.Click

        Me.Close()

    End Sub

    ''' <summary>
    ''' Same threaded wait pattern as btnCargarDatos_Click, running cargarDatosAntiguo.
    ''' </summary>
    Private Sub Button1_Click(sender As System.Object, e As System.EventArgs) Handles Button1.Click
        If procesando Then Exit Sub
        procesando = True
        Dim th As System.Threading.Thread
        th = New System.Threading.Thread(AddressOf cargarDatosAntiguo)
        th.Start()
        Refresh()

        frEspera.Visible = True
        tmrEspera.Enabled = True

        Dim enEjecucion As Boolean = True
        Do
            enEjecucion = th.IsAlive()
            Application.DoEvents()

            If enEjecucion = False Then
                frEspera.Visible = False
                tmrEspera.Enabled = False
                lblCargados.Text = "Correos Cargados: " & numEmail & " emails"
                lblCargados.Visible = True
                lblCargados.Refresh()
                Refresh()
            End If
        Loop While enEjecucion
        procesando = False

    End Sub

    ''' <summary>
    ''' Same threaded wait pattern, running CargarDatosNuevoV6.
    ''' </summary>
    Private Sub Button2_Click(sender As System.Object, e As System.EventArgs) Handles Button2.Click
        If procesando Then Exit Sub
        procesando = True
        Dim th As System.Threading.Thread
        th = New System.Threading.Thread(AddressOf CargarDatosNuevoV6)
        th.Start()
        Refresh()

        frEspera.Visible = True
        tmrEspera.Enabled = True

        Dim enEjecucion As Boolean = True
        Do
            enEjecucion = th.IsAlive()
            Application.DoEvents()

            If enEjecucion = False Then
                frEspera.Visible = False
                tmrEspera.Enabled = False
                lblCargados.Text = "Correos Cargados: " & numEmail & " emails"
                lblCargados.Visible = True
                lblCargados.Refresh()
                Refresh()
            End If
        Loop While enEjecucion
        procesando = False
    End Sub

    ''' <summary>
    ''' After a Yes confirmation, deletes every stored contact row whose Email_objetivo equals the
    ''' typed address; an empty text box does nothing.
    ''' </summary>
    Private Sub Button3_Click(sender As System.Object, e As System.EventArgs) Handles Button3.Click
        If txtEmail.Text.Length > 0 Then

            Dim email As String = txtEmail.Text
            Dim resp As MsgBoxResult
            resp = MsgBox("Se va a borrrar el email " & email & " se ha confirmar para que de lanze la eliminación", MsgBoxStyle.YesNo, "Confirmación")
            If resp = MsgBoxResult.Yes Then
                ' A positive return means at least one row was deleted; the text box is cleared
                ' only in that case.
                If bd.Delete_BD_Local("Tbl_CONTACTOS_cuestionarios_Programas", " Email_objetivo = '" & email.Replace("'", "''") & "'") > 0 Then
                    MsgBox("Se ha borrado el correo")
                    txtEmail.Text = ""
                Else
                    resp = MsgBox("No se ha borrado el correo")
                End If
            End If


        End If
    End Sub

    Private Sub Button4_Click(sender As System.Object, e As System.EventArgs) Handles Button4.Click
        ' Launches CorreosRepe.bat from the application folder without waiting for it.
        Process.Start(Application.StartupPath & "\\CorreosRepe.bat")
    End Sub
    Public Sub CompararEmail(ByVal correo As String)


    End Sub

    ''' <summary>
    ''' Inserta un registro de contacto contactos local Ts
    ''' </summary>
    Public Function GuardarRegistroCorreoCsv(ByVal correo As String) As Integer

        Dim tipoPrograma As String = ""
        tipoPrograma = "10"
        Dim programa As String = "Programa Solidario Demo"
        Dim campos As String = ""
        campos = "'" & correo.Replace("'", "''") & "', "
        campos &= "'" & programa & "', "
        campos &= "'" & tipoPrograma & "', "
        campos &= "''"
        Return bd.Insert_BD_Local("Tbl_CONTACTOS_cuestionarios_Programas", campos, "")

    End Function

    ''' <summary>
    ''' Reads the tenth field (index 9) of each tab- or semicolon-delimited line, cleans it and
    ''' returns the distinct valid addresses.
    ''' </summary>
    Private Function LeerEmailsFiltrados(ByVal csvPath As String) As List(Of String)
        ' HashSet para eliminar duplicados (case-insensitive)
        Dim emails As New HashSet(Of String)(StringComparer.OrdinalIgnoreCase)
        Using parser As New TextFieldParser(csvPath, System.Text.Encoding.UTF8)
            parser.TextFieldType = FileIO.FieldType.Delimited
            parser.SetDelimiters(vbTab, ";")
            parser.HasFieldsEnclosedInQuotes = True
            Dim numLinea As Integer = 0
            Do While Not parser.EndOfData
                numLinea += 1
                Dim campos As String() = parser.ReadFields()
                ' Lines with ten or fewer fields are ignored, so a short line never throws on
                ' index 9.
                If campos Is Nothing OrElse campos.Length <= 9 Then Continue Do
                Dim correo As String = If(campos(9), String.Empty).Trim()
                If String.IsNullOrWhiteSpace(correo) Then Continue Do
                Dim correoSaneado As String = SanearEmail(correo)
                ' A header line whose tenth field is not an address is dropped.
                If numLinea = 1 AndAlso Not EmailValido(correoSaneado) Then
                    Continue Do
                End If
                If EmailValido(correoSaneado) Then emails.Add(correoSaneado)
            Loop
        End Using
        Return emails.ToList()
    End Function

    ''' <summary>
    ''' Inserts each address only if it is not already in the table and returns how many rows were
    ''' actually added.
    ''' </summary>
    Private Function CargarCorreosV2(ByVal emailslist As IEnumerable(Of String)) As Integer
        Dim nuevosInsertados As Integer = 0
        Dim sql As String
        Using conn As New OleDbConnection(Conexion_New)
            conn.Open()

            ' INSERT ... SELECT ... WHERE NO EXISTE (en Access usamos alias ej en subconsulta)
            sql =
            "INSERT INTO Tbl_CONTACTOS_Cuestionarios_Programas (E_mail_objetivo, Nombre_Programa, Tipo_publicacion) " &
            "SELECT ?, ?, ? " &
            "FROM (SELECT 1 AS dummy) AS t " &
            "WHERE NOT EXISTS (SELECT 1 FROM Tbl_CONTACTOS_Cuestionarios_Programas AS c WHERE c.E_mail_objetivo = ?)"


            ' One command is reused for every address; OLE DB binds "?" markers by position, so
            ' parameter order must match the markers in the SQL.
            Using cmd As New OleDbCommand(sql, conn)
                ' Definir parámetros (mismo tipo y longitud que la columna en Access)
                Dim pEmail1 As OleDbParameter = cmd.Parameters.Add("?", OleDbType.VarWChar, 255)
                cmd.Parameters.Add("?", OleDbType.VarWChar, 255).Value = "Programa Solidario Demo"
                cmd.Parameters.Add("?", OleDbType.VarWChar, 50).Value = "10"
                cmd.Parameters.Add("?", OleDbType.VarWChar, 255)
                cmd.Parameters.Add("?", OleDbType.Integer).Value = 0 ' Estado Contactado = False
                cmd.Parameters.Add("?", OleDbType.Integer).Value = 1 ' Estado Ingresado = True
                cmd.Parameters.Add("?", OleDbType.Integer).Value = DBNull.Value ' Estado Baja = Null

                For Each email As String In emailslist

                    ' Se asigna valor del correo para la columna de insert y para la condición WHERE NOT EXISTS
                    cmd.Parameters(0).Value = email
                    cmd.Parameters(3).Value = email

                    ' Returns 0 for an address already present, so only new rows are counted and
                    ' announced with a message box.
                    Dim filas As Integer = cmd.ExecuteNonQuery()
                    If filas > 0 Then
                        MsgBox("Correo insertado: " & email & vbLf)
                        nuevosInsertados += 1
                    End If
                Next
            End Using

        End Using

        Return nuevosInsertados
    End Function

    ' Por si el correo viene con espacios o minusculas
    Private Function SanearEmail(ByVal email As String) As String
        Dim s As String = email.Trim().Trim(","c).Trim(";"c).ToLowerInvariant()
        s = System.Text.RegularExpressions.Regex.Replace(s, "^mailto:", "")
        Return s
    End Function

    ' Expresion regular para el formato estandar de un correo electronico
    'RFC5322
    Private Function EmailValido(ByVal email As String) As Boolean
        If String.IsNullOrEmpty(email) Then Return False
        ' Patrón práctico (cobertura ~90% de correos reales; ajustable)
        Dim pattern As String = "^[A-Za-z0-9`~¡!#$%&'*+/=?^_{|}\\-]+(\.[A-Za-z0-9`~¡!#$%&*+/=?^_{|}\\-]+)*@([A-Za-z0-9]([A-Za-z0-9\-]{0,61}[A-Za-z0-9])?\.)+[A-Za-z]{2,}$"
        Return System.Text.RegularExpressions.Regex.IsMatch(email, pattern)
    End Function
End Class
