' Generates licence numbers through a remote licence service, emails the registration to the
' customer and can store it in a local Registros table. The caller fills the Friend customer,
' connection and permissions fields before showing the form. Each time visibility changes, the
' date, number and type are reset. A type button or a date change asks the service for a number.
' The generate button confirms it with the service, sends the mail and logs it. Closing the form
' offers to save the record. A program picker fills lblPrograma's text and Tag, and the Tag is the
' program id sent to the service.
Imports ConexionBD
Imports Utilidades
Imports EnvioEmail
Imports PermisosEmpleado
Imports FacturacionElectronicaPV.ActualizacionesAzure
Imports System.ServiceModel
Imports PanelTactil

Public Class RegistroAzure
    ''' <summary>
    ''' -1 means no customer has been set. The value is written as-is into the history log and into
    ''' the inserted Registros row.
    ''' </summary>
    Friend idCliente As Long = -1
    Friend emailCliente As String = ""
    Friend nombreCliente As String = ""
    Friend cifCliente As String = ""
    Friend telefonoCliente As String = ""
    Friend direccionCliente As String = ""
    Friend poblacionCliente As String = ""
    Friend paisCliente As String = ""
    Friend conexion As ConexionBD.ConexionBD
    Friend utils As Utilidades.Utilidades1
    Friend permisos As PermisosEmpleado.PermisosEmpleado
    Public Event CierraRegistro()
    Public Event AbrirRegistroAnterior()
    ''' <summary>
    ''' Starts at Date's default value, so the first real selection is always treated as a change.
    ''' </summary>
    Private fechaAnterior As Date
    ''' <summary>
    ''' Licence type code sent to the service. Buttons set 1, 7 or 2, and GuardarRegistro turns the
    ''' code back into text.
    ''' </summary>
    Private codTipoLicencia As Integer = 1
    Private programaSeleccionado As String
    Private idProgramaSeleccionado As String
    ''' <summary>
    ''' Set only after a generate call that was not refused. It decides whether closing offers to
    ''' save the record.
    ''' </summary>
    Private licenciaGenerada As Boolean = False
    ''' <summary>
    ''' Reassigned for every row in CrearLista, so after the loop it holds the last panel built.
    ''' </summary>
    Friend WithEvents objpanel_Programa As ObjetoPanel

    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        Dim resp As MsgBoxResult
        ' The prompt appears only once a licence has been generated. Otherwise the form closes
        ' straight away.
        If licenciaGenerada Then
            resp = MsgBox("¿Desea guardar el registro de la licencia generada?", MsgBoxStyle.YesNo, "Generar licencia")
            If resp = MsgBoxResult.Yes Then GuardarRegistro()
        End If
        Me.Visible = False
        RaiseEvent CierraRegistro()
    End Sub

    Private Sub cmdCambiarPrograma_Click(sender As Object, e As EventArgs) Handles cmdCambiarPrograma.Click
        CrearLista()
        frProgramas.Visible = True
    End Sub

    Private Sub CrearLista()
        Dim listaItems As New List(Of Object)
        Dim sql As String = "SELECT * FROM Licencias ORDER BY Descripcion"
        Dim dt As DataTable = conexion.ConsultaBD_DataTable(sql)
        For Each dr As DataRow In dt.Rows
            Dim color As Color = Color.White
            ' Program names containing "COMERCIA" are shown in light green.
            ' lblPrograma_TextChanged uses the same substring to choose the fr123 frame.
            If dr("Descripcion").ToString.Contains("COMERCIA") Then
                color = Color.LightGreen
            End If
            objpanel_Programa = New ObjetoPanel
            objpanel_Programa = CrearObjetoPanel(color, CLng(dr("Id")), dr("Descripcion").ToString, 8)
            ' Each panel gets its own handler. Clicking one only records a pending choice, which
            ' cmdAceptarProg commits.
            AddHandler objpanel_Programa.ClickBoton, AddressOf Me.objpanel_Programa_ClickBoton
            listaItems.Add(objpanel_Programa)
        Next
        panelProgramas.MostrarLista(listaItems)
    End Sub
    Public Function CrearObjetoPanel(ByVal colorBoton As Color, ByVal valor As Long, ByVal descripcion As String, ByVal tamLetra As Integer) As ObjetoPanel
        Dim objpanel As ObjetoPanel
        objpanel = New ObjetoPanel

        objpanel = New ObjetoPanel

        objpanel.ColorBoton = colorBoton
        objpanel.ColorMarcoBoton = Color.Silver
        objpanel.MostrarImagen = False
        objpanel.VisibleLabel = False
        objpanel.AlineacionTextoLabel = ContentAlignment.MiddleCenter
        objpanel.ColorLetraLabel = Color.Black
        objpanel.ModoTamañoImagenPictureBox = PictureBoxSizeMode.CenterImage
        objpanel.FuenteTextoBoton = New Font("Microsoft Sans Serif", tamLetra, FontStyle.Regular)
        objpanel.TextoBoton = descripcion
        ' Anchoring on all four sides lets the button stretch with the list container. The left
        ' padding keeps the text off the edge.
        objpanel.Anchor = AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right Or AnchorStyles.Top
        objpanel.Padding = New Padding(10, 0, 0, 0)
        objpanel.Valor = valor
        Return objpanel
    End Function
    Private Sub objpanel_Programa_ClickBoton(ByVal sender As Object, ByVal pobjpanel As Object)
        Dim objpanel As New ObjetoPanel
        objpanel = pobjpanel
        ' A panel with no Valor is ignored, so the previous pending choice is kept.
        If objpanel.Valor Is Nothing Then
        Else
            programaSeleccionado = objpanel.TextoBoton
            idProgramaSeleccionado = CType(objpanel.Valor, String)
        End If
    End Sub
    Private Sub RegistroAzure_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' frSolver is laid over fr123 at the same place and width, so whichever one
        ' lblPrograma_TextChanged shows appears in the same spot.
        frSolver.Location = fr123.Location
        frSolver.Width = fr123.Width
        frProgramas.Top = lblPrograma.Top
        frProgramas.Left = 0
        frProgramas.Width = Me.Width
        ' The program picker fills the form from lblPrograma down to the bottom edge.
        frProgramas.Height = Me.Height - frProgramas.Top
    End Sub

    Private Sub cmdAtras_Click(sender As Object, e As EventArgs) Handles Button5.Click
        Me.Visible = False
        RaiseEvent AbrirRegistroAnterior()
    End Sub

    Private Sub lblPrograma_TextChanged(sender As Object, e As EventArgs) Handles lblPrograma.TextChanged
        ' Both frames are hidden first so that exactly one ends up visible.
        frSolver.Visible = False
        fr123.Visible = False
        If lblPrograma.Text.Contains("COMERCIA") Then
            fr123.Visible = True
        Else
            frSolver.Visible = True
        End If
    End Sub
    ''' <summary>
    ''' Asks the service for a number from the fixed argument 2, the chosen expiry date, the program
    ''' id in lblPrograma.Tag and codTipoLicencia. The result goes into lblNumRegistro. Any
    ''' exception, including a Tag that is not numeric, is discarded and leaves the label unchanged.
    ''' </summary>
    Private Sub generarLicencia()
        Try
            Dim binding As New BasicHttpBinding()
            Dim endpoint As New EndpointAddress(RutaServicioLicencias)
            Dim channelFactory As New ChannelFactory(Of IService1)(binding, endpoint)
            Dim wcfClient As IService1 = channelFactory.CreateChannel()
            ' The number is requested only when the service reports that it is active.
            If wcfClient.EstaActivo() Then
                Dim numRegistro As String = wcfClient.GenerarLicencia(2, Me.calFechaCaducidad.SelectionEnd, CInt(lblPrograma.Tag), Me.codTipoLicencia)
                Me.lblNumRegistro.Text = numRegistro
            End If
            CType(wcfClient, IClientChannel).Close()
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Two buttons share each of these handlers. The clicked button's caption becomes the type
    ''' label before a new number is requested.
    ''' </summary>
    Private Sub cmdAnual_Click(sender As System.Object, e As System.EventArgs) Handles cmdAnual.Click, cmdBasica.Click
        codTipoLicencia = 1
        Me.lblTipo.Text = sender.Text
        Me.generarLicencia()
    End Sub
    Private Sub cmdMantenimiento_Click(sender As System.Object, e As System.EventArgs) Handles cmdMantenimiento.Click, cmdCompleta.Click
        codTipoLicencia = 7
        Me.lblTipo.Text = sender.Text
        Me.generarLicencia()
    End Sub
    Private Sub cmdDefinitivo_Click(sender As System.Object, e As System.EventArgs) Handles cmdDefinitivo.Click
        codTipoLicencia = 2
        Me.lblTipo.Text = sender.Text
        Me.generarLicencia()
    End Sub

    Private Sub cmdGenerar_Click(sender As System.Object, e As System.EventArgs) Handles Button1.Click
        ' Both a customer email and a previously generated number are needed, so a type button
        ' must be pressed first.
        If Me.emailCliente.Length > 0 And Me.lblNumRegistro.Text.Length > 0 Then
            ' Starts as True. Only an explicit False from GenerarNuevaLicencia stops the mail, so
            ' an inactive service or a thrown exception still lets it go ahead.
            Dim generoLicencia As Boolean = True

            Try
                'llamamos al servicio
                Dim binding As New BasicHttpBinding()
                Dim endpoint As New EndpointAddress(RutaServicioLicencias)
                Dim channelFactory As New ChannelFactory(Of IService1)(binding, endpoint)
                Dim wcfClient As IService1 = channelFactory.CreateChannel()
                If wcfClient.EstaActivo() Then
                    generoLicencia = wcfClient.GenerarNuevaLicencia(Me.lblNumRegistro.Text, Me.calFechaCaducidad.SelectionEnd, CInt(Me.lblPrograma.Tag), Me.codTipoLicencia, Me.cifCliente, Me.telefonoCliente, Me.emailCliente, Me.nombreCliente, Me.direccionCliente, Trim(Me.txtId.Text), 0)
                End If

                CType(wcfClient, IClientChannel).Close()
            Catch ex As Exception
            End Try
            If generoLicencia Then
                licenciaGenerada = True
                ' The type letter is "Z" by default and "O" when the program text contains
                ' "COMERCIA". The CRM wording is shortened in the same case.
                Dim mensajeTipoLicencia As String = "Z"
                Dim mensajeTasasCrm As String = "Registrar o comprar tasas en el CRM"
                If Me.lblPrograma.Text.Length > 0 Then
                    If Me.lblPrograma.Text.Contains("COMERCIA") Then
                        mensajeTipoLicencia = "O"

                        mensajeTasasCrm = "en el CRM"
                    End If
                End If
                Dim numRegistro As String = Me.lblNumRegistro.Text

                Dim envioCorreo As New EnvioEmail.EnviarCorreo(Me.conexion, Me.utils)
                ' A non-empty txtId selects the temporary-licence mail variant. Both branches
                ' record the same history entry under the employee's code.
                If Trim(txtId.Text).Length > 0 Then
                    envioCorreo.EnviarMensajeRegistroLicencia_ConLicTemporal(Me.emailCliente, Me.lblPrograma.Text, Me.nombreCliente, mensajeTasasCrm, mensajeTipoLicencia, numRegistro)

                    Dim descripcionHist As String = "Registro Nexora " & Me.lblPrograma.Text & " para " & numRegistro
                    envioCorreo.GuardarHistoricoEnvios(Me.idCliente, "Correo enviado", Me.emailCliente, descripcionHist, CLng(Me.permisos.codigo))
                Else
                    envioCorreo.EnviarMensajeRegistroLicencia(Me.emailCliente, Me.lblPrograma.Text, Me.nombreCliente, mensajeTasasCrm, mensajeTipoLicencia, numRegistro)

                    Dim descripcionHist As String = "Registro Nexora " & Me.lblPrograma.Text & " para " & numRegistro
                    envioCorreo.GuardarHistoricoEnvios(Me.idCliente, "Correo enviado", Me.emailCliente, descripcionHist, CLng(Me.permisos.codigo))
                End If
            Else
                MsgBox("No se ha generado el registro del programa. Compruebe que el cliente no está registrado en el registro de programas o se haya robado la licencia de otro ordenador")
            End If
        End If
    End Sub
    Private Sub calFechaCaducidad_DateChanged(sender As Object, e As DateRangeEventArgs) Handles calFechaCaducidad.DateChanged
        ' DateChanged can fire again for the same day. Comparing only the date part skips that
        ' repeat.
        If Date.Compare(fechaAnterior.Date, calFechaCaducidad.SelectionEnd.Date) = 0 Then
            'Nada
        Else
            fechaAnterior = calFechaCaducidad.SelectionEnd
            ' Dates more than 13 months ahead only trigger a warning. The selection stays, but the
            ' label is not updated and no number is requested.
            If Date.Compare(calFechaCaducidad.SelectionEnd, Date.Now.AddMonths(13)) > 0 Then
                Dim resp As MsgBoxResult = MsgBox("Fecha de licencia incorrecta. No debe superar los 13 meses desde la actualidad", MsgBoxStyle.OkOnly)
            Else
                ' Nothing is regenerated while hidden or before a number exists, so the resets in
                ' VisibleChanged do not call the service on their own.
                If Me.Visible Then
                    Me.lblFecha.Text = calFechaCaducidad.SelectionEnd.ToShortDateString
                    If Me.lblNumRegistro.Text.Length > 0 Then
                        generarLicencia()
                    End If
                End If
            End If
        End If
    End Sub
    Private Sub GuardarRegistro()
        Dim tipoLicencia As String = ""
        ' Maps the type code to the text stored in Tipo_licencia. For example, code 2 with program
        ' "X" gives "Definitivo / X".
        If codTipoLicencia = 1 Then
            tipoLicencia = "Mantenimiento / "
        ElseIf codTipoLicencia = 2 Then
            tipoLicencia = "Definitivo / "
        ElseIf codTipoLicencia = 7 Then
            tipoLicencia = "Anual / "
        End If
        tipoLicencia = tipoLicencia & Me.lblPrograma.Text

        Dim consulupdate As String = "INSERT INTO Registros (Id_cliente, Buscar, Fabricante, Activo, NumeroRegistro, Fecha_registro, Fecha_caducidad, Tipo_licencia, Licencia, Observaciones, Equipo, Programa, CodEmpleado) VALUES ('" & CStr(Me.idCliente) & "'"
        consulupdate &= ", ''"
        consulupdate &= ", 'www.servicios.example'"
        consulupdate &= ", '1'"
        ' Quotes are doubled in text that goes into the SQL literal, so a value such as O'B
        ' becomes O''B.
        consulupdate = consulupdate & ", '" & Replace(Me.lblNumRegistro.Text, "'", "''") & "'"
        ' Registration time uses a fixed yyyy/MM/dd HH:mm:ss format. The expiry date below uses
        ' yyyy/MM/dd in both branches.
        consulupdate = consulupdate & ", '" & Date.Now.ToString("yyyy/MM/dd HH:mm:ss") & "'"
        If codTipoLicencia = 1 Then
            consulupdate = consulupdate & ", '" & Me.calFechaCaducidad.SelectionEnd.ToString("yyyy/MM/dd") & "'"
        Else
            consulupdate = consulupdate & ", '" & Me.calFechaCaducidad.SelectionEnd.ToString("yyyy/MM/dd") & "'"
        End If
        consulupdate = consulupdate & ", '" & Replace(tipoLicencia, "'", "''") & "'"
        consulupdate &= ", ''"
        consulupdate &= ", ''"
        consulupdate &= ", ''"
        consulupdate = consulupdate & ", '" & Me.lblPrograma.Tag & "'"
        consulupdate = consulupdate & ", '" & Replace(Me.permisos.codigo, "'", "''") & "'"
        consulupdate &= ")"

        Dim numReg As Integer = Me.conexion.Insert_BD_Local("Registros", consulupdate, "")
    End Sub


    Private Sub cmdCancelarProg_Click(sender As Object, e As EventArgs) Handles cmdCancelarProg.Click
        programaSeleccionado = ""
        ' "-1" marks that nothing is pending. cmdAceptarProg then ignores the click.
        idProgramaSeleccionado = CType(-1, String)
        frProgramas.Visible = False
    End Sub

    Private Sub cmdAceptarProg_Click_1(sender As Object, e As EventArgs) Handles cmdAceptarProg.Click
        ' Any id that converts to a number above -1 is accepted. Setting the label text triggers
        ' lblPrograma_TextChanged, and calling the cancel handler clears the pending choice and
        ' hides the picker.
        If CType(idProgramaSeleccionado, Double) > -1 Then
            Me.lblPrograma.Text = programaSeleccionado
            Me.lblPrograma.Tag = idProgramaSeleccionado
            cmdCancelarProg_Click(cmdCancelarProg, e)
        End If
    End Sub

    Private Sub txtId_TextChanged(sender As Object, e As EventArgs) Handles txtId.TextChanged
        ' Ids longer than four characters carry the program id in their second and third
        ' characters. For example, "A07BC" gives "07", which is 7.
        If txtId.Text.Length > 4 Then
            Try
                Dim cod As String = txtId.Text.Substring(1, 2)
                ' Any parse failure, in the Tag or in the two characters, is discarded and leaves
                ' the program unchanged.
                If Integer.Parse(CStr(Me.lblPrograma.Tag)) <> Integer.Parse(cod) Then
                    programaSeleccionado = programaFabricante(Integer.Parse(cod))
                    ' The box offers only OK, so the switch below happens whatever the user does.
                    Dim r As MsgBoxResult = MsgBox("La licencia que pretende generar es el programa:  " & programaSeleccionado & ". ¿Desea cambiar el tipo de programas?. El actual es " & Me.lblPrograma.Text & ". Se cambiará al programa de la licencia", MsgBoxStyle.Information, "Generar licencia")
                    ' For programs whose description contains "profesional", the
                    ' definitive-licence button is hidden.
                    If LCase(programaSeleccionado).Contains("profesional") Then
                        cmdDefinitivo.Visible = False
                    End If
                    idProgramaSeleccionado = cod
                    Me.lblPrograma.Text = programaSeleccionado
                    Me.lblPrograma.Tag = idProgramaSeleccionado
                End If
            Catch ex As Exception

            End Try
        End If
    End Sub

    Private Function programaFabricante(ByVal cod As Integer) As String
        Dim programa As String = ""
        Dim sql As String
        Dim dr As OleDb.OleDbDataReader

        sql = "SELECT * FROM Licencias WHERE Id=" & cod
        dr = Me.conexion.ConsultaBD(sql)
        ' Only the first matching row is read. No match or a null description returns an empty
        ' string.
        If dr.Read Then
            If Not IsDBNull(dr("Descripcion")) Then
                programa = dr("Descripcion")
            End If
        End If
        dr.Close()
        Return programa
    End Function

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Dim id As String = InputBox("Introduzca el id del programa que va a personalizar. Solo letras al lado de números. A=0 B=1 C=2 D=3 E=3 F=5 G=6 H=7 I=8 K=9", "Personalizar id de asistencia", "")
        If id.Length > 0 Then
            id = UCase(id)
            Dim nid As String = ""
            ' Each character becomes its offset from 'A' after upper-casing, and the offsets are
            ' joined as decimal text. For example, "bc" gives "12". Characters below 'A' give
            ' negative numbers, such as "-17" for "0".
            For Each c As Char In id
                nid = nid & Asc(c) - 65
            Next
            Dim resp As MsgBoxResult = MsgBox("Clave encriptada: " & nid, MsgBoxStyle.Information, "Personalizar id de asistencia")
        End If
    End Sub

    Private Sub RegistroAzure_VisibleChanged(sender As Object, e As EventArgs) Handles Me.VisibleChanged
        ' Runs on every visibility change, both show and hide. It resets the expiry to one year
        ' ahead, clears the id, type and number, and shows the current customer email.
        calFechaCaducidad.SelectionEnd = Date.Now.AddYears(1)
        calFechaCaducidad.SelectionStart = calFechaCaducidad.SelectionEnd
        Me.lblFecha.Text = calFechaCaducidad.SelectionEnd.ToShortDateString
        txtId.Text = ""
        Me.lblTipo.Text = ""
        Me.lblNumRegistro.Text = ""
        Me.lblEmail.Text = Me.emailCliente
    End Sub
End Class
