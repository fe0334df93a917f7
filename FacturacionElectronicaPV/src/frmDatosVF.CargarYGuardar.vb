Imports Newtonsoft.Json
Imports ThoughtWorks.QRCode.Codec
Imports ComunicacionAlvatec.Api_Wrapper
Imports ComprobacionQR

Partial Public Class frmDatosVF
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' False while the form is being filled and True only after frmDatosVF_Load ends; desbloqueo
    ''' returns it, so the CheckedChanged handlers do not call Guardar while loading sets the radio
    ''' buttons.
    ''' </summary>
    Dim cargado As Boolean
    ''' <summary>
    ''' Values as loaded from DatosFiscales. Guardar compares the boxes against them and logs an
    ''' incidence for each one that differs, but only if the loaded value was not empty.
    ''' </summary>
    Dim nomCertOrig$ = "", claveCertOrig$ = "", numIdOrig$ = "" 'para detectar los cambios
    ''' <summary>
    ''' Mode in force when the form loaded. ConfiguracionCambiada compares against it, and only
    ''' frmDatosVF_Load refreshes it.
    ''' </summary>
    Dim entroOnline As Boolean
    ''' <summary>
    ''' Last incidence number. It is passed to each GenerarIncidencia call and written as
    ''' usuarioBaja when Guardar closes RegistroCambios rows.
    ''' </summary>
    Dim NumIncidencia As Integer

    ''' <summary>
    ''' Carga los datos iniciales
    ''' </summary>
    Private Sub frmDatosVF_Load()
        Dim dt As DataTableReader, sql$, fechaConsentimiento$

        sql = "SELECT * FROM DatosFiscales WHERE numReg=1"
        dt = Principal.bd.ConsultaBD_DataTableReader(sql)

        ' Cleared before the radio buttons are set below, so the saves they would trigger are
        ' skipped until loading ends.
        cargado = False
        If dt.Read Then
            txtNombre.Text = IIf(IsDBNull(dt("nombreEmpresa")), "", dt("nombreEmpresa"))
            Dim tipo$ = IIf(IsDBNull(dt("autonomo")), "", dt("autonomo"))
            ' "A" checks Autónomo and any other non-empty value checks Empresa. An empty or null
            ' value leaves both buttons as they were.
            If tipo.Length > 0 Then
                If tipo = "A" Then
                    rbAutonomo.Checked = True
                Else
                    rbEmpresa.Checked = True
                End If
            End If
            txtNumeroId.Text = IIf(IsDBNull(dt("nif")), "", dt("nif"))
            cmbSerie.Text = IIf(IsDBNull(dt("prefijoFactura")), "", dt("prefijoFactura"))
            txtUsuarioHacienda.Text = IIf(IsDBNull(dt("usuarioHacienda")), "", dt("usuarioHacienda"))
            txtNomCertificado.Text = IIf(IsDBNull(dt("CertificadoDigital")), "", dt("CertificadoDigital"))
            txtClaveCert.Text = IIf(IsDBNull(dt("ClaveCertificado")), "", dt("ClaveCertificado"))
            ' A null zone counts as "P". "P" selects Península, "M" selects Melilla, and any other
            ' value selects Canarias, so "X" gives Canarias. Guardar writes back only P, C or M.
            Dim zona$ = IIf(IsDBNull(dt("ZonaFiscal")), "P", dt("ZonaFiscal"))
            If zona = "P" Then
                rbPeninsula.Checked = True
            ElseIf zona = "M" Then
                rbMelilla.Checked = True
            Else
                rbCanarias.Checked = True
            End If

            ' Taken only when row 1 exists. Otherwise they keep their earlier values, which are
            ' empty on the first load.
            nomCertOrig = txtNomCertificado.Text
            claveCertOrig = txtClaveCert.Text
            numIdOrig = txtNumeroId.Text
        End If
        dt.Close()

        ' MODO VeriFactu ONLINE U OFFLINE

        'Obtenemos el número de la última incidencia
        sql = "SELECT MAX(CASE WHEN isnumeric([numReg])=-1 THEN CAST([numReg] AS INTEGER) ELSE '0' END) AS ultimo FROM [" & Publicos.preBD_Guion & "Incidencias" & Principal.disco_num & Principal.procesador & "]"
        ' The table name joins the prefix, the disk and the processor. MAX gives null on an empty
        ' table, which becomes -1. If no row is read, NumIncidencia keeps its previous value.
        dt = Principal.bd.ConsultaBD_DataTableReader(sql)
        If dt.Read Then
            NumIncidencia = IIf(IsDBNull(dt("ultimo")), -1, dt("ultimo"))
        End If

        ' entroOnline records the mode read here, so Guardar can tell whether the user switched
        ' it.
        If FuncionesComunes.VeriFactuModoOnline(Principal.bd) Then
            rbOnline.Checked = True
            entroOnline = True
        Else
            rbOffLine.Checked = True
            entroOnline = False
        End If

        fechaConsentimiento = ObtenerFConsentimiento(Principal.bd)
        ' A stored consent date checks the consent box and locks it. With no date the box is left
        ' as it was.
        If fechaConsentimiento.Length > 0 Then
            lblFechaAceptacion.Text = "Consentimiento vigente a " & fechaConsentimiento
            lblFechaAceptacion.Visible = True
            CheckBox1.Checked = True
            CheckBox1.Enabled = False
        End If

        ' Only from here on do control changes save through Guardar.
        cargado = True
    End Sub

    ''' <summary>
    ''' Returns "" when row 1 is missing or the date is null. Otherwise the value goes through CDate
    ''' and back to a string in the current culture's date format.
    ''' </summary>
    Function ObtenerFConsentimiento(ByVal bd As ConexionNet) As String
        Dim fechaConsentimiento$ = "", sql$
        sql = "SELECT FechaConsentimiento FROM DatosFiscales WHERE numReg=1"
        Dim dt = bd.ConsultaBD_DataTableReader(sql)
        If dt.Read Then
            If Not IsDBNull(dt("FechaConsentimiento")) Then
                fechaConsentimiento = CDate(dt("FechaConsentimiento"))
            End If
        End If
        dt.Close()
        Return fechaConsentimiento
    End Function

    ''' <summary>
    ''' Called by the CheckedChanged handlers once desbloqueo is True, so each toggle writes the
    ''' whole screen. The transaction opened here gets no commit in this method.
    ''' </summary>
    Private Sub Guardar()
        'COPIA DE DATOS VERI FACTU
        Dim tipo$

        Principal.bd.GrabacionBD("BEGIN TRANSACTION")

        ' ACTUALIZACIÓN BBDD
        Dim empresaAutonomo$ = "E"
        ' The holder type is "E" unless Autónomo is checked.
        If rbAutonomo.Checked Then empresaAutonomo = "A"
        ' The zone is "P" unless Canarias or Melilla is checked, matching the letters
        ' frmDatosVF_Load reads back.
        Dim zona$ = "P"
        If rbCanarias.Checked Then
            zona = "C"
        ElseIf rbMelilla.Checked Then
            zona = "M"
        End If

        'Guardamos los datos de Verifactu
        Dim sqlUpdate$
        ' Every value goes through StrSql, so single quotes typed in a box are doubled inside the
        ' literal.
        sqlUpdate = "UPDATE DatosFiscales SET nombreEmpresa=" & StrSql(txtNombre.Text) & "," &
                                          "autonomo=" & StrSql(empresaAutonomo) & "," &
                                          "nif=" & StrSql(txtNumeroId.Text) & "," &
                                          "prefijoFactura =" & StrSql(cmbSerie.Text) & "," &
                                          "usuarioHacienda=" & StrSql(txtUsuarioHacienda.Text) & "," &
                                          "CertificadoDigital=" & StrSql(txtNomCertificado.Text) & "," &
                                          "ClaveCertificado=" & StrSql(txtClaveCert.Text) & "," &
                                          "zonaFiscal=" & StrSql(zona) & " " &
                 "WHERE numReg=1;"
        ' The full UPDATE statement is handed to Insert_BD_Local as its second argument.
        Principal.bd.Insert_BD_Local("DatosFiscales", sqlUpdate, "", False, "")

        ' Taken before the mode is written. It is True only when the online button's state differs
        ' from entroOnline.
        Dim cambioConfiguracion As Boolean = ConfiguracionCambiada(entroOnline, rbOnline, rbOffLine)

        If rbOnline.Checked Then

            ' The mode flag is written twice, once with GrabacionBD and once through
            ' Insert_BD_Local.
            Principal.bd.GrabacionBD("UPDATE DatosFiscales SET modoOffline=0 WHERE numReg=1")

            Principal.bd.Insert_BD_Local("DatosFiscales", "UPDATE DatosFiscales SET modoOffline=0 WHERE numReg=1", "", False, "")

            ' An incidence is logged only on a real mode change. Switching Online to Offline and
            ' back to Online before any reload logs two changes, then none.
            If cambioConfiguracion Then
                ' Server names are tested first, so a name matching both a server and a client
                ' mode takes the server branch. Names matching neither also use GenerarIncidencia.
                If Principal.tipo_programa.ToLower.Contains(Publicos.modo_servidor) Or Principal.tipo_programa.ToLower.Contains(Publicos.modo_servidorInst) Or Principal.tipo_programa.ToLower.Contains(Publicos.modo_servidorWeb) Then
                    Principal.bd.GenerarIncidencia("DatosFiscales", "", "", "", 122, NumIncidencia, "Se ha activado el modo Online el " & Now.ToString("dd/MM/yyyy") & " a las " & Now.ToString("HH:mm:ss"))
                ElseIf Principal.tipo_programa.ToLower.Contains(Publicos.modo_cliente) Or Principal.tipo_programa.ToLower.Contains(Publicos.modo_clienteInst) Or Principal.tipo_programa.ToLower.Contains(Publicos.modo_clienteWeb) Then
                    Principal.bd.GenerarIncidencia_Facturacion("DatosFiscales", "", "", "", 122, NumIncidencia, "Se ha activado el modo Online el " & Now.ToString("dd/MM/yyyy") & " a las " & Now.ToString("HH:mm:ss"))
                Else
                    Principal.bd.GenerarIncidencia("DatosFiscales", "", "", "", 122, NumIncidencia, "Se ha activado el modo Online el " & Now.ToString("dd/MM/yyyy") & " a las " & Now.ToString("HH:mm:ss"))
                End If
            End If
        Else
            Principal.bd.GrabacionBD("UPDATE DatosFiscales SET modoOffline=1 WHERE numReg=1")

            Principal.bd.Insert_BD_Local("DatosFiscales", "UPDATE DatosFiscales SET modoOffline=1 WHERE numReg=1", "", False, "")

            ' Si el terminal es una caja leo el nombre
            Dim terminal = ObtenerTerminal()

            ' Envio el evento de inicio y no espero su respuesta. En cuanto se pueda se enviará
            Dim servicio = New ServicioEventosVF(Principal.bd, Principal.tipo_programa, terminal)
            ' Sent on every Guardar while Offline is checked, not only when the mode changes.
            Dim resultado = servicio.Evento_InicioNoVerifactu(Nothing)

            If cambioConfiguracion Then
                If Principal.tipo_programa.ToLower.Contains(Publicos.modo_servidor) Or Principal.tipo_programa.ToLower.Contains(Publicos.modo_servidorInst) Or Principal.tipo_programa.ToLower.Contains(Publicos.modo_servidorWeb) Then
                    Principal.bd.GenerarIncidencia("DatosFiscales", "", "", "", 122, NumIncidencia, "Se ha activado el modo Offline el " & Now.ToString("dd/MM/yyyy") & " a las " & Now.ToString("HH:mm:ss"))
                ElseIf Principal.tipo_programa.ToLower.Contains(Publicos.modo_cliente) Or Principal.tipo_programa.ToLower.Contains(Publicos.modo_clienteInst) Or Principal.tipo_programa.ToLower.Contains(Publicos.modo_clienteWeb) Then
                    Principal.bd.GenerarIncidencia_Facturacion("DatosFiscales", "", "", "", 122, NumIncidencia, "Se ha activado el modo Offline el " & Now.ToString("dd/MM/yyyy") & " a las " & Now.ToString("HH:mm:ss"))
                Else
                    Principal.bd.GenerarIncidencia("DatosFiscales", "", "", "", 122, NumIncidencia, "Se ha activado el modo Offline el " & Now.ToString("dd/MM/yyyy") & " a las " & Now.ToString("HH:mm:ss"))
                End If
            End If
        End If

        ' CAMBIADOS
        tipo = ""
        ' Closes every open RegistroCambios row for DatosFiscales, stamping today's date as
        ' yyyyMMdd and NumIncidencia as usuarioBaja.
        sqlUpdate = "UPDATE RegistroCambios SET fechaBaja=" & StrSql(Now.ToString("yyyyMMdd")) & ","
        sqlUpdate = sqlUpdate & "usuarioBaja=" & CStr(NumIncidencia) & " WHERE fechaBaja IS NULL AND Tabla='DatosFiscales';"
        Principal.bd.Update_BD_Local("DatosFiscales", sqlUpdate, "", False, "", False, "", "", "", -1)

        ' For example, "a.pfx" loaded and "b.pfx" now on screen logs a certificate incidence. An
        ' empty original logs nothing, so a first setup is not recorded as a change.
        If nomCertOrig.Length > 0 Then
            If nomCertOrig <> txtNomCertificado.Text Then
                Principal.bd.GenerarIncidencia("DatosFiscales", "", "", "", 122, NumIncidencia, "Se ha cambiado el certificado digital el " & Now.ToString("dd/MM/yyyy"))
            End If
        End If

        If numIdOrig.Length > 0 Then
            If numIdOrig <> txtNumeroId.Text Then
                Principal.bd.GenerarIncidencia("DatosFiscales", "", "", "", 122, NumIncidencia, "Se ha cambiado el NIF el " & Now.ToString("dd/MM/yyyy"))
            End If
        End If

        If claveCertOrig.Length > 0 Then
            If claveCertOrig <> txtClaveCert.Text Then
                Principal.bd.GenerarIncidencia("DatosFiscales", "", "", "", 122, NumIncidencia, "Se ha cambiado la clave del certificado digital el " & Now.ToString("dd/MM/yyyy"))
            End If
        End If
    End Sub

    ''' <summary>
    ''' Only the online button decides the result. With entroOnline True, the result is True exactly
    ''' when Online is now unchecked.
    ''' </summary>
    Function ConfiguracionCambiada(ByVal entroOnline As Boolean, ByVal rbOnline As RadioButton, ByVal rbOffline As RadioButton) As Boolean
        Dim cambioConfiguracion As Boolean

        Dim cambioModoFuncionamiento As Boolean = (rbOnline.Checked <> entroOnline)

        cambioConfiguracion = cambioModoFuncionamiento
        Return cambioConfiguracion

    End Function

End Class
