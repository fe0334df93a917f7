' Partial form code that loads and lays out a client's budget and distribution data. On load,
' ExisteCliente sets vExisteCliente first, because CargarPresupuestos uses it to choose its query
' and whether to read the IRPF flag. The e-mail, client-data and budget panels are built
' afterwards. Tab panels share one position and size, and button bars take a color chosen by
' client type.
Imports System.Data.OleDb
Imports Utilidades
Imports System.IO
Imports PanelTactil
Imports System.Math
Partial Public Class frmClientesDistribucion
    Inherits System.Windows.Forms.Form

    Private Sub frmClientesDistribucion_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' Only clears the form's reference to the connection; nothing here closes it.
        conn = Nothing
    End Sub

    Private Sub frmClientesDistribucion_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        TopLlamadas = cmdHistEnvios.Top
        frDirEnt.BackColor = frmPpal.ObtenerColor_Barras

        ' This must run before CargarPresupuestos, which reads vExisteCliente to choose its SQL.
        vExisteCliente = ExisteCliente()
        CargarPresupuestos()

        ConstruirFormularioEMail()
        CargarDatosClientes()
        ConstruirFormularioPresupuestos()

        cdm_Albañileria = CBool(DevuelveValorConfiguracion(ClienteSeleccionado))

        ' When the flag is set, the form calls the licence service and hides the legend and its
        ' button. A failed call leaves value at 0 and loading continues.
        If vExisteCliente Then
            Dim value As Integer = 0
            Try
                Dim cliente As New FacturacionElectronicaPV.ActualizacionesAzure.Service1Client(New System.ServiceModel.BasicHttpBinding(), New System.ServiceModel.EndpointAddress(RutaServicioLicencias))

                value = cliente.CambiarEstadoLicenciasCaducadas()

            Catch ex As Exception

            End Try


            Me.lblLeyenda.Visible = False
            Me.cmdContConfi.Visible = False

        End If



        Me.lblLeyenda.BackColor = Color.Transparent
    End Sub

    Public Sub CambiarTamañoBoton(ByRef boton As Button)

    End Sub

    Private Function ExisteCliente() As Boolean
        Dim b As Boolean = False
        ' The flag is true only for the client whose idCliente is exactly 1.
        If ClienteSeleccionado.idCliente = 1 Then b = True

        Return b

    End Function

    Private Sub CargarPresupuestos()
        frRecargo.Visible = False
        Dim sql As String = d4_Instruccion(35790)
        If vExisteCliente Then sql = d4_Instruccion(35938)

        Dim dr As OleDbDataReader = ClienteSeleccionado.ConsultaBD(sql)

        ' Only the first row is read. With no row, recargo, fechaRecargo, irpfFT and Label12 keep
        ' their earlier values.
        If dr.Read Then
            If Not IsDBNull(dr(d4_Instruccion(36083))) Then
                ' Label12 is replaced only by a non-empty value, so a null or empty field leaves
                ' the designer text.
                If dr(d4_Instruccion(36083)).ToString.Length > 0 Then Me.Label12.Text = dr(d4_Instruccion(36083))
            End If

            ' A null surcharge falls back to 2, and a null date falls back to a fixed configured
            ' string.
            recargo = IIf(IsDBNull(dr(d4_Instruccion(36100))), 2, dr(d4_Instruccion(36100)))
            fechaRecargo = IIf(IsDBNull(dr(d4_Instruccion(36125))), d4_Instruccion(36146), dr(d4_Instruccion(36125)))

            ' Any non-zero value sets irpfFT to True. For the vExisteCliente client the field is
            ' not read at all.
            If Not vExisteCliente Then irpfFT = IIf(dr(d4_Instruccion(36151)) = 0, False, True)

        End If
        dr.Close()

    End Sub
    Private Sub ConstruirFormularioPresupuestos()

        frPresupuestos.Location = New Point(0, 0)
        ' Setting Location first fixes Left at 0; Top then places the panel just below
        ' cmdPresupuestos.
        frPresupuestos.Top = Me.cmdPresupuestos.Top + cmdPresupuestos.Height
        frPresupuestos.Size = frTab.Size
        Me.Panel8.Location = Me.frPresupuestos.Location
        Me.Panel8.Size = Me.frPresupuestos.Size
        ' Each tab panel takes the same location and size, so they overlay one another and
        ' whichever is shown fills the same area.
        frLlamadas.Location = Me.frPresupuestos.Location
        frLlamadas.Size = Me.frPresupuestos.Size
        frObservaciones.Location = Me.frPresupuestos.Location
        frObservaciones.Size = Me.frPresupuestos.Size
        Me.frEstadisticas.Location = Me.frPresupuestos.Location
        Me.frEstadisticas.Size = Me.frPresupuestos.Size
        frHistEnvios.Location = Me.frPresupuestos.Location
        frHistEnvios.Size = Me.frPresupuestos.Size

        frMasDatos.Top = cmdMasDatos.Top
        frMasDatos.Left = 0
        ' The panel starts hidden with zero height and spans from the left edge to Panel1.
        frMasDatos.Height = 0
        frMasDatos.Width = Panel1.Left
        frMasDatos.Visible = False
        frMasDatos.BackColor = Panel3.BackColor

        frEnviarEmail.Visible = False
        frEnviarEmail.Location = frListaClientes.Location

        frMensaje.Left = 0

        ' Basic clients get RGB(160,192,209), or keep the designer color when opcionMantenimiento
        ' matches the configured value. All other clients get Silver.
        If ClienteBasico Then
            If opcionMantenimiento = d4_Instruccion(8991) Then
            Else
                frBotonera.BackColor = Color.FromArgb(160, 192, 209)
            End If
        Else
            frBotonera.BackColor = Color.Silver
        End If
        Me.Botonera1.BackColor = frBotonera.BackColor
        Me.Botonera2.BackColor = frBotonera.BackColor

    End Sub

    Private Sub cmdSalir_Click_1(sender As Object, e As EventArgs)
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub cmdWeb_Click(sender As Object, e As EventArgs)
        ' The file path is built from the startup folder and the lowercased title with one
        ' substring removed. It is opened only if it exists; otherwise the user sees a message
        ' naming the expected file and folder.
        If File.Exists(System.Windows.Forms.Application.StartupPath & d4_Instruccion(36172) & LCase(Replace(Me.lblTitulo.Text, d4_Instruccion(36189), "")) & d4_Instruccion(36192)) Then
            Process.Start(System.Windows.Forms.Application.StartupPath & d4_Instruccion(36172) & LCase(Replace(Me.lblTitulo.Text, d4_Instruccion(36189), "")) & d4_Instruccion(36192))

        Else
            Dim resp As MsgBoxResult

            resp = MsgBox(d4_Instruccion(36203) & LCase(Replace(Me.lblTitulo.Text, d4_Instruccion(36189), "")) & d4_Instruccion(36238) & _
                                   System.Windows.Forms.Application.StartupPath & d4_Instruccion(36279), MsgBoxStyle.Information, d4_Instruccion(36294))
        End If

    End Sub

    Private Sub cmdBuscarClientesTalleres_Click(sender As Object, e As EventArgs)
        Dim fBCT As New frmBuscarClientesTalleres(ClienteSeleccionado, BaseDatosCliente)

        ' OK loads the chosen client's code into the form. Otherwise, if the dialog asked for a
        ' new client, the new-client handler runs.
        If fBCT.ShowDialog() = Windows.Forms.DialogResult.OK Then
            Me.codigo = fBCT.codigoSeleccionado
            Me.CargarDatosClientes()
        Else
            If fBCT.NuevoCliente Then cmdNuevo_Click(cmdNuevo, Nothing)

        End If

    End Sub

End Class
