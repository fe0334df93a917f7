' Event handlers for a Windows Forms setup screen where a shop's data, tax credentials and digital
' certificate are entered. Most buttons only show fixed help text in a message box or open a modal
' info form that shares the local store `bd`. The certificate picker copies the chosen .P12/.PFX
' file into the BD folder beside the executable and keeps only its file name on the form. The
' province, self-employed, tax-user and certificate-key handlers act only while `primeraVez` is
' True, so events raised while it is False leave frames and fields untouched.
Imports System.Drawing.Imaging
Imports System.Security.AccessControl
Imports System.Web
Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports ComunicacionProsegur.wsGeneraKey
Imports System.Drawing
Imports System.Drawing.Drawing2D
Imports System.Runtime.CompilerServices

Partial Public Class frmDatosPV
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Shared gate for the change and leave handlers below; while False they return without
    ''' touching visibility, fields or validation.
    ''' </summary>
    Dim primeraVez As Boolean

#Region "Programa"

    ''' <summary>
    ''' Process.Start with a URL string opens it in the default browser.
    ''' </summary>
    Private Sub Button48_Click(sender As Object, e As EventArgs)
        ' Start the default web browser with your required url!
        Process.Start("https://ayuda.renrinex.com/716375-Datos-del-Propietario")
    End Sub

    Private Sub Button50_Click(sender As Object, e As EventArgs)
        ' Start the default web browser with your required url!
        Process.Start("https://ayuda.renrinex.com/554414-Subir-logotipo-a-sus-tickets-")
    End Sub

    ''' <summary>
    ''' Lets the user pick a certificate file and copies it into the BD folder under the startup
    ''' path. A cancelled dialog or empty name leaves the text box and the folder as they were.
    ''' </summary>
    Private Sub BtnFirmaLogo_Click(sender As Object, e As EventArgs) Handles btnSelCertificado.Click

        Dim openfile As New System.Windows.Forms.OpenFileDialog
        openfile.Title = "Seleccione el archivo del certificado digital. Normalmente tiene extensión .P12 ó .PFX"
        ' RestoreDirectory resets the process's current directory after the dialog closes, so
        ' later relative paths are not affected by where the user browsed.
        openfile.InitialDirectory = Application.StartupPath + "\BD\"
        openfile.Filter = "Archivos Certificados Digitales (*.P12;*.PFX)|*.P12;*.PFX"
        openfile.FilterIndex = 1
        openfile.RestoreDirectory = True

        If openfile.ShowDialog() = DialogResult.OK Then
            If openfile.FileName.Length() > 0 Then
                ' Only the bare file name is stored, so code reading txtNomCertificado must look
                ' for the file in the BD folder, which is why the copy below is needed.
                txtNomCertificado.Text = System.IO.Path.GetFileName(openfile.FileName)
                Dim directiooriginal As String = openfile.FileName
                Dim directiodestino As String = Application.StartupPath + "\BD\" + System.IO.Path.GetFileName(openfile.FileName)

                ' Overwrite is True, so picking a file with the same name as an earlier copy
                ' replaces that copy.
                FileIO.FileSystem.CopyFile(directiooriginal, directiodestino, True)

            End If
        End If
    End Sub

    ''' <summary>
    ''' The help form receives the same `bd` store as this form.
    ''' </summary>
    Private Sub Button52_Click(sender As Object, e As EventArgs)
        Dim ayuda As New frmAyuda(bd)
        ayuda.ShowDialog()
    End Sub

    ''' <summary>
    ''' Leaving the key field re-runs the form-wide check with True, but only while `primeraVez` is
    ''' set.
    ''' </summary>
    Private Sub txtClaveCert_Leave(sender As Object, e As EventArgs) Handles txtClaveCert.Leave
        If primeraVez Then

            Comprobar_Toda_La_Información(True)

        End If
    End Sub

    ''' <summary>
    ''' Asks for a SQL server path and stores it under RutaBD, deleting the old entry before
    ''' inserting the new one.
    ''' </summary>
    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Dim ruta As String

        ruta = InputBox("Indique la ruta de la base de datos SQL(ejemplo: server\instancia ). Si no tienes instalado el SQL indique el aliasName introducido en la configuración del SQL-Alias. Puede encontrar más información en " + COMUNICACION_SERVIDOR + ".", "", "", -1, -1)

        ' InputBox returns an empty string on Cancel as well as on blank input, so both leave the
        ' stored path unchanged and show the failure message.
        If ruta <> "" Then
            bd.Delete_BD_Local("RutaBD", "", False, "DRANERO")

            bd.Insert_BD_Local("RutaBD", ruta, "", False, "")

            MsgBox("El sistema ahora va a buscar la base de datos en: " + ruta)
        Else
            MsgBox("No se pudo cambiar la dirección de la base de datos")

        End If


    End Sub

    ''' <summary>
    ''' Shows frEmpresa only when the province text is exactly "Las Palmas"; frEpigrafe also needs
    ''' rbAutonomo. Example: "Las Palmas" with rbAutonomo unchecked shows frEmpresa and hides
    ''' frEpigrafe, while any other province hides both.
    ''' </summary>
    Private Sub txtProvincia_SelectedIndexChanged(sender As Object, e As EventArgs) Handles txtProvincia.SelectedIndexChanged

        If primeraVez Then

            If txtProvincia.Text = "Las Palmas" Then

                frEmpresa.Visible = True
                If rbAutonomo.Checked Then
                    frEpigrafe.Visible = True
                Else
                    frEpigrafe.Visible = False
                End If


            Else
                frEmpresa.Visible = False
                frEpigrafe.Visible = False

            End If

        End If


    End Sub

    ''' <summary>
    ''' Epigraph frame visibility follows the radio button directly, then the whole form is
    ''' rechecked with True.
    ''' </summary>
    Private Sub rbAutonomo_CheckedChanged(sender As Object, e As EventArgs) Handles rbAutonomo.CheckedChanged
        If primeraVez Then
            If rbAutonomo.Checked Then
                frEpigrafe.Visible = True
            Else
                frEpigrafe.Visible = False
            End If

            Comprobar_Toda_La_Información(True)

        End If
    End Sub

    Private Sub Button28_Click(sender As Object, e As EventArgs) Handles Button3.Click
        Dim frm As New frmInfoRE(bd)
        frm.ShowDialog()
        frm.Dispose()

    End Sub

    ''' <summary>
    ''' If the user equals MODO_DEMO or MODO_AUTOMATICO, the password is filled with MOSTRAR_PASS
    ''' and locked. Any other non-empty text clears and unlocks it and hides GroupBox7. Empty text
    ''' changes nothing, so a locked password stays locked until other text is typed.
    ''' </summary>
    Private Sub txtUsuarioHacienda_TextChanged(sender As Object, e As EventArgs) Handles txtUsuarioHacienda.TextChanged

        If primeraVez Then
            If txtUsuarioHacienda.Text.Length > 0 Then

                If txtUsuarioHacienda.Text = MODO_DEMO Or txtUsuarioHacienda.Text = MODO_AUTOMATICO Then
                    txtPassHacienda.Text = MOSTRAR_PASS
                    txtPassHacienda.Enabled = False

                Else
                    txtPassHacienda.Text = ""
                    GroupBox7.Visible = False
                    txtPassHacienda.Enabled = True
                End If

            End If
        End If

    End Sub

    ''' <summary>
    ''' Makes Button4 blink: each tick swaps its background between the focus colour and the normal
    ''' button colour. Any colour other than the focus colour switches to the focus colour first.
    ''' </summary>
    Private Sub tmrResalto_Tick(sender As Object, e As EventArgs) Handles tmrResalto.Tick

        If Button4.BackColor = col.ObtenerColor_Foco Then
            Button4.BackColor = col.ObtenercolorFondoBoton
        Else
            Button4.BackColor = col.ObtenerColor_Foco
        End If

    End Sub

    Private Sub Button35_Click(sender As Object, e As EventArgs)
        Dim frm As New frmInfoIva(bd, False)
        frm.ShowDialog()
    End Sub

    ''' <summary>
    ''' After a Yes answer, deletes the Datos_Comercio data and calls PantallaInicial to go back to
    ''' the starting screen. No leaves everything as it is.
    ''' </summary>
    Private Sub Button5_Click(sender As Object, e As EventArgs) Handles Button6.Click
        Dim respuesta As MsgBoxResult = MsgBox("Esta opción borra toda la información introducida hasta el momento, incluido el proceso de instalación. ¿Desea borrarlo todo?", MsgBoxStyle.YesNo, "Borrar toda la información")

        If respuesta = MsgBoxResult.Yes Then
            bd.Delete_BD_Local("Datos_Comercio", "", False, "")
            PantallaInicial()
        End If


    End Sub

