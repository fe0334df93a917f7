' Event handlers for the main configuration form: they reveal the save button when a setting
' changes, keep helper labels and counters in step with the text boxes, and open secondary
' configuration windows. Edits in the numbering text boxes, option buttons and toggle buttons set
' cmdGuardar visible, and most of them first check the shared _canSave flag. Toggle buttons show
' or hide an "active" indicator, and the indicator's VisibleChanged handlers then resize the
' toggle button beside it. Several openers first check _utilities.ObtenerTipoLic and show a notice
' form instead when it returns 1. WriteSetupLogEntry opens its own OleDb connection to an Access
' file under the startup path, apart from the shared _conexionBd used elsewhere.
Partial Public Class frmPrincipal
    Inherits System.Windows.Forms.Form

    Public Sub CargarCheckDobleNumeracion()
        chkDobleNumeracion.Checked = False
        ' Only the first row returned is read, and the checkbox stays cleared when the table has
        ' no rows.
        Dim reader As OleDb.OleDbDataReader = _conexionBd.ConsultaBD("SELECT dobleNumeracion FROM configuraciontpv;")
        If reader.Read Then
            chkDobleNumeracion.Checked = reader("DobleNumeracion")
        End If
        reader.Close()
    End Sub

    Private Sub RefreshInvoiceLabels(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtCuenta.TextChanged, txtPresupuesto.TextChanged, txtAlbaran.TextChanged, txtNumFactura.TextChanged, txtBoleta.TextChanged, txtAbono.TextChanged, txt_piefactura.TextChanged
        ' The handler serves seven text boxes, so it branches on the sender's name; the late-bound
        ' Name lookup needs Option Strict Off.
        If sender.Name = "txtNumFactura" Then
            Dim numero As String = txtNumFactura.Text
            ' Left-pads the invoice number with zeros to at least two characters: "7" becomes
            ' "07", and "123" stays as it is.
            While numero.Length < 2
                numero = "0" & numero
            End While
            txtEspecial4.Text = numero
        End If
        If _canSave Then
            cmdGuardar.Visible = True
        End If
        If sender.Name = "txtCuenta" Then
            ' Shows how many characters remain out of 4: "12" gives "2 números", and longer text
            ' gives a negative count.
            Label24.Text = (4 - txtCuenta.Text.Length) & " números"
        End If
        If sender.Name = "txt_piefactura" Then
            ' Same countdown for the invoice footer, out of 30 characters.
            Label1.Text = (30 - txt_piefactura.Text.Length) & " números"
        End If

    End Sub

    Private Sub OnNumAnyoCheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optFactA5.CheckedChanged, optFactA4.CheckedChanged, optNum_Anyo.CheckedChanged, optNum.CheckedChanged, optModFac2.CheckedChanged, optModFac1.CheckedChanged
        ' The numbering info label is visible only while year-based numbering is chosen, whichever
        ' of the six options raised the event.
        lblInfoNumero.Visible = optNum_Anyo.Checked
        If _canSave Then
            cmdGuardar.Visible = True
        End If
    End Sub

    Private Sub UpdateSaveButtonVisibility(ByVal sender As System.Object, ByVal e As System.EventArgs)
        cmdGuardar.Visible = True
    End Sub

    Private Sub OpenEmailOptions(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdConfEmail.Click
        Dim confEmail As EnvioEmail.frmOpciones
        confEmail = New EnvioEmail.frmOpciones(_conexionBd, _utilities, False)
        confEmail.ShowDialog()
    End Sub


    Private Sub OpenHelpFile(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAyuda.Click
        If System.IO.File.Exists(Application.StartupPath & "\Ayudatpv.html") Then
            System.Diagnostics.Process.Start(Application.StartupPath & "\Ayudatpv.html")
            Exit Sub
        Else
            MsgBox("No se encuentra el archivo de ayuda. Compruebe que está en " & Application.StartupPath & ".", MsgBoxStyle.Exclamation, "Aviso.")
        End If
    End Sub

    Private Sub OnNumericKeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtPresupuesto.KeyPress, txtAlbaran.KeyPress, txtNumFactura.KeyPress, txtBoleta.KeyPress, txtAbono.KeyPress
        Dim cComprobaciones As New Comprobaciones.Comprobaciones
        ' Whatever character textoSoloNumeros returns replaces the typed key before the text box
        ' handles it.
        e.KeyChar = cComprobaciones.textoSoloNumeros(e.KeyChar)
    End Sub

    Private Sub OpenBackupDialog(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCopiaSeguridad.Click
        Dim frmBackup As New frmCopiaSeguridad(_conexionBd, _utilities)

        ' A successful backup also closes this form with an OK result, so the caller can react to
        ' it.
        If frmBackup.ShowDialog() = Windows.Forms.DialogResult.OK Then
            DialogResult = Windows.Forms.DialogResult.OK
            Me.Close()
        End If
    End Sub

    Private Sub WriteSetupLogEntry()
        '******************** INIT DEPURACION **************
        'INSERT DE PRUEBAS. ANOTAMOS LA INSTALACION LA PRIMERA VEZ
        Dim numMaquina As String = ""
        Dim identificadorLicencia As Double = 0
        Dim rutaAccess As String
        Dim sDB As String
        Dim cConexion As OleDb.OleDbConnection
        rutaAccess = Application.StartupPath & "\" & sCarpetaDatos

        ' The connection string is the cAccess prefix followed by the path to ariconta7.mdb in the
        ' data folder.
        sDB = cAccess & Application.StartupPath & sCarpetaDatos & "ariconta7.mdb"
        cConexion = New OleDb.OleDbConnection(sDB)
        ' The connection is opened before the Try, so a failure here is not caught by the handler
        ' below.
        cConexion.Open()
        Try 'quita los equipos viejos
            Dim cmd As OleDb.OleDbCommand = New OleDb.OleDbCommand("DELETE FROM numlic WHERE NIF='12345678Z'  AND Nombre='DEMOSTRACIÓN'", cConexion)
            Dim x As Integer = cmd.ExecuteNonQuery
            cmd = New OleDb.OleDbCommand("DELETE FROM equipo WHERE ID=2222", cConexion)
            cmd.ExecuteNonQuery()

            'Otra vez, pero ahora de Access:
            Dim dsDatos As New DataTable
            Dim sentSQL As String = "SELECT * FROM numlic"
            Dim adaptador As New OleDb.OleDbDataAdapter(sentSQL, cConexion)
            Dim comandos As New OleDb.OleDbCommandBuilder(adaptador)
            ' The insert command uses column names for its parameters, so the values set by name
            ' on the new row map onto it.
            adaptador.InsertCommand = comandos.GetInsertCommand(True)
            ' Fill loads every existing numlic row, and the builder needs this table's schema to
            ' match the new row's columns.
            Dim z As Integer = adaptador.Fill(dsDatos)
            Dim nuevaFila As DataRow = dsDatos.NewRow
            nuevaFila("NIF") = "12345678Z"  'nif
            nuevaFila("Nombre") = "DEMOSTRACIÓN" 'nombre
            nuevaFila("Licencia") = "lic"
            nuevaFila("FechaAlta") = Date.Now.ToShortDateString
            nuevaFila("FechaUltimoAcceso") = Date.Now.ToShortDateString
            nuevaFila("Version") = Date.Now.ToString
            dsDatos.Rows.Add(nuevaFila)
            ' Update sends only the added row, as an INSERT, through the generated insert command.
            z = adaptador.Update(dsDatos)

            ' The array has 24 slots but only the first 21 are filled; String.Concat treats the
            ' unset entries as empty strings.
            Dim sSQL(23) As String
            sSQL(0) = "INSERT INTO equipo VALUES ("
            sSQL(1) = "2222"
            sSQL(2) = ",'"
            sSQL(3) = numMaquina
            sSQL(4) = "','"
            sSQL(5) = identificadorLicencia.ToString
            sSQL(6) = "','"
            sSQL(7) = ""
            sSQL(8) = "','"
            sSQL(9) = ""
            sSQL(10) = "','"
            sSQL(11) = ""
            sSQL(12) = "','"
            sSQL(13) = ""
            sSQL(14) = "','DO_EVALUA"
            ' The ID comes from the first row of the local table as filled, so which ID is used
            ' depends on the row order returned.
            sSQL(15) = "','" & dsDatos.Rows(0).Item("ID")
            sSQL(16) = "','" & Application.ProductVersion
            sSQL(17) = "','" & Date.Now.ToShortDateString
            sSQL(18) = "','"
            sSQL(19) = "','"
            ' The final column is an OleDb positional "?" placeholder, bound below to the startup
            ' path.
            sSQL(20) = "',?)"

            Dim sTest As String = String.Concat(sSQL)
            cmd = New OleDb.OleDbCommand(sTest, cConexion)
            cmd.Parameters.AddWithValue("?", Application.StartupPath)
            Dim resultadoComando As Integer = cmd.ExecuteNonQuery

            cmd = New OleDb.OleDbCommand(sTest, cConexion)
            cmd.Parameters.AddWithValue("?", Application.StartupPath)
            Dim x3 As Integer = cmd.ExecuteNonQuery

            ' IIf picks the suffix: with year numbering the key becomes UltFactV plus the current
            ' year, otherwise plain UltFactV. LIKE without wildcards matches that key exactly.
            sTest = "DELETE FROM Averiglos WHERE Clave LIKE 'UltFactV" & IIf(optNum_Anyo.Checked, Date.Now.Year, "") & "'"
            cmd = New OleDb.OleDbCommand(sTest, cConexion)
            cmd.ExecuteNonQuery()

        Catch ex As Exception
            ' Any database error is only shown in a message box and not rethrown, so execution
            ' goes on to close the connection.
            Dim mensaje As MsgBoxResult = MsgBox(ex.ToString, MsgBoxStyle.Critical, "error")
        End Try

        cConexion.Close()
        cConexion.Dispose()
    End Sub

    Private Sub HandleNoOp(ByVal sender As System.Object, ByVal e As System.EventArgs)
    End Sub


    Private Sub CheckTrialDataOnLoad(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdEliminarDatosPrueba.Click
        ' When the license type is 1, the main form is hidden while the notice is shown modally,
        ' then restored, and the trial-data form is not opened.
        If _utilities.ObtenerTipoLic = 1 Then
            Me.Visible = False
            Dim Mensajecaducado As New Avisos.frmModCaducado
            Dim resultado As DialogResult = Mensajecaducado.ShowDialog()
            Me.Visible = True
            Exit Sub
        End If
        Dim frmInfoD As New FrmInfoDatosPrueba(_conexionBd, _utilities)
        ' After an OK from the trial-data form, the button is shown again and LoadConfiguration
        ' reloads the settings into this form.
        If frmInfoD.ShowDialog = Windows.Forms.DialogResult.OK Then
            cmdEliminarDatosPrueba.Visible = True
            LoadConfiguration()
        End If
    End Sub

    ''' <summary>
    ''' Toggles the active indicator. _pidePWCliente follows its visibility. The save button is shown
    ''' here without checking _canSave.
    ''' </summary>
    Private Sub cmdPidePW_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPidePW.Click
        If cmdPidePWActivo.Visible Then
            cmdPidePWActivo.Visible = False
            _pidePWCliente = False
        Else
            cmdPidePWActivo.Visible = True
            _pidePWCliente = True
            ' Turning the indicator on repaints it with the accent colour. Its VisibleChanged
            ' handler then resizes cmdPidePW.
            cmdPidePWActivo.BackColor = _accentColor
        End If
        cmdGuardar.Visible = True
    End Sub

    Private Sub ShowSaveIfEnabled(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtEspecial1.TextChanged, txtEspecial2.TextChanged, txtEspecial3.TextChanged
        If _canSave Then
            cmdGuardar.Visible = True
        End If
    End Sub

    Private Sub OpenDirectionPasswordChange(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPWDireccion.Click
        If _utilities.ObtenerTipoLic = 1 Then
            Dim Mensajecaducado As New Avisos.frmModCaducado
            Dim resultado As DialogResult = Mensajecaducado.ShowDialog()
        Else
            ' The form comes from the Instance factory and is shown non-modally, so this handler
            ' returns at once.
            Dim frmDatPw As NivelesAcceso.frmCambioPWDireccion = NivelesAcceso.frmCambioPWDireccion.Instance(_conexionBd, _utilities, True)
            frmDatPw.Show()
        End If
    End Sub

    Private Sub OpenPermissions(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPermisos.Click
        Dim frmPerm As NivelesAcceso.frmPermisos = NivelesAcceso.frmPermisos.Instance(_conexionBd, _utilities)
        frmPerm.Show()
    End Sub

    Private Sub OpenPrinters(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAltaImpresoras.Click
        ' The printers form gets the disk number and pending text fields instead of _utilities.
        Dim frmImpr As ImpresionVentas.frm_Impresoras = ImpresionVentas.frm_Impresoras.Instance(_conexionBd, _numeroDisco, _pendingText)
        frmImpr.Show()
    End Sub

    Private Sub OpenPrices(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPrecios.Click
        If _utilities.ObtenerTipoLic = 1 Then
            Dim Mensajecaducado As New Avisos.frmModCaducado
            Mensajecaducado.ShowDialog()
        Else
            Dim frmprecios As CambioPrecios.frmCambioPrecios = CambioPrecios.frmCambioPrecios.Instance(_conexionBd, _utilities)
            frmprecios.Show()
        End If
    End Sub

    Private Sub ResizePasswordButton(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdPidePWActivo.VisibleChanged
        If cmdPidePWActivo.Visible Then
            ' Stretches the button so it ends 85 pixels before the indicator. With the indicator
            ' at Left 400 and the button at Left 100, the width becomes 215.
            cmdPidePW.Width = cmdPidePWActivo.Left - cmdPidePW.Left - 85
        Else
            ' With no indicator shown, the button takes the same width as cmdPermisos.
            cmdPidePW.Width = cmdPermisos.Width
        End If

    End Sub

    Private Sub ResizeBlockSalesButton(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdBloqueaVentaActivo.VisibleChanged
        If cmdBloqueaVentaActivo.Visible Then
            ' Same sizing rule as the password button, applied to the stock-blocking toggle.
            cmdBloqueaVentaSinStock.Width = cmdBloqueaVentaActivo.Left - cmdBloqueaVentaSinStock.Left - 85
        Else
            cmdBloqueaVentaSinStock.Width = cmdPermisos.Width
        End If

    End Sub

    Private Sub OpenLabelConfiguration(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdConfCajetin.Click
        Dim frmCaj As ImpresionVentas.frm_ConfCajetin = ImpresionVentas.frm_ConfCajetin.Instance(_conexionBd, _utilities)
        frmCaj.Show()
    End Sub

    Private Sub OpenTicketSelection(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDisenoTicket.Click
        Dim frmDisTic As ImpresionVentas.frm_DiseñoTicket = ImpresionVentas.frm_DiseñoTicket.Instance(_conexionBd, _utilities)
        frmDisTic.Show()
    End Sub

    Private Sub ToggleBlockSalesButton(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdBloqueaVentaSinStock.Click
        If cmdBloqueaVentaActivo.Visible Then
            cmdBloqueaVentaActivo.Visible = False
        Else
            cmdBloqueaVentaActivo.Visible = True
            ' Unlike _pidePWCliente, no field records this toggle's state, so the indicator's
            ' visibility is the only state kept here.
            cmdBloqueaVentaActivo.BackColor = _accentColor
        End If
        ' The save button is shown here without checking _canSave.
        cmdGuardar.Visible = True
    End Sub

    Private Sub ToggleSpecialInvoicePanel(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' This handler only ever shows the special-invoice panel and never hides it.
        frInfoFactEspeciales.Visible = True
    End Sub

End Class
