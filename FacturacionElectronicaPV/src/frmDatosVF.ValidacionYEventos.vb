' Validates and saves the electronic-invoicing settings on this form: company name, tax ID,
' certificate file and password, invoice series, activity, and online or offline mode. A save runs
' through cmdGuardar_Click, which calls Validar, then ComprobarImpuestos, then HacerComprobacion;
' the last sends a test invoice and asks the user to confirm the result in frmComprobarVF. Only
' after that check passes does the save raise the end-of-non-VERI*FACTU event that Validar left
' pending, and, when consent is ticked and not yet stored, write the terminal event rows. The
' fields below carry state between these steps. Both saving and cancelling end by reloading the
' form and hiding the OK/Cancel frame.
Imports System.IO
Imports ComprobacionQR

Partial Public Class frmDatosVF
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' While False, changes to fields, series or company type leave the Exit button showing; once
    ''' True, any such edit switches the form into edit mode through PonerBuscadores(True).
    ''' </summary>
    Dim primera_carga As Boolean
    ''' <summary>
    ''' Series count written into the terminales_tab row and the incidence when VERI*FACTU consent
    ''' is first recorded; ObtenerNumSerie refreshes it after each save.
    ''' </summary>
    Private num_series As Integer
    ''' <summary>
    ''' When True, Validar skips the consent prompt even in online mode.
    ''' </summary>
    Private verifactu_activado As Boolean
    ''' <summary>
    ''' Set by Validar when the user consents and consumed by cmdGuardar_Click once the check
    ''' passes. A check started from cmdComprobarDatos_Click can also set it, and it stays set until
    ''' the next Validar resets it.
    ''' </summary>
    Private fin_no_verifactu_pendiente As Boolean


    ''' <summary>
    ''' Checks run in order and the first failure shows its message and returns False. The consent
    ''' prompt comes last, so it only happens once every field check has passed.
    ''' </summary>
    Private Function Validar() As Boolean
        Dim hay_datos As Boolean = False
        ' Reset on every run so that consent given during an earlier validation, which did not end
        ' in a save, cannot trigger the event now.
        fin_no_verifactu_pendiente = False


        ' Only emptiness is checked, so a value made of spaces passes here.
        If txtNombre.Text.Length > 0 Then
            hay_datos = True
        Else
            MsgBox("Debe indicar la razón social.", MsgBoxStyle.Information, "Atención")
            Return False
        End If

        ' Only presence is checked here; the format check comes further down and shows the same
        ' message.
        If txtNumeroId.Text.Length > 0 Then
            hay_datos = True
        Else
            MsgBox("Debe indicar un NIF válido.", MsgBoxStyle.Information, "Atención")
            Return False
        End If

        If txtNomCertificado.Text.Length > 0 Then
            hay_datos = True
        Else
            MsgBox("Debe seleccionar el certificado digital.", MsgBoxStyle.Information, "Atención")
            Return False
        End If

        If txtClaveCert.Text.Length > 0 Then
            hay_datos = True
        Else
            MsgBox("Debe indicar la contraseña del certificado.", MsgBoxStyle.Information, "Atención")
            Return False
        End If

        If cmbSerie.Text.Length > 0 Then
            hay_datos = True
        Else
            MsgBox("Debe indicar la serie de facturación.", MsgBoxStyle.Information, "Atención")
            Return False
        End If

        ' validarDni rejects any hyphen, space or dot, then accepts the value if it is a valid
        ' CIF, NIF or NIE.
        If txtNumeroId.Text.Length = 0 OrElse Not validarDni(txtNumeroId.Text) Then
            Validar = False
            MsgBox("Debe indicar un NIF válido.", MsgBoxStyle.Information, "Atención")
            Exit Function
        End If

        ' The activity is held in this control; focus is moved to it so the user can fill it in
        ' straight away.
        If txtUsuarioHacienda.Text.Length = 0 Then
            Validar = False
            MsgBox("Debe seleccionar la actividad.", MsgBoxStyle.Information, "Atención")
            txtUsuarioHacienda.Focus()
            Exit Function
        End If
        ' The offline restriction is only enforced outside the test server.
        If (Not FuncionesComunes.ServidorPruebas(bd)) Then
            Dim quieren_registros As Boolean = False
            If rbOffLine.Checked Then
                ' If any invoice was already sent this year, the radio is switched back to online
                ' and the save stops. Saving again then goes through the online branch, which may
                ' ask for consent.
                quieren_registros = FuncionesComunes.ExisteAlgunaFacturaEnviadaEsteAnio(bd)
                If quieren_registros = True Then
                    Validar = False
                    rbOnline.Checked = True
                    MsgBox("Ya se han enviado facturas este año en modo online, no es posible trabajar en modo offline.", MsgBoxStyle.Information, "Atención")
                    Exit Function
                End If
            End If
        End If

        ' Consent is asked only when online mode is chosen and VERI*FACTU is not already active.
        ' Answering No aborts the save, and answering Yes leaves the end-of-non-VERI*FACTU event
        ' pending until the save completes.
        If rbOnline.Checked And Not verifactu_activado Then
            ' A Yes/No box can only return these two answers, so one of the two branches below
            ' always runs.
            Dim resp As MsgBoxResult = MsgBox("¿Da su consentimiento para remitir los registros de facturación a la Agencia Tributaria (VERI*FACTU)?", MsgBoxStyle.YesNo Or MsgBoxStyle.Information, "Consentimiento VERI*FACTU")
            If resp = MsgBoxResult.No Then
                Validar = False
                Exit Function
            End If
            If resp = MsgBoxResult.Yes Then
                Validar = True
                fin_no_verifactu_pendiente = True

            End If

        End If
        ' Reached when all checks pass, whether consent was given now or was not needed.
        Return True
    End Function


    ''' <summary>
    ''' Looks up this machine's terminal code by disk number plus processor id, with single quotes
    ''' doubled inside the literal. It returns "00" when no row matches or when the column is null.
    ''' </summary>
    Public Function ObtenerTerminal() As String
        Dim terminal As String = "00"
        Dim cadena = "Select tie_id_tie,terminal from tab_terminales where xnprocessorid = '" & Replace(Principal.disco_num & Principal.procesador, "'", "''") & "'"
        Dim dr = bd.ConsultaBD_DataTableReader(cadena)

        If (dr.Read()) Then
            ' IIf evaluates both branches, which is harmless here because the row has already been
            ' read.
            terminal = IIf(IsDBNull(dr("terminal")), "00", dr("terminal"))
        End If
        ' The reader is closed before returning so the connection is not left holding an open
        ' result.
        dr.Close()
        Return terminal
    End Function


    ''' <summary>
    ''' The first rule that matches decides the result. A value with a separator is rejected without
    ''' calling any validator; for example "B-123" fails on the hyphen. Otherwise the value is tried
    ''' as a CIF, then a NIF, then a NIE.
    ''' </summary>
    Public Function validarDni(dni As String) As Boolean
        Dim valido As Boolean = True
        If dni.Contains("-") Or dni.Contains(" ") Or dni.Contains(".") Then
            valido = False
            Return valido
        Else
            Dim es_cif As Boolean = CalculosCIFDNI.ValidarCIF(dni)
            If es_cif Then
                Return valido
            Else
                valido = False
                Dim es_nif As Boolean = FuncionesComunes.Verificar_NIF(dni)
                If es_nif Then
                    valido = True
                    Return valido
                Else
                    valido = False
                    Dim es_nie As Boolean = FuncionesComunes.Verificar_NIE(dni)
                    If es_nie Then
                        valido = True
                        Return valido
                    Else
                        valido = False
                        Return valido
                    End If
                End If
            End If
        End If
    End Function


    ''' <summary>
    ''' Exactly one of the two is visible: the OK/Cancel frame while editing, the Exit button
    ''' otherwise.
    ''' </summary>
    Private Sub PonerBuscadores(ByVal b As Boolean)

        frOkCancel.Visible = b
        cmd_Salir.Visible = Not b

    End Sub

    ''' <summary>
    ''' One handler serves five text controls, so any edit after the first load enters edit mode.
    ''' </summary>
    Private Sub txtNombre_TextChanged(sender As Object, e As EventArgs) Handles txtUsuarioHacienda.TextChanged, txtNombre.TextChanged, txtNumeroId.TextChanged, txtClaveCert.TextChanged, txtNomCertificado.TextChanged
        'Hacemos visible el botón Guardar para poder hacerlo
        If primera_carga Then
            PonerBuscadores(True)
        End If
    End Sub

    ''' <summary>
    ''' The steps run in this order: validation, tax check, certificate test, event and consent
    ''' writes, then reload. A failure at any step stops the later ones.
    ''' </summary>
    Private Sub cmdGuardar_Click(sender As Object, e As EventArgs) Handles cmdGuardar.Click
        Dim ok = True
        If (FuncionesComunes.ServidorPruebas(bd)) Then
            ok = False
        End If

        If Validar() Then

            ' Leaving here does not reload the form, so the user's edits and edit mode stay in
            ' place for correction.
            If Not ComprobarImpuestos() Then
                MsgBox("Debe configurar los impuestos del establecimiento por defecto.", MsgBoxStyle.Information, "Error")
                Exit Sub
            End If

            ' True only when the test send succeeded and the user accepted the result dialog.
            If HacerComprobacion() Then
                ' The flag is cleared before the event is raised, so a later save will not raise
                ' it again unless Validar sets it anew.
                If fin_no_verifactu_pendiente Then
                    fin_no_verifactu_pendiente = False
                    ' Falls back to "00" when this machine has no terminal row.
                    Dim terminal = ObtenerTerminal()
                    Dim se = New ServicioEventosVF(bd, Principal.tipo_programa, terminal)
                    Dim res As ServicioEventosVF.ResultadoEvento = se.Evento_FinNoVerifactu()
                End If
                'Esta parte hay que hacerla solo si se podido hacer las comprobaciones sin problemas
                If CheckBox1.Checked AndAlso Not FuncionesComunes.ExisteConsentimientoVeriFactu(bd) Then
                    bd.GrabacionBD("commit;") 'commit de los datos grabados hasta la fecha.Lo hacemos antes del evento para que queden registrados por si falla.
                    ' Three event rows for terminal '00' are inserted in this fixed order:
                    ' ALTA_INSTALACION, CAMBIO_HUELLA, INUTILIZACION.
                    bd.Insert_BD_Local("terminales_tab", "'00', 'ALTA_INSTALACION'", "", False, "")

                    bd.GrabacionBD("commit;")
                    bd.Insert_BD_Local("terminales_tab", "'00', 'CAMBIO_HUELLA'", "", False, "")

                    bd.GrabacionBD("commit;")
                    bd.Insert_BD_Local("terminales_tab", "'00', 'INUTILIZACION'", "", False, "")

                    Dim str = ""
                    ' Sync time is stored as yyyy-MM-dd HH:mm:ss. The update below touches only
                    ' the row where both tie_id_tie and terminal are '00'.
                    str = "fecha_sinc_critico ='" & Date.Now.ToString("yyyy-MM-dd HH:mm:ss") & "'"
                    str = str & ", num_series ='" & CStr(num_series) & "'"
                    bd.Update_BD_Local("terminales_tab", str, "", False, " tie_id_tie = '00' and terminal = '00' ", False, "", "", "", -1L)

                    ' The incidence records the series count and the activation time, formatted
                    ' dd/MM/yyyy HH:mm:ss.
                    bd.GenerarIncidencia("terminales_tab", "", "", "", CStr(122), num_series, "Verifactu activado " & Date.Now.ToString("dd/MM/yyyy HH:mm:ss"))

                    'Grabar en az el cambio 
                    Dim cod_prog As String = FuncionesComunes.ObtenerCodigoPorNombre(Principal.tipo_programa)

                    Dim i As New VariablesInicialesNet
                    Dim xnprocessorid As String = ""
                    ' xnprocessorid starts empty and passes through localizarProcesador before
                    ' CompruebaAz receives it together with disk, processor and program code.
                    Dim cadena = i.localizarProcesador(xnprocessorid)
                    Dim c = New ConexionNet(bd._conexion)
                    Dim cc = New CompruebaAz(c, Principal.disco_num, Principal.procesador, xnprocessorid, cod_prog)

                    ' The manual check button only becomes visible after consent has been recorded
                    ' in this save.
                    cmdComprobarDatos.Visible = True
                End If
            Else

                ' A failed check is handled like Cancel: the form reloads from stored data and the
                ' unsaved edits are lost.
                cmdCancelar_Click(sender, Nothing)  'Cancelamos porque ha habido algún error en guardadr certificado o en el firmado.
                Exit Sub

            End If
            ' Runs after every successful check, whether or not the consent block ran. It
            ' refreshes num_series, reloads the form and leaves edit mode.
            ObtenerNumSerie()
            MsgBox("Datos modificados correctamente.", MsgBoxStyle.Information, "Info")
            ConfigurarRecursosIdiomaControles()
            frmDatosVF_Load()
            PonerBuscadores(False)
        End If
    End Sub

    Private Sub cmd_Salir_Click(sender As Object, e As EventArgs) Handles cmd_Salir.Click
        Me.Close()
    End Sub

    Private Sub txtNumeroId_GotFocus(sender As Object, e As EventArgs) Handles txtUsuarioHacienda.GotFocus, cmbSerie.GotFocus, txtNombre.GotFocus, txtNumeroId.GotFocus, txtClaveCert.GotFocus
        ' sender is late-bound, so this works for both the text boxes and the combo box wired to
        ' it.
        sender.BackColor = col.ObtenerColor_Foco
    End Sub

    Private Sub txtNumeroId_LostFocus(sender As Object, e As EventArgs) Handles txtUsuarioHacienda.LostFocus, cmbSerie.LostFocus, txtNombre.LostFocus, txtNumeroId.LostFocus, txtClaveCert.LostFocus
        sender.BackColor = col.ObtenercolorTextBox
    End Sub

    ''' <summary>
    ''' Discards edits by reloading stored values and restoring the Exit button.
    ''' </summary>
    Private Sub cmdCancelar_Click(sender As Object, e As EventArgs) Handles cmdCancelar.Click
        ConfigurarRecursosIdiomaControles()
        frmDatosVF_Load()
        PonerBuscadores(False)
    End Sub

    ''' <summary>
    ''' Every time the form is activated, focus returns to the name field.
    ''' </summary>
    Private Sub frmDatosVF_Activated(sender As Object, e As EventArgs) Handles Me.Activated
        txtNombre.Focus()
    End Sub

    Private Sub PictureBox1_Click(sender As Object, e As EventArgs)
        System.Diagnostics.Process.Start("https://code.example/FirmaXadesNet")
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click

        ' The help form is disposed once its modal dialog closes.
        Dim ayuda As frmAyudaVF = New frmAyudaVF(bd)
        ayuda.ShowDialog()
        ayuda.Dispose()
    End Sub

    ''' <summary>
    ''' Copies the chosen .pfx into the certificados folder under the startup path and stores only
    ''' its file name. HacerComprobacion later looks for that name in the same folder.
    ''' </summary>
    Private Sub btnSelCertificado_Click(sender As Object, e As EventArgs) Handles btnSelCertificado.Click
        Dim openFileDialog As New OpenFileDialog With {
           .Title = "Selecciona un certificado digital",
           .InitialDirectory = Application.StartupPath & "\certificados",
           .Filter = "Archivos de certificado digital (*.pfx)|*.pfx",
           .FilterIndex = 1,
           .RestoreDirectory = True
       }

        If openFileDialog.ShowDialog() = DialogResult.OK Then
            ' Verificar si se seleccionó un archivo
            If openFileDialog.FileName.Length > 0 Then
                'Retener el nombre de archivo
                txtNomCertificado.Text = Path.GetFileName(openFileDialog.FileName)
                ' Obtener una ruta completa de archivo
                Dim destino As String = Application.StartupPath & "\certificados\" & Path.GetFileName(openFileDialog.FileName)
                ' Comparing full paths, ignoring case, avoids copying a file onto itself when it
                ' was picked from the target folder. A different file with the same name is
                ' overwritten.
                If Not String.Equals(Path.GetFullPath(openFileDialog.FileName), Path.GetFullPath(destino), StringComparison.OrdinalIgnoreCase) Then
                    FileIO.FileSystem.CopyFile(openFileDialog.FileName, destino, True)
                End If

            End If
        End If


    End Sub

    Private Sub Button2_Click_1(sender As Object, e As EventArgs)

        Dim ayuda As frmAyudaVF = New frmAyudaVF(bd)
        ayuda.ShowDialog()
    End Sub


    ''' <summary>
    ''' Changing the series also puts the form into edit mode after the first load.
    ''' </summary>
    Private Sub cmbSerie_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbSerie.SelectedIndexChanged
        If primera_carga Then
            PonerBuscadores(True)
        End If
    End Sub

    Private Sub PictureBox1_Click_1(sender As Object, e As EventArgs) Handles PictureBox1.Click
        Dim serie As String = InputBox("Introduzca la contraseña")
        If (serie = "<CONTRASENA_SOPORTE>") Then
            ' With the right input, every row of contador_dispo_tra is deleted and one fresh row
            ' is inserted; any other input leaves the table untouched.
            bd.Delete_BD_Local("contador_dispo_tra", "", False, " where 1=1 ")
            bd.Insert_BD_Local("contador_dispo_tra", "1, 500, 500", "", False, "")
            MsgBox("Consumo renovado.")
        Else
            MsgBox("Contraseña incorrecta.")

        End If
    End Sub

    Private Sub cmbSerie_GotFocus(sender As Object, e As EventArgs)

    End Sub

    ''' <summary>
    ''' Switching between self-employed and company also enters edit mode after the first load.
    ''' </summary>
    Private Sub rbEmpresa_CheckedChanged(sender As Object, e As EventArgs) Handles rbAutonomo.CheckedChanged, rbEmpresa.CheckedChanged
        If primera_carga Then
            PonerBuscadores(True)
        End If
    End Sub

    Private Sub lblOnline_Click(sender As Object, e As EventArgs)
        Dim mensaje As String
        mensaje = "Consulte la ayuda para configurar el envío online de los registros a la Agencia Tributaria."
        MsgBox(mensaje, MsgBoxStyle.Information, "Ayuda")
    End Sub

    Private Sub txtUsuarioHacienda_SelectedIndexChanged(sender As Object, e As EventArgs) Handles txtUsuarioHacienda.SelectedIndexChanged

    End Sub

    ''' <summary>
    ''' Each tick toggles the help button between focus and button colors, and toggles the consent
    ''' checkbox between red and black. The status label only blinks when its text reads test
    ''' server, compared case-insensitively.
    ''' </summary>
    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles tmrResalto.Tick
        If cmdAyudaConfigurar.BackColor = col.ObtenerColor_Foco Then
            cmdAyudaConfigurar.BackColor = col.ObtenercolorFondoBoton
        Else
            cmdAyudaConfigurar.BackColor = col.ObtenerColor_Foco
        End If
        If lblComprobacion.Text.ToUpper = "SERVIDOR DE PRUEBAS" Then
            If lblComprobacion.ForeColor = Color.Red Then
                lblComprobacion.ForeColor = Color.Black
            Else
                lblComprobacion.ForeColor = Color.Red
            End If
        End If

        If CheckBox1.ForeColor = Color.Red Then
            CheckBox1.ForeColor = Color.Black
        Else
            CheckBox1.ForeColor = Color.Red
        End If

    End Sub

    Private Sub cmdIva_Click(sender As Object, e As EventArgs) Handles cmdIva.Click
        Dim f_iva As frmInfoIva
        ' The info form receives whether the Canarias option is checked.
        f_iva = New frmInfoIva(bd, rbCanarias.Checked)
        f_iva.ShowDialog()
        f_iva.Dispose()
    End Sub

    Private Sub cmdNombre_Click(sender As Object, e As EventArgs) Handles cmdNombre.Click
        Dim mensaje As String
        mensaje = "Consulte la ayuda para configurar el envío online de los registros a la Agencia Tributaria."
        MsgBox(mensaje, MsgBoxStyle.Information, "Ayuda")
    End Sub

    Private Sub lblPositivoBTEthernet_DoubleClick(sender As Object, e As EventArgs)
        Dim url = "https://spooler.example/documentos/Spooler_BT_Ethernet.zip"
        System.Diagnostics.Process.Start(url)
    End Sub

    ''' <summary>
    ''' Despite its name, this handler is wired to cmdDni and explains which NIF is expected.
    ''' </summary>
    Private Sub cmdTitularActual_Click(sender As Object, e As EventArgs) Handles cmdDni.Click
        Dim mensaje As String
        mensaje = "Indique el NIF del titular del certificado digital."
        MsgBox(mensaje, MsgBoxStyle.Information, "Ayuda")
    End Sub

    Private Sub lblLoteSuspendido_Click(sender As Object, e As EventArgs)
        Dim url = "https://sede.agenciatributaria.gob.es/Sede/iva/estado-tramitacion-iva.html"
        System.Diagnostics.Process.Start(url)
    End Sub

    Private Sub lblErrHacienda_Click(sender As Object, e As EventArgs)
        Dim url = "https://sede.agenciatributaria.gob.es/Sede/iva/proteccion-datos-incumplimientos-iva/proteccion-investigacion-delitos-gobierno-espanol-politica-or.html#:~:text=Identificaci%C3%B3n%20del%20destinatario%20del%20servicio%20de%20sociedad%20de%20la%20informaci%C3%B3n.&text=El%20titular%20del%20sitio%20Web,de%20esta%20Agencia%20Tributaria%20publicado."
        System.Diagnostics.Process.Start(url)
    End Sub

    Private Sub lblPositivoBtRedComerciaLinux_DoubleClick(sender As Object, e As EventArgs)
        Dim url = "https://redpos.es/documentos/Readme_Spooler_RedPOS_Comercia_Linux_BT_v1.0.7.mht.zip"
        System.Diagnostics.Process.Start(url)
    End Sub

    Private Sub lblPositivoBtRedMicroLinux_DoubleClick(sender As Object, e As EventArgs)
        Dim url = "https://redpos.es/documentos/releases/Spooler_RedPos_Bluetooth_Raspberry_v1.1.zip"
        System.Diagnostics.Process.Start(url)
    End Sub



    Private Sub cmdComprobarDatos_Click(sender As Object, e As EventArgs) Handles cmdComprobarDatos.Click
        ' Validar can still show the consent prompt here. If it fails, this message follows its
        ' own message.
        If (Validar()) Then
            ' Runs the check in test mode; its result is not acted on here.
            HacerComprobacion(True)

        Else
            MsgBox("Complete todos los datos antes de realizar la comprobación.", MsgBoxStyle.Information, "Datos incompletos")
        End If


    End Sub

    ''' <summary>
    ''' Returns False when the certificate file is not in the folder or the test send fails.
    ''' Otherwise the result depends on whether the user closes the result dialog with OK.
    ''' </summary>
    Public Function HacerComprobacion(Optional modoPrueba As Boolean = False) As Boolean
        Dim realizada = True

        Dim nombre_cert = txtNomCertificado.Text

        ' The file must already be in certificados, which btnSelCertificado_Click takes care of
        ' when a certificate is picked.
        If Not File.Exists(Application.StartupPath & "\certificados\" & nombre_cert) Then
            MsgBox("No se ha copiado el certificado en la carpeta de certificados.", MsgBoxStyle.Information, "Facturación electrónica")
            Return False
        End If

        Dim ruta_cert As String = Path.Combine(Application.StartupPath, "certificados")
        ' A blank activity is sent as "0", and the company type as "A" for self-employed or "E"
        ' for company.
        realizada = VerifactuPruebas.EnviarFacturaPrueba(nombre_cert, txtClaveCert.Text, txtNombre.Text, txtNumeroId.Text, cmbSerie.Text, If(String.IsNullOrWhiteSpace(txtUsuarioHacienda.Text), "0", txtUsuarioHacienda.Text), False, IIf(rbAutonomo.Checked, "A", "E"), ruta_cert, True)


        If realizada Then

            Dim clave = txtClaveCert.Text

            clave = If(clave.Length <= 4, clave.Substring(0), New String("*"c, clave.Length - 4) & clave.Substring(clave.Length - 4))
            Dim loc As Point = New Point(0, 0)
            Dim tam As Size = New Size(1020, 523)
            ' The dialog opens at the origin with a fixed 1020x523 size and receives the mode as
            ' ONLINE or OFFLINE plus the test flag.
            Dim f As frmComprobarVF = New frmComprobarVF(con, disco_num, procesador, "Resultado del certificado", loc, tam, txtNombre.Text, txtNumeroId.Text, IIf(rbAutonomo.Checked, "A", "E"), txtNomCertificado.Text, txtClaveCert.Text, IIf(rbOffLine.Checked, "OFFLINE", "ONLINE"), modoPrueba)
            ' Only OK counts as success; closing the dialog any other way makes the check fail.
            If f.ShowDialog() = Windows.Forms.DialogResult.OK Then
                realizada = True
            Else
                realizada = False
            End If
        Else
            Return False
        End If
        Return realizada
    End Function 'HacerComprobacion

End Class
