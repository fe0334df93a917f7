''' <summary>
''' Lets the user pick employees on a touch panel and emails them about one incident, or shows a
''' suggestion frame instead, depending on VG.esSugerencia. The constructor stores the incident data
''' and places, scales and colours the form. Load wires each panel button to a handler and empties
''' the selection list. Each click adds or removes an employee and rewrites the names label. Either
''' button emails each selected employee whose address passes ValidarEmail, writes the first
''' selected employee's code to the incident row and closes the form; the incident button can also
''' notify the company's addresses.
''' </summary>
Public Class frmNotificar
    Private _id As Long
    Private _NombreEmpleado As String
    Private _DescripcionIncidencia As String
    Private _FechaIncidencia As Date
    Private _HoraIncidencia As Date

    Private _tipoCliente As String
    Public Sub New(ByVal posicion As Point, ByVal tamaño As Size, ByVal _id As Long, ByVal _nomEmpleado As String, ByVal _descripcion As String, _
                   ByVal _fecha As Date, ByVal _hora As Date, ByVal _tipoCliente As String)

        ' InitializeComponent must run first, because the location, scaling and colouring below
        ' work on the controls it creates.
        Me.InitializeComponent()
        Me._id = _id

        Me._NombreEmpleado = _nomEmpleado


        Me._DescripcionIncidencia = _descripcion
        Me._FechaIncidencia = _fecha
        Me._HoraIncidencia = _hora
        Me._tipoCliente = _tipoCliente

        Me.Location = posicion
        Dim red As New Redimensionar.Redimensionar

        ' Scales the form from its designed width and height to the size passed by the caller.
        red.CambiarTamaño(Me, Me.Width, Me.Height, tamaño.Width, tamaño.Height)
        Dim colores As New Redimensionar.Colorear(VG.conexion.conexion, "", "")
        colores.ColorearFormulario(Me)

    End Sub

    ''' <summary>
    ''' With nothing selected this only closes the form; in suggestion mode its caption then reads "
    ''' Cerrar".
    ''' </summary>
    Private Sub cmdSalir_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdSalir.Click
        If VG.listaFormulSelecciEmple.Count > 0 Then
            Dim env As New EnvioEmail.EnviarCorreo(VG.conexion, VG.emailCuentaEnvio)
            For Each a In VG.listaFormulSelecciEmple
                ' Addresses that fail the check are skipped without any message.
                If ValidarEmail(a.email) Then
                    env.EnviarMensajeIncidencia(a.email, " " + VG.empresaNombre, _DescripcionIncidencia, _FechaIncidencia, _HoraIncidencia, _NombreEmpleado, _id, True, VG.empresaNombre, VG.empresaEmail, VG.empresaEmailCuenta)
                End If
            Next
            ' Only the first selected employee's code is stored, even when several were emailed,
            ' and it is stored even if no address passed validation. Quotes are doubled so the
            ' code stays inside the SQL literal.
            Dim emp As VG.empleados = VG.listaFormulSelecciEmple(0)
            VG.conexion.Update_BD_Local("INCIDENCIAS", "OPERARIO_EMAIL = '" + Replace(emp.codigo, "'", "''") + "' ", "ID = " & _id)
        End If

        Me.Close()
    End Sub

    Private Function ValidarEmail(ByVal email As String) As Boolean
        Dim resu As Boolean = False
        If email.Length > 5 Then
            If email.Contains("@") Then
                Dim a = email.Split(" ")
                If a(0).Contains(".") Then
                    resu = True
                End If
            End If
        End If
        Return resu
    End Function

    Private Sub frmNotificar_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        cargarEmpleados()
        ' Each opening starts with no one selected, which matches the empty names label.
        VG.listaFormulSelecciEmple.Clear()
        frSugerencia.Visible = False
        frIncidencias.Visible = False
        ' Both frames fill the form from its corner, so whichever is visible covers the whole
        ' window.
        frSugerencia.Location = New Point(0, 0)
        frSugerencia.Size = Me.Size
        frIncidencias.Location = frSugerencia.Location
        frIncidencias.Size = frSugerencia.Size
        If VG.esSugerencia Then
            frSugerencia.Visible = True
        Else
            frIncidencias.Visible = True
            lblID.Text = _id
            lblCliente.Text = VG.empresaNombre
            txtDescripcion.Text = _DescripcionIncidencia
            txtEmail1.Text = VG.empresaEmail
            txtEmail2.Text = VG.empresaEmailCuenta


            ' Both boxes start ticked and are unticked when their address is empty, so the send
            ' step skips them.
            chkEmail1.Checked = True
            chkEmail2.Checked = True

            If txtEmail1.Text.Length = 0 Then
                chkEmail1.Checked = False
            End If
            If txtEmail2.Text.Length = 0 Then
                chkEmail2.Checked = False
            End If

        End If
    End Sub

    Private Sub cargarEmpleados()
        For Each a As PanelTactil.ObjetoPanel In VG.listaPanelEmpleado
            a.MostrarImagen = VG.mostrarImagenEmpl
            AddHandler a.ClickBoton, AddressOf Globals_pt_Click_Recibidos
        Next
        If VG.esSugerencia Then
            panelEmpleados.MostrarLista(VG.listaPanelEmpleado)
        Else

            panelEmpleadosIncidencia.MostrarLista(VG.listaPanelEmpleado)
        End If
    End Sub


    ''' <summary>
    ''' Toggles the clicked employee: a linear search by codigo removes a match or adds a new entry.
    ''' Then the label is rebuilt from the whole list, each name ending in a comma, for example "Ana
    ''' Ruiz,Luis Gil,".
    ''' </summary>
    Private Sub Globals_pt_Click_Recibidos(ByVal sender As Object, ByVal e As PanelTactil.ObjetoPanel)

        Dim com As New PanelTactil.ObjetoPanel
        com = e
        Dim emp As VG.empleados = CType(com.Valor, VG.empleados)

        Dim encontrado As Boolean = False
        Dim cont As Integer = 0
        Do While encontrado = False And cont < VG.listaFormulSelecciEmple.Count
            If emp.codigo = VG.listaFormulSelecciEmple(cont).codigo Then
                encontrado = True
            Else
                cont += 1
            End If
        Loop
        If encontrado Then
            'esta seleccionado
            VG.listaFormulSelecciEmple.RemoveAt(cont)
        Else
            'no esta seleccionado
            VG.listaFormulSelecciEmple.Add(emp)
        End If
        Dim etiquet As Label
        If VG.esSugerencia Then
            etiquet = lblEmpleados
        Else
            etiquet = lblEmpleadosIncidencias
        End If
        etiquet.Text = ""

        For Each a In VG.listaFormulSelecciEmple
            etiquet.Text = String.Concat(New String() {etiquet.Text, a.nombre, " ", a.apellidos, ","})

        Next

        ' The caption changes only in suggestion mode, switching between closing and sending as
        ' the list empties or fills.
        If VG.esSugerencia Then

            If VG.listaFormulSelecciEmple.Count = 0 Then
                Me.cmdSalir.Text = " Cerrar"
            Else
                cmdSalir.Text = " Enviar Sugerencia"
            End If
        End If
    End Sub
    ''' <summary>
    ''' Indices 0 to 3 map to darker through lighter greys; any other index falls through the Select
    ''' without a Return and yields the default Color.
    ''' </summary>
    Public Function cargarColorDefecto(ByVal indice As Integer) As Color

        Select Case indice

            Case 0
                Return Color.Gray
            Case 1
                Return Color.DarkGray
            Case 2
                Return Color.Silver
            Case 3
                Return Color.LightGray
        End Select
    End Function

    Private Sub cmdNotificarIncidencia_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdNotificarIncidencia.Click

        Dim env As New EnvioEmail.EnviarCorreo(VG.conexion, VG.emailCuentaEnvio)
        If VG.listaFormulSelecciEmple.Count > 0 Then
            For Each a In VG.listaFormulSelecciEmple
                If ValidarEmail(a.email) Then
                    env.EnviarMensajeIncidencia(a.email, " " + VG.empresaNombre, _DescripcionIncidencia, _FechaIncidencia, _HoraIncidencia, _NombreEmpleado, _id, True, VG.empresaNombre, VG.empresaEmail, VG.empresaEmailCuenta)
                End If

            Next

            Dim emp As VG.empleados = VG.listaFormulSelecciEmple(0)
            VG.conexion.Update_BD_Local("INCIDENCIAS", "OPERARIO_EMAIL = '" + Replace(emp.codigo, "'", "''") + "' ", "ID = " & _id)
        End If

        'enviar notificacion a empresa
        If chkEnviarNotificacion.Checked = True Then
            ' This rough length test only decides whether to build a recipient string; each
            ' address is still checked below.
            If VG.empresaEmail.Length > 5 Or VG.empresaEmailCuenta.Length > 5 Then
                Dim email As String = ""
                If chkEmail1.Checked = True Then
                    If ValidarEmail(VG.empresaEmail) Then
                        email += VG.empresaEmail
                    End If
                End If
                If chkEmail2.Checked = True Then
                    If ValidarEmail(VG.empresaEmailCuenta) Then
#Disable Warning BC42016 ' Conversió implícita de "Object" a "String".
                        email = email & IIf(email.Length > 1, " , ", "") & VG.empresaEmailCuenta
#Enable Warning BC42016 ' Conversió implícita de "Object" a "String".
                    End If
                End If
                ' Sends only if at least one address was kept, since an empty string fails the
                ' length test.
                If email.Length > 5 Then
                    env.EnviarNotificacionIncidenciaCliente(email, " " + VG.empresaNombre, _DescripcionIncidencia, _id, VG.empresaProveedor, VG.empresaNombre, _tipoCliente)
                End If
            End If

        End If


        Me.Close()
    End Sub
End Class
