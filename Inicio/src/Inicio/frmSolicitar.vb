' Collects a requester's name, e-mail and reason, validates them, and on confirmation sends them
' with store, region, version and licence details as one query string loaded by a hidden
' WebBrowser. Afterwards it runs two database statements and shows a timer-driven progress bar
' that ends by revealing closing labels. The field resp is shared: the radio-button handler writes
' it and Enviar reads it. Enviar runs to the end before the progress bar appears, so all database
' work and the navigation start happen first.
Imports System.Globalization
Imports System.Web
Imports Licensing
Imports Redimensionar
Namespace Inicio
Public Class frmSolicitar

    Dim IDLic As String
    ''' <summary>
    ''' Created in the constructor, so it already exists when the Load handler reads its bar colour.
    ''' </summary>
    Dim objConfigRegional As Colorear
    ' El tipo que vamos a cambiar
    Dim resp As String = ""

    Public Sub New(Optional ByVal id As String = "")

        ' Ids of five characters or fewer, including the default empty string, leave IDLic unset;
        ' Enviar overwrites it anyway before using it.
        If id.Length > 5 Then IDLic = id

        ' Llamada necesaria para el diseñador.
        InitializeComponent()

        ' Agregue cualquier inicialización después de la llamada a InitializeComponent().
        Dim r As New Redimensionar.Redimensionar
        ' Runs after InitializeComponent because it resizes controls that must already exist,
        ' scaling from the design size to the primary screen's working area.
        r.CambiarTamaño(Me, Me.Width, Me.Height, Screen.PrimaryScreen.WorkingArea.Width, Screen.PrimaryScreen.WorkingArea.Height)

        objConfigRegional = New Colorear(StartupModule.Connection, StartupModule.ProductCode, StartupModule.ProcessorId)
        objConfigRegional.ColorearFormulario(Me)

        txtEmail.BackColor = Color.Yellow
        txtNombre.BackColor = Color.Yellow

    End Sub

    Private Sub cmd_Salir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd_Salir.Click
        Me.Close()

    End Sub

    Private Sub txt_Funotfocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _
    txtAutorizacion.LostFocus, txtEmail.LostFocus, txtNombre.LostFocus
        ' sender is late-bound; txtAutorizacion returns to the window colour on leaving, while
        ' name and e-mail stay yellow.
        sender.BackColor = If(sender Is txtAutorizacion, System.Drawing.SystemColors.Window, System.Drawing.Color.Yellow)
    End Sub

    Private Sub txt_Fungotfocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _
    txtAutorizacion.GotFocus, txtEmail.GotFocus, txtNombre.GotFocus
        Dim txtDentro As TextBox = DirectCast(sender, TextBox)
        txtDentro.BackColor = System.Drawing.Color.Yellow
        txtDentro.SelectAll()
    End Sub

    Private Sub cmdEnvio_Click(sender As Object, e As EventArgs) Handles cmdEnvio.Click

        ' Validamos los datos:
        If ValidarCampos() = True Then

            ' Iniciamos la privada que genera el correo:
            iniciarMail()
            ' Mostramos la barra de progreso:
            frEspera.Visible = True
            ' The wait panel is aligned with the send button, then moved 50 pixels above it.
            frEspera.Location = cmdEnvio.Location
            frEspera.Top = cmdEnvio.Top - 50
            tmrEspera.Enabled = True

        End If
    End Sub

    ''' <summary>
    ''' Checks the name first and then the e-mail, stopping at the first failure; it warns the user
    ''' and focuses that field, so True means both passed.
    ''' </summary>
    Function ValidarCampos() As Boolean
        Dim resp As Boolean = False
        If txtNombre.Text <> "" Then
            If validarEmail(txtEmail.Text) Then
                resp = True
            Else
                MsgBox("Revise la dirección de correo.", MsgBoxStyle.Exclamation, "Datos Incompletos")
                txtEmail.Focus()
            End If
        Else
            MsgBox("Tiene que poner su nombre.", MsgBoxStyle.Exclamation, "Datos Incompletos")
            txtNombre.Focus()
        End If
        Return resp
    End Function

    Private Function validarEmail(ByVal email As String) As Boolean
        Dim resp As Boolean = False

        If email <> "" Then
            If InStr(1, email, "@") > 0 Then
                If InStr(InStr(1, email, "@"), email, ".") > 0 Then
                    resp = True
                End If
            End If
        End If

        Return resp
    End Function

    Private Sub iniciarMail()
        Enviar()
    End Sub

    Public Sub Enviar()
        Dim errorCorreo As String = ""
        Dim paramStub(10) As String
        Dim valorStub(10) As String
        Dim util As New Utilidades.Utilidades1(StartupModule.Connection, StartupModule.ProductCode, TrialLicense.KeyPart, TrialLicense.Mode, AppInfo.StartupDirectory)
        Dim quelic As Integer = util.ObtenerTipoLic()
        Dim nombreTienda As String = ""
        Dim paisinfo As String
        Dim CadenaNT As String = "Select TN_Nombre From Tiendas Where TN_Clave= 1"
        Dim comNT As New OleDb.OleDbCommand(CadenaNT, StartupModule.Connection)
        ' The store name comes from the row with TN_Clave 1; if there is no row it stays empty.
        Dim drNT As OleDb.OleDbDataReader = comNT.ExecuteReader

        If drNT.Read Then
            nombreTienda = drNT(0)
        End If

        drNT.Close()
        comNT.Dispose()

        paisinfo = RegionInfo.CurrentRegion.ToString

        Dim linkActualizaciones As String = CompVersionDispo()
        Dim nombrePrograma As String
        Dim ver_ As String
        Dim mensajeFinal As String
        Dim enviado As Boolean

        ' If the first version lookup returns only whitespace, connection and update-check objects
        ' are built and the lookup runs once more; if it is still blank, the link stays empty.
        If Trim(linkActualizaciones).Length = 0 Then
            Dim ConexBD As New ConexionBD.ConexionBD(StartupModule.Connection, ClienteLc, ModuloLc)
            util.procAzure = TrialLicense.DatabaseSuffix
            Dim ba As New Buscar_Actualizaciones.CompruebaAz(ConexBD, util, "")

            linkActualizaciones = CompVersionDispo()
        End If

        ' Replaces any id passed to the constructor with the version text plus a fixed suffix.
        IDLic = linkActualizaciones & StringTable.ReadEncodedString(21542)

        nombrePrograma = IIf(PROGRAMADEDICADO = 1, "Asistencia Personal para ERP", "Gestion Completa de Peluquerias y Salones de Belleza")

        If Aplicacion.Contains("PT") Then
            nombrePrograma = "ERP"
        End If

        ' resp holds the text of the last radio button handled; the free-text box replaces it when
        ' "Otros" is checked, and it stays empty if no button ever changed.
        If rbOtros.Checked Then
            resp = txtOtros.Text
        End If

        ver_ = "<br> Versión: "
        mensajeFinal = "Se dispone a enviar el siguiente mensaje en nombre del cliente:" + "<br><br> Id: " & CStr(GetLastRequestId())

        ' Dim (10) gives eleven slots, 0 to 10, and all are filled; PasaUnfichpar pairs name and
        ' value by index, so both arrays must stay aligned.
        paramStub(0) = "nombrecliente"
        valorStub(0) = StartupModule.ProductCode

        paramStub(1) = "nombreAplicacion"
        valorStub(1) = TrialLicense.KeyPart

        paramStub(2) = "nombretienda"
        valorStub(2) = nombreTienda

        paramStub(3) = "streemail"
        valorStub(3) = txtNombre.Text

        paramStub(4) = "temaok"
        valorStub(4) = txtEmail.Text

        paramStub(5) = "from"
        valorStub(5) = ver_ + mensajeFinal

        paramStub(6) = "stree"
        valorStub(6) = paisinfo + "   " + resp

        paramStub(7) = "subject"
        valorStub(7) = nombrePrograma

        paramStub(8) = StringTable.ReadEncodedString(21841)
        valorStub(8) = IDLic

        paramStub(9) = "tl"
        ' The integer licence type is joined straight to the text, e.g. type 2 with an empty
        ' customer result gives "2Version: ".
        valorStub(9) = quelic & "Version: " & GetCustomerName()

        paramStub(10) = "tstreaa"
        ' ToShortDateString follows the current culture's date format.
        valorStub(10) = System.DateTime.Now.ToShortDateString

        enviado = PasaUnfichpar("enviarcorreoacliente",
                  paramStub,
                  valorStub,
                  errorCorreo)

        Desactivar()

    End Sub
    ''' <summary>
    ''' Metodo para obtener la Id de la tienda, la que ha generado el servicio
    ''' </summary>
    Friend Function GetLastRequestId() As Long

        Dim resp As Long = 0
        Dim id As String = StringTable.ReadEncodedString(21987)
        Dim filtro As String = ""

        ' The filter is added only for a positive client id, and the store condition only when the
        ' store id is also positive; a missing row or null Id gives 0.
        If StartupModule.Database.idCliente > 0 Then
            filtro = StringTable.ReadEncodedString(2936) + CStr(StartupModule.Database.idCliente)

            If StartupModule.Database.tienda > 0 Then
                filtro += " and id=" + CStr(StartupModule.Database.tienda)
            End If
        End If

        Dim dr As OleDb.OleDbDataReader = StartupModule.Database.ConsultaBD(id + filtro)
        If dr.Read = True Then
            If IsDBNull(dr("Id")) = False Then
                resp = dr("Id")
            End If
        End If

        dr.Close()

        Return resp
    End Function

    ''' <summary>
    ''' Reads the Versionnueva column and returns it behind a fixed prefix, or an empty string when
    ''' there is no row or the value is null.
    ''' </summary>
    Friend Function GetCustomerName() As String
        Dim resp As String = ""
        Dim sql As String = StringTable.ReadEncodedString(22123) & StartupModule.ProductCode & TrialLicense.DatabaseSuffix & StringTable.ReadEncodedString(65)

        Dim cmd As New OleDb.OleDbCommand(sql, StartupModule.Connection)
        Dim dr As OleDb.OleDbDataReader = cmd.ExecuteReader

        If dr.Read = True Then
            If IsDBNull(dr("Versionnueva")) = False Then
                resp = StringTable.ReadEncodedString(22267) & dr("Versionnueva")
            End If
        End If
        dr.Close()

        Return resp
    End Function

    ''' <summary>
    ''' Tries a first query and, only if its result is null, missing or whitespace, a second one;
    ''' both queries embed ProductCode and DatabaseSuffix between fixed fragments.
    ''' </summary>
    Private Function CompVersionDispo() As String
        Dim resp As String = ""
        Dim CmbVersionDispo As String = ""
        CmbVersionDispo = StringTable.ReadEncodedString(22282) & StartupModule.ProductCode & TrialLicense.DatabaseSuffix & StringTable.ReadEncodedString(65)

        Dim cmd As OleDb.OleDbCommand
        cmd = New OleDb.OleDbCommand(CmbVersionDispo, StartupModule.Connection)
        Dim dr As OleDb.OleDbDataReader = cmd.ExecuteReader

        If dr.Read = True Then
            resp = IIf(IsDBNull(dr("Versionnueva")), "", dr("Versionnueva"))
        End If
        dr.Close()

        If Trim(resp).Length = 0 Then
            CmbVersionDispo = StringTable.ReadEncodedString(22428) & StartupModule.ProductCode & TrialLicense.DatabaseSuffix & StringTable.ReadEncodedString(65)
            cmd = New OleDb.OleDbCommand(CmbVersionDispo, StartupModule.Connection)
            dr = cmd.ExecuteReader

            If dr.Read = True Then
                resp = IIf(IsDBNull(dr("Versionnueva")), "", dr("Versionnueva"))
            End If
            dr.Close()
        End If

        Return resp
    End Function

    Private Function PasaUnfichpar(ByVal direccion As String, ByVal parametros() As String, ByVal valores() As String, ByRef errorCorreo As String) As Boolean
        Dim resultado As Boolean = False

        ' An empty array skips everything, and no request is made.
        If parametros.Length > 0 Then
            Dim cadena As String = ""
            Dim url As String
            Dim navegador As WebBrowser

            For i As Long = 0 To parametros.Length - 1
                ' Only the values are URL-encoded; the names go in as they are, with a fixed
                ' separator between pairs but none after the last.
                cadena = cadena & parametros(i) & StringTable.ReadEncodedString(22574) & HttpUtility.UrlEncode(valores(i))
                If i < parametros.Length - 1 Then cadena += StringTable.ReadEncodedString(10318)
            Next

            ' The address is joined directly to the pair string.
            url = direccion & cadena
            navegador = New WebBrowser()
            ' The browser is never placed on the form; it disposes itself once its document
            ' finishes loading, and Navigate returns before that happens.
            AddHandler navegador.DocumentCompleted, Sub(s As Object, ev As WebBrowserDocumentCompletedEventArgs) DirectCast(s, WebBrowser).Dispose()
            navegador.Navigate(url)
        End If

        Return resultado
    End Function

    Private Sub txt_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtNombre.TextChanged

    End Sub

    Private Sub tmrEspera_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrEspera.Tick

        ' Rises by one per tick, so from 0 the finish branch runs on the hundredth tick; resetting
        ' to 0 lets a later send start over.
        pgEspera.Value = pgEspera.Value + 1
        If pgEspera.Value = 100 Then
            ' Salto al final:
            tmrEspera.Enabled = False
            pgEspera.Visible = False
            pgEspera.Value = 0
            Label5.Visible = True
            lblFin.Visible = True
            lblinfo.Visible = True

        End If

    End Sub
    Private Sub Panel1_Paint(sender As Object, e As PaintEventArgs) Handles Panel1.Paint
    End Sub
    Private Sub labeN_Paint(sender As Object, e As PaintEventArgs) Handles Label4.Paint, _
                                                        Label3.Paint, _
                                                        Label2.Paint, _
                                                        Label1.Paint
        ' sender is late-bound; the four labels get these colours on every repaint.
        sender.BackColor = Color.Transparent
        sender.ForeColor = Color.Black
    End Sub

    ''' <summary>
    ''' Runs two non-query statements against the product's table; the second embeds today's
    ''' culture-formatted short date.
    ''' </summary>
    Private Sub Desactivar()
        Dim sql As String = StringTable.ReadEncodedString(22596) & StartupModule.ProductCode & TrialLicense.DatabaseSuffix & StringTable.ReadEncodedString(65)

        Dim cmd As OleDb.OleDbCommand
        cmd = New OleDb.OleDbCommand(sql, StartupModule.Connection)
        Dim i = cmd.ExecuteNonQuery

        sql = StringTable.ReadEncodedString(22760) & System.DateTime.Now.ToShortDateString & StringTable.ReadEncodedString(22924) & StartupModule.ProductCode & TrialLicense.DatabaseSuffix & StringTable.ReadEncodedString(22931)

        cmd = New OleDb.OleDbCommand(sql, StartupModule.Connection)

        i = cmd.ExecuteNonQuery

    End Sub

    Private Sub txt_texto(sender As Object, e As EventArgs) Handles txtEmail.TextChanged

    End Sub

    Private Sub ImagenTitulo_Click(sender As Object, e As EventArgs) Handles ImagenTitulo.Click
        ' Opens as a modal dialog built from the product code and processor id.
        Dim f As New PasswordForm(StartupModule.ProductCode, StartupModule.ProcessorId)

        Dim result As DialogResult = f.ShowDialog()

    End Sub
    Private Sub frmSolicitar_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.BackColor = objConfigRegional.ObtenerColor_Barras
    End Sub

    ''' <summary>
    ''' CheckedChanged fires for the button losing the check as well as the one gaining it, so resp
    ''' ends with the text of whichever fires last.
    ''' </summary>
    Private Sub rbOtros_CheckedChanged(sender As Object, e As EventArgs) Handles rbOtros.CheckedChanged, rbCambioFormateo.CheckedChanged, rbRenovacion.CheckedChanged, rbNuevaCompra.CheckedChanged
        If rbOtros.Checked = True Then
            txtOtros.Visible = True
        Else
            txtOtros.Visible = False
            resp = sender.text
        End If
    End Sub
End Class
End Namespace
