' Sends an employee's written query to a remote web endpoint and reports the result on the form.
' cmdEnviar_Click checks the email, the query text and the personal data first. It then posts them
' as form fields, reads an XML reply and checks its Status attribute. Finally it reloads the query
' list through ReloadAzureQueriesAsync. RefrescarConsultasAzure wraps that same reload so it can
' be started without awaiting it.
Imports System.Collections.Specialized
Imports System.Management
Imports System.ServiceModel
Imports System.Text
Imports System.Xml.Linq
Imports System.Net
Imports System.Threading.Tasks
Imports Utilidades.BaseDatos
Imports Utilidades.ClasesComunes
Imports Utilidades.Cadenas
Imports Utilidades.Fechas
Imports Utilidades.WindowsForms
Imports Utilidades.Graficos
Imports Utilidades.Tablas
Imports System.Net.Mail

Partial Public Class frmPrincipal
    Inherits Form

    ''' <summary>
    ''' The three checks run in order: email, then a non-empty query, then personal data. Each one
    ''' exits before the button is disabled, so an early return leaves nothing to restore.
    ''' </summary>
    Private Async Function cmdEnviar_Click(sender As Object, e As EventArgs) As Task
        lblEmailNoValido.Visible = False
        Dim cEmail As String = txtEmail.Text.Trim
        Dim cConsulta As String = txtConsulta.Text.Trim
        If Not IsValidEmail(cEmail) Then
            lblEmailNoValido.Visible = True
            txtEmail.Focus()
            Exit Function
        End If
        If cConsulta.Length = 0 Then
            MessageBox.Show($"La consulta a enviar no puede estar en blanco{vbLf}Escriba su consulta en el cuadro de texto situado debajo de E-mail", "Información", MessageBoxButtons.OK, MessageBoxIcon.Information)
            txtConsulta.Focus()
            Exit Function
        End If
        Dim cNombre As String = TraerDatosPersonales().Trim
        ' The two fields are joined and trimmed, then sent under the cFechas key.
        Dim cNombreConsulta As String = (_diskName & _procedureName).Trim
        If cNombre.Length = 0 Then
            MessageBox.Show($"No se han encontrado datos personales correctamente.{vbLf}No podemos identificar el empleado que hace la consulta{vbLf}Pruebe a buscando localizando su nombre en el cuadro de Código de credencial, y antes de borrarlo pulsa en el botón de buscar", "Información", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Function
        End If
        ' The button stays disabled until the Finally block, so a second click cannot post again
        ' while a request is still pending.
        cmdEnviar.Enabled = False
        lblEstadoAzure.ForeColor = Color.FromArgb(70, 84, 102)
        lblEstadoAzure.Text = "Intentando conexión con Azure"
        Try
            ' This setting is process-wide and applies to every later connection made through
            ' ServicePointManager, not only this one.
            ServicePointManager.SecurityProtocol = SecurityProtocolType.Tls12
            Using c As New WebClient
                c.Encoding = Encoding.UTF8
                Dim nvc As NameValueCollection = New NameValueCollection
                nvc("cFechas") = cNombreConsulta
                nvc("cDatosEmpleado") = cNombre
                nvc("cOCX_Version") = _mode
                nvc("cEmail") = cEmail 'Email del empleado
                nvc("NombreFicha") = "MarcajesXML" 'Nombre del fichero almacenado en "BBDD" en Azure StorageAccount
                nvc("cConsulta") = cConsulta 'Comentario del empleado

                ' The values are posted form-urlencoded. Awaiting the call keeps the UI thread
                ' responsive while the server replies.
                Dim bResponse As Byte() = Await c.UploadValuesTaskAsync(New Uri(UrlConsultasAsistencia), "POST", nvc)
                Dim Resultado As String = Encoding.UTF8.GetString(bResponse)
                Dim resDoc As XDocument = XDocument.Parse(Resultado)
                ' A reply counts as success only when it has a root element whose Status attribute
                ' is exactly "OK". A reply that is not XML makes XDocument.Parse throw, and the
                ' general handler below catches it.
                Dim bOk As Boolean = (resDoc.Root IsNot Nothing AndAlso CStr(resDoc.Root.Attribute("Status")) = "OK")
                If Not bOk Then Throw New ApplicationException(ReadXmlErrorMessage(resDoc, "No hemos podido enviar el correo con la consulta"))
                ' If Descripcion is absent, CStr yields Nothing, which & joins as empty text.
                Dim msg As String = CStr(resDoc.Root.Attribute("Descripcion"))
                ' The query text is cleared only after a confirmed success, so a failed send keeps
                ' it for a retry.
                txtConsulta.Clear()
                lblEstadoAzure.ForeColor = Color.FromArgb(31, 122, 72)
                lblEstadoAzure.Text = "Consulta remitida a la Subdirección correctamente : " & msg & " : y será atendida cuando sea posible."
            End Using
            Await ReloadAzureQueriesAsync(True)
        Catch ew As WebException
            lblEstadoAzure.ForeColor = Color.Firebrick
            lblEstadoAzure.Text = "Problemas de conexión con Azure"
            MessageBox.Show(ReadWebExceptionMessage(ew), "Información", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        Catch ex As Exception
            lblEstadoAzure.ForeColor = Color.Firebrick
            lblEstadoAzure.Text = "No hemos podido enviar el correo con la consulta"
            MessageBox.Show(ex.Message, "Información", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        Finally
            cmdEnviar.Enabled = True
        End Try
    End Function

    ''' <summary>
    ''' This is an Async Sub, so callers start the reload without being able to await it or observe
    ''' when it finishes.
    ''' </summary>
    Private Async Sub RefrescarConsultasAzure(bForzar As Boolean)
        Await ReloadAzureQueriesAsync(bForzar)
    End Sub
End Class
