' Shows the signing certificate's expiry date, holder name and DNI/NIF in a themed, resized and
' optionally translated form, and opens web pages chosen by a boolean flag. The constructor stores
' the connection and certificate file name and password, then builds the resize and colouring
' helpers and the controls. On load, ObtenerDatosCertificado opens the certificate and passes its
' name and subject through two regex helpers. Those helpers strip prefixes from the name and pick
' the ID out of the subject.
Imports System.Security.Cryptography.X509Certificates
Imports System.Text.RegularExpressions
Imports System.IO

Public Class frmDatosCertificado

    Dim CD2 As ColorearNet
    Private conn As OleDb.OleDbConnection
    Private conn_PV_Laser As OleDb.OleDbConnection
    Dim RD As RedimensionarNet

    Dim disco As String
    Dim proc As String
    Dim seccion As String
    Dim primerpais As Double
    Dim primeraprovincia As Double
    Dim nombreBD As String
    Dim idioma As String
    Dim nomCert As String
    Dim claveCert As String

    Private [IN] As IdiomasNet
    ''' <summary>
    ''' Selects which pair of web pages Button1 and Button2 open.
    ''' </summary>
    Private _esTicketBai As Boolean

    ' Nueva clase para los datos del certificado
    Public Class DatosCertificado
        ''' <summary>
        ''' Holds what ObtenerDatosCertificado returns; any field it cannot read keeps the default
        ''' set at creation.
        ''' </summary>
        Public Property FechaCaducidad As Date
        Public Property Nombre As String
        Public Property DniCif As String
        Public Property Subject As String
    End Class

    ''' <summary>
    ''' The order matters: conn must be set before obtenerNombreBD reads it, and RD and CD2 must
    ''' exist before lanzarPrincipal uses them.
    ''' </summary>
    Sub New(ByVal conexion As OleDb.OleDbConnection, ByVal disco As String, ByVal proc As String, ByVal idiomaTrad As String,
                                                     posicion As Point, tamañofORM As Size, _nomCert As String, _claveCert As String, _esTicketBai As Boolean)
        conn = conexion
        nomCert = _nomCert
        claveCert = _claveCert
        Me._esTicketBai = _esTicketBai
        Me.disco = disco
        Me.proc = proc
        seccion = Me.disco & Me.proc
        idioma = idiomaTrad

        ' Assigns the shared Principal.bd, so other code using it now works on this connection.
        Principal.bd = New ConexionNet(conn)
        nombreBD = obtenerNombreBD()

        RD = New RedimensionarNet(conn, disco, proc)
        CD2 = New ColorearNet(conn, Me.disco, Me.proc, System.Reflection.Assembly.GetExecutingAssembly().GetName().Name & "." & Me.GetType.ToString)

        lanzarPrincipal(tamañofORM, posicion)

        traducirControles()
    End Sub

    Private Sub traducirControles()
        If idioma <> "ES" Then
            [IN] = New IdiomasNet
            [IN].TraducirFormulario(conn, Me)
        End If
    End Sub

    Sub lanzarPrincipal(ByVal tamaño As Size, posicion As Point)
        ' Creates the controls. This must run before colouring, resizing, and the translation the
        ' constructor does afterwards.
        Me.InitializeComponent()

        CD2.ColorearFormulario(Me)
        RD.CambiarTamaño(Me, Me.Width, Me.Height, tamaño.Width, tamaño.Height, False)
    End Sub

    Function obtenerNombreBD() As String
        Dim nombre As String = ""

        ' Takes the file name up to its first dot. For example, a non-Jet DataSource of ventas.db
        ' gives VENTAS.
        nombre = Split(IO.Path.GetFileName(conn.DataSource), ".")(0) ' Devuelve el nombre del archivo de la Base de datos

        ' With Jet or ACE providers, the name comes from conn.Database instead.
        If LCase(conn.ConnectionString).Contains("microsoft.jet.oledb.4.0") Or LCase(conn.ConnectionString).Contains("microsoft.ace.oledb.12.0") Then
            nombre = conn.Database
        End If

        Return UCase(nombre)
    End Function

    Public Function ObtenerDatosCertificado(certPath As String, clave As String) As DatosCertificado
        Dim datos As New DatosCertificado With {.FechaCaducidad = New Date(1900, 1, 1), .Nombre = "", .DniCif = "", .Subject = ""}
        Try
            ' Resolves a relative name against the application folder.
            Dim rutaCert = IO.Path.Combine(Application.StartupPath, certPath)

            ' The password unlocks the file, and the private key goes to the current user's key
            ' store.
            Dim certificadoFirmante As New X509Certificate2(rutaCert, clave, X509KeyStorageFlags.UserKeySet)

            datos.FechaCaducidad = certificadoFirmante.NotAfter
            datos.Subject = certificadoFirmante.Subject

            Dim nombreFirmante = certificadoFirmante.GetNameInfo(X509NameType.SimpleName, False)
            datos.Nombre = Limpiar_NombreFirmante(nombreFirmante)
            datos.DniCif = Obtener_DniCif(certificadoFirmante.Subject)

            ' Releases the certificate's resources once its values have been copied.
            certificadoFirmante.Reset()
        Catch ex As Exception
            ' On any failure, the user sees the message and the defaults are returned, so the
            ' caller never gets an exception.
            MsgBox("Error obteniendo datos certificado:" & ex.Message, MsgBoxStyle.Critical)
        End Try
        Return datos
    End Function

    Private Function Obtener_DniCif(ByVal input As String) As String
        If String.IsNullOrWhiteSpace(input) Then Return ""

        ' The input is uppercased here, which is why the patterns only list capital letters.
        Dim s = input.ToUpperInvariant()

        ' Three ID shapes are accepted: three characters, a hyphen and three more; eight
        ' characters, a hyphen and one; or M or T with seven digits and an optional letter.
        Dim rxAnyId As String = "([A-Z0-9ÁÉÍÓÚÜÑ]{3}-[A-Z0-9ÁÉÍÓÚÜÑ]{3}|[A-Z0-9ÁÉÍÓÚÜÑ]{8}-[A-Z0-9ÁÉÍÓÚÜÑ]|[MT][0-9]{7}[A-Z]?)"

        ' Patterns are tried in order, and those requiring a DNI or NIF label come first. For
        ' example, in "NIF 12345678-Z" the lazy gap skips the space and the second shape captures
        ' 12345678-Z. The bare pattern is used only when no labelled ID is found.
        Dim patterns As String() = {
        "(?:DNI|NIF)[A-Z0-9ÁÉÍÓÚÜÑ.'\-\s/]*?" & rxAnyId,
        "(?:DNI|NIF)[A-Z0-9ÁÉÍÓÚÜÑ.'\-\s/]*?" & rxAnyId,
        "(?:DNI|NIF)[A-Z0-9ÁÉÍÓÚÜÑ.'\-\s/]*?[=\-]?\s*" & rxAnyId,
        rxAnyId
    }

        For Each p In patterns
            Dim m = Regex.Match(s, p, RegexOptions.IgnoreCase)
            If m.Success Then
                ' Every pattern captures the ID in a group, so this loop returns it without any
                ' DNI or NIF prefix.
                For i As Integer = m.Groups.Count - 1 To 1 Step -1
                    If m.Groups(i).Success Then
                        Return m.Groups(i).Value.ToUpperInvariant()
                    End If
                Next
                Return m.Value.ToUpperInvariant()
            End If
        Next

        Return ""
    End Function


    Private Function Limpiar_NombreFirmante(ByVal input As String) As String
        If String.IsNullOrWhiteSpace(input) Then Return ""

        Dim s = input.Trim()

        ' Removes one leading label, such as a FIRMA or SIGNATURE prefix or an AUT SUSCRIPTOR
        ' prefix. For example, "AUT SUSCRIPTOR - NOMBRE APELLIDO" becomes "NOMBRE APELLIDO".
        Dim rxPrefixes As String =
            "^(?:" &
            "(?:(?:CORPORATIVO|PERSONAL)[\s\-]+)?" &
            "(?:FIRMA|SIGNATURE)(?:\s*\(AUT\s*SUSCRIPTOR\))?(?:\s+[A-Z]+)?\s*(?:[\-,]\s*)?" &
            "|AUT\.?\s*SUSCRIPTOR\s*-\s*" &
            ")"

        s = Regex.Replace(s, rxPrefixes, "", RegexOptions.IgnoreCase)

        Return s.Trim()
    End Function

    Private Sub cmdGuardar_Click(sender As Object, e As EventArgs) Handles cmdGuardar.Click
        Me.Close()
    End Sub

    Private Sub frmDatosCertificado_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.BackColor = CD2.ObtenerColor_Barras

        ' Without both a file name and a password, the labels keep their design-time text.
        If nomCert.Length = 0 OrElse claveCert.Length = 0 Then Exit Sub

        Dim datosCertificado = ObtenerDatosCertificado(nomCert, claveCert)
        ' The expiry is shown as day/month/year.
        lblOKCaducidadCert.Text = datosCertificado.FechaCaducidad.ToString("dd/MM/yyyy")
        Label15.Text = datosCertificado.Nombre
        Label1.Text = datosCertificado.DniCif
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        ' Process.Start with a web address opens it in the default browser.
        If _esTicketBai Then
            Process.Start("https://www.gipuzkoa.eus/recepcionturticketbai/recepcionFacturas/Inicio.faces")
        Else
            Process.Start("https://facelec.regionmurcia.es/sefcar-web/Menu.action")
        End If
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        If _esTicketBai Then
            Process.Start("https://validar.ticketbai.eus/verifactu.htm")
        Else
            Process.Start("https://sede.agenciatributaria.gob.es/Sede/procedimientos/GN45.shtml")
        End If
    End Sub
End Class
