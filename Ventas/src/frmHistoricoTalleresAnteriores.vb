' Converts the record selected in the history grid into an invoice or delivery note, and checks
' beforehand that conversion may go ahead. On the conversion path, the customer's mandatory
' electronic-invoicing data is checked first, unless esAseguradora is set. The user is then asked
' for a date, the record is converted under a newly obtained number, and a save-actions dialog is
' shown. Finally the source row is marked 'Facturado' and the history is reloaded. The handlers
' share conn, NumVenta, cliente, nombre_cliente, esAseguradora and gridVentas.CurrentRow, so
' NumVenta must already point at the selected record.
Partial Public Class frmHistoricoTalleres
    Inherits System.Windows.Forms.Form

    Private conn As ConexionBD.ConexionBD
    ''' <summary>
    ''' Name of the table the selected record comes from; "Presupuestos" stops the invoice button
    ''' from acting.
    ''' </summary>
    Private tabla_origen As String
    ''' <summary>
    ''' Chooses the conversion path and skips both customer-data checks when True.
    ''' </summary>
    Private esAseguradora As Boolean
    ''' <summary>
    ''' Offsets added to the form's and Panel3's position when the conversion dialog position is
    ''' computed.
    ''' </summary>
    Private desplx As Integer
    Private desply As Integer

    Private nombre_cliente As String

    Friend NumVenta As Long
    ''' <summary>
    ''' Only switches which warning text is shown when tabla_origen is "Presupuestos".
    ''' </summary>
    Private poner_factura As Boolean

    ''' <summary>
    ''' Records from "Presupuestos" only get a warning; any other source is passed to
    ''' ObtenerDatosAccion.
    ''' </summary>
    Private Sub btnPasoFactura_Click(sender As Object, e As EventArgs)
        If tabla_origen = "Presupuestos" Then
            Dim text As String = "Es necesario que el presupuesto seleccionado" & vbCrLf & "esté aceptado para poder pasarlo a factura."
            If poner_factura Then
                text = "Es necesario que la factura seleccionada" & vbCrLf & "esté aceptada para poder pasarlo a albarán."
                Dim result = MsgBox(text, MsgBoxStyle.Exclamation, "Aviso importante")
            Else
                Dim result = MsgBox(text, MsgBoxStyle.Exclamation, "Aviso importante")
            End If

        Else
            ' A DBNull cell gives an empty string, so rows without a work order number fall
            ' through to tabla_origen and NumVenta.
            If gridVentas.CurrentRow.Cells("numWorkorder").Value.ToString.Length > 0 Then
                ObtenerDatosAccion(conn, Util, "WorkOrders", CLng(gridVentas.CurrentRow.Cells("numWorkorder").Value), nombre_cliente, cliente)
            Else
                ObtenerDatosAccion(conn, Util, tabla_origen, NumVenta, nombre_cliente, cliente)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Each check can only clear seguir, so a single failing check is enough to stop the
    ''' conversion.
    ''' </summary>
    Private Sub btnPasoAlbaran_Click(sender As Object, e As EventArgs)
        'Comprobamos que tiene todos los datos obligatorios TicketBai o VeriFactu
        Dim seguir As Boolean = True
        If TicketbaiActivado And esAseguradora = False Then
            If ClienteIncompletoTicketbai(cliente) = True Then
                seguir = False
            End If
        End If
        If VeriFactuActivado And esAseguradora = False Then
            If ClienteIncompletoVeriFactu(cliente) = True Then
                seguir = False
            End If
        End If

        If seguir = True Then

            ' IIf evaluates both arguments; the DBNull test only decides which of the two values
            ' is kept.
            Dim num_serie As String = IIf(IsDBNull(gridVentas.CurrentRow.Cells("numSerieFactura").Value), "", gridVentas.CurrentRow.Cells("numSerieFactura").Value)
            If esAseguradora Then
                ' LCase makes the test case-insensitive, so series such as "RENTING" or "Rtg" are
                ' refused as well.
                If LCase(num_serie) <> "renting" And LCase(num_serie) <> "rtg" Then
                    Dim position As Point
                    position.X = Me.Left + desplx + Panel3.Left
                    position.Y = Me.Top + desply + Panel3.Top

                    Dim f_PasarAFactura As New frPasarAFactura(conn, Util, Me.lblCliente.Text, NumVenta, lblImporte.Text, False)
                    If f_PasarAFactura.ShowDialog() = Windows.Forms.DialogResult.OK Then
                        ' The new number is taken from "SerieT" before converting, and that same
                        ' number is then handed to the save-actions dialog.
                        Dim nueva_venta As Long = Principal.ObtenerNumVenta(conn, "SerieT", False)

                        ' The source budget is marked invoiced and the grid reloaded only if the
                        ' conversion reports success; a cancelled date dialog or a failed
                        ' conversion leaves everything unchanged.
                        If convertirPresupuestoAAlbaran(conn, NumVenta, nueva_venta, "Serie", codEmpresa, f_PasarAFactura.dtpFechaFactura.Value) Then
                            Dim accionesGuardar As New frmAccionesGuardar(conn, Util, "SerieT", nueva_venta, cliente, Me.lblImporte.Text, nombre_cliente, codEmpresa, False, True, 0, 0, False)
                            Dim DResult As DialogResult = accionesGuardar.ShowDialog()
                            ' A modal form is hidden, not disposed, when it closes, so it is
                            ' disposed explicitly here.
                            accionesGuardar.Dispose()

                            ' Passing "Serie" means Update_BD_Local writes to the Presupuestos
                            ' table.
                            Update_BD_Local(NumVenta, "Serie")
                            CargarHistorial(False, False)

                            frDatos.Visible = False
                        End If
                    End If
                    f_PasarAFactura.Dispose()
                Else
                    MsgBox("No es posible tranformar un presupuesto de renting a" & vbCrLf & "factura o albarán.", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "A tener en cuenta")

                End If
            Else
                If LCase(num_serie) <> "renting" And LCase(num_serie) <> "rtg" Then
                    Dim position As Point
                    position.X = Me.Left + desplx + Panel3.Left
                    position.Y = Me.Top + desply + Panel3.Top

                    Dim f_PasarAFactura As New frPasarAFactura(conn, Util, Me.lblCliente.Text, NumVenta, lblImporte.Text, False)
                    If f_PasarAFactura.ShowDialog() = Windows.Forms.DialogResult.OK Then

                        ' On this path the number comes from "Workorders", and the work order is
                        ' converted with convertirOrdenTrabajo_Factura instead.
                        Dim nueva_venta As Long = Principal.ObtenerNumVenta(conn, "Workorders", False)

                        If convertirOrdenTrabajo_Factura(conn, NumVenta, nueva_venta, "Serie", codEmpresa, f_PasarAFactura.dtpFechaFactura.Value) Then
                            Dim accionesGuardar As New frmAccionesGuardar(conn, Util, "Workorders", nueva_venta, cliente, Me.lblImporte.Text, nombre_cliente, codEmpresa, False, True, 0, 0, False)
                            Dim DResult As DialogResult = accionesGuardar.ShowDialog()
                            accionesGuardar.Dispose()

                            Update_BD_Local_WorkOrders(NumVenta, "Workorders")
                            CargarHistorial(False, False)

                            frDatos.Visible = False
                        End If
                    End If
                    f_PasarAFactura.Dispose()
                Else
                    MsgBox("No es posible tranformar una OT de renting a" & vbCrLf & "factura o albarán.", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "A tener en cuenta")

                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Sets Estado to 'Facturado' on the row whose NumVenta matches; only the exact value
    ''' "Workorders" selects that table, and any other series updates Presupuestos.
    ''' </summary>
    Private Sub Update_BD_Local(ByVal numero As Long, ByVal serieSeleccionada As String)
        Dim tabla As String = "Presupuestos"
        Dim campos As String = ""
        campos = "Estado='Facturado'"
        If serieSeleccionada = "Workorders" Then
            tabla = "Workorders"
            campos = "Estado='Facturado'"
        End If

        conn.Update_BD_Local(tabla, campos, "NumVenta=" & CStr(numero))
    End Sub

    ''' <summary>
    ''' Same table choice as Update_BD_Local, but it sets cobrada to 'Parcial'.
    ''' </summary>
    Private Sub update_WorkOrders(ByVal numero As Long, ByVal serieSeleccionada As String)
        Dim tabla As String = "Presupuestos"
        Dim campos As String = ""
        campos = "cobrada='Parcial'"
        If serieSeleccionada = "Workorders" Then
            tabla = "Workorders"
            campos = "cobrada='Parcial'"
        End If

        Dim filas As Integer = conn.Update_BD_Local(tabla, campos, "NumVenta=" & CStr(numero))
    End Sub

    ''' <summary>
    ''' Returns False without showing anything only when the lookup returned a message and the name,
    ''' address and postal code are all non-empty. Otherwise it opens the incomplete-customer
    ''' dialog, and OK there also yields False. For example, an empty postal code shows the dialog,
    ''' and closing it any way other than OK returns True, which blocks the conversion.
    ''' </summary>
    Public Function ClienteIncompletoTicketbai(ByVal codigo As Long) As Boolean
        'Comprobamos los datos obligatorios del cliente
        Dim conexionNET As New FacturacionElectronicaPV.ConexionNet(conn.conexion)
        Dim msgError As String = ""
        Dim nifCliente As String = ""
        Dim nombreCliente As String = ""
        Dim direccionCliente As String = ""
        Dim cpostalCliente As String = ""

        msgError = FacturacionElectronicaPV.FuncionesComunes.ObtenerDatosTicketBaiClienteXCodigo(conexionNET, codigo, nifCliente, nombreCliente, direccionCliente, cpostalCliente)
        Dim seguir As Boolean = True

        ' The non-short-circuit And evaluates all four Length calls whatever the first one gives.
        If msgError.Length > 0 And nombreCliente.Length > 0 And direccionCliente.Length > 0 And cpostalCliente.Length > 0 Then
            seguir = False
        Else
            'Mostramos mensaje informativo
            Dim anchura As Integer = CInt((Me.Width - Me.ClientSize.Width) / 5)
            ' The dialog is placed a quarter of the form width in and is given half the form
            ' width; for an 800-pixel form that means X=200 and width 400.
            Dim posicion As New Point(CInt(Me.Width / 4), 10)
            Dim tamano As New Size(CInt(Me.Width / 2), Me.Height)
            Dim f As New FacturacionElectronicaPV.frmAvisoClienteIncompleto(conn.conexion, Util.disco_num, Util.proc, "Serie", posicion, tamano, codigo)
            Dim resultado As DialogResult = f.ShowDialog
            f.Dispose()
            If resultado = DialogResult.OK Then
                seguir = False
            End If
        End If
        Return seguir
    End Function

    ''' <summary>
    ''' Reads the same customer data through the same lookup and applies the same rule as
    ''' ClienteIncompletoTicketbai. The two differ only in where the dialog is placed and how big it
    ''' is.
    ''' </summary>
    Public Function ClienteIncompletoVeriFactu(ByVal codigo As Long) As Boolean
        'Comprobamos los datos obligatorios del cliente
        Dim conexionNET As New FacturacionElectronicaPV.ConexionNet(conn.conexion)
        Dim msgError As String = ""
        Dim nifCliente As String = ""
        Dim nombreCliente As String = ""
        Dim direccionCliente As String = ""
        Dim cpostalCliente As String = ""

        msgError = FacturacionElectronicaPV.FuncionesComunes.ObtenerDatosTicketBaiClienteXCodigo(conexionNET, codigo, nifCliente, nombreCliente, direccionCliente, cpostalCliente)
        Dim seguir As Boolean = True

        If msgError.Length > 0 And nombreCliente.Length > 0 And direccionCliente.Length > 0 And cpostalCliente.Length > 0 Then
            seguir = False
        Else
            'Mostramos mensaje informativo
            Dim anchura As Integer = CInt((Me.Width - Me.ClientSize.Width) / 1)
            ' Dividing by 1 places the dialog at X equal to the form width; for an 800-pixel form
            ' that means X=800 and width 800.
            Dim posicion As New Point(CInt(Me.Width / 1), 10)
            Dim tamano As New Size(CInt(Me.Width / 1), Me.Height)
            Dim f As New FacturacionElectronicaPV.frmAvisoClienteIncompleto(conn.conexion, Util.disco_num, Util.proc, "Serie", posicion, tamano, codigo)
            Dim resultado As DialogResult = f.ShowDialog
            f.Dispose()
            If resultado = DialogResult.OK Then
                seguir = False
            End If
        End If
        Return seguir
    End Function
End Class
