' Partial part of the customer form that builds a thirteen-month invoice summary, runs the
' delete-confirmation panel, lays out the surcharge option buttons, blinks a highlighted button,
' lists the send history and lists the customers of a chosen employee. Queries and deletions go
' through frmppal helpers: ConsultaBD returns a reader, ConsultaBD_DataTable a table, and
' Delete_BD_Local removes rows. Several methods share state: codigo is the current customer (-1
' when none), botonAResaltar is the button the timer blinks, and enModoCambios makes option
' changes call ModoCambios. Queries are narrowed by frmppal.idCliente and frmppal.tienda only when
' those are above -1.
Imports System.Data.OleDb
Imports Avisos

Namespace Global.Clientes
Partial Public Class frmClientes
    Inherits Form

    Private Sub CargarEstadisticas()
        ' Nothing is loaded when no customer is selected (codigo of -1), so the grid and chart
        ' keep whatever they showed before.
        If codigo > -1 Then

            ' Fecha starts at the current month and steps back one month per pass, so rows run
            ' newest first.
            Dim Fecha As Date = Date.Now

            ' Get The Data From Database 
            Dim dataTable As System.Data.DataTable = New System.Data.DataTable()
            Dim Mes As DataColumn = dataTable.Columns.Add("Mes")
            Dim Compras As DataColumn = dataTable.Columns.Add("Compras")
            Dim Facturado As DataColumn = dataTable.Columns.Add("Facturado")
            ' Pendiente and Presupuestos get no variable because the rows fill every column by
            ' name.
            dataTable.Columns.Add("Pendiente")
            Dim Albaranado As DataColumn = dataTable.Columns.Add("Albaranado")
            Dim Ticket As DataColumn = dataTable.Columns.Add("Ticket")
            dataTable.Columns.Add("Presupuestos")

            ' Thirteen passes cover the current month plus the twelve before it, so the last row
            ' is the same month one year earlier.
            For i As Integer = 1 To 13

                ' NZ turns a null Tarticle into 0, so only rows with Tarticle=1 are excluded.
                ' Month and year are matched separately, so each pass covers exactly one calendar
                ' month.
                Dim SQL As String = "SELECT COUNT(*) as Compras, SUM(Tasa) as Tasa, Sum(total) as Facturado, " _
                                    & "SUM(totIva7_1) As Iva71, Sum(totIva7_5) As Iva75, Sum(totIva11) As Iva11, Sum(totIva18) As Iva18, " _
                                    & "Sum(totSinIva) As SinIva,SUM(Pendiente)as Pend," _
                                    & "SUM(Anulada) as Anuladas FROM Facturas WHERE Cliente=" & codigo & " AND NZ(Tarticle,0)<>1 " _
                                    & "AND MONTH(Fecha)=" & Fecha.Month & " AND YEAR(Fecha)=" & Fecha.Year

                ' The store filter is nested, so it is never added without the company filter.
                If frmppal.idCliente > -1 Then
                    SQL = SQL & " AND Empresa=" & frmppal.idCliente
                    If frmppal.tienda > -1 Then SQL = SQL & " AND Tienda=" & frmppal.tienda
                End If

                Dim dr As OleDbDataReader = frmppal.ConsultaBD(SQL)

                ' These zeros remain when the reader returns no row.
                Dim Compras1 As Integer = 0, Ticket1 As Double = 0, Fact1 As Double = 0, Albaranado1 As Double = 0, Pend1 As Double = 0

                Try
                If dr.Read Then
                    ' Aggregates over a month with no invoices come back as DBNull, so each value
                    ' is mapped to 0 before assignment.
                    Compras1 = IIf(IsDBNull(dr("Compras")), 0, dr("Compras"))
                    Ticket1 = IIf(IsDBNull(dr("Ticket")), 0, dr("Ticket"))
                    Fact1 = IIf(IsDBNull(dr("Facturado")), 0, dr("Facturado"))
                    Albaranado1 = IIf(IsDBNull(dr("Albaranado")), 0, dr("Albaranado"))
                    Pend1 = IIf(IsDBNull(dr("Pend")), 0, dr("Pend"))
                End If
                Finally
                ' Closing in Finally releases the reader even if a field read throws, before the
                ' next month opens another reader.
                dr.Close()
                End Try

                'A continuación agregamos los datos del cliente en la tabla
                Dim row As DataRow = dataTable.Rows.Add()
                ' The label joins the abbreviated month name with the four-digit year.
                row("Mes") = MonthName(Fecha.Month, True) & " " & Fecha.Year
                row("Compras") = Compras1
                row("Facturado") = Fact1
                row("Pendiente") = Pend1
                row("Albaranado") = Albaranado1
                row("Ticket") = Ticket1
                ' Int rounds down, so a pending total of 12.7 stores 12 and one of -3.2 stores -4.
                row("Presupuestos") = Int(Pend1)


                ' AddMonths clamps the day to the target month, e.g. from the 31st it lands on the
                ' last day of a shorter month, so no month is skipped.
                Fecha = Fecha.AddMonths(-1)

            Next

            ' The grid and the chart share one table, and the chart needs DataBind to pick up the
            ' new rows.
            gridEstadisticas.DataSource = dataTable
            chartEstadisticas.DataSource = dataTable

            chartEstadisticas.DataBind()

        End If
    End Sub

    Private Sub cmdEliminar_Click(sender As Object, e As EventArgs) Handles cmdEliminar.Click

        ' For this licence kind with a remote licence type of 8, a notice is shown instead of the
        ' delete panel, and its answer is not used.
        If tipoLic = "TABACALERA" And BD_Remota.ObtenerTipoLic = 8 Then
            Dim frmAvisoModCaducado As New frmModCaducado
            Dim Resp As DialogResult = frmAvisoModCaducado.ShowDialog
        Else
            'Emergente para preguntar si desea eliminar
            Me.frEliminar.Location = New System.Drawing.Point(0, 0)
            ' The confirmation panel is placed at the top-left corner and stretched to Panel3's
            ' size so it covers the record, and lblDescripcion names the customer about to be
            ' deleted.
            Me.frEliminar.Size = Me.Panel3.Size
            Me.frEliminar.Visible = True
            lblDescripcion.Text = txtNombre.Text
        End If

    End Sub

    ''' <summary>
    ''' Hiding the panel cancels the deletion without touching any data.
    ''' </summary>
    Private Sub cmdNo_Click(sender As Object, e As EventArgs) Handles Button3.Click
        Me.frEliminar.Visible = False
    End Sub

    ''' <summary>
    ''' Phone rows are removed after the customer row. The incident is logged before PulsarFlecha
    ''' moves to another record, so txtNombre still holds the deleted customer's name.
    ''' </summary>
    Private Sub cmdSi_Click(sender As Object, e As EventArgs) Handles cmdEliminarProducto.Click
        frEliminar.Visible = False
        frmppal.Delete_BD_Local("Clientes", "Código=" & codigo)
        frmppal.Delete_BD_Local("Tlf_Clientes", "Cliente=" & codigo)
        frmppal.GenerarIncidencia("Clientes", "", "", "", "Eliminar", regUsuarios.codigo, "Eliminó la ficha de cliente " & txtNombre.Text)
        PulsarFlecha()
        OcultarEmergentes()
        ActualizarListaConAnteriores()
    End Sub

    ''' <summary>
    ''' Places REquiv and then NingunRecargo two pixels apart to the right of IRPF. The
    ''' checked-change handlers call this first, then shift the buttons further when the rate box is
    ''' shown.
    ''' </summary>
    Private Sub OrganizarSitioRecargo()
        optREquiv.Left = optIRPF.Left + optIRPF.Width + 2
        optNingunRecargo.Left = optREquiv.Left + optREquiv.Width + 2
    End Sub

    Private Sub optIRPF_CheckedChanged(sender As Object, e As EventArgs) Handles optIRPF.CheckedChanged
        OrganizarSitioRecargo()

        ' This handler also fires when IRPF becomes unchecked, which hides the label and the box
        ' again. sender is used late bound.
        lblRecargo.Visible = sender.checked
        txtRecargo.Visible = sender.checked

        lblRecargo.Left = sender.Left + sender.Width + 2
        txtRecargo.Left = lblRecargo.Left + lblRecargo.Width

        ' The buttons after IRPF are moved past the rate box, so the box sits between IRPF and
        ' REquiv.
        optREquiv.Left = txtRecargo.Left + txtRecargo.Width + 2
        optNingunRecargo.Left = optREquiv.Left + optREquiv.Width

        ' The label's Tag selects the box text. With "I." IRPF shows the value kept in the box's
        ' Tag, otherwise "Equiv.". The REquiv handler does the opposite.
        If lblRecargo.Tag = "I." Then
            txtRecargo.Text = txtRecargo.Tag
        Else
            txtRecargo.Text = "Equiv."
        End If
        ' Changing an option while editing puts the form into change mode.
        If enModoCambios Then ModoCambios()
    End Sub

    Private Sub optREquiv_CheckedChanged(sender As Object, e As EventArgs) Handles optREquiv.CheckedChanged
        OrganizarSitioRecargo()

        lblRecargo.Visible = sender.checked
        txtRecargo.Visible = sender.checked

        lblRecargo.Left = sender.Left + sender.Width + 2
        txtRecargo.Left = lblRecargo.Left + lblRecargo.Width

        ' Only NingunRecargo follows REquiv, so the rate box sits between those two buttons.
        optNingunRecargo.Left = txtRecargo.Left + txtRecargo.Width + 2

        If lblRecargo.Tag = "I." Then
            txtRecargo.Text = "Equiv."
        Else
            txtRecargo.Text = txtRecargo.Tag
        End If
        If enModoCambios Then ModoCambios()
    End Sub

    Private Sub optNingunRecargo_CheckedChanged(sender As Object, e As EventArgs) Handles optNingunRecargo.CheckedChanged
        OrganizarSitioRecargo()

        ' The label and box are hidden while "no surcharge" is checked and shown again otherwise.
        lblRecargo.Visible = Not optNingunRecargo.Checked
        txtRecargo.Visible = Not optNingunRecargo.Checked

        If enModoCambios Then ModoCambios()
    End Sub

    ''' <summary>
    ''' Each tick swaps the highlighted button and cmdNuevoPresupuesto between Gainsboro and the
    ''' frLlamadas background, making them blink. A null botonAResaltar stops the timer.
    ''' </summary>
    Private Sub tmrResaltoBoton_Tick(sender As Object, e As EventArgs) Handles tmrResaltoBoton.Tick
        If botonAResaltar Is Nothing Then
            Me.tmrResaltoBoton.Enabled = False
        Else
            If botonAResaltar.BackColor = Color.Gainsboro Then
                botonAResaltar.BackColor = frLlamadas.BackColor
                cmdNuevoPresupuesto.BackColor = frLlamadas.BackColor
            Else
                botonAResaltar.BackColor = Color.Gainsboro
                cmdNuevoPresupuesto.BackColor = Color.Gainsboro
            End If
        End If
    End Sub

    Private Sub tmrScrollMensaje_Tick(sender As Object, e As EventArgs)
        ' The direction flips at the edges: passing Panel3's right edge sets the flag False and
        ' the message moves 4 pixels left per tick, while reaching 0 sets it True and the message
        ' moves 4 pixels right.
        If frMensaje.Left + frMensaje.Width >= Me.Panel3.Width Then ScrollMensaje_Izquierda = False Else If frMensaje.Left <= 0 Then ScrollMensaje_Izquierda = True
        frMensaje.Left += IIf(ScrollMensaje_Izquierda, 4, -4)
    End Sub

    Private Sub frmClientes_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        ' A form opened for a new customer with no code starts the new-record flow once it is
        ' visible.
        If esNuevo And codigo = -1 Then cmdNuevo_Click(cmdNuevo, Nothing)
    End Sub

    Private Sub cmdSilenciarAlarmas_Click(sender As Object, e As EventArgs)
        ' Toggles cmdNuevo between yellow and cmdSalir's colour.
        If cmdNuevo.BackColor = cmdSalir.BackColor Then cmdNuevo.BackColor = Color.Yellow Else cmdNuevo.BackColor = cmdSalir.BackColor
    End Sub

    Private Sub CmdHistEnvios_Click(sender As Object, e As EventArgs) Handles cmdHistEnvios.Click
        CerrarVentanasEmergentes()

        ' The button starts on the frLlamadas colour, so the first timer tick turns it Gainsboro.
        cmdHistEnvios.BackColor = frLlamadas.BackColor
        botonAResaltar = sender
        tmrResaltoBoton.Enabled = True

        frHistEnvios.Visible = True
        CargarHistorialEnvios()

        CambiarTamañoBoton(sender)
    End Sub

    Private Sub CargarHistorialEnvios()
        Dim SQL As String = ""
        ' The LEFT JOIN keeps entries whose customer row is missing, while the INNER JOIN drops
        ' entries with no matching employee. EnviadoSN is 1 when a send date exists and 0 when it
        ' is null or 0.
        SQL = "SELECT Fichero.ID, Fichero.Codigo, Tipo, Formato, NombreDoc, Titulo, Subject AS Asunto, Enviado AS Fecha, Para, " _
                & "IIf(NZ(Enviado,0)=0, 0, 1) AS EnviadoSN, " _
                & "Fichero.Cliente, Clientes.Nombre AS Cliente, Fichero.Empleado, Comercial.Nombre AS Empleado FROM ((Fichero " _
                & "LEFT JOIN Clientes ON Clientes.Código=Fichero.Cliente) " _
                & "INNER JOIN Comercial ON Comercial.Código=Fichero.Empleado) " _
                & "WHERE Fichero.Cliente=" & codigo & " "

        If frmppal.idCliente > -1 Then
            If ClientesUnificados Then
                SQL = SQL & "AND Fichero.Empresa=" & frmppal.idCliente
            Else
                SQL = SQL & "AND (Fichero.Empresa=" & frmppal.idCliente & " OR Fichero.Empresa=" & frmppal.idCliente & ")"
            End If
            If frmppal.tienda > -1 Then SQL = SQL & " AND (Fichero.Tienda=" & frmppal.tienda & " OR Fichero.Tienda=" & frmppal.tienda & ")"
        End If

        SQL = SQL & " ORDER BY Fichero.C_aux"

        Dim dt As System.Data.DataTable = frmppal.ConsultaBD_DataTable(SQL)
        gridHistEnvios.DataSource = dt

    End Sub

    Private Sub gridObservaciones_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles gridObservaciones.CellClick
        If e.RowIndex > -1 Then
            ' Only clicks in the Borrar column act. Header clicks arrive with RowIndex -1 and are
            ' ignored.
            If e.ColumnIndex = gridObservaciones.Columns("Borrar").Index Then
                Dim Result = MsgBox("¿Seguro que desea borrar la observación del listado?", vbOKCancel, "Borrar observación")
                If Result = MsgBoxResult.Ok Then
                    ' A cell click has already moved CurrentRow to the clicked row, so the ID
                    ' belongs to that row. The notes are reloaded after the delete.
                    frmppal.Delete_BD_Local("Notas_Clientes", "ID=" & gridObservaciones.CurrentRow.Cells("ID").Value)
                    CargarNotasCliente()
                End If
            End If
        End If

    End Sub

    Private Sub gridHistEnvios_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles gridHistEnvios.CellClick
        If e.RowIndex > -1 Then
            If e.ColumnIndex = gridHistEnvios.Columns("Borrar").Index Then
                ' The history row is deleted without a confirmation prompt, and the grid is then
                ' reloaded.
                frmppal.Delete_BD_Local("Fichero", "ID=" & gridHistEnvios.CurrentRow.Cells("ID").Value)
                CargarHistorialEnvios()

            ElseIf e.ColumnIndex = gridHistEnvios.Columns("Info").Index Then 'Abrir información del envío (Para)
                Dim Ubic As New Point(0, 0)
                Dim difXborde As Integer = (Me.Width - Me.ClientSize.Width) / 2
                Dim alturaBarra As Integer = Me.Height - Me.ClientSize.Height

                'Propiedades del formulario padre
                Ubic.X = Me.Left + difXborde + gridHistEnvios.Left + gridHistEnvios.Columns(0).Width + gridHistEnvios.Columns(1).Width + gridHistEnvios.Columns(2).Width + gridHistEnvios.Columns(3).Width + gridHistEnvios.Columns(4).Width + gridHistEnvios.Columns(5).Width
                Ubic.Y = Me.Top + alturaBarra + Panel2.Top + Panel3.Top + frTab.Top + frHistEnvios.Top + gridHistEnvios.Top + (gridHistEnvios.CurrentCell.RowIndex + 1) * gridHistEnvios.CurrentCell.Size.Height
                Ubic.Y = Ubic.Y - 302   'Para que se despliegue el formulario emergente hacia arriba

                ' A null IDEmail means there is no remote record. Otherwise the text returned by
                ' BDRemota_LeerCampoFich is shown as the recipient information.
                If Not IsDBNull(gridHistEnvios.Rows(e.RowIndex).Cells("IDEmail").Value) Then
                    Dim infoHistEnvios As String = BDRemota_LeerCampoFich(gridHistEnvios.Rows(e.RowIndex).Cells("IDEmail").Value)
                    MsgBox(infoHistEnvios, MsgBoxStyle.Information, "Documento enviado a:")
                Else
                    MsgBox("No se ha encontrado información de la comunicación enviada", MsgBoxStyle.Information, "Documento enviado a:")
                End If

            End If
        End If

    End Sub

    Private Sub cmdEnviarEmail_Click(sender As Object, e As EventArgs) Handles cmdEnviarEmail.Click
        ' A selected value of -1 means no employee is chosen, so the user is prompted and focus
        ' returns to the list.
        If cbEmpleados.SelectedValue <> -1 Then


            lblnomEmp.Text = cbEmpleados.Text
            frMasDatos.Width = Me.Panel3.Width
            Me.Panel1.Visible = False
            Me.frEnviarEmail.Visible = False
            frListaClientes.Visible = True
            ListarClientes()

        Else
            MsgBox("Seleccione un empleado en el listado de empleados", MsgBoxStyle.Information, "Seleccione un empleado")
            cbEmpleados.Focus()
        End If
    End Sub

    Private Sub ListarClientes()

        ' Lists every customer assigned to the selected employee.
        Dim SQL As String = "SELECT * FROM Clientes WHERE Empleado=" & cbEmpleados.SelectedValue
        Dim dt As System.Data.DataTable = frmppal.ConsultaBD_DataTable(SQL)
        gridClientes.DataSource = dt

    End Sub
End Class
End Namespace
