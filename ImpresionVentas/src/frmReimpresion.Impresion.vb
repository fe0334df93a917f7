' Reprints sales documents chosen from the grid or typed into txtNumero. A grid click copies the
' row's number into the box, and a click on the gift-ticket column also opens frmTicketRegalo.
' cmdImprimir_Click maps the form's tipo field to a report name, checks the number with
' existeNumero, then prints either a page report or a ticket through ImpresionFormatoTicket. The
' tamFactura value set by the three size option buttons picks page or ticket output, and
' VeriFactuActivado and TicketbaiActivado pick the electronic-invoicing printers over the plain
' ones. ImpresionFormatoTicket reads the idTerminal row of terminales for the name, numeroCliente,
' phone and dniCliente values that every ticket printer receives.
Imports ConexionBD
Imports Utilidades
Partial Public Class frmReimpresion
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Terminal name used to find the terminales row in ImpresionFormatoTicket and passed twice to
    ''' each ticket, boleta and VeriFactu print call.
    ''' </summary>
    Dim idTerminal As String
    ''' <summary>
    ''' Handed unchanged to frmTicketRegalo when the gift-ticket dialog opens.
    ''' </summary>
    Dim ut As Utilidades1

    Private Sub gridVentas_CellClick(sender As Object, e As System.Windows.Forms.DataGridViewCellEventArgs) Handles gridVentas.CellClick
        ' RowIndex is -1 for the header row, so header clicks are ignored; And does not
        ' short-circuit, so both conditions are always evaluated.
        If e.RowIndex > -1 And gridVentas.Rows.Count > 0 Then
            txtNumero.Text = gridVentas.Rows(e.RowIndex).Cells("numero").Value
            ' Only the gift-ticket column (ImprimirTR) opens the gift-ticket dialog; any other cell just
            ' fills in the number.
            If e.ColumnIndex = gridVentas.Columns("ImprimirTR").Index Then
                Dim modoTicketRegalo As Boolean = False
                ' Gift-ticket mode is on only for tipo 0, the type that cmdImprimir_Click maps to
                ' TicketsCaja.
                If Me.tipo = 0 Then
                    modoTicketRegalo = True
                End If
                Dim point As Point = New Point(0, 0)
                ' The dialog starts at the screen origin and is sized to the primary screen's
                ' working area, which leaves out the taskbar.
                Dim tam As Size = New Size(Screen.PrimaryScreen.WorkingArea.Width, Screen.PrimaryScreen.WorkingArea.Height)
                Dim frm As frmTicketRegalo = New frmTicketRegalo(Me.bd, Me.ut, tam, point, gridVentas.Rows(e.RowIndex).Cells("numero").Value, False, modoTicketRegalo)
                frm.ShowDialog()
                ' A form shown with ShowDialog is not disposed when it closes, so it is released
                ' here.
                frm.Dispose()
            End If

        End If
    End Sub

    Private Sub cmdImprimir_Click(sender As System.Object, e As System.EventArgs) Handles cmdImprimir.Click
        Dim pos As Point
        If txtNumero.Text.Length > 0 Then

            ' X is the width of one side border, and Y is the title bar plus top border, less X,
            ' plus Panel2's offset. For example, Width 816 with client width 800 gives X = 8.
            ' Height 639 with client height 600 gives Y = 39 - 8 + Panel2.Top. These values are
            ' used only by the MostrarReportAbono branch.
            pos.X = (Me.Width - Me.ClientRectangle.Width) / 2
            pos.Y = Me.Height - Me.ClientRectangle.Height - pos.X + Panel2.Top
            ' Any tipo outside 0 to 7 keeps "Facturas", so tipo 8 prints under that report name.
            Dim tiporpt As String = "Facturas"
            Select Case tipo
                Case 0
                    tiporpt = "TicketsCaja"
                Case 1
                    tiporpt = "Facturas"
                Case 2
                    tiporpt = "Pedidos"
                Case 3
                    tiporpt = "Devoluciones"
                Case 4
                    tiporpt = "Albaranes"
                Case 5
                    tiporpt = "Presupuestos"
                Case 6
                    tiporpt = "RecibosCobro"
                Case 7
                    tiporpt = "Ordenes_Trabajo"
            End Select
            If existeNumero(txtNumero.Text) Then
                If tipo = 1 Or tipo = 3 Or tipo = 0 Then


                    ' "Ticket" sends the job to the ticket printer, and any other size ("A4" or
                    ' "A5") goes to a page report.
                    If tamFactura <> "Ticket" Then
                        ' VeriFactu page reports are used only for facturas (tipo 1); tickets and
                        ' returns use MostrarReport even when VeriFactu is active.
                        If VeriFactuActivado And tipo = 1 Then

                            Dim conNet As New FacturacionElectronicaPV.ConexionNet(bd.conexion)
                            Dim VF As New FacturacionElectronicaPV.MostrarReportVF(conNet, tiporpt, txtNumero.Text, "", tamFactura, True)
                        Else
                            Dim rept As New MostrarReport(bd, tiporpt, txtNumero.Text, "", tamFactura, True)
                        End If
                    Else
                        ImpresionFormatoTicket(tiporpt)
                    End If
                ElseIf tipo = 2 Then
                    If tamFactura <> "Ticket" Then
                        If VeriFactuActivado And tipo = 1 Then
                            Dim conNet As New FacturacionElectronicaPV.ConexionNet(bd.conexion)
                            Dim VF As New FacturacionElectronicaPV.MostrarReportVF(conNet, tiporpt, txtNumero.Text, "", tamFactura, True)
                        Else
                            Dim rept As New MostrarReport(bd, tiporpt, txtNumero.Text, "", tamFactura, True)
                        End If
                    Else
                        ImpresionFormatoTicket(tiporpt)
                    End If
                ElseIf tipo = 5 Then

                    If tamFactura <> "Ticket" Then
                        ' For tipo 5, VeriFactu takes the page report whenever it is active, with
                        ' no check on tipo.
                        If VeriFactuActivado Then
                            Dim conNet As New FacturacionElectronicaPV.ConexionNet(bd.conexion)
                            Dim VF As New FacturacionElectronicaPV.MostrarReportVF(conNet, tiporpt, txtNumero.Text, "", tamFactura, True)
                        Else
                            ' The only branch that passes the form-relative position and Panel2's
                            ' size.
                            Dim rept As New MostrarReportAbono(bd, txtNumero.Text, pos, Me.Panel2.Size, "", tamFactura)
                        End If
                    Else
                        ImpresionFormatoTicket(tiporpt)
                    End If
                ElseIf tipo = 6 Then
                    ' Tipos 6 and 7 always print a page report, even when tamFactura is "Ticket".
                    Dim rept As New MostrarReport(bd, tiporpt, txtNumero.Text, "", tamFactura, True)
                ElseIf tipo = 7 Then
                    Dim rept As New MostrarReportTalleres(bd, tiporpt, txtNumero.Text, "", tamFactura, 1)
                ElseIf tipo = 8 Then
                    If tamFactura <> "Ticket" Then
                        If VeriFactuActivado Then
                            Dim conNet As New FacturacionElectronicaPV.ConexionNet(bd.conexion)
                            Dim VF As New FacturacionElectronicaPV.MostrarReportVF(conNet, tiporpt, txtNumero.Text, "", tamFactura, True)
                        Else
                            Dim rept As New MostrarReport(bd, tiporpt, txtNumero.Text, "", tamFactura, True)
                        End If
                    Else
                        ImpresionFormatoTicket(tiporpt)
                    End If
                End If
            Else
                ' The message uses the lowercased report name, so tipo 2 gives "No existe el
                ' nùmero de pedidos"; tipo 0 gets its own wording.
                Dim texto As String = "No existe el nùmero de " + LCase(tiporpt)
                If tipo = 0 Then
                    texto = "No existe ningún ticket con ese numero"
                End If
                MsgBox(texto, , Me.lblTitulo.Text)
            End If
        End If

    End Sub
    ''' <summary>
    ''' The parameter tipo is the report name string, and inside this method it hides the form's
    ''' numeric tipo field.
    ''' </summary>
    Private Sub ImpresionFormatoTicket(tipo As String)
        Dim cli As String = ""
        Dim tipoCliente As Integer = 1
        Dim tfo As String = ""
        Dim dni As String = ""

        Dim sql As String = "Select NombreEmpresa,numeroCliente, Telefono, dniCliente from terminales"
        ' Single quotes in the terminal name are doubled so they stay inside the SQL string
        ' literal.
        sql = sql + " where nombreTerminal = '" + Replace(idTerminal, "'", "''") + "'"
        Dim dt As DataTableReader = bd.ConsultaBD_DataTableReader(sql)
        ' Only the first matching row is read. With no row or with nulls, the defaults stay: an
        ' empty name, phone and ID, and customer type 1.
        If dt.Read Then
            cli = IIf(IsDBNull(dt.Item("NombreEmpresa")), "", dt.Item("NombreEmpresa"))
            tipoCliente = IIf(IsDBNull(dt.Item("numeroCliente")), 1, dt.Item("numeroCliente"))
            tfo = IIf(IsDBNull(dt.Item("Telefono")), "", dt.Item("Telefono"))
            dni = IIf(IsDBNull(dt.Item("dniCliente")), "", dt.Item("dniCliente"))
        End If


        Dim imp As New Imprimir(bd, numDecimales)
        If tipo = "Devoluciones" Then
            ' TicketBai takes precedence over VeriFactu, and the plain boleta printer is used only
            ' when neither is active.
            If TicketbaiActivado Then
                imp.ImprimirTicketBai(cli, tipoCliente, Me.txtNumero.Text, idTerminal, idTerminal, tfo, dni, True, True, True)
            ElseIf VeriFactuActivado Then
                Dim conNet As New FacturacionElectronicaPV.ConexionNet(bd.conexion)
                Dim VF As New FacturacionElectronicaPV.ImprimirVF_F(conNet, numDecimales)
                VF.ImprimirVeriFactu(cli, tipoCliente, Me.txtNumero.Text, idTerminal, idTerminal, tfo, dni, True, True, True, True)
            Else
                imp.ImprimirBoleta(cli, tipoCliente, Me.txtNumero.Text, idTerminal, idTerminal, tfo, dni)
            End If
        ElseIf tipo = "Pedidos" Then

            ' Pedidos and work orders have no TicketBai path, and they pass False for every
            ' trailing flag.
            If VeriFactuActivado Then
                Dim conNet As New FacturacionElectronicaPV.ConexionNet(bd.conexion)
                Dim VF As New FacturacionElectronicaPV.ImprimirVF_F(conNet, numDecimales)
                VF.ImprimirVeriFactu(cli, tipoCliente, Me.txtNumero.Text, idTerminal, idTerminal, tfo, dni, False, False, False, False)
            Else
                imp.ImprimirTicket(cli, tipoCliente, Me.txtNumero.Text, idTerminal, idTerminal, tfo, dni, False, False, False)
            End If
        ElseIf tipo = "Ordenes_Trabajo" Then

            If VeriFactuActivado Then
                Dim conNet As New FacturacionElectronicaPV.ConexionNet(bd.conexion)
                Dim VF As New FacturacionElectronicaPV.ImprimirVF_F(conNet, numDecimales)
                VF.ImprimirVeriFactu(cli, tipoCliente, Me.txtNumero.Text, idTerminal, idTerminal, tfo, dni, False, False, False, False)
            Else
                imp.ImprimirTicket(cli, tipoCliente, Me.txtNumero.Text, idTerminal, idTerminal, tfo, dni, False, False, False)
            End If
        ElseIf tipo = "Albaranes" Then
            ' Delivery notes are printed without any terminal argument.
            imp.ImprimirAlbaran(cli, tipoCliente, Me.txtNumero.Text, tfo, dni)
        Else
            ' Any other report name, such as TicketsCaja or Facturas, lands here with all trailing
            ' flags True.
            If TicketbaiActivado Then
                imp.ImprimirTicketBai(cli, tipoCliente, Me.txtNumero.Text, idTerminal, idTerminal, tfo, dni, True, True, True)
            ElseIf VeriFactuActivado Then
                Dim conNet As New FacturacionElectronicaPV.ConexionNet(bd.conexion)
                Dim VF As New FacturacionElectronicaPV.ImprimirVF_F(conNet, numDecimales)
                VF.ImprimirVeriFactu(cli, tipoCliente, Me.txtNumero.Text, idTerminal, idTerminal, tfo, dni, True, True, True, True)
            Else
                imp.ImprimirTicket(cli, tipoCliente, Me.txtNumero.Text, idTerminal, idTerminal, tfo, dni, True, True, True)
            End If
        End If
    End Sub
    Private Sub txtNumero_KeyPress(sender As System.Object, e As System.Windows.Forms.KeyPressEventArgs) Handles txtNumero.KeyPress
        Dim c As New Comprobaciones
        ' Each keystroke is replaced by the character that textoNumerico returns for it, so that
        ' helper decides which keys the number box accepts.
        e.KeyChar = c.textoNumerico(e.KeyChar, sender, True)
    End Sub


    ''' <summary>
    ''' CheckedChanged also fires on the button that becomes unchecked, so each handler sets
    ''' tamFactura only when its own button turns on.
    ''' </summary>
    Private Sub optA5_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles optA5.CheckedChanged
        If optA5.Checked Then tamFactura = "A5"
    End Sub

    Private Sub optA4_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles optA4.CheckedChanged
        If optA4.Checked Then tamFactura = "A4"
    End Sub

    Private Sub optTicket_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles optTicket.CheckedChanged
        If optTicket.Checked Then tamFactura = "Ticket"
    End Sub

    Private Sub txtNumero_TextChanged(sender As System.Object, e As System.EventArgs) Handles txtNumero.TextChanged

    End Sub
End Class