#End Region

    ''' <summary>
    ''' Opens the address held in ENLACE_INSTALACION_FACTURACION_ELECTRONICA with the system's
    ''' default handler.
    ''' </summary>
    Private Sub Button4_Click(sender As Object, e As EventArgs) Handles Button5.Click

        Dim uri As String = ENLACE_INSTALACION_FACTURACION_ELECTRONICA

        Process.Start(uri)

    End Sub

    Private Sub Label44_Click(sender As Object, e As EventArgs)

    End Sub

    Private Sub Button21_Click(sender As Object, e As EventArgs) Handles cmdNombre.Click
        ' Chr(10) is a line feed, which splits the message box text into separate lines.
        Dim texto As String = "El sistema Facturación Electrónica consta de 4 programas:" & Chr(10) _
            & "BelteVik - FE: Base del sistema. Dispone del Área de Facturación y Remesas y los distintos programas vinculados a la Factura Electrónica." & Chr(10) _
            & "Gestión de Remesas-FE: Utilidad para cambiar el estado de las facturas que se han introducido en una remesa, su envió automático o manual, impresión (directo sin PDF), etc." & Chr(10) _
            & "Instalador de Facturación Electrónica: Este programa asistente guía los pasos que se necesitan para conseguir un certificado digital y" & Chr(10) _
            & "Actualizaciones Automáticas de Facturación Electrónica: Si el sistema dispone de actualizaciones, se instalan de forma automática al cerrar los programas o al reiniciar la máquinas."
        MsgBox(texto, MsgBoxStyle.Information, "Información")
    End Sub

    Private Sub Button23_Click(sender As Object, e As EventArgs) Handles cmdDni.Click
        Dim texto As String = "O bien el DNI o el CIF de la empresa o comercio. Se debe indicar la letra todo junto." & Chr(10) _
           & "Ejemplo: 12345678P"
        MsgBox(texto, MsgBoxStyle.Information, "Información")
    End Sub

    Private Sub Button24_Click(sender As Object, e As EventArgs) Handles cmdTlf.Click
        Dim texto As String = "Teléfono fijo o móvil donde se pueda recibir llamadas"
        MsgBox(texto, MsgBoxStyle.Information, "Información")
    End Sub

    Private Sub Button13_Click(sender As Object, e As EventArgs) Handles cmdLocal.Click
        Dim texto As String = "Ejemplos: " + Chr(10) + "Naturista, Auto-Lavado, Pescadería, Papelería, Juguetería, Fotografía," + Chr(10) + "Taxista, Estancia, Casa Rural, Consultora, Joyería, Relojería, Fontanería, ..."

        MsgBox(texto, MsgBoxStyle.Information, "Información")
    End Sub

    Private Sub txtDireccion_Leave(sender As Object, e As EventArgs) Handles cmdUbicacion.Click
        Dim texto As String = "Indique su dirección: Nombre de la calle, número, piso, etc."

        MsgBox(texto, MsgBoxStyle.Information, "Información")

    End Sub

    Private Sub txtCiudad_Leave(sender As Object, e As EventArgs) Handles cmdCiudad.Click
        Dim texto As String = "Ejemplos: " + Chr(10) + "Marbella, Torremolinos, Alhaurín, Sevilla, Barcelona, Madrid, ..."
        MsgBox(texto, MsgBoxStyle.Information, "Información")
    End Sub

    Private Sub Button8_Click(sender As Object, e As EventArgs) Handles cmdEmpresa.Click
        Dim texto As String = "Nota: Si existe nombre de empresa, comcercio o local, este espacio aparece de fondo azul"
        texto = texto & Chr(10) & "así puede saber en que espacios se recoge la información y cuales no."

        MsgBox(texto, MsgBoxStyle.Information, "Información")
    End Sub

    ''' <summary>
    ''' Forms shown with ShowDialog are not disposed when closed, so Dispose is called once the
    ''' modal form returns.
    ''' </summary>
    Private Sub Button31_Click(sender As Object, e As EventArgs) Handles cmdIva.Click
        Dim frm As New frmInfoIva(bd, False)
        frm.ShowDialog()
        frm.Dispose()
    End Sub

    Private Sub Button33_Click(sender As Object, e As EventArgs) Handles cmdNomCert.Click

        Dim texto As String = "Ahora en esta versión de Facturación Electrónica Automática el sistema le ha generado un nombre." & Chr(10) _
                              & "Para cualquier duda, en el punto de firma del certificado, podrá ver el nombre que lleva su certificado." & Chr(10) _
                              & "Al final del certificado de firma, en Asunto podrá indentificar el nombre de su certificado." & Chr(10) _
                            & "Para conseguir un certificado puede revisar el manual que le facilita Software Integrado BelteVik. En: " & Chr(10) _
                            & "https://ayuda.renrinex.com"

        MsgBox(texto, MsgBoxStyle.Information, "Información")
    End Sub

    Private Sub Button34_Click(sender As Object, e As EventArgs) Handles cmdClaveCert.Click
        Dim texto As String = "Indique la clave que estableció en la generación del certificado digital. Normalmente termina en el año de emisión." & Chr(10) _
                            & "Puede obligarse a si mismo a modificar la contraseña que proporciona el sistema al emitirse el certificado."

        MsgBox(texto, MsgBoxStyle.Information, "Información")
    End Sub

    ''' <summary>
    ''' Button4, the button made to blink by tmrResalto, shows the entered certificate key in a
    ''' message box. Nothing is shown when the field is empty.
    ''' </summary>
    Private Sub Button84_Click(sender As Object, e As EventArgs) Handles Button4.Click

        If txtClaveCert.Text.Length > 0 Then
            MsgBox(txtClaveCert.Text, MsgBoxStyle.Information, "Clave Certificado")
        End If


    End Sub

    ''' <summary>
    ''' Opens the certificate details form at a fixed origin (0,0) and size 584x400. It passes the
    ''' file name and key currently on the form along with con, disco_num and procesador, then
    ''' disposes the form after the modal dialog closes.
    ''' </summary>
    Private Sub Button83_Click(sender As Object, e As EventArgs) Handles cmdDatosCertificado.Click

        Dim nombrecerti As String = txtNomCertificado.Text

        Dim pointTest As New System.Drawing.Point(0, 0)
        Dim sizeframm As New System.Drawing.Size(584, 400)

        Dim f As New frmDatosCertificado(con, disco_num, procesador, "Datos del Certificado", pointTest, sizeframm, nombrecerti, txtClaveCert.Text, True)
        f.ShowDialog()
        f.Dispose()
    End Sub

End Class
