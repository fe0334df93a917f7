' Event handlers for the settings form's help buttons, option controls and check dialogs. Help
' buttons show a fixed message box or open a web page. The region, mode and checkbox controls
' write the current settings through Guardar, but only while the shared flag desbloqueo is True.
' The tax check picks a checker in FuncionesComunes from the text of Principal.tipo_programa and
' writes the outcome to lblComprobacion. It runs again after the activation dialog closes, so the
' label reflects whatever that dialog changed.
Imports System.ServiceModel
Imports System.Windows.Forms.AxHost
Imports System.Drawing.Printing
Imports Microsoft.Win32
Imports System.Security.AccessControl
Imports System.Security.Principal
Imports ComprobacionQR
Partial Public Class frmDatosVF
    Inherits System.Windows.Forms.Form



    ''' <summary>
    ''' Only shows a fixed path as information; nothing on disk is checked or changed.
    ''' </summary>
    Private Sub cmdLocal_Click(sender As Object, e As EventArgs) Handles cmdLocal.Click
        Dim mens As String
        mens = "La ruta indicada es: C:\Archivos de programa\Alvatec\Facturación"
        MsgBox(mens, vbInformation, Principal.titulo)
    End Sub


    Private Sub cmdNomCert_Click(sender As Object, e As EventArgs) Handles cmdNomCert.Click
        Dim mens As String
        mens = "Este es el nombre del certificado que facilita la Agencia Tributaria o los representantes oficiales de la Agencia dentro del certificado electrónico XADES"
        MsgBox(mens, vbInformation, Principal.titulo)
    End Sub

    Private Sub cmdClaveCert_Click(sender As Object, e As EventArgs) Handles cmdClaveCert.Click
        Dim mens As String
        mens = "Es la clave que viene facilitada en el sobre que adquirimos en la propia Agencia Tributaria, es la clave del Certificando PLUS"
        MsgBox(mens, vbInformation, Principal.titulo)
    End Sub

    ''' <summary>
    ''' Passes the page address to Process.Start; cmdOffline below does the same for the offline
    ''' page.
    ''' </summary>
    Private Sub cmdOnline_Click(sender As Object, e As EventArgs) Handles cmdOnline.Click
        Process.Start("https://www.agenciatributaria.es/AEAT.internet/Inicio/Foros_/Factura_electronica/Verifactu.shtml")
    End Sub

    Private Sub cmdOffline_Click(sender As Object, e As EventArgs) Handles cmdOffline.Click
        Process.Start("https://www.agenciatributaria.es/AEAT.internet/Inicio/Foros_/Factura_electronica/Factura_verificable_fuera_de_linea.shtml")
    End Sub


    ''' <summary>
    ''' WinForms raises CheckedChanged both when a radio becomes checked and when it becomes
    ''' unchecked. If these radios share a container, one click raises two handlers, and Guardar may
    ''' run twice while desbloqueo is True.
    ''' </summary>
    Private Sub rbCanarias_CheckedChanged(sender As Object, e As EventArgs) Handles rbCanarias.CheckedChanged
        If desbloqueo Then
            Guardar()
        End If

    End Sub

    Private Sub rbPeninsula_CheckedChanged(sender As Object, e As EventArgs) Handles rbPeninsula.CheckedChanged
        If desbloqueo Then
            Guardar()
        End If
    End Sub

    Private Sub rbOnline_CheckedChanged(sender As Object, e As EventArgs) Handles rbOnline.CheckedChanged
        If desbloqueo Then
            Guardar()
        End If
    End Sub

    Private Sub rbOffLine_CheckedChanged(sender As Object, e As EventArgs) Handles rbOffLine.CheckedChanged
        If desbloqueo Then
            Guardar()
        End If
    End Sub


    ''' <summary>
    ''' Handler wired to Button21.Click with no body.
    ''' </summary>
    Private Sub Button21_Click(sender As Object, e As EventArgs) Handles Button21.Click

    End Sub

    Private Sub cmdUbicacion_Click(sender As Object, e As EventArgs) Handles cmdUbicacion.Click
        Dim mens As String
        mens = "Esta carpeta tendrá la información de las facturas generadas por el sistema"
        MsgBox(mens, vbInformation, Principal.titulo)
    End Sub

    Private Sub cmdModoUso_Click(sender As Object, e As EventArgs) Handles cmdModoUso.Click
        Dim Mens As String
        Mens = "Es estandar en todos los establecimientos, nunca debe ser offline de forma general"
        MsgBox(Mens, vbInformation, Principal.titulo)


    End Sub


    ''' <summary>
    ''' Opens the activation dialog modally at the origin with a 750x550 size. It passes the
    ''' database connection, the disk and processor identifiers, the authentication string, the
    ''' Canarias flag, a literal True and the Melilla flag.
    ''' </summary>
    Private Sub cmdComprobar_Click(sender As Object, e As EventArgs) Handles cmdComprobar.Click


        Dim Location As Point = New Point(0, 0)
        Dim Size As Size = New Size(750, 550)
        Dim ventana = New frmActivarVF(Principal.bd._conexion, Principal.disco_num, Principal.procesador, Principal.cadenaautenthisdll, Location, Size, rbCanarias.Checked, True, rbMelilla.Checked)


        ' ShowDialog does not dispose the form when it closes, so Dispose follows explicitly. The
        ' tax check then reruns so the label matches any changes made inside the dialog.
        ventana.ShowDialog()
        ventana.Dispose()
        resultadoComprobacionImpuestos()
    End Sub

    ''' <summary>
    ''' Starts as True, then takes the result of exactly one checker. Matching works on the
    ''' lowercased program type with non-short-circuit Or, so every Contains runs. If tipo_programa
    ''' is Nothing the first ToLower throws. The hospitality test comes first, so a type containing
    ''' both words takes that branch. For example, "HostelerPlus" becomes "hostelerplus" and matches
    ''' only the third test. A type matching neither group goes to the TPV checker, which also
    ''' receives the raw type string.
    ''' </summary>
    Public Function ComprobarImpuestos() As Boolean
        ComprobarImpuestos = True
        'tener en cuenta el function, porque si cambian de programa que no controle el impuesto, no me digan que la culpa es de la facturación
        If Principal.tipo_programa.ToLower.Contains("hosteleria") Or Principal.tipo_programa.ToLower.Contains("hostelería") Or Principal.tipo_programa.ToLower.Contains("hostelerplus") Then
            ComprobarImpuestos = FuncionesComunes.comprobarImpuestosHosteleria(Principal.bd, rbCanarias.Checked, rbMelilla.Checked)
        ElseIf Principal.tipo_programa.ToLower.Contains("facturacion") Or Principal.tipo_programa.ToLower.Contains("facturación") Or Principal.tipo_programa.ToLower.Contains("facturacionplus") Then
            ComprobarImpuestos = FuncionesComunes.comprobarImpuestosFacturacion(Principal.bd, rbCanarias.Checked, rbMelilla.Checked)
        Else
            ComprobarImpuestos = FuncionesComunes.comprobarImpuestosTPV(Principal.bd, Principal.tipo_programa, rbCanarias.Checked, rbMelilla.Checked)
        End If


    End Function

    ''' <summary>
    ''' Turns the Boolean from ComprobarImpuestos into one of two fixed label texts. It runs after
    ''' the activation dialog and can be called from elsewhere since it is Public.
    ''' </summary>
    Public Sub resultadoComprobacionImpuestos()

        If ComprobarImpuestos() Then
            lblComprobacion.Text = "Los impuestos se ajustan a la configuración"
        Else
            lblComprobacion.Text = "Revisar los impuestos de la impresora, los aplicados a las familias"

        End If
    End Sub

    Private Sub cmdEmpresa_Click(sender As Object, e As EventArgs) Handles cmdEmpresa.Click
        MsgBox("Se facilitar el nombre de la empresa que coincida con NIF de la empresa que comunicamos", MsgBoxStyle.Information, "VERI*FACTU")
    End Sub


    Private Sub cmdAutonomo_Click(sender As Object, e As EventArgs) Handles cmdAutonomo.Click
        MsgBox("Si somos autónomos, nombre y apellidos que se corresponden con el NIF del DNI", MsgBoxStyle.Information, "VERI*FACTU")
    End Sub

    Private Sub cmdComprobarImpuestos_Click(sender As Object, e As EventArgs) Handles cmdComprobarImpuestos.Click
        MsgBox("De esta manera se comprueban los impuestos establecidos en el cliente y nos copiamos los impuestos de la impresora a las familias (s/factura)", MsgBoxStyle.Information, "VERI*FACTU")
    End Sub

    Private Sub Button4_Click(sender As Object, e As EventArgs) Handles Button4.Click
        MsgBox("Mediante la actualización del motor de base de datos", MsgBoxStyle.Information, "VERI*FACTU")
    End Sub


    ''' <summary>
    ''' Same save rule as the radio buttons: nothing is persisted while desbloqueo is False.
    ''' </summary>
    Private Sub CheckBox1_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox1.CheckedChanged

        If desbloqueo Then
            Guardar()
        End If

    End Sub



    ''' <summary>
    ''' The order of tests matters: "HOSTELERIAPLUS" already contains "HOSTELERIA", so the first
    ''' Contains decides that case. Any type matching neither group opens the generic configuration
    ''' section.
    ''' </summary>
    Private Sub cmdAyudaConfigurar_Click(sender As Object, e As EventArgs) Handles cmdAyudaConfigurar.Click
        ' Matching uses ToUpper here and ToLower in ComprobarImpuestos. The Facturación branch
        ' below matches both the accented and unaccented spellings.
        If Principal.tipo_programa.ToUpper.Contains("HOSTELERIA") Or Principal.tipo_programa.ToUpper.Contains("HOSTELERÍA") Or Principal.tipo_programa.ToUpper.Contains("HOSTELERIAPLUS") Then
            Dim link As String = "https://facturacion.alvatec.es/wiki/index.php/Verifactu#Configurar_el_sistema_Hostelr.C3.ADa_VeriFactu"
            Process.Start(link)
        ElseIf Principal.tipo_programa.ToUpper.Contains("FACTURACION") Or Principal.tipo_programa.ToUpper.Contains("FACTURACIÓN") Then
            Dim link As String = "https://facturacion.alvatec.es/wiki/index.php/Verifactu#Configurar_el_sistema_Facturaci.C3.B3n_Plus_VeriFactu"
            Process.Start(link)
        Else
            Dim link As String = "https://facturacion.alvatec.es/wiki/index.php/Verifactu#Configurar_el_sistema_VeriFactu"
            Process.Start(link)

        End If


    End Sub

    ''' <summary>
    ''' Shows the current contents of txtClaveCert in a message box, and does nothing when the box
    ''' is empty.
    ''' </summary>
    Private Sub Button5_Click(sender As Object, e As EventArgs) Handles Button5.Click

        If txtClaveCert.Text.Length > 0 Then
            MsgBox(txtClaveCert.Text, vbInformation, "VERI*FACTU")
        End If

    End Sub

    ''' <summary>
    ''' Melilla is the third region option; its flag is passed alongside rbCanarias.Checked to the
    ''' tax checkers and the activation dialog.
    ''' </summary>
    Private Sub rbMelilla_CheckedChanged(sender As Object, e As EventArgs) Handles rbMelilla.CheckedChanged
        If desbloqueo Then
            Guardar()
        End If

    End Sub

    ''' <summary>
    ''' Opens the certificate dialog modally at the origin with a 584x400 size. It passes the
    ''' certificate name and key as currently typed, so unsaved edits are used. This call uses
    ''' Principal.con, unlike cmdComprobar, which uses Principal.bd._conexion. The dialog is
    ''' disposed after it closes.
    ''' </summary>
    Private Sub cmdDatosCertificado_Click(sender As Object, e As EventArgs) Handles cmdDatosCertificado.Click
        Dim nom_certificado = txtNomCertificado.Text
        Dim Location As Point = New Point(0, 0)
        Dim Size As Size = New Size(584, 400)
        Dim ventana = New frmDatosCertificado(Principal.con, Principal.disco_num, Principal.procesador, Principal.cadenaautenthisdll, Location, Size, nom_certificado, txtClaveCert.Text, False)

        ventana.ShowDialog()
        ventana.Dispose()


    End Sub

End Class
