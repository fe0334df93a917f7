' Searches the demo and licence register for a single record and copies its data into the form.
' For a record with a promotion, it works out the discount that applies now and starts a
' countdown. The search fills drEncontrado and the field horas, and ComprobarPromocion fills
' fechaFinPromo. ActualizarTemporizador reads fechaFinPromo and horas on each timer tick, so the
' countdown is only meaningful after a successful search has set them. Closing with OK hands
' drEncontrado to the caller.
Imports ConexionBD
Imports PermisosEmpleado
Public Class frmBuscarDemos_Licencias

    Dim bd As ConexionBD.ConexionBD
    Dim empAcceso As PermisosEmpleado.PermisosEmpleado
    ''' <summary>
    ''' Hours taken from the record's Bd_Local column and added to fechaFinPromo to get the moment
    ''' the countdown reaches zero.
    ''' </summary>
    Dim horas As Long = 0
    ''' <summary>
    ''' Start of the current discount window, set only when a discount applies and that start is not
    ''' in the future.
    ''' </summary>
    Dim fechaFinPromo As Date
    ''' <summary>
    ''' Row of the last successful search; the caller reads it after the dialog returns OK.
    ''' </summary>
    Friend drEncontrado As DataRow

    Public Sub New(ByVal bd As ConexionBD.ConexionBD, ByVal empAcceso As PermisosEmpleado.PermisosEmpleado)

        ' Llamada necesaria para el diseñador.
        InitializeComponent()
        Me.bd = bd
        Me.empAcceso = empAcceso
        ' Agregue cualquier inicialización después de la llamada a InitializeComponent().

    End Sub

    Private Sub Button15_Click(sender As Object, e As EventArgs) Handles Button15.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub

    Private Sub cmdBuscar_Click(sender As Object, e As EventArgs) Handles cmdBuscar.Click
        'buscar el registro de demos o licencias con los datos introducidos
        'pintar los datos en los campos para que pueda recuperarlos
        'Seleccionar datos en vista recuperar Demos
        Dim clsVista As New VisorRegistros.Principal
        Dim dTable As DataTable = Nothing
        ' A typed series takes priority: the search then uses only the upper-cased series and
        ' ignores the other boxes.
        If txtSerie.Text.Length > 0 Then
            dTable = clsVista.BuscarXCriterio_SinProgramaNuevo("", "", "", "", UCase(txtSerie.Text))
        Else
            dTable = clsVista.BuscarXCriterio_SinProgramaNuevo(UCase(txtNombre.Text), txtEmail.Text, txtTelefono.Text, txtLicencia.Text, UCase(txtSerie.Text))
        End If
        ' Only the first matching row is used, even if the search returns several.
        If Not IsNothing(dTable) AndAlso dTable.Rows.Count > 0 Then
            drEncontrado = dTable.Rows(0)
            txtSerie.Text = dTable.Rows(0)("Serie")
            txtNombre.Text = (dTable.Rows(0)("Nombre"))
            txtEmail.Text = dTable.Rows(0)("Email")
            txtTelefono.Text = dTable.Rows(0)("Telefono")
            txtLicencia.Text = dTable.Rows(0)("Licencia")
            txtPrograma.Text = dTable.Rows(0)("Programa")
            txtFecha.Text = IIf(IsDBNull(dTable.Rows(0)("DR_Fecha")), "", dTable.Rows(0)("DR_Fecha"))
            txtFechaFin.Text = IIf(IsDBNull(dTable.Rows(0)("DR_FechaFin")), "", dTable.Rows(0)("DR_FechaFin"))

            txtFecha.Text = IIf(IsDBNull(dTable.Rows(0)("DR_Fecha")), "", dTable.Rows(0)("DR_Fecha"))
            txtDescuento.Text = IIf(IsDBNull(dTable.Rows(0)("Descuento")), 0, dTable.Rows(0)("Descuento"))
            lblTipoPromocion.Text = IIf(IsDBNull(dTable.Rows(0)("TipoPromo")), "", dTable.Rows(0)("TipoPromo"))
            ' A null promotion id becomes -1, which sends the record to the expired-promotion
            ' branch below.
            Dim idRegPromo As Long = IIf(IsDBNull(dTable.Rows(0)("Tb_ID")), -1, dTable.Rows(0)("Tb_ID"))
            txtNumPromocion.Text = idRegPromo
            If idRegPromo > 0 Then
                horas = dTable.Rows(0)("Bd_Local")
                ComprobarPromocion(dTable.Rows(0)("DR_Fecha"), dTable.Rows(0)("DR_FechaFin"), dTable.Rows(0)("TipoPromo"), dTable.Rows(0)("Bd_Local"), dTable.Rows(0)("Descuento"))
                'iniciarTemporizador de la promocion
            Else
                lblPromocionCaducada.Text = "Promoción Caducada"
                lblPromocionCaducada.Visible = True
            End If
            ' The recover button is shown only while a record is loaded, so OK cannot be chosen
            ' without one.
            cmdRecuperarDatos.Visible = True
        Else
            cmdRecuperarDatos.Visible = False

        End If
    End Sub
    ''' <summary>
    ''' Both horasMostrar and valueDescuento are passed ByVal, so the changes made here stay local.
    ''' </summary>
    Sub ComprobarPromocion(fechaInicio As Date, fechaFin As Date, tipoPromo As String, ByVal horasMostrar As Long, ByVal valueDescuento As Double)
        ' The window is anchored at 10:00 on the start day.
        Dim fechaPromo = New DateTime(fechaInicio.Year, fechaInicio.Month, fechaInicio.Day, 10, 0, 0)
        'Comprobar valor TipoPromo para averiguar el descuento
        If Trim(tipoPromo) = "DEMO" Then
            horasMostrar = 3 * 24
            ' DateDiff counts calendar-day boundaries crossed, not whole 24-hour periods.
            Dim dias As Integer = DateDiff(Microsoft.VisualBasic.DateInterval.Day, fechaPromo, Date.Now)
            If dias <= 3 Then valueDescuento = 15
            ' After the first three days, each seven-day band moves the window start forward a
            ' week and assigns its own discount. For example, dias = 12 gives 5 and a start at day
            ' 14, which is still ahead, so nothing is shown yet. Beyond 38 days no band matches
            ' and the record's own discount is kept.
            If dias > 3 And dias <= 10 Then
                valueDescuento = 10
                fechaPromo = fechaPromo.AddDays(7)
            End If
            If dias > 10 And dias <= 17 Then
                valueDescuento = 5
                fechaPromo = fechaPromo.AddDays(14)
            End If
            If dias > 17 And dias <= 24 Then
                valueDescuento = 10
                fechaPromo = fechaPromo.AddDays(21)
            End If
            If dias > 24 And dias <= 31 Then
                valueDescuento = 20
                fechaPromo = fechaPromo.AddDays(28)
            End If
            If dias > 31 And dias <= 38 Then
                valueDescuento = 30
                fechaPromo = fechaPromo.AddDays(35)
            End If
        Else

        End If
        'comparar fecha actas con fecha inicio
        If valueDescuento > 0 And fechaPromo <= Date.Now Then
            fechaFinPromo = fechaPromo
            Dim h As Integer = DateDiff(Microsoft.VisualBasic.DateInterval.Hour, fechaPromo, Date.Now)
            'h es menor que las horasTotales, Iniciar el temporizador
            If h < horasMostrar Then
                txtDescuento.Text = valueDescuento
                lblPromocionCaducada.Visible = False
                ActualizarTemporizador(lblHoras)
                'iniciar temporizador
                tmr_HorasPromo.Enabled = True
            Else
                lblPromocionCaducada.Visible = True
            End If
        End If

    End Sub
    'ACTUALIZAR EL LABEL DE TEMPORIZACION
    Friend Sub ActualizarTemporizador(ByVal lblTiempoRestante As Label)
        'calculamos la hora actual, sumado el tiempo del temporizador, para sacar la hora final que tiene el temporizador como CADUCIDAD
        Dim minutos As String = 0
        Dim horas As String = 0
        Dim segundos As String = 0
        Dim auxCadena As String = 0
        'horas
        auxCadena = DateDiff(Microsoft.VisualBasic.DateInterval.Hour, Date.Now, fechaFinPromo.AddHours(Me.horas))
        horas = auxCadena
        auxCadena = DateDiff(Microsoft.VisualBasic.DateInterval.Minute, Date.Now, fechaFinPromo.AddHours(Me.horas))
        ' The total hours are kept whole, while minutes and seconds are reduced modulo 60. For
        ' example, 125 minutes and 7527 seconds left give 02:05:07.
        minutos = auxCadena Mod 60
        auxCadena = DateDiff(Microsoft.VisualBasic.DateInterval.Second, Date.Now, fechaFinPromo.AddHours(Me.horas))
        segundos = auxCadena Mod 60

        ' Single digits are padded to two; a negative remainder is not padded.
        If horas.Length = 1 Then horas = "0" & horas
        If minutos.Length = 1 Then minutos = "0" & minutos
        If segundos.Length = 1 Then segundos = "0" & segundos
        lblTiempoRestante.Text = horas & ":" & minutos & ":" & segundos
    End Sub
    'actualiza el label de tiempo cada 1 segundo
    Private Sub tmr_HorasPromo_Tick(sender As Object, e As EventArgs) Handles tmr_HorasPromo.Tick
        ActualizarTemporizador(lblHoras)
    End Sub

    Private Sub cmdRecuperarDatos_Click(sender As Object, e As EventArgs) Handles cmdRecuperarDatos.Click
        Me.DialogResult = Windows.Forms.DialogResult.OK
    End Sub

    Private Sub cmdCrearPromocion_Click(sender As Object, e As EventArgs) Handles cmdCrearPromocion.Click
        Dim vistaPromo As New VisorRegistros.frmVisorTodos(bd, empAcceso)
        vistaPromo.Show()
    End Sub

    Private Sub cmdImpacto_Click(sender As Object, e As EventArgs) Handles cmdImpacto.Click
        ' The False argument is passed through unchanged to the maintenance form's constructor.
        Dim PromoImpacto As New VisorRegistros.frmMantenimientoPromociones(False)
        PromoImpacto.Show()
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        If txtSerie.Text.Length > 0 Then
            ' Only series containing DEMO- are handled; the text after the first hyphen is taken
            ' as the log id. For example, DEMO-123 gives 123.
            If txtSerie.Text.Contains("DEMO-") Then
                Dim codigo As String = txtSerie.Text.Split("-")(1)
                ' Single quotes are doubled before the id is placed in the condition text. The
                ' confirmation appears only when at least one row was deleted.
                If bd.Delete_BD_Local("log_clientes", "id='" & codigo.Replace("'", "''") & "'") > 0 Then
                    MsgBox("Cliente Demo eliminado del histórico.")
                End If
            End If
        End If
    End Sub
End Class
