' Handles part of the main configuration form: invoice-line options, the quote expiry slider, the
' voucher and gift-card expiry sliders, billing-mode hover previews, switching between two
' configuration panels, hover help text, and buttons that open other configuration forms. Most
' visibility and enabled states come from integers read out of EmbeddedBlob, where nonzero means
' True. Each expiry slider follows a round trip. Load* reads the stored day count through
' Read*FromDb and positions the slider. Each Scroll recomputes the day count into the label's Tag,
' and grabar* writes that Tag to LIQUIDACIONES by deleting and reinserting the concept's row.
' Three handlers act only while _canSave is True.
Imports ConexionBD
Imports Utilidades
Imports Comprobaciones
Imports NivelesAcceso
Imports System.Data.OleDb
Imports App.Resources
Partial Public Class frmPrincipal
    Inherits Form

#Region "General"

    ''' <summary>
    ''' Runs on every CheckedChanged of chkFacturasEspeciales, but only when _canSave is True;
    ''' otherwise the caption, the four special-line fields and the save button stay as they are.
    ''' The checked and unchecked branches read separate blob flags, so each state has its own
    ''' visibility set. Only the checked branch sets frInfoFactEspeciales, so unchecking leaves it
    ''' as it was.
    ''' </summary>
    Private Sub OnSpecialInvoicesCheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkFacturasEspeciales.CheckedChanged
        If _canSave Then

            If chkFacturasEspeciales.Checked Then
                chkFacturasEspeciales.Text = "Lineas de facturas especiales"

                txtEspecial1.Visible = EmbeddedBlob.ReadInt32(9328) <> 0
                txtEspecial2.Visible = EmbeddedBlob.ReadInt32(9332) <> 0
                txtEspecial3.Visible = EmbeddedBlob.ReadInt32(9336) <> 0
                txtEspecial4.Visible = EmbeddedBlob.ReadInt32(9340) <> 0
                frInfoFactEspeciales.Visible = EmbeddedBlob.ReadInt32(9344) <> 0
            Else
                chkFacturasEspeciales.Text = "Lineas de facturas rápida"

                txtEspecial1.Visible = EmbeddedBlob.ReadInt32(9348) <> 0
                txtEspecial2.Visible = EmbeddedBlob.ReadInt32(9352) <> 0
                txtEspecial3.Visible = EmbeddedBlob.ReadInt32(9356) <> 0
                txtEspecial4.Visible = EmbeddedBlob.ReadInt32(9360) <> 0

            End If

            ' Set after either branch, so the save button is updated whichever way the box was
            ' toggled.
            cmdGuardar.Visible = EmbeddedBlob.ReadInt32(9364) <> 0
        End If


    End Sub
    ''' <summary>
    ''' Keeps Label30 in step with txtEspecial4, so any code that changes txtEspecial4.Visible,
    ''' including the handler above, also moves the label. Reading Visible gives the control's
    ''' effective visibility, so a hidden parent yields False here too.
    ''' </summary>
    Private Sub SyncLabel30Visibility(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtEspecial4.VisibleChanged
        Label30.Visible = txtEspecial4.Visible
    End Sub
#End Region
#Region "Presupuestos"
    ''' <summary>
    ''' Not gated by _canSave, so programmatic changes to the checkbox also run it. lblDuracion.Tag
    ''' carries the duration: a blob constant when the box is checked, otherwise the current
    ''' tbPresupuesto value.
    ''' </summary>
    Private Sub OnNeverExpireBudgetChanged(sender As Object, e As EventArgs) Handles chkNuncaCaducaPresupuesto.CheckedChanged
        If chkNuncaCaducaPresupuesto.Checked = True Then
            lblDuracion.Tag = EmbeddedBlob.ReadInt32(9368)
            lblDuracion.Text = "No caduca"

            tbPresupuesto.Enabled = EmbeddedBlob.ReadInt32(9372) <> 0
        Else
            tbPresupuesto.Enabled = EmbeddedBlob.ReadInt32(9376) <> 0
            lblDuracion.Tag = tbPresupuesto.Value
            ' When the slider sits on this blob-defined value the text reads "No caduca", but Tag
            ' still holds the raw slider value, unlike the checked branch.
            If tbPresupuesto.Value = EmbeddedBlob.ReadInt32(9380) Then
                lblDuracion.Text = "No caduca"

            Else
                lblDuracion.Text = tbPresupuesto.Value & " " & "días"
            End If
        End If

        cmdGuardar.Visible = EmbeddedBlob.ReadInt32(9384) <> 0
    End Sub

#End Region


#Region "Opciones BBDD"
    ''' <summary>
    ''' ShowDialog blocks until the import form closes. This form receives the raw connection from
    ''' _conexionBd.conexion rather than the wrapper the other forms get.
    ''' </summary>
    Private Sub OpenImportDataForm(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdImportaDatos.Click
        Dim f As New frmImporta_Datos(_conexionBd.conexion, _utilities)

        f.ShowDialog()

    End Sub
#End Region

#Region "Modo Facturación"

    ''' <summary>
    ''' Shared by both billing-mode options and resolves the sender late-bound through its Name, so
    ''' any sender other than optModFac1 falls into the optModFac2 branch. The MouseLeave handler
    ''' below sets the same picture again from a different blob flag.
    ''' </summary>
    Private Sub UpdatePicModFac1Visibility(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles optModFac2.MouseHover, optModFac1.MouseHover
        If eventSender.Name = "optModFac1" Then
            PicModFac1.Visible = EmbeddedBlob.ReadInt32(9396) <> 0
        Else
            PicModFac2.Visible = EmbeddedBlob.ReadInt32(9400) <> 0
        End If
    End Sub
    Private Sub UpdatePicModFac1VisibilityAlt(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles optModFac2.MouseLeave, optModFac1.MouseLeave
        If eventSender.Name = "optModFac1" Then
            PicModFac1.Visible = EmbeddedBlob.ReadInt32(9412) <> 0
        Else
            PicModFac2.Visible = EmbeddedBlob.ReadInt32(9416) <> 0
        End If
    End Sub
#End Region

#Region "Contrato"
    ''' <summary>
    ''' Opens the contract form modally with the shared connection wrapper and utilities.
    ''' </summary>
    Private Sub OpenContractConfigForm(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdContratro.Click
        Dim f As New frm_ContratoConfi(_conexionBd, _utilities)

        f.ShowDialog()
    End Sub
#End Region

#Region "Facturación Rectificativa"
    ''' <summary>
    ''' Only reacts when _canSave is True; the checkbox value itself is not read here.
    ''' </summary>
    Private Sub ShowSaveButtonIfEnabled(sender As Object, e As EventArgs) Handles chkDobleNumeracion.CheckedChanged
        If _canSave = True Then

            cmdGuardar.Visible = EmbeddedBlob.ReadInt32(9420) <> 0

        End If
    End Sub
#End Region
#Region "General"

    ''' <summary>
    ''' The Using block disposes the dialog once ShowDialog returns.
    ''' </summary>
    Private Sub OpenGeneralConfigForm(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmd_configuraciongeneral.Click
        Using f As New frm_ConfiguracionGeneral(_conexionBd, _utilities)
            f.ShowDialog()
        End Using
    End Sub

#End Region

#Region "Vale descuento"

    ''' <summary>
    ''' Wired to both the label and its icon. Each click picks one of two blob flags, depending on
    ''' whether lb_info is currently visible.
    ''' </summary>
    Private Sub ToggleInfoLabel(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles lb_info.Click, picture_info.Click
        If lb_info.Visible = True Then
            lb_info.Visible = EmbeddedBlob.ReadInt32(9424) <> 0
        Else
            lb_info.Visible = EmbeddedBlob.ReadInt32(9428) <> 0
        End If
    End Sub

    ''' <summary>
    ''' Turns the slider position into a day count stored in lbldiasCad.Tag, then saves it at once,
    ''' so every Scroll event issues a DELETE and an INSERT. Two positions mean no expiry: a
    ''' blob-defined value and the slider's Maximum.
    ''' </summary>
    Private Sub OnExpiryDaysSliderChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles slDiasCad.Scroll

        If slDiasCad.Value = EmbeddedBlob.ReadInt32(9432) Then
            lbldiasCad.Text = "No caduca"
            lbldiasCad.Tag = EmbeddedBlob.ReadInt32(9436)
        Else
            If slDiasCad.Value = slDiasCad.Maximum Then
                lbldiasCad.Text = "No caduca"
                lbldiasCad.Tag = EmbeddedBlob.ReadInt32(9440)
            Else
                ' Days are the slider value minus a blob offset, times a blob step. Text and Tag
                ' are computed separately with the same shape of formula from separate reads, so
                ' keep the two consistent.
                lbldiasCad.Text = (slDiasCad.Value - EmbeddedBlob.ReadInt32(9444)) * EmbeddedBlob.ReadInt32(9448) & " " & "días"

                lbldiasCad.Tag = (slDiasCad.Value - EmbeddedBlob.ReadInt32(9452)) * EmbeddedBlob.ReadInt32(9456)
            End If
        End If

        grabarDiasCaducidadValeDescuento()
    End Sub
    ''' <summary>
    ''' Converts the label Tag to Integer and replaces the "Dias caducidad2" row in LIQUIDACIONES.
    ''' The DELETE runs first so a later read finds only the new quantity. If the INSERT fails after
    ''' it, no row remains and ReadExpiryDaysFromDb returns its initial default. Tag must already
    ''' hold the value to save, which the Scroll handler ensures by setting it before calling.
    ''' </summary>
    Public Sub grabarDiasCaducidadValeDescuento()
        Dim dias As Integer = lbldiasCad.Tag

        Dim i As Integer = _conexionBd.GrabacionBD("DELETE  FROM LIQUIDACIONES where concepto='" & "Dias caducidad2" & "';")
        ' The statement text that follows the quantity is read from StringTable.
        Dim GRA As Integer = _conexionBd.GrabacionBD("INSERT INTO LIQUIDACIONES (concepto, cantidad, fecha ) VALUES ('" & "Dias caducidad2" & "'," & dias & StringTable.ReadEncodedString(25540))

    End Sub

    Public Sub grabarDiasCaducidadPresupuesto()

    End Sub
    ''' <summary>
    ''' Inverse of the Scroll mapping: the stored day count is divided by a blob Double and offset
    ''' by another to get a slider position. The Double result is rounded to the nearest integer
    ''' (ties to even) when assigned to the Integer Value. A position outside Minimum..Maximum makes
    ''' the TrackBar throw.
    ''' </summary>
    Private Sub LoadExpiryDaysSlider()
        Dim CAD As Integer = ReadExpiryDaysFromDb(_conexionBd)

        ' A stored value equal to this blob constant means no expiry. The slider goes to Maximum,
        ' which the Scroll handler also reads as "No caduca".
        If CAD = EmbeddedBlob.ReadInt32(9460) Then
            slDiasCad.Value = slDiasCad.Maximum
            lbldiasCad.Text = "No caduca"
            lbldiasCad.Tag = EmbeddedBlob.ReadInt32(9464)
        Else
            slDiasCad.Value = (CAD / EmbeddedBlob.ReadDouble(9468)) + EmbeddedBlob.ReadDouble(9476)
            lbldiasCad.Text = CAD & " " & "días"

            lbldiasCad.Tag = CAD
        End If

    End Sub
    ''' <summary>
    ''' Same load path as LoadExpiryDaysSlider, for the gift-card slider with its own blob
    ''' constants.
    ''' </summary>
    Private Sub LoadGiftCardDaysSlider()
        Dim CAD As Integer = ReadGiftCardDaysFromDb(_conexionBd)

        If CAD = EmbeddedBlob.ReadInt32(9484) Then
            slCadTarjetaRegalo.Value = slCadTarjetaRegalo.Maximum
            lblDiasTarjetaRegalo.Text = "No caduca"
            lblDiasTarjetaRegalo.Tag = EmbeddedBlob.ReadInt32(9488)
        Else
            slCadTarjetaRegalo.Value = (CAD / EmbeddedBlob.ReadDouble(9492)) + EmbeddedBlob.ReadDouble(9500)
            lblDiasTarjetaRegalo.Text = CAD & " " & "días"

            lblDiasTarjetaRegalo.Tag = CAD
        End If

    End Sub

#End Region

#Region "Tarjeta Regalo"

    ''' <summary>
    ''' Mirrors OnExpiryDaysSliderChanged for gift cards. There are two no-expiry positions;
    ''' otherwise the value is the slider minus an offset, times a step. The result in
    ''' lblDiasTarjetaRegalo.Tag is saved on every Scroll.
    ''' </summary>
    Private Sub OnGiftCardDaysSliderChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles slCadTarjetaRegalo.Scroll

        If slCadTarjetaRegalo.Value = EmbeddedBlob.ReadInt32(9508) Then
            lblDiasTarjetaRegalo.Text = "No caduca"
            lblDiasTarjetaRegalo.Tag = EmbeddedBlob.ReadInt32(9512)
        Else
            If slCadTarjetaRegalo.Value = slCadTarjetaRegalo.Maximum Then
                lblDiasTarjetaRegalo.Text = "No caduca"
                lblDiasTarjetaRegalo.Tag = EmbeddedBlob.ReadInt32(9516)
            Else
                lblDiasTarjetaRegalo.Text = (slCadTarjetaRegalo.Value - EmbeddedBlob.ReadInt32(9520)) * EmbeddedBlob.ReadInt32(9524) & " " & "días"

                lblDiasTarjetaRegalo.Tag = (slCadTarjetaRegalo.Value - EmbeddedBlob.ReadInt32(9528)) * EmbeddedBlob.ReadInt32(9532)
            End If
        End If

        grabarDiasCaducidadTarjetaRegalo()
    End Sub
    ''' <summary>
    ''' Replaces the "Dias caducidad tarjeta regalo2" row the same way
    ''' grabarDiasCaducidadValeDescuento does, with the same DELETE-then-INSERT order and the same
    ''' outcome when the INSERT fails.
    ''' </summary>
    Public Sub grabarDiasCaducidadTarjetaRegalo()
        Dim dias As Integer = lblDiasTarjetaRegalo.Tag

        Dim i As Integer = _conexionBd.GrabacionBD("DELETE  FROM LIQUIDACIONES where concepto='" & "Dias caducidad tarjeta regalo2" & "';")
        Dim GRA As Integer = _conexionBd.GrabacionBD("INSERT INTO LIQUIDACIONES (concepto, cantidad, fecha ) VALUES ('" & "Dias caducidad tarjeta regalo2" & "'," & dias & StringTable.ReadEncodedString(25540))

    End Sub

#End Region


    ''' <summary>
    ''' Starts from a blob default, used when no row matches; a matching row with a NULL cantidad
    ''' yields a different blob value. Only the first row is read, and the reader is closed before
    ''' returning. It takes the connection as a parameter rather than using _conexionBd.
    ''' </summary>
    Friend Function ReadExpiryDaysFromDb(ByVal conexion As ConexionBD.ConexionBD) As Integer
        Dim aux As Integer = EmbeddedBlob.ReadInt32(9536)
        Dim DataReader As OleDbDataReader

        DataReader = conexion.ConsultaBD("select cantidad from liquidaciones where concepto='Dias caducidad2'")

        If DataReader.Read = True Then
            ' IIf evaluates both arguments before choosing, so DataReader("cantidad") is read even
            ' when it is DBNull; CInt applies only to the chosen result.
            aux = CInt(IIf(IsDBNull(DataReader("cantidad")), EmbeddedBlob.ReadInt32(9540), DataReader("cantidad")))
        End If
        DataReader.Close()

        Return aux
    End Function
    ''' <summary>
    ''' Same as ReadExpiryDaysFromDb for the gift-card concept, with its own pair of blob defaults.
    ''' </summary>
    Friend Function ReadGiftCardDaysFromDb(ByVal conexion As ConexionBD.ConexionBD) As Integer
        Dim aux As Integer = EmbeddedBlob.ReadInt32(9544)
        Dim DataReader As OleDbDataReader

        DataReader = conexion.ConsultaBD("select cantidad from liquidaciones where concepto='Dias caducidad tarjeta regalo2'")

        If DataReader.Read = True Then
            aux = CInt(IIf(IsDBNull(DataReader("cantidad")), EmbeddedBlob.ReadInt32(9548), DataReader("cantidad")))
        End If
        DataReader.Close()

        Return aux
    End Function

    ''' <summary>
    ''' Sets the visibility of both configuration frames, their exit buttons and their headings from
    ''' blob flags. ApplySavePanelVisibility, wired to cmd_salirfacturas, sets the same controls
    ''' from other flags and also sets cmdGuardar.
    ''' </summary>
    Private Sub ShowConfigPanels(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Button3.Click
        frConfiguracion2.Visible = EmbeddedBlob.ReadInt32(9552) <> 0
        frConfiguracion1.Visible = EmbeddedBlob.ReadInt32(9556) <> 0

        cmdSalir.Visible = EmbeddedBlob.ReadInt32(9560) <> 0

        cmd_salirfacturas.Visible = EmbeddedBlob.ReadInt32(9564) <> 0

        lb_facturas.Visible = EmbeddedBlob.ReadInt32(9568) <> 0

        Lb_general.Visible = EmbeddedBlob.ReadInt32(9572) <> 0
    End Sub

    ''' <summary>
    ''' Uses separate blob flags from ShowConfigPanels, and is the only one of the pair that touches
    ''' cmdGuardar.
    ''' </summary>
    Private Sub ApplySavePanelVisibility(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmd_salirfacturas.Click
        frConfiguracion2.Visible = EmbeddedBlob.ReadInt32(9576) <> 0
        frConfiguracion1.Visible = EmbeddedBlob.ReadInt32(9580) <> 0

        cmdSalir.Visible = EmbeddedBlob.ReadInt32(9584) <> 0

        cmd_salirfacturas.Visible = EmbeddedBlob.ReadInt32(9588) <> 0

        cmdGuardar.Visible = EmbeddedBlob.ReadInt32(9592) <> 0

        lb_facturas.Visible = EmbeddedBlob.ReadInt32(9596) <> 0

        Lb_general.Visible = EmbeddedBlob.ReadInt32(9600) <> 0
    End Sub

    Private Sub OnSaveBudgetExpiry(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        grabarDiasCaducidadPresupuesto()
    End Sub

#Region "Helps"
    ''' <summary>
    ''' Each help handler runs on MouseMove, so txtHelp is rewritten on every mouse movement over
    ''' its button. Nothing here clears it, so it keeps the last text after the pointer leaves.
    ''' </summary>
    Private Sub ShowHelpTopic1(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles cmd_configuraciongeneral.MouseMove
        txtHelp.Text = "Variables globales del sistema"
    End Sub

    Private Sub ShowHelpTopic2(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles Button3.MouseMove

        ' vbCrLf splits the help into two lines in txtHelp.
        txtHelp.Text = "Linea 1: Tipo de letra/Tamaño letra/Posición columnas" & vbCrLf & "Linea 2: Lineas de facturas"

    End Sub

    Private Sub ShowHelpTopic3(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles cmdDisenoTicket.MouseMove
        txtHelp.Text = "Diseño y configuracion del ticket"
    End Sub

    Private Sub ShowHelpTopic4(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles cmdAltaImpresoras.MouseMove

        txtHelp.Text = "Alta de impresoras para ver y elegir en cada momento"

    End Sub

    Private Sub ShowHelpTopic5(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles cmdConfCajetin.MouseMove

        txtHelp.Text = "Configuracion del cajetin telefonico" & vbCrLf & "Funciona solo con teledata"

    End Sub

    Private Sub ShowHelpTopic6(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles cmdConfEmail.MouseMove

        txtHelp.Text = "Configuracion destinada al envio de Emails"

    End Sub

    Private Sub ShowHelpTopic7(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles cmdImportaDatos.MouseMove

        txtHelp.Text = "Configuracion destinada a instalar coneccion a una sola BBDD"

    End Sub

    Private Sub ShowHelpTopic8(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles cmdCopiaSeguridad.MouseMove

        txtHelp.Text = "Configuracion destinada a las copias de seguridad" & vbCrLf & "Copias automaticas o manuales"

    End Sub

    Private Sub ShowHelpTopic9(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles cmdPWDireccion.MouseMove

        txtHelp.Text = "Establece la coneccion con servidor para copias automaticas por BBDD"

    End Sub

    Private Sub ShowHelpTopic10(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles cmdPermisos.MouseMove

        txtHelp.Text = "Asigna y modifica los permisos o niveles de acceso del programa"

    End Sub

    Private Sub ShowHelpTopic11(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles cmdPidePW.MouseMove

        txtHelp.Text = "Permite pedir permisos de acceso al empleado y asi poder acceder a otros niveles"

    End Sub

    Private Sub ShowHelpTopic12(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles cmdBloqueaVentaSinStock.MouseMove
        txtHelp.Text = "Bloqueo y/o desbloqueo de venta de articulos con o sin stock"
    End Sub

    Private Sub ShowHelpTopic13(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles cmdPrecios.MouseMove
        txtHelp.Text = "Actualiza precios del stock" & vbCrLf & "Solo en MODO DTC"
    End Sub

    Private Sub ShowHelpTopic14(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles cmdContratro.MouseMove

        txtHelp.Text = "Añade o modifica las clausulas del contrato"

    End Sub

    Private Sub ShowHelpTopic15(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles cmdEliminarDatosPrueba.MouseMove
        txtHelp.Text = "Eliminara todos los datos de prueba y dejara limpia la BBDD" & vbCrLf & "Para versiones DEMO"
    End Sub

    Private Sub txtHelp_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtHelp.TextChanged


    End Sub


#End Region

    ''' <summary>
    ''' Incidencias.frmPrincipal.Instance supplies the form from the shared connection and
    ''' utilities. Show is modeless, so this form stays usable while it is open.
    ''' </summary>
    Private Sub ShowIncidenciasForm(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdIncidencias.Click
        Dim f As Incidencias.frmPrincipal = Incidencias.frmPrincipal.Instance(_conexionBd, _utilities)
        f.Show()
    End Sub
    ''' <summary>
    ''' Like the rectificativa handler, it only sets cmdGuardar when _canSave is True and ignores
    ''' the new check state.
    ''' </summary>
    Private Sub ShowSaveButtonOnEvent(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkMostrarDesglose.CheckedChanged
        If _canSave Then
            cmdGuardar.Visible = EmbeddedBlob.ReadInt32(9604) <> 0

        End If
    End Sub
End Class
