' Collects a company name and email, checks them, and sends a licence request to a registration
' web service as a GET query, then records the request in the database. Submitting runs
' validation, then Enviar, which reads licence and user values through the shared
' NumberGenerator.Connection, builds eleven key/value pairs and passes them to Envio. Enviar then
' calls add_Solicitudes. The wait panel and timer start only after Enviar returns, because the web
' request blocks the UI thread until the server answers. The remaining handlers keep input boxes
' yellow and paint the panel and labels.
#Region " Imports "

Imports ConexionBD
Imports System.Data.OleDb
Imports System.Net
Imports System.web
Imports Buscar_Actualizaciones
Imports Embedded

Imports Redimensionar

#End Region

Public Class frmSolicitar

#Region " -- Declaraciones -- "

#End Region

#Region " - Al iniciar ventana - "

    ''' <summary>
    ''' Identifier sent as key9; set by the constructor, but Enviar overwrites it before sending, so
    ''' the constructor's value never reaches the server.
    ''' </summary>
    Private id_key As String

    ''' <summary>
    ''' An id longer than four characters is kept as given; shorter or empty ids, including the
    ''' default "", get a generated record number instead.
    ''' </summary>
    Public Sub New(Optional ByVal id As String = "")
        If id.Length > 4 Then
            id_key = id
        Else

            id_key = NumberGenerator.FormatRecord(NumberGenerator.ActiveMode, NumberGenerator.ProcessCode, NumberGenerator.UnitCode, NumberGenerator.Connection)
        End If

        ' Llamada necesaria para Diseñador.
        InitializeComponent()

        ' Agregue cualquier inicialización después de la llamada a InitializeComponent().
        Dim re As New Redimensionar.Redimensionar

        ' Scales the form from its designed size to the primary screen's working area, so it must
        ' run after InitializeComponent has created the controls.
        re.CambiarTamaño(Me, Me.Width, Me.Height, Windows.Forms.Screen.PrimaryScreen.WorkingArea.Width, Screen.PrimaryScreen.WorkingArea.Height)

        txtEmail.BackColor = Color.Yellow

        txtNombre.BackColor = Color.Yellow
    End Sub

#End Region

#Region " - Al cerrar ventana - "

    Private Sub cmd_Salir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd_Salir.Click
        Me.Close()
    End Sub

#End Region

