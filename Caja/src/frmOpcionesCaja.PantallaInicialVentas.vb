Imports Avisos
Imports CajaHelpers

Partial Public Class frmOpcionesCaja
    Inherits System.Windows.Forms.Form

    Public Property esBoleta As Boolean
    Public Property CambiaModoPantallaCaja As Boolean   'Indica si ha sido necesario cambiar el modo de ver la pantalla de caja (clásica/táctil) respecto a la existente antes de entrar en Opciones

    Public Sub PantallaInicial()
        'Estado inicial: Pantalla de ventas clásica
        _initialized = False

        AppState.CargarOpcionesCaja(AppState.Database, AppState.IdCaja)

        If AppState.CurrentMode = EncodedStringTable.DecodeString(20286) Then
            optTactil.Checked = True
        ElseIf AppState.CurrentMode = EncodedStringTable.DecodeString(20299) Then
            optCodBarras.Checked = True
        Else
            optClasica.Checked = True
        End If

        Call MuestraOcultaPanelModificarUnidadVentaSegunModoPantalla()
        Call MuestraOcultaPanelLineaPorUnidadSegunModoCaja()

        'Ponemos el estado de los checks:
        chkPideCantidad.Checked = AppState.PideCantidad
        chkLineaPorUnidad.Checked = AppState.IsCashOnly
        chkBalanza.Checked = AppState.DecimalMode

        _initialized = True

    End Sub

    ''' <summary>
    ''' Fires on both the radio being unchecked and the one being checked, so one switch saves the
    ''' same mode twice. It also fires when PantallaInicial sets a radio, which saves the loaded
    ''' mode back.
    ''' </summary>
    Private Sub ScreenModeChanged(ByVal sender As Object, ByVal e As EventArgs) Handles optClasica.CheckedChanged, optTactil.CheckedChanged, optCodBarras.CheckedChanged
        'Si cambiamos el estado del checkbox, es que vamos a cambiar el modo de pantalla en el Caja frmVentas (clásica:táctil)
        '(solo prevalece el de optTactil, ya que se comprueba primero)
        Dim modoPantallaCaja As String = AppState.CurrentMode

        If optTactil.Checked Then
            AppState.CurrentMode = EncodedStringTable.DecodeString(20286)
        ElseIf optClasica.Checked Then
            AppState.CurrentMode = EncodedStringTable.DecodeString(20314)
        ElseIf optCodBarras.Checked Then
            AppState.CurrentMode = EncodedStringTable.DecodeString(20299)
        End If

        'Grabamos en la BD el modo de pantalla:
        AppState.GrabarModoPantallaCaja(AppState.CurrentMode)

        'Vemos si la pantalla ha cambiado
        If modoPantallaCaja <> AppState.CurrentMode Then
            ' Once set this stays True for the life of the form, even if the original mode is
            ' chosen again.
            CambiaModoPantallaCaja = True
        End If
    End Sub


    Private Sub ModifySaleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdModificacion.Click
        'Caducado:
        If AppState.GestorLic.ObtenerTipoLic = CDbl(EncodedStringTable.DecodeString(872)) Then
            Dim Aviso As New frmModCaducado
            Aviso.ShowDialog()
            Exit Sub
        End If

        ' Only these two sale types can be modified. Any other gets a message and nothing opens.
        If AppState.DefaultSaleType = EncodedStringTable.DecodeString(10234) Or AppState.DefaultSaleType = EncodedStringTable.DecodeString(10142) Then
            'Seleccion del día a modificar
            Dim cmd As Button = CType(sender, Button)
            Dim lugar As Point = Me.Location
            Dim tamaño As Size = Me.Size
            Dim frmVentasCerradas As New frmSeleccionVentasCerradas(lugar, tamaño, cmd.Text, CajaHelpers.Constants.GetInt(17580) <> 0, CajaHelpers.Constants.GetInt(17584) <> 0)

            Dim Resp As System.Windows.Forms.DialogResult = frmVentasCerradas.ShowDialog()

            If Resp = System.Windows.Forms.DialogResult.OK Then
                Dim ModificaVenta As Object = FormularioVentas("frmModificar", AppState.Database, AppState.GestorLic, AppState.DefaultSaleType, frmVentasCerradas.Valor, frmVentasCerradas.FechaVenta, frmVentasCerradas.ClienteVenta, AppState.EmpleadoSesion)
                ModificaVenta.ShowDialog()

                'Devolvemos el OK para que refresque la pantalla de marcos
                Me.DialogResult = System.Windows.Forms.DialogResult.OK
                Me.Close()
            End If
        Else
            MsgBox(EncodedStringTable.DecodeString(20329), CType(CajaHelpers.Constants.GetInt(17596), MsgBoxStyle), EncodedStringTable.DecodeString(20177))
        End If

    End Sub

    Private Sub SelectClosedSaleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdBorrar.Click
        'Caducado:
        If AppState.GestorLic.ObtenerTipoLic = CDbl(EncodedStringTable.DecodeString(872)) Then
            Dim Aviso As New frmModCaducado
            Aviso.ShowDialog()
            Exit Sub
        End If

        'Seleccion del día a modificar
        Dim cmd As Button = CType(sender, Button)
        Dim lugar As Point = Me.Location
        Dim tamaño As Size = Me.Size
        ' Same selection dialog as for modifying, but with its own pair of flags.
        Dim frmVentasCerradas As New frmSeleccionVentasCerradas(lugar, tamaño, cmd.Text, CajaHelpers.Constants.GetInt(17600) <> 0, CajaHelpers.Constants.GetInt(17604) <> 0)

        Dim Resp As Windows.Forms.DialogResult = frmVentasCerradas.ShowDialog()

        If Resp = DialogResult.OK Then
            ' Defaults to the first sale type and changes only when the picked sale is the other
            ' type. esBoleta is only ever set to True here.
            Dim TipoVentas As String = EncodedStringTable.DecodeString(10234)
            If frmVentasCerradas.tipoVenta = EncodedStringTable.DecodeString(10142) Then
                Me.esBoleta = True
                TipoVentas = EncodedStringTable.DecodeString(10142)
            End If

            Dim idVenta As Long = CajaHelpers.Constants.GetInt(17624)

            ' Branches on the register's default sale type, not on the type of the sale picked in
            ' the dialog.
            If AppState.DefaultSaleType = EncodedStringTable.DecodeString(10234) Then
                ' CInt throws if Valor does not fit in an Integer.
                _ventaElegida = CInt(frmVentasCerradas.Valor)
                SyncCajaOption(_ventaElegida, EncodedStringTable.DecodeString(10234))
                ApplyAction(_ventaElegida, EncodedStringTable.DecodeString(10234))
            Else
                'Cuando borramos ventas hist puede que se haya reintegrado, y el nº nos lo devuelve el DevolverVenta para poder volver a borrar.
                AppState.ItemLookup.DevolverVenta(AppState.Database, frmVentasCerradas.Valor, idVenta, TipoVentas)
                AppState.ItemLookup.BorrarVentaTemporal(AppState.Database, idVenta, AppState.ModoHistoricoBoleta, esBoleta, CLng(_empleado.codigo))
            End If
            ' Shown after either branch once a sale has been picked.
            MsgBox("SE HA BORRADO LA VENTA:" & CStr(frmVentasCerradas.Valor), CType(CajaHelpers.Constants.GetInt(17636), MsgBoxStyle), "Borrado de la venta.")
        End If
    End Sub


End Class
