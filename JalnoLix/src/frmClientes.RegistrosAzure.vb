' Handles the client form's program-registration and grouping features. Button clicks open
' selector dialogs, a grouping overlay and a registration panel, and whenever one of them yields a
' client code it goes into codigo and mostrarRegistro reloads the client. Two helpers query the
' database through the shared conn, and each narrows its SQL by conn.idCliente and, only when that
' is set, by conn.tienda. The registrations grid lets the user edit a row's state in a modal
' dialog, then rewrites that row's license text and state colour. The frBotonera bar is hidden
' while an overlay is open and shown again when it closes.
Imports ConexionBD.ConexionBD
Imports PanelTactil
Imports System.Data.OleDb

Namespace Global.Clientes
Partial Public Class frmClientes
    Inherits System.Windows.Forms.Form
    Dim miPermiso As PermisosEmpleado.PermisosEmpleado
    Dim OSBrowser As String
    Dim hayPrograma As Boolean
    ''' <summary>
    ''' Together with hayPrograma, this must be True before cmdSeleccionarPrograma_Click opens the
    ''' program selector.
    ''' </summary>
    Dim PermitirActualizarRegAzure As Boolean
    ''' <summary>
    ''' Holds the most recently opened registrations viewer, and BuscaClAzure reads the selected
    ''' client from it.
    ''' </summary>
    Dim frmVisAzure As VisorRegistros.frmVisorRegistros
    Dim conn As ConexionBD.ConexionBD
    Dim _categoriaCliente As String
    ''' <summary>
    ''' When True, every key release on the form calls ModoCambios.
    ''' </summary>
    Dim controlarCambios As Boolean

    Private Sub lblVentasDia_Click(sender As Object, e As EventArgs)
        ' The statistics dialog opens only when Objetos reports the sender as a Label; a code of
        ' -1 from it means no client was chosen.
        If Objetos(sender) = "Label" Then
            Dim frmVD As New Estadisticas.frmVentasDia(conn, util, miPermiso, True)
            If frmVD.ShowDialog = Windows.Forms.DialogResult.OK Then
                If frmVD.codClienteSeleccionado > -1 Then
                    Me.codigo = frmVD.codClienteSeleccionado
                    mostrarRegistro()
                End If
            End If
            Me.Refresh()
        End If
    End Sub

    Private Sub Form_Resize() Handles Me.Resize
        ' The button bar is only ever shown here, never hidden, so an open overlay can be
        ' uncovered by a resize.
        If Me.hayPrograma = True Then Me.frBotonera.Visible = True
        moverElementos()
    End Sub


    Private Sub dgvVisAzure_DataSourceChanged()

    End Sub
    Private Sub formulario_KeyUp(sender As Object, e As EventArgs) Handles Me.KeyUp

        If controlarCambios = True Then
            ModoCambios()

        End If
    End Sub

    Private Function getUltRegCliente(codigoCliente As Long) As Long
        ' -1 is the "no record" result, both when no row is read and when MAX returns NULL because
        ' the client has no installation records.
        Dim res As Long = -1
        Dim sql As String
        sql = "SELECT Max(Cod) AS Resp From RegInstalaciones where codCliente = " & CStr(codigoCliente)
        ' The shop filter is appended only inside the client filter, so with idCliente = 3, tienda
        ' = -1 and codigoCliente = 42 the query ends "where codCliente = 42 and idCliente = 3".
        If conn.idCliente > -1 Then
            sql &= " and idCliente = " & CStr(conn.idCliente)
            If conn.tienda > -1 Then
                sql &= " and tienda = " & CStr(conn.tienda)
            End If
        End If
        Dim dr As OleDbDataReader
        dr = conn.ConsultaBD(sql)
        If Not dr.Read Then
        Else
            res = IIf(IsDBNull(dr("Resp")), -1, dr("Resp"))
        End If
        ' The reader is closed before returning so that conn can issue its next query.
        dr.Close()
        Return res
    End Function


    Private Sub cmdLlamarSkype_Click(sender As Object, e As EventArgs)
        ' Chooses what to launch from the OSBrowser value: a browser executable on "Windows_NT",
        ' otherwise a protocol URI.
        If Me.OSBrowser = "Windows_NT" Then
            Dim proc As Process = Process.Start("chrome.exe")
        Else
            Dim proc As Process = Process.Start("microsoft-edge:callto:")
        End If
    End Sub

    Private Sub cmdAgrupaciones_Click(sender As Object, e As EventArgs)

        ' Places the grouping overlay at the form's top-left at full width and passes it the
        ' connection, utilities and permission code it needs to load clients.
        With Me.bote
            .BackColor = frDirFact.BackColor
            .Width = Me.Width
            .Location = New Point(0, 0)
            .ConexionBD = Me.conn
            .Utilidades = Me.util
            .UsuarioPermisos = miPermiso.codigo
            .Visible = True
            Me.frBotonera.Visible = False
        End With
    End Sub

    Private Sub cmdCerrarAgrupaciones_Click() Handles bote.CierraBote
        Me.frBotonera.Visible = True
    End Sub


    Private Sub cmdSelAgrupacion_Click() Handles bote.ClickCliente
        If bote.CodClienteSeleccionado > -1 Then
            Me.codigo = bote.CodClienteSeleccionado
            Me.mostrarRegistro()
            ' After loading the chosen client, this calls the new-registrations refresh handler
            ' directly with a Nothing event argument.
            cmdActualizarRegistrosNuevo_Click(cmdActualizarRegistrosNuevo, Nothing)
        End If
    End Sub


    Private Sub cmdAzure_Click(sender As Object, e As EventArgs)
        Dim frm As New VisorAzure.frmVisor(Me.conn)
        frm.Show()
    End Sub

    Private Sub cmdIxdafen_Click(sender As Object, e As EventArgs)
        ' Process.Start with a web address opens it through the system's default handler.
        System.Diagnostics.Process.Start("https://dev.azure.com/renvelix/IxdaFen/_workitems/recentlyupdated/")
    End Sub

    Private Sub cmdVerCambiosProgramas_Click(sender As Object, e As EventArgs)
        Dim proc As Process = Process.Start("https://dev.azure.com/renvelix/IxdaFen/_workitems/edit/361")
    End Sub

    Private Sub cmdRankingVentasVersion_Click(sender As Object, e As EventArgs)
        System.Diagnostics.Process.Start("https://dev.azure.com/renvelix/IxdaFen/_dashboards/Ranking%20de%20Ventas%20en%20Versi%C3%B3n")
    End Sub

    Private Sub cmdVerClienteAzure_Click(sender As Object, e As EventArgs)
        ' The label's Tag is expected to hold a client code, which is converted implicitly when
        ' assigned to codigo.
        Me.codigo = lblInfoDistribucion.Tag
        Me.mostrarRegistro()
    End Sub

    Private Function ultimaVersionProg(codPrograma As String, programa As Long) As String
        Dim laVersion As String
        laVersion = ""

        ' By default the version is read from complemento and the program is matched on
        ' Comentarios. For "PyPTPV", version and Clave are used instead.
        Dim Campo As String = "complemento"
        Dim c3 As String = "Comentarios"
        Dim sql As String
        Dim dr As OleDbDataReader

        Dim c1 As String = codPrograma

        If c1 = "PyPTPV" Then
            Campo = "version"
            c3 = "Clave"
        End If

        ' The subquery picks the highest idOtroInforme whose version field is non-empty, whose
        ' category belongs to group 8 and whose program column equals programa. Its parenthesis
        ' stays open so the filters appended below land inside it.
        sql = "Select " & Campo & " AS version From otrosInformes where idOtroInforme = (Select Max(idOtroInforme) from OtrosInformes where " & Campo & _
             "<>'' and categoria IN (Select idItemConsulta From GruposItemsConsulta where codGrupo = 8 and idItemConsulta = otrosInformes.categoria) and [" & c3 & "] = " & CStr(programa)

        If conn.idCliente > -1 Then
            sql = sql & " and " & Campo & " is not null and idCliente = " & CStr(conn.idCliente) & " and otrosInformes.idCliente = " & CStr(conn.idCliente)
            If conn.tienda > -1 Then
                sql = sql & " and " & Campo & " is not null and tienda = " & CStr(conn.tienda) & " and otrosInformes.tienda = " & CStr(conn.tienda)
            End If
        End If

        ' Closes the subquery, so this must be the last fragment appended.
        sql = sql & " and not " & Campo & " is null)"

        dr = conn.ConsultaBD(sql)
        If Not dr.Read Then
        Else
            ' An empty string means no version was found, both for no row and for a NULL value.
            laVersion = IIf(IsDBNull(dr("version")), "", dr("version"))

        End If
        dr.Close()

        Return laVersion
    End Function


    Private Sub cmdRegistroNew_Click(sender As Object, e As EventArgs) Handles cmdRegistroNew.Click
        ' Fills the registration panel with the current client's details, program and connection,
        ' and positions it over cmdDirFact.
        With Me.regAz
            .BackColor = Color.Yellow
            .Location = cmdDirFact.Location
            .lblPrograma.Text = cbTipoCliente.Text
            .lblPrograma.Tag = cbTipoCliente.SelectedValue
            .idCliente = Me.codigo
            .nombreCliente = txtNombre.Text
            .emailCliente = txtEmail.Text
            .poblacionCliente = txtPobFact.Text
            .paisCliente = cbPais_Fact.Text
            .telefonoCliente = txtTelefono.Text
            .Permisos = Me.miPermiso
            .conexion = Me.conn
            .utils = Me.util
            .Visible = True
        End With
        Me.frBotonera.Visible = False
        ' The bar and the trigger button are hidden so they cannot be used while the panel is
        ' open.
        Me.cmdRegistroNew.Visible = False
    End Sub

    Private Sub cmdSeleccionarPrograma_Click(sender As Object, e As EventArgs)
        Dim ubicacion As System.Drawing.Point
        Dim tamVent As System.Drawing.Size

        If ControlPermitido(sender.Name) Then
            If hayPrograma And PermitirActualizarRegAzure Then
                ubicacion.X = Me.Left + Button10.Left + 4
                ubicacion.Y = Me.Top + 24
                tamVent.Width = Me.Width - ubicacion.X
                tamVent.Height = Panel2.Height


                Dim frm As VisorRegistros.frmSelPrograma = New VisorRegistros.frmSelPrograma(conn, miPermiso)

                If frm.ShowDialog = Windows.Forms.DialogResult.OK Then
                    ' A new viewer replaces frmVisAzure on each confirmed selection, and its
                    ' SeleccionaCliente event is routed to BuscaClAzure.
                    frmVisAzure = New VisorRegistros.frmVisorRegistros(conn, miPermiso, CInt(frm.codPrograma), frm.nomPrograma, frm.versionPrograma)
                    AddHandler frmVisAzure.SeleccionaCliente, AddressOf BuscaClAzure
                    frmVisAzure.Show()
                End If
            End If
        End If
    End Sub

    Private Sub BuscaClAzure()
        Me.codigo = frmVisAzure.codCliente
        Me.mostrarRegistro()
    End Sub


    Private Sub gridAzure_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles gridAzure.CellClick
        Dim ligea As DataGridViewRow
        Dim nReg As Boolean

        ' A RowIndex of -1 is a header click, which is ignored.
        If e.RowIndex >= 0 Then

            ligea = sender.Rows(e.RowIndex)

            ligea.Cells("gReg").Selected = True
            ligea.Cells("codPrograma").Selected = True


            'Para marcar el campo Estado
            If e.ColumnIndex = sender.Columns("Estado").Index Then

                'Cuando pulso en el campo "Estado" que muestre la pantalla de modificación que permita cambiar ese estado
                nReg = False
                Dim codReg As String
                codReg = ligea.Cells("Código").Value.ToString
                ' The check is case-sensitive. A code such as "NU-125" becomes "125" and is
                ' flagged as a new registration, while other codes are passed on whole with nReg
                ' False.
                If codReg.Contains("NU-") Then
                    codReg = codReg.Split("-"c)(1)

                    If LCase(ligea.Cells("Código").Value.ToString).Contains("nu-") = True Then
                        nReg = True
                    End If
                End If

                Dim frm As VisorRegistros.frmModificarRegistro
                ' Every displayed column of the row is handed to the edit dialog; the final False
                ' is a fixed argument.
                frm = New VisorRegistros.frmModificarRegistro(conn, nReg, codReg, ligea.Cells("codPrograma").Value, ligea.Cells("Módulo").Value, ligea.Cells("Sistema").Value, ligea.Cells("Usuario").Value, ligea.Cells("Teléfono").Value, ligea.Cells("FechaVisita").Value, ligea.Cells("Comercial").Value, ligea.Cells("Descripción").Value, ligea.Cells("TipoLicencia").Value, ligea.Cells("Número Usuarios").Value, False)
                If frm.ShowDialog = Windows.Forms.DialogResult.OK Then 'Actualiza el registro modificado en la grid
                    ' The dialog returns the chosen state and license codes in the Tag of its text
                    ' boxes.
                    sender.Rows(e.RowIndex).Cells("codEstado").Value = frm.txtEstado.Tag
                    sender.Rows(e.RowIndex).Cells("codTipoLicencia").Value = frm.txtTipoLicencia.Tag

                    ' The license code is mapped back to display text. Codes without a case (6, 7
                    ' or others) leave the previous text unchanged.
                    Select Case ligea.Cells("codTipoLicencia").Value
                        Case 0
                            ligea.Cells("TipoLicencia").Value = "Licencia no ASS"
                        Case 1
                            ligea.Cells("TipoLicencia").Value = "Licencia ASS"
                        Case 2
                            ligea.Cells("TipoLicencia").Value = "Evaluación"
                        Case 3
                            ligea.Cells("TipoLicencia").Value = "PPV sin mantenimiento"
                        Case 4
                            ligea.Cells("TipoLicencia").Value = "PPV con mantenimiento"
                        Case 5
                            ligea.Cells("TipoLicencia").Value = "Pago por cliente servido"
                        Case 8
                            ligea.Cells("TipoLicencia").Value = "ZustandTour"
                    End Select

                    ' States 1, 2 and 3 colour the cell yellow, green and red; any other state
                    ' keeps its current colour.
                    Select Case ligea.Cells("codEstado").Value
                        Case 1
                            ligea.Cells("codEstado").Style.BackColor = Color.Yellow
                        Case 2
                            ligea.Cells("codEstado").Style.BackColor = Color.Green
                        Case 3
                            ligea.Cells("codEstado").Style.BackColor = Color.Red
                    End Select

                End If
            End If

        End If

    End Sub

    Private Sub cmdActualizarRegAzure_Click(sender As Object, e As EventArgs)
        moverElementos()
        ' Swaps back from the new-registrations grid to the original one after repositioning the
        ' controls.
        Me.gridAzureNuevo.Visible = False
        Me.gridAzure.Visible = True

    End Sub

End Class
End Namespace
