Namespace Global.Clientes
Partial Public Class frmClientes
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' When True, DeleteCaracteristica skips reading and auditing the contact row and goes straight
    ''' to the deletes.
    ''' </summary>
    Private llamada As Boolean
    ''' <summary>
    ''' Written into the audit text that DeleteCaracteristica stores before deleting a contact.
    ''' </summary>
    Private usuario As String
    ''' <summary>
    ''' Holds the button of the tab last opened by cmdMensaje_Click or cmdComunicacion_Click;
    ''' ColorPasado sets it back to Nothing.
    ''' </summary>
    Private btnPulsado As System.Windows.Forms.Button

    ''' <summary>
    ''' Elimina una caracteristica del cliente y del contacto si existe
    ''' </summary>
    Private Function DeleteCaracteristica(idCliente As Long, tabla As String) As Boolean
        ' ret stays False unless the deletes below report removed rows; an exception also leaves
        ' it False, because it is caught and only shown.
        Dim ret As Boolean = False
        Dim tablaContacto As String = ""
        Dim campo As String = traduccion.getTraduccion(42941)
        Dim textoAuditoria As String = ""
        ' 35 and an empty tablaContacto are the values used when tabla matches none of the four
        ' branches below.
        Dim idTipo As Long = 35

        ' Each branch picks the contact table, the audit text and the type id sent to
        ' GenerarIncidencia; the third and fourth also replace campo, which only the last delete
        ' uses.
        If tabla = traduccion.getTraduccion(37602) Then
            tablaContacto = traduccion.getTraduccion(38330)
            textoAuditoria = traduccion.getTraduccion(47562)
            idTipo = 64
        ElseIf tabla = traduccion.getTraduccion(37625) Then
            tablaContacto = traduccion.getTraduccion(42218)
            textoAuditoria = traduccion.getTraduccion(47607)
            idTipo = 65
        ElseIf tabla = traduccion.getTraduccion(37640) Then
            tablaContacto = traduccion.getTraduccion(40481)
            campo = traduccion.getTraduccion(47644)
            textoAuditoria = traduccion.getTraduccion(47667)
            idTipo = 63
        ElseIf tabla = traduccion.getTraduccion(40349) Then
            tablaContacto = traduccion.getTraduccion(47704)
            campo = traduccion.getTraduccion(46778)
            textoAuditoria = traduccion.getTraduccion(47733)
            idTipo = 66
        End If

        Try
            ' The contact row is read and audited before anything is deleted, and only when
            ' llamada is False; with llamada True the deletes run and no record is kept.
            If Not llamada Then
                Dim lector1 As OleDb.OleDbDataReader = conBD.ConsultaBD(traduccion.getTraduccion(46797) & tablaContacto & traduccion.getTraduccion(42338) & idCliente)
                ' Only the first row the reader returns is audited.
                If lector1.Read Then 'si hay contacto
                    ' texto gathers the client id, the contact's columns, permisos.codigo, the
                    ' current time and usuario, each followed by the same separator text.
                    Dim texto As String = traduccion.getTraduccion(42371) & idCliente & traduccion.getTraduccion(8220)
                    texto &= traduccion.getTraduccion(42386) & lector1.Item(traduccion.getTraduccion(22072)) & traduccion.getTraduccion(8220)
                    texto &= traduccion.getTraduccion(42399) & lector1.Item(traduccion.getTraduccion(205)) & traduccion.getTraduccion(8220)
                    texto &= traduccion.getTraduccion(42416) & lector1.Item(traduccion.getTraduccion(28859)) & traduccion.getTraduccion(8220)
                    texto &= traduccion.getTraduccion(42431) & lector1.Item(traduccion.getTraduccion(42452)) & traduccion.getTraduccion(8220)
                    texto &= traduccion.getTraduccion(42471) & lector1.Item(traduccion.getTraduccion(32581)) & traduccion.getTraduccion(8220)
                    texto &= traduccion.getTraduccion(42482) & lector1.Item(traduccion.getTraduccion(42525)) & traduccion.getTraduccion(8220)
                    texto &= traduccion.getTraduccion(42566) & lector1.Item(traduccion.getTraduccion(37260)) & traduccion.getTraduccion(8220)
                    texto &= traduccion.getTraduccion(42599) & lector1.Item(traduccion.getTraduccion(24048)) & traduccion.getTraduccion(8220)
                    texto &= traduccion.getTraduccion(42612) & lector1.Item(traduccion.getTraduccion(31670)) & traduccion.getTraduccion(8220)
                    texto &= traduccion.getTraduccion(42631) & lector1.Item(traduccion.getTraduccion(14250)) & traduccion.getTraduccion(8220)
                    texto &= traduccion.getTraduccion(43080) & permisos.codigo & traduccion.getTraduccion(8220)
                    texto &= traduccion.getTraduccion(43165) & lector1.Item(traduccion.getTraduccion(42877)) & traduccion.getTraduccion(8220)
                    texto &= traduccion.getTraduccion(42652) & lector1.Item(traduccion.getTraduccion(42687)) & traduccion.getTraduccion(8220)

                    texto &= traduccion.getTraduccion(47766) & DateTime.Now.ToString(traduccion.getTraduccion(41083)) & traduccion.getTraduccion(8220)
                    texto &= traduccion.getTraduccion(47171) & usuario & traduccion.getTraduccion(8220)

                    ' The audit text is stored first and the incidence is raised next with the
                    ' type id chosen above; both run before the delete, while the row's values can
                    ' still be read.
                    conBD.Insert_BD_Local(traduccion.getTraduccion(47791), texto, "")
                    conBD.GenerarIncidencia(tablaContacto, traduccion.getTraduccion(8276) & idCliente, "", "", CStr(idTipo), permisos.codigo,
                                            textoAuditoria & idCliente & traduccion.getTraduccion(47848) & lector1.Item(traduccion.getTraduccion(24048)))
                End If
                lector1.Close()
            End If

            ' The rest depends on this contact delete removing at least one row; if it removes
            ' none, nothing else is deleted and the result is False.
            If conBD.Delete_BD_Local(tablaContacto, traduccion.getTraduccion(8276) & idCliente) > 0 Then
                ' The third table deletes from a fixed table with its own filter, the first needs
                ' no second delete, and the others delete by campo; ret is True for a second
                ' delete only when it removes a row.
                If tabla = traduccion.getTraduccion(37640) Then
                    If conBD.Delete_BD_Local(traduccion.getTraduccion(42964), traduccion.getTraduccion(47883) & idCliente) > 0 Then
                        ret = True
                    End If
                ElseIf tabla <> traduccion.getTraduccion(37602) Then
                    If conBD.Delete_BD_Local(traduccion.getTraduccion(47908), campo & traduccion.getTraduccion(37907) & idCliente) > 0 Then
                        ret = True
                    End If
                Else
                    ret = True
                End If
            End If


        Catch ex As Exception
            ' Errors are shown to the user and not raised again, so a caller sees only a False
            ' result.
            MessageBox.Show(ex.Message)
        End Try

        Return ret
    End Function

    Private Sub tmrResaltoMensaje_Tick(sender As Object, e As EventArgs) Handles tmrResaltoMensaje.Tick
        ' Switching between white and yellow on each tick makes the message button blink while the
        ' timer runs; any other colour turns white first.
        If cmdMensaje.BackColor = Color.White Then
            cmdMensaje.BackColor = Color.Yellow
        Else
            cmdMensaje.BackColor = Color.White
        End If
    End Sub

    Private Sub cmdNuevoMensaje_Click(sender As Object, e As EventArgs) Handles cmdNuevoMensaje.Click
        ' The save button and entry label are moved onto the places of the new button and display
        ' label, then MostrarFirstr(True) swaps which of them is visible.
        txtMensaje.Text = ""
        cmdGuardarMensaje.Location = cmdNuevoMensaje.Location
        lblIngMensaje.Size = lblMensaje.Size
        lblIngMensaje.Location = lblMensaje.Location

        MostrarFirstr(True)
        txtMensaje.Focus()
    End Sub

    Private Sub cmdGuardarMensaje_Click(sender As Object, e As EventArgs) Handles cmdGuardarMensaje.Click
        ' Single quotes are doubled before the text goes into the update string, e.g. l'agenda
        ' becomes l''agenda.
        Dim Mensaje As String = traduccion.getTraduccion(47955) & txtMensaje.Text.Replace("'", "''") & traduccion.getTraduccion(8220)

        ' The row updated is the one matching the form's current codigo.
        conBD.Update_BD_Local(traduccion.getTraduccion(10974), Mensaje, traduccion.getTraduccion(47972) & codigo)

        ' These lines give the same visibility as MostrarFirstr(False), but txtMensaje is not made
        ' read-only again.
        cmdGuardarMensaje.Visible = False
        cmdNuevoMensaje.Visible = True
        cmdEliminarMensaje.Visible = True
        lblMensaje.Visible = True
        lblIngMensaje.Visible = False
        ' Blinking starts only after a non-empty message is saved; an empty save leaves the timer
        ' as it was.
        If txtMensaje.Text.Length > 0 Then
            tmrResaltoMensaje.Enabled = True
        End If
    End Sub

    Private Sub txtMensaje_Enter(sender As Object, e As EventArgs) Handles txtMensaje.Enter
        ' Late binding sets a property of sender, named by the lookup, to yellow and then calls a
        ' method of sender named by a second lookup.
        CallByName(sender, traduccion.getTraduccion(13168), CallType.Let, Color.Yellow)
        CallByName(sender, traduccion.getTraduccion(47987), CallType.Method)
    End Sub

    Private Sub txtMensaje_Leave(sender As Object, e As EventArgs) Handles txtMensaje.Leave
        ' Sets the same late-bound property as txtMensaje_Enter back to white.
        CallByName(sender, traduccion.getTraduccion(13168), CallType.Let, Color.White)
    End Sub

    Private Sub cmdEliminarMensaje_Click(sender As Object, e As EventArgs) Handles cmdEliminarMensaje.Click
        ' Clearing writes a fixed update text for the current codigo, then resets the button
        ' colour and stops the blinking, the reverse of a non-empty save.
        txtMensaje.Text = ""

        Dim Mensaje As String = traduccion.getTraduccion(48006)

        conBD.Update_BD_Local(traduccion.getTraduccion(10974), Mensaje, traduccion.getTraduccion(47972) & codigo)
        cmdMensaje.BackColor = Color.White
        tmrResaltoMensaje.Enabled = False
    End Sub


    Private Sub cmdMensaje_Click(sender As Object, e As EventArgs) Handles cmdMensaje.Click
        ' ColorPasado first hides the panels it lists and whitens the tab buttons, so only the
        ' panel opened below stays shown.
        ColorPasado()

        ' The pressed button takes Panel8's colour through a late-bound property set.
        CallByName(sender, traduccion.getTraduccion(5660), CallType.Let, Panel8.BackColor)
        btnPulsado = sender
        ' Opening the messages stops the message blink and starts the pressed-button timer
        ' instead.
        tmrResaltoMensaje.Enabled = False
        tmrResaltoBoton.Enabled = True
        Panel8.Visible = True
        ' The panel opens in display mode, with the text read-only.
        MostrarFirstr(False)
        CambiarTamañoBoton(sender)
    End Sub

    ''' <summary>
    ''' m True switches to entry mode: the text is editable and only the save button and entry label
    ''' are shown; False reverses each setting.
    ''' </summary>
    Private Sub MostrarFirstr(m As Boolean)
        txtMensaje.ReadOnly = Not m
        cmdGuardarMensaje.Visible = m
        cmdNuevoMensaje.Visible = Not m
        cmdEliminarMensaje.Visible = Not m
        lblMensaje.Visible = Not m
        lblIngMensaje.Visible = m
    End Sub

    Private Sub ColorPasado()
        ' Shared reset for the tab handlers: stops the button timer, clears btnPulsado, hides
        ' eight panels and whitens seven buttons before a handler sets its own.
        tmrResaltoBoton.Enabled = False
        btnPulsado = Nothing
        frPresupuestos.Visible = False
        Panel8.Visible = False
        frObservaciones.Visible = False
        frLlamadas.Visible = False
        frEstadisticas.Visible = False
        frHistEnvios.Visible = False
        frPagos.Visible = False
        frRegistroAlbaranes.Visible = False

        Me.cmdPresupuestos.BackColor = Color.White
        Me.cmdAlbaranes.BackColor = Color.White
        Me.cmdFacturas.BackColor = Color.White
        Me.cmdMensaje.BackColor = Color.White
        Me.cmdComunicacion.BackColor = Color.White
        Me.Button10.BackColor = Color.White
        Me.cmdHistEnvios.BackColor = Color.White
    End Sub
    Private Sub cmdComunicacion_Click(sender As Object, e As EventArgs) Handles cmdComunicacion.Click
        ColorPasado()

        ' Follows the same steps as cmdMensaje_Click, but the calls grid is reloaded each time
        ' this tab is opened.
        Me.cmdComunicacion.BackColor = Me.frLlamadas.BackColor
        btnPulsado = sender
        tmrResaltoBoton.Enabled = True
        Me.frLlamadas.Visible = True

        CargarGridLlamadas()

        CambiarTamañoBoton(sender)
    End Sub

    ''' <summary>
    ''' llena el informe de llamadas
    ''' </summary>
    Private Sub CargarGridLlamadas()
        ' The query has an inner part with the optional idCliente and tienda filters and an outer
        ' part that adds codigo and the same filters again; tienda is used only when idCliente is
        ' above -1, so idCliente 5 with tienda -1 adds only the idCliente part to each.
        Dim consulta As String = traduccion.getTraduccion(48025)
        If conBD.idCliente > -1 Then
            consulta &= traduccion.getTraduccion(48259) & conBD.idCliente
            If conBD.tienda > -1 Then
                consulta &= traduccion.getTraduccion(48310) & conBD.tienda
            End If
        End If

        Dim consultaF As String = traduccion.getTraduccion(48355) & consulta
        consultaF &= traduccion.getTraduccion(48731) & codigo
        If conBD.idCliente > -1 Then
            consultaF &= traduccion.getTraduccion(48869) & conBD.idCliente
            If conBD.tienda > -1 Then
                consultaF &= traduccion.getTraduccion(48934) & conBD.tienda
            End If
        End If
        consultaF &= traduccion.getTraduccion(48993)

        gridLlamadas.DataSource = conBD.ConsultaBD_DataTable(consultaF)
        ' Each row is coloured by a boolean column, False taking frLlamamos's colour and any other
        ' value frLlamaCliente's, and a text column is set to match.
        For Each item As DataGridViewRow In gridLlamadas.Rows
            Dim saberQuien As String = traduccion.getTraduccion(49028)
            If item.Cells(traduccion.getTraduccion(30964)).Value = False Then
                item.DefaultCellStyle.BackColor = Me.frLlamamos.BackColor
                saberQuien = traduccion.getTraduccion(49077)
            Else
                item.DefaultCellStyle.BackColor = Me.frLlamaCliente.BackColor
                saberQuien = traduccion.getTraduccion(49028)
            End If
            item.Cells(traduccion.getTraduccion(30924)).Value = saberQuien
            ' The column's value is read as text, one substring is replaced by another, and the
            ' result is written back to the cell.
            Dim iva As String = item.Cells(traduccion.getTraduccion(30861)).Value.ToString
            iva = iva.Replace(traduccion.getTraduccion(37904), traduccion.getTraduccion(37907))
            item.Cells(traduccion.getTraduccion(30861)).Value = iva
        Next
    End Sub

End Class
End Namespace
