' Edits the shop's fiscal data in a single database row, along with its tax-office user, password
' and signing certificate. Carga_Datos fills the controls and keeps a copy of the certificate
' name, certificate password and NIF. Saving goes through btn_OK_Click in this order:
' Chequear_campos_correctos, then HacerComprobacion, then Grabar_Datos, which records an incidence
' for each kept value that changed, then reload. The inicio_carga flag is shared by the load and
' the change handlers, so that filling the controls in code does not count as an edit that shows
' the Save/Cancel frame.
Imports System.IO

Partial Public Class frmDatosPV
    Inherits System.Windows.Forms.Form

    'Variables para la comprobacion de si se modificado algun dato significativo
    Dim inicio_carga As Boolean 'Flag para controlar que primero carga todo y luego no se ejecute las rutinas de modificar 
    ''' <summary>
    ''' Values as last loaded, compared in Grabar_Datos against the current text to decide whether a
    ''' change incidence is written; they are refreshed only by Carga_Datos.
    ''' </summary>
    Dim nomCertificado As String
    Dim claveCertificado As String
    Dim nif_licencia As String
    ''' <summary>
    ''' Read from num_licencias for this machine, set to -1 when the column is null, and passed to
    ''' every GenerarIncidencia call.
    ''' </summary>
    Dim procedimientoGrabarNum_Licencias As Integer

    ''' <summary>
    ''' Reads the first row of vdt_tienda into the controls, then the licence row for this machine;
    ''' null columns become empty text except the tax-office user and password, which get test
    ''' defaults.
    ''' </summary>
    Private Sub Carga_Datos()
        Dim dr As DataTableReader
        Dim consulta As String
        consulta = "select * from vdt_tienda as datos_tienda"
        dr = bd.ConsultaBD_DataTableReader(consulta)
        ' Cleared before any control is filled, so the TextChanged and CheckedChanged events
        ' raised while loading do not show the Save/Cancel frame.
        inicio_carga = False
        If dr.Read() Then
            txtNombre.Text = IIf(IsDBNull(dr("Desc_Tienda")) = True, "", dr("Desc_Tienda"))
            Dim tipo_id As String = IIf(IsDBNull(dr("Tipo_Identificacion_Fiscal")) = True, "", dr("Tipo_Identificacion_Fiscal"))
            If tipo_id.Length > 0 Then
                ' Any non-empty value other than "Autonomo" selects Empresa; an empty value leaves
                ' both radio buttons as they were.
                If tipo_id = "Autonomo" Then rbAutonomo.Checked = True Else rbEmpresa.Checked = True
            End If
            txtNumeroId.Text = IIf(IsDBNull(dr("Num_Identificacion_Fiscal")) = True, "", dr("Num_Identificacion_Fiscal"))
            txtProvincia.Text = IIf(IsDBNull(dr("Provincia")) = True, "", dr("Provincia"))
            txtCiudadOrigen.Text = IIf(IsDBNull(dr("Ciudad_Origen")) = True, "", dr("Ciudad_Origen"))
            cmbSerie.Text = IIf(IsDBNull(dr("Serie_Facturas")) = True, "", dr("Serie_Facturas"))
            txtTelefono.Text = IIf(IsDBNull(dr("Telefono")) = True, "", dr("Telefono"))
            txtUsuarioHacienda.Text = IIf(IsDBNull(dr("sv_usuario")) = True, "pruebas", dr("sv_usuario"))
            txtPassHacienda.Text = IIf(IsDBNull(dr("hacienda_credencial_sv")) = True, "12345678", dr("hacienda_credencial_sv"))
            txtEpigrafe.Text = IIf(IsDBNull(dr("Epigrafe")) = True, "", dr("Epigrafe"))
            txtNomCertificado.Text = IIf(IsDBNull(dr("Autofirma_Certificado")) = True, "", dr("Autofirma_Certificado"))
            txtClaveCert.Text = IIf(IsDBNull(dr("Autofirma_Password")) = True, "", dr("Autofirma_Password"))
            ' Snapshot taken after the text boxes are filled, so it matches exactly what the user
            ' sees and later edits.
            nomCertificado = txtNomCertificado.Text
            claveCertificado = txtClaveCert.Text
            nif_licencia = txtNumeroId.Text
            ' The extra panels depend on the province text matching "Cádiz" exactly, accent
            ' included; with an empty province both panels keep their current visibility.
            If txtProvincia.Text.Length > 0 Then
                If txtProvincia.Text = "Cádiz" Then
                    frEmpresa.Visible = True
                    'Mostrar sólo si tributa como autonomo
                    If rbAutonomo.Checked = True Then
                        frEpigrafe.Visible = True
                    Else
                        frEpigrafe.Visible = False
                    End If
                Else
                    frEmpresa.Visible = False
                    frEpigrafe.Visible = False
                End If
            End If
        End If
        dr.Close()

        'Cargar el dato num de licencia aunque no lo puedan modificar
        dr = bd.ConsultaBD_DataTableReader("SELECT * FROM num_licencias WHERE disco_num = '" & (disco_num & procesador).Replace("'", "''") & "'")
        ' If there is no licence row, procedimientoGrabarNum_Licencias keeps its previous value,
        ' which is 0 on the first load.
        If dr.Read Then
            procedimientoGrabarNum_Licencias = IIf(IsDBNull(dr("procedimientoGrabarNum_Licencias")) = True, -1, dr("procedimientoGrabarNum_Licencias"))
        End If
        ' Set only at the end, so only later user edits show the Save/Cancel frame.
        inicio_carga = True
    End Sub

    ''' <summary>
    ''' Replaces the whole table with one row built from the controls. Deleting first keeps
    ''' vdt_tienda at a single row, which Carga_Datos reads with one Read.
    ''' </summary>
    Private Sub Grabar_Datos()
        Dim consulta As String
        bd.GrabacionBD("DELETE FROM [vdt_tienda]")
        Dim tipo_empresa As String = "Empresa"
        If rbAutonomo.Checked = True Then tipo_empresa = "Autonomo"

        ' Builds a column='value' list with each user text's single quotes doubled; the tax type
        ' comes from the radio button, so it needs no escaping.
        consulta = "Desc_Tienda='" & txtNombre.Text.Replace("'", "''") & "',"
        consulta = consulta & "Tipo_Identificacion_Fiscal='" & tipo_empresa & "',"
        consulta = consulta & "Num_Identificacion_Fiscal='" & txtNumeroId.Text.Replace("'", "''") & "',"
        consulta = consulta & "Provincia='" & txtProvincia.Text.Replace("'", "''") & "',"
        consulta = consulta & "Ciudad_Origen='" & txtCiudadOrigen.Text.Replace("'", "''") & "',"
        consulta = consulta & "Serie_Facturas='" & cmbSerie.Text.Replace("'", "''") & "',"
        consulta = consulta & "Telefono='" & txtTelefono.Text.Replace("'", "''") & "',"
        consulta = consulta & "sv_usuario='" & txtUsuarioHacienda.Text.Replace("'", "''") & "',"
        consulta = consulta & "hacienda_credencial_sv='" & txtPassHacienda.Text.Replace("'", "''") & "',"
        consulta = consulta & "Epigrafe='" & txtEpigrafe.Text.Replace("'", "''") & "',"
        consulta = consulta & "Autofirma_Certificado='" & txtNomCertificado.Text.Replace("'", "''") & "',"
        consulta = consulta & "Autofirma_Password='" & txtClaveCert.Text.Replace("'", "''") & "',"
        bd.Insert_BD_Local("vdt_tienda", consulta, "", False, "")

        ' An incidence is written only when an earlier value existed and differs. For example, a
        ' first certificate name entered over an empty value writes nothing, while changing
        ' "a.pfx" to "b.pfx" writes one entry dated dd-MM-yyyy.
        If nomCertificado.Length > 0 Then
            If nomCertificado <> txtNomCertificado.Text Then
                bd.GenerarIncidencia("Cambio de certificado FIRMA", "", "", "", 72, procedimientoGrabarNum_Licencias, "Modificación certificado: " & DateTime.Now.ToString("dd-MM-yyyy"))
            End If
        End If
        ' Same rule for the NIF; it uses the same title and code 72 as the certificate changes,
        ' and only the message text differs.
        If nif_licencia.Length > 0 Then
            If nif_licencia <> txtNumeroId.Text Then
                bd.GenerarIncidencia("Cambio de certificado FIRMA", "", "", "", 72, procedimientoGrabarNum_Licencias, "Modificación NIF Licencia: " & DateTime.Now.ToString("dd-MM-yyyy"))
            End If
        End If
        If claveCertificado.Length > 0 Then
            If claveCertificado <> txtClaveCert.Text Then
                bd.GenerarIncidencia("Cambio de certificado FIRMA", "", "", "", 72, procedimientoGrabarNum_Licencias, "Modificación Clave del Certificado FIRMA: " & DateTime.Now.ToString("dd-MM-yyyy"))
            End If
        End If

    End Sub
    ''' <summary>
    ''' Returns whether the form may be saved, showing an information box for each check that fails,
    ''' so several boxes can appear in one call.
    ''' </summary>
    Private Function Chequear_campos_correctos() As Boolean
        Dim bien As Boolean = False

        If txtNombre.Text.Length > 0 Then
            bien = True
            If txtNumeroId.Text.Length > 0 Then : bien = True : Else : MsgBox("Es necesario el Cif/Nif de la empresa", MsgBoxStyle.Information, "Aviso") : bien = False
            End If
            If txtProvincia.Text.Length > 0 Then : bien = True : Else : MsgBox("Es necesaria la Provincia a la que pertenece la empresa", MsgBoxStyle.Information, "Aviso") : bien = False
            End If
            If txtCiudadOrigen.Text.Length > 0 Then : bien = True : Else : MsgBox("Es necesaria la Ciudad a la que pertenece la empresa", MsgBoxStyle.Information, "Aviso") : bien = False
            End If
            If txtTelefono.Text.Length > 0 Then : bien = True : Else : MsgBox("Es necesario el Teléfono de la empresa", MsgBoxStyle.Information, "Aviso") : bien = False
            End If
            If txtNomCertificado.Text.Length > 0 Then : bien = True : Else : MsgBox("Es necesario el Nombre del Certificado", MsgBoxStyle.Information, "Aviso") : bien = False
            End If
            If txtClaveCert.Text.Length > 0 Then : bien = True : Else : MsgBox("Es necesaria la Clave del Certificado", MsgBoxStyle.Information, "Aviso") : bien = False
            End If
            If cmbSerie.Text.Length > 0 Then : bien = True : Else : MsgBox("Es necesaria la serie para facturar", MsgBoxStyle.Information, "Aviso") : bien = False
            End If
        Else
            MsgBox("Es necesario el Nombre de la Empresa", MsgBoxStyle.Information, "Aviso")
            bien = False
        End If

        ' Runs even when the name is empty, so an empty NIF gets a second message here.
        If validarDni(txtNumeroId.Text) = False Then
            bien = False
            MsgBox("Debe introducir un número valida de Cif/Nif", MsgBoxStyle.Information, "Aviso")
        End If

        If txtProvincia.Text = "Cádiz" Then
            'Epígrafe sólo lo pide si es Autonomo
            If rbAutonomo.Checked Then
                If txtEpigrafe.Text.Length = 0 Then
                    MsgBox("Debe de introducir el Epígrafe", MsgBoxStyle.Information, "Aviso")
                    txtEpigrafe.Focus()
                End If
            End If

        End If

        'Chequear el usuario y password de hacienda 
        If txtUsuarioHacienda.Text.Length = 0 Then
            bien = False
            MsgBox("Debe introducir el usuario de Hacienda", MsgBoxStyle.Information, "Aviso")
            txtUsuarioHacienda.Focus()
        End If
        If txtPassHacienda.Text.Length = 0 Then
            bien = False
            MsgBox("Debe introducir la clave de Hacienda", MsgBoxStyle.Information, "Aviso")
            txtPassHacienda.Focus()
        Else
            ' The test-password rule is checked only while the result is still true.
            If bien Then

                ' The test password is accepted only with the users "pruebas" or "engine"; any
                ' other user name is rejected.
                If txtPassHacienda.Text = "12345678" Then
                    If txtUsuarioHacienda.Text <> "pruebas" And txtUsuarioHacienda.Text <> "engine" Then
                        bien = False
                        MsgBox("Para usar la clave de prueba de Hacienda debe usar el usuario de prueba", MsgBoxStyle.Information, "Aviso")
                        txtPassHacienda.Focus()
                    End If
                End If
            End If
        End If
        Return bien
    End Function

    ''' <summary>
    ''' Tries CIF, then NIF, then NIE, returning true on the first match. Empty input and text
    ''' containing ', * or % are rejected before any of these checks.
    ''' </summary>
    Public Function validarDni(ByVal dni As String) As Boolean
        Dim valido As Boolean = True
        If dni.Length = 0 Then
            Return False
        Else
            ' Uses Or rather than OrElse, so all three Contains calls run.
            If dni.Contains("'") Or dni.Contains("*") Or dni.Contains("%") Then
                valido = False
                Return valido
            Else
                Dim esCif As Boolean = ComprobacionQR.CalculosCIFDNI.ValidarCIF(dni)
                If esCif Then
                    Return valido
                Else
                    valido = False
                    Dim esNif As Boolean = FuncionesComunes.Verificar_NIF(dni)
                    If esNif Then
                        valido = True
                        Return valido
                    Else
                        valido = False
                        Dim esNie As Boolean = FuncionesComunes.Verificar_NIE(dni)
                        If esNie Then
                            valido = True
                            Return valido
                        Else
                            valido = False
                            Return valido
                        End If
                    End If
                End If
            End If
        End If
    End Function

    'hace la comprobacion de datos en la plataforma
    Public Function HacerComprobacion(Optional ByVal modoPrueba As Boolean = False) As Boolean
        ' Before opening the checking dialog, makes sure the certificate file exists in the
        ' certificados folder under the application's startup path. The result is true only when
        ' that dialog closes with OK.
        Dim resultado As Boolean = True

        Dim nomCert As String = txtNomCertificado.Text
        ' Only the file name is taken from the text box, and the folder is fixed, so the name is
        ' relative to that folder.
        If File.Exists(Application.StartupPath + "\certificados\" + nomCert) = False Then
            MsgBox("El archivo de firma no existe, por favor intente otro archivo de firma", MsgBoxStyle.Information, "Aviso")
            Return False
        Else
            Dim punto1 As Point = New Point(0, 0)
            ' Position and size handed to frmComprobarTB along with the company data; the third
            ' argument is "Autonomo" or "Empresa", the same text Grabar_Datos stores.
            Dim tam1 As Size = New Size(1020, 523)

            'Determinar si es autonomo o no
            Dim frmcom As frmComprobarTB = New frmComprobarTB(con, disco_num, procesador, "", punto1, tam1, txtNombre.Text, txtNumeroId.Text, IIf(rbAutonomo.Checked, "Autonomo", "Empresa"), txtNomCertificado.Text, txtClaveCert.Text, "", modoPrueba)
            'Mostramos formulario
            If frmcom.ShowDialog() = Windows.Forms.DialogResult.OK Then
                resultado = True
            Else
                resultado = False
            End If
            Return resultado
        End If
    End Function

    Private Sub cmd_Salir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd_Salir.Click

        Close()

    End Sub

    Private Sub txt_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtNombre.GotFocus, txtNumeroId.GotFocus, txtProvincia.GotFocus, txtCiudadOrigen.GotFocus, cmbSerie.GotFocus, txtTelefono.GotFocus, txtUsuarioHacienda.GotFocus, txtPassHacienda.GotFocus, txtEpigrafe.GotFocus, txtNomCertificado.GotFocus, txtClaveCert.GotFocus
        ' Late-bound call on sender, which works for any of the text boxes or the combo listed in
        ' Handles.
        sender.BackColor = col.ObtenerColor_Foco()
    End Sub
    Private Sub txt_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtNombre.LostFocus, txtNumeroId.LostFocus, txtProvincia.LostFocus, txtCiudadOrigen.LostFocus, cmbSerie.LostFocus, txtTelefono.LostFocus, txtUsuarioHacienda.LostFocus, txtPassHacienda.LostFocus, txtEpigrafe.LostFocus, txtNomCertificado.LostFocus, txtClaveCert.LostFocus
        sender.BackColor = col.ObtenercolorTextBox()
    End Sub

    Private Sub frmDatosTienda_Cancelar(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdCancelar.Click
        ' Cancel discards edits by reloading from the database, then hides the Save/Cancel frame
        ' again.
        Cargar_Empresa()
        Carga_Datos()
        Ver_Botones(False)
    End Sub
    Private Sub Ver_Botones(ByVal vis As Boolean)
        ' Shows either the Save/Cancel frame or the exit button, never both.
        frOkCancel.Visible = vis
        cmd_Salir.Visible = Not vis
    End Sub


    Private Sub Datos_Modificados(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtNombre.TextChanged, txtNumeroId.TextChanged, txtProvincia.TextChanged, txtCiudadOrigen.TextChanged, cmbSerie.TextChanged, txtTelefono.TextChanged, txtUsuarioHacienda.TextChanged, txtPassHacienda.TextChanged, txtEpigrafe.TextChanged, txtNomCertificado.TextChanged, txtClaveCert.TextChanged, rbAutonomo.CheckedChanged
        ' Changes made during Carga_Datos arrive while inicio_carga is false and are ignored.
        If inicio_carga Then Ver_Botones(True)

    End Sub


    Private Sub btn_OK_Click(sender As Object, e As EventArgs) Handles cmdGuardar.Click
        If Chequear_campos_correctos() Then
            ' The dialog runs between validation and saving. Grabar_Datos then runs, and the
            ' reload that follows refreshes the snapshots used for the next comparison.
            Me.HacerComprobacion(False)
            Grabar_Datos()
            Cargar_Empresa()
            Carga_Datos()
            Ver_Botones(False)

        End If
    End Sub

    Private Sub frmDatosTienda_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        ' Puts the cursor on the name field each time the form is activated.
        txtNombre.Focus()
    End Sub

End Class