#Region "Declaraciones Locales"

    Private Sub LimpiarTextBoxColor(ByVal sender As Object, ByVal e As EventArgs) Handles _
        txtNombre.GotFocus, _
        txtEmail.GotFocus, _
        txtAutorizacion.GotFocus
        ' Selecting all text means typing replaces the previous entry instead of appending to it.
        Dim _TextBox = CType(sender, TextBox)
        _TextBox.BackColor = Color.Yellow
        _TextBox.SelectAll()
    End Sub

    Private Sub PonerColor(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtNombre.LostFocus, txtEmail.LostFocus, txtAutorizacion.LostFocus
        ' Late-bound access on sender; it works for the three text boxes wired here because each
        ' has a BackColor property.
        sender.BackColor = Color.Yellow
    End Sub
#End Region

#Region "Envio de Solicitud de Licencia"
    Private Sub cmdEnvio_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdEnvio.Click
        ' Nothing is sent and no wait panel appears unless both the name and email checks pass.
        If Not ValidarCampos() Then
            Exit Sub
        End If
        EnvioSolicitud()
        frEspera.Visible = True

        frEspera.Location = cmdEnvio.Location

        ' Puts the wait frame 200 pixels above the send button, keeping the button's horizontal
        ' position.
        frEspera.Top = cmdEnvio.Top - 200

        ' Each tick advances the progress bar by one; see tmrEspera_Tick.
        tmrEspera.Enabled = True
    End Sub
    ''' <summary>
    ''' Name is checked before email, so with both invalid only the name message appears; focus
    ''' moves to the box that failed.
    ''' </summary>
    Public Function ValidarCampos() As Boolean
        Dim valcor As Boolean = False
        If txtNombre.Text <> "" Then
            If ComprobarEmail(txtEmail.Text) = False Then
                MsgBox("la dirección de email, no es válida", MsgBoxStyle.Exclamation, "")
                txtEmail.Focus()
            Else
                valcor = True
            End If
        Else
            MsgBox("Falta poner el nombre corporativo", MsgBoxStyle.Exclamation, "Faltan Datos")
            txtNombre.Focus()
        End If
        Return valcor
    End Function
    Private Function ComprobarEmail(ByVal strEmail As String) As Boolean
        Dim valcor As Boolean = False
        If strEmail <> "" Then
            If InStr(1, strEmail, "@") > 0 Then
                If InStr(InStr(1, strEmail, "@"), strEmail, ".") > 0 Then
                    valcor = True
                End If
            End If
        End If
        Return valcor
    End Function

    Private Sub EnvioSolicitud()
        Call Enviar()
    End Sub

    Public Sub Enviar()
        Dim mensaje As String = ""
        Dim datos_mensaje(20) As String
        Dim datos_valores(20) As String
        '*************************************************************************************
        'Objetivo: Enviar un mensaje para que se pongan datos del cliente.
        '          se va a plantear una peticion al servidor para enviar el mensaje
        '*************************************************************************************
        Dim util As New Utilidades.Utilidades1(NumberGenerator.Connection, NumberGenerator.ProcessCode, NumberGenerator.UnitCode, NumberGenerator.ActiveMode, Application.StartupPath)

        Dim tipoLic As Integer = util.ObtenerTipoLic()


        Dim numLic As String = ""


        Dim sSQL As String = "select codigoEmpresa from licencia"
        Dim ocmdLic As OleDb.OleDbCommand = New OleDbCommand(sSQL, NumberGenerator.Connection)
        Dim oDR As OleDb.OleDbDataReader = ocmdLic.ExecuteReader
        ' Only the first row is used; with no rows the licence code stays "".
        If oDR.Read Then
            numLic = oDR(0)

        End If
        oDR.Close()
        ocmdLic.Dispose()


        ' Region name of the current culture, e.g. "ES".
        Dim vpais As String = System.Globalization.RegionInfo.CurrentRegion.ToString

        Dim vusu As String = ObtenerUsuariosmsFile()

        ' If no user id is found, it is read once more after constructing CompruebaAz with a fresh
        ' ConexionBD and ReferenceText as procAzure.
        If Trim(vusu).Length = 0 Then

            Dim cBD As New ConexionBD.ConexionBD(NumberGenerator.Connection, 0, 0)

            util.procAzure = NumberGenerator.ReferenceText


            Dim bA As New Buscar_Actualizaciones.CompruebaAz(cBD, util, "")

            vusu = ObtenerUsuariosmsFile()
        End If

        Me.id_key = "Usuarios.dat" & vusu


        Dim iMac As String = "" & NumberGenerator.Suffix
        datos_mensaje(1) = "key1"
        datos_valores(1) = NumberGenerator.ProcessCode
        datos_mensaje(2) = "key2"
        datos_valores(2) = NumberGenerator.UnitCode
        datos_mensaje(3) = "key3"
        datos_valores(3) = numLic
        datos_mensaje(4) = "key4"
        datos_valores(4) = txtNombre.Text
        datos_mensaje(5) = "key5"
        datos_valores(5) = txtEmail.Text
        datos_mensaje(6) = "key6"
        datos_valores(6) = iMac
        datos_mensaje(7) = "key7"
        datos_valores(7) = vpais
        datos_mensaje(8) = "key8"
        ' Sends "1" only when ActiveMode equals "prinoTro.xml", and "2" otherwise.
        datos_valores(8) = IIf(NumberGenerator.ActiveMode = "prinoTro.xml", "1", "2")
        datos_mensaje(9) = "key9"
        datos_valores(9) = id_key
        datos_mensaje(10) = "key10"
        ' Concatenates licence type, a fixed marker and the stored value; e.g. type 2 and stored
        ' "X" give "2LicSolicitadaX".
        datos_valores(10) = CType(tipoLic, String) & "LicSolicitada" & ReadStoredValue()
        datos_mensaje(11) = "key11"
        ' Short date in the current culture's format, so the text differs between regional
        ' settings.
        datos_valores(11) = Date.Now.ToShortDateString
        ' The server's reply goes into mensaje; a failed request raises an exception here, so
        ' add_Solicitudes then does not run.
        Dim ok As Boolean = Envio(My.Settings.ServicioRegistro & "solicitudLic.php?", datos_mensaje, datos_valores, mensaje)

        add_Solicitudes()
    End Sub

    ''' <summary>
    ''' Returns "" when the command yields no row or a null iid; otherwise the first row's iid as
    ''' text.
    ''' </summary>
    Friend Function ReadStoredValue() As String
        Dim maquinaact As String = ""

        Dim sql As String = "licencia.dat" & NumberGenerator.ProcessCode & NumberGenerator.ReferenceText & "select iid from usuarios"


        Dim ocmd As New OleDb.OleDbCommand(sql, NumberGenerator.Connection)

        Dim oDR As OleDb.OleDbDataReader = ocmd.ExecuteReader

        If oDR.Read Then
            If IsDBNull(oDR("iid")) = False Then
                maquinaact = "" & oDR("iid")
            End If
        End If
        oDR.Close()
        Return maquinaact
    End Function
    Private Function ObtenerUsuariosmsFile() As String
        Dim vuser As String = ""
        Dim sql As String = ""


        ' The same command text is used for the retry below, so the second read only differs if
        ' the data changed in between.
        sql = "cusuarios.dat" & NumberGenerator.ProcessCode & NumberGenerator.ReferenceText & "select iid from usuarios"

        Dim ocmd As New OleDb.OleDbCommand(sql, NumberGenerator.Connection)

        Dim oDR As OleDb.OleDbDataReader = ocmd.ExecuteReader
        If oDR.Read Then
            ' IIf evaluates both branches, so oDR("iid") is read even when it is null; only the
            ' returned value depends on the test.
            vuser = IIf(IsDBNull(oDR("iid")) = True, "", oDR("iid"))
        End If
        oDR.Close()

        If Trim(vuser).Length = 0 Then
            sql = "cusuarios.dat" & NumberGenerator.ProcessCode & NumberGenerator.ReferenceText & "select iid from usuarios"

            ocmd = New OleDb.OleDbCommand(sql, NumberGenerator.Connection)

            oDR = ocmd.ExecuteReader
            If oDR.Read Then
                vuser = IIf(IsDBNull(oDR("iid")) = True, "", oDR("iid"))
            End If
            oDR.Close()
        End If

        Return vuser
    End Function

    ''' <summary>
    ''' Returns True only when at least one pair exists and the full response was read; pginicio
    ''' receives the response body.
    ''' </summary>
    Private Function Envio(ByVal cgi As String, ByVal vvariables() As String, ByVal vvalores() As String, ByRef pginicio As String) As Boolean
        Dim num_var As Boolean = False
        '**************************************************************************
        'Envío de variables al servidor por método GET.
        'cgi - dirección del servidor a utilizar
        'vvariables - Nombres de las variables
        'vvalores - Valores de las variables
        'pginicio - Resultados de la ejecucion
        '*************************************************************************
        Dim Cadena_Envio As String = ""
        Dim datos_mensaje() As String = vvariables
        Dim datos_valores() As String = vvalores
        If (vvariables.Length) > 0 Then
            ' Every array slot is walked from index 0, so unset slots still produce a pair.
            For i As Long = 0 To CType(vvariables.Length - 1, Integer)
                ' Values are URL-encoded but names are not; e.g. names a,b with values "x y","z"
                ' give "a=x+y&b=z".
                Cadena_Envio = Cadena_Envio & datos_mensaje(i) & "=" & HttpUtility.UrlEncode(datos_valores(i))
                If i < CType(vvariables.Length - 1, Integer) Then
                    Cadena_Envio = Cadena_Envio & "&"
                End If
            Next
            ' cgi must already end with "?" since the query is appended directly.
            Dim dirURL As String = cgi & Cadena_Envio
            Dim varWR As System.Net.WebRequest = WebRequest.Create(dirURL)
            Dim varWResp As System.Net.WebResponse = varWR.GetResponse()
            Dim munslashReader As System.IO.StreamReader = New System.IO.StreamReader(varWResp.GetResponseStream())
            Dim sHTML As String = munslashReader.ReadToEnd()
            pginicio = sHTML
            num_var = True
            munslashReader.Close()
            varWResp.Close()
        End If
        Return num_var
    End Function
#End Region

#Region "Funciones del Timer"

    Private Sub tmrEspera_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrEspera.Tick
        ' Starting from 0, the bar reaches 100 after one hundred ticks.
        pgEspera.Value += 1

        ' At 100 the timer stops and the bar is hidden and reset to 0, so a later submit starts
        ' the wait again from zero.
        If pgEspera.Value = 100 Then tmrEspera.Enabled = False : pgEspera.Visible = False : pgEspera.Value = 0 : Label5.Visible = True : lblFin.Visible = True : lblinfo.Visible = True
    End Sub
#End Region

#Region " - Dibujar bordes ventana - "

    Private Sub Panel1_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Panel1.Paint

        '-- Espacio inicial
        Dim TopOffset As Integer = 10   ' Distancia del margen superior
        Dim LeftOffset As Integer = 10  ' Distancoa del margen izquierdo

        '-- Dibujar contorno
        Dim Ancho As Integer = sender.Width
        Dim Alto As Integer = sender.Height
        Dim Color1 As System.Drawing.Color = Color.White
        Dim Color2 As System.Drawing.Color = frHijo.BackColor
        ' Vertical gradient from white at the top offset to frHijo's back colour at the bottom.
        Dim PinturaInterior As New System.Drawing.Drawing2D.LinearGradientBrush(New Point(LeftOffset, TopOffset), New Point(LeftOffset, (TopOffset + Alto)), Color1, Color2)
        ' The rectangle is the panel's full size shifted by 10 pixels, so its right and bottom
        ' parts are clipped by the panel.
        e.Graphics.FillRectangle(PinturaInterior, LeftOffset, TopOffset, Ancho, Alto)
        PinturaInterior.Dispose()

    End Sub

#End Region


#Region "Pintar Label"
    Private Sub Label1_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Label1.Paint, Label4.Paint, Label2.Paint, Label3.Paint
        ' Runs on every paint of the four labels, so colours set in the designer are overridden
        ' each time.
        sender.BackColor = Color.Transparent
        sender.ForeColor = Color.Black
    End Sub
#End Region

    ''' <summary>
    ''' Runs two non-query commands in sequence on the shared connection; the affected-row counts
    ''' are not checked.
    ''' </summary>
    Private Sub add_Solicitudes()
        Dim sSQL As String = "AddSolicitu.dat" & NumberGenerator.ProcessCode & NumberGenerator.ReferenceText & "select iid from usuarios"
        Dim ocmd As New OleDb.OleDbCommand(sSQL, NumberGenerator.Connection)
        Dim Respuesta As Integer = ocmd.ExecuteNonQuery

        ' Second command text is built from the current short date, ProcessCode and ReferenceText.
        sSQL = "" & Date.Now.ToShortDateString & "" & NumberGenerator.ProcessCode & NumberGenerator.ReferenceText & ""

        ocmd = New OleDb.OleDbCommand(sSQL, NumberGenerator.Connection)

        Respuesta = ocmd.ExecuteNonQuery
    End Sub


    Private Sub txtEmail_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtEmail.TextChanged

    End Sub

    Private Sub txtNombre_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtNombre.TextChanged

    End Sub


End Class
