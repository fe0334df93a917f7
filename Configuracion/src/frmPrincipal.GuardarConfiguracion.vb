Imports System.Data.OleDb

''' <summary>
''' The members that the settings screen's code calls and no file holds: disabling what the
''' employee may not use, choosing a flag, saving the settings, loading the expiry sliders and the
''' notice about double numbering.
''' </summary>
Partial Public Class frmPrincipal

    ''' <summary>
    ''' Disables the buttons of this screen that the employee has a restriction on (PERMISOS_EMPLEADOS:
    ''' form frmPrincipal of Configuracion, button by its name).
    ''' </summary>
    Private Sub InhabilitarControlesEmpleadosSinAcceso()
        If _employeePermissions Is Nothing Then Exit Sub
        _employeePermissions.ObtenerListaRestricciones(_conexionBd)
        For Each restriccion As PermisosEmpleado.Permisos In _employeePermissions.ListaRestricciones
            If restriccion.formulario = Me.Name Then
                For Each control As Control In Me.Controls.Find(restriccion.boton, True)
                    control.Enabled = False
                Next
            End If
        Next
    End Sub

    ''' <summary>A flag chosen shows its name as the program's location.</summary>
    Private Sub panelClickBoton_crearBoton(ByVal sender As Object, ByVal objeto As PanelTactil.ObjetoPanel)
        Dim bandera As PanelData = CType(objeto.Valor, PanelData)
        lb_localizacion.Text = bandera.Key
    End Sub

    Private Sub CargarCaducidades(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        LoadExpiryDaysSlider()
        LoadGiftCardDaysSlider()
    End Sub

    ''' <summary>Explains double numbering when the user switches it on.</summary>
    Private Sub MostrarAvisoDobleNumeracion(ByVal sender As Object, ByVal e As EventArgs) Handles chkDobleNumeracion.CheckedChanged
        If _canSave = False AndAlso chkDobleNumeracion.Checked AndAlso Me.Visible Then
            Dim aviso As New frmAvisoDobleNumeracion(_conexionBd, _utilities, Me.Location, New Size(643, 382))
            aviso.ShowDialog()
        End If
    End Sub

    ''' <summary>
    ''' Saves the invoice settings as LoadConfiguration reads them: the account, the footer, the
    ''' options and the budget's duration (detalleconfig), the invoice numbering (numeracionconfig)
    ''' and the double numbering (configuraciontpv).
    ''' </summary>
    Private Sub cmdGuardar_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdGuardar.Click
        Dim duracion As Integer = -2
        If Not chkNuncaCaducaPresupuesto.Checked Then duracion = CInt(Val(lblDuracion.Tag))
        Dim especiales As String = ""
        If chkFacturasEspeciales.Checked Then especiales = txtEspecial1.Text & ";" & txtEspecial2.Text & ";" & txtEspecial3.Text

        Guardar("detalleconfig", New String() {"nombre_cuenta", "nombre_pie", "MostrarDesglose", "MostrarObsPago", "PidePWCliente", "a4", "num_anyo", "duracion_presupuesto", "numeracionino"},
                New Object() {txtCuenta.Text, txt_piefactura.Text, chkMostrarDesglose.Checked, chkMostrarObsPago.Checked, cmdPidePWActivo.Visible,
                              IIf(optFactA4.Checked, "A4", ""), optNum_Anyo.Checked, duracion, especiales})
        Guardar("numeracionconfig", New String() {"num_factura"}, New Object() {txtNumFactura.Text})
        Guardar("configuraciontpv", New String() {"dobleNumeracion"}, New Object() {chkDobleNumeracion.Checked})

        cmdGuardar.Visible = False
    End Sub

    ''' <summary>
    ''' Writes the values into the settings row of this client and shop (as the load reads it), or
    ''' adds that row when there is none.
    ''' </summary>
    Private Sub Guardar(ByVal tabla As String, ByVal campos As String(), ByVal valores As Object())
        Dim condicion As String = ""
        Dim claves As New List(Of Object)
        If tabla <> "configuraciontpv" AndAlso _conexionBd.idCliente > 0 Then
            condicion = " WHERE idcliente = ?"
            claves.Add(_conexionBd.idCliente)
            If _conexionBd.tienda > 0 Then
                condicion &= " AND tienda = ?"
                claves.Add(_conexionBd.tienda)
            End If
        End If
        Dim cambiadas As Integer
        Using cmd As New OleDbCommand("UPDATE " & tabla & " SET " & String.Join(", ", campos.Select(Function(c) c & " = ?")) & condicion, _conexionBd.conexion)
            For i As Integer = 0 To campos.Length - 1
                cmd.Parameters.AddWithValue(campos(i), valores(i))
            Next
            For Each clave As Object In claves
                cmd.Parameters.AddWithValue("clave", clave)
            Next
            cambiadas = cmd.ExecuteNonQuery()
        End Using
        If cambiadas = 0 Then
            Dim columnas As New List(Of String)(campos)
            Dim datos As New List(Of Object)(valores)
            If claves.Count > 0 Then
                columnas.Add("idcliente")
                datos.Add(claves(0))
            End If
            If claves.Count > 1 Then
                columnas.Add("tienda")
                datos.Add(claves(1))
            End If
            Using cmd As New OleDbCommand("INSERT INTO " & tabla & " (" & String.Join(", ", columnas) & ") VALUES (" & String.Join(", ", columnas.Select(Function(c) "?")) & ")", _conexionBd.conexion)
                For i As Integer = 0 To columnas.Count - 1
                    cmd.Parameters.AddWithValue(columnas(i), datos(i))
                Next
                cmd.ExecuteNonQuery()
            End Using
        End If
    End Sub

End Class
