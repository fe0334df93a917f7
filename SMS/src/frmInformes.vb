' Reports form for the messaging app, one instance at a time: it shows company settings from the
' local Configuracion table, refreshes credit counts from a remote source, and opens listing and
' chart windows. Callers get the form through Instance, which builds it, colours and resizes it,
' and passes colours to App.DatabaseHelpers. The Load event then fills the fields. The exit button
' clears the shared instance so the next request builds a new form. The chart path opens the
' shared connection, builds the chart on a worker thread while a wait form keeps the UI alive,
' then shows the report and closes the connection.
Imports System.Threading
Imports Redimensionar

Public Class frmInformes
    Private tiempo As Double
    Private tiempoFinal As Double
    Private bd As ConexionBD.ConexionBD
    Private ut As Utilidades.Utilidades1
    Private rdm As New Redimensionar.Redimensionar
    Private color As Colorear
    ''' <summary>
    ''' Holds the one open form; only cmd_Salir_Click sets it back to Nothing, so closing the form
    ''' any other way leaves it pointing at the closed form.
    ''' </summary>
    Shared mInstance As frmInformes

    ''' <summary>
    ''' When a form already exists, it is brought to the front and the bd, ut, position and size
    ''' arguments are ignored.
    ''' </summary>
    Public Shared ReadOnly Property Instance(ByVal _bd As ConexionBD.ConexionBD, ByVal _ut As Utilidades.Utilidades1, ByVal posicion As Point, ByVal tamaño As Size) As frmInformes
        Get
            If mInstance Is Nothing Then
                mInstance = New frmInformes(_bd, _ut, posicion, tamaño)
            Else
                mInstance.Activate()
            End If
            Return mInstance
        End Get
    End Property

    Public Sub New(ByVal _bd As ConexionBD.ConexionBD, ByVal _ut As Utilidades.Utilidades1, ByVal posicion As Point, ByVal tamaño As Size)
        bd = _bd
        ut = _ut
        lanzarPrincipal(posicion, tamaño)
    End Sub

    ''' <summary>
    ''' InitializeComponent must come first: Colorear walks the controls, and the border colour of
    ''' cmd_Salir is read at the end.
    ''' </summary>
    Public Sub lanzarPrincipal(ByVal posicion As Point, ByVal tamaño As Size)
        InitializeComponent()
        color = New Colorear(bd.conexion, ut.disco_num, ut.proc)
        color.ColorearFormulario(Me)

        ' Scales the form from its current size to the requested size, then places it at the given
        ' screen point.
        rdm.CambiarTamaño(Me, Me.Width, Me.Height, tamaño.Width, tamaño.Height)
        Me.Top = posicion.Y
        Me.Left = posicion.X

        ' Writes to shared App.DatabaseHelpers state, so the last form built sets these colours
        ' for all code that reads them.
        App.DatabaseHelpers.AlternateColor = color.Obtenercolorletra
        App.DatabaseHelpers.HighlightColor = cmd_Salir.FlatAppearance.BorderColor
    End Sub

    Private Sub frmInformes_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        rellenarFicha()
    End Sub

    Private Sub cmd_Salir_Click(sender As Object, e As EventArgs) Handles cmd_Salir.Click
        Me.DialogResult = DialogResult.Cancel
        mInstance = Nothing
        Me.Close()
    End Sub


    ''' <summary>
    ''' Only the first Configuracion row is used; with no rows the text boxes keep their designer
    ''' values, and each NULL column is shown as an empty string.
    ''' </summary>
    Private Sub rellenarFicha()
        Dim dr As DataTableReader
        dr = bd.ConsultaBD_DataTableReader("SELECT * FROM Configuracion")
        If dr.Read Then
            txtEmpresa.Text = IIf(IsDBNull(dr.Item("Nombre_empresa")), "", dr.Item("Nombre_empresa"))
            txtRemitente.Text = IIf(IsDBNull(dr.Item("Numero_envio")), "", dr.Item("Numero_envio"))
            txtEmail.Text = IIf(IsDBNull(dr.Item("Email")), "", dr.Item("Email"))
            txtTelefono.Text = IIf(IsDBNull(dr.Item("Telefono")), "", dr.Item("Telefono"))
            txtDisponibles.Text = IIf(IsDBNull(dr.Item("Creditos_disponibles")), "", dr.Item("Creditos_disponibles"))
        End If
    End Sub

    Private Sub cmdActualizarCreditos_Click(sender As Object, e As EventArgs) Handles cmdActualizarCreditos.Click
        Dim contratados As Long = 0
        Dim disponibles As Long = 0
        If App.DatabaseHelpers.IsServerReachable() Then
            ' On success both counts are saved as quoted text in the local Configuracion table and
            ' the available count is shown. On failure Panel3 is hidden and the error frame is
            ' shown in its place.
            If App.DatabaseHelpers.TryReadSequencePair(contratados, disponibles) = True Then
                Dim nuevovalor As String
                nuevovalor = "Creditos_contratados='" & contratados & "'"
                nuevovalor &= ",Creditos_disponibles='" & disponibles & "'"
                Dim r As Integer = bd.Update_BD_Local("Configuracion", nuevovalor, "")
                txtDisponibles.Text = disponibles
            Else
                Panel3.Visible = False
                frErrorRegistro.Location = Panel3.Location
                frErrorRegistro.Visible = True
            End If
        Else
            ' With no server the local values are left as they are; the user only gets a notice.
            Dim resp = MsgBox("No hay conexión con BRITEREX Conecta que permita la actualización de los créditos disponibles", MsgBoxStyle.Information, "Aviso")
        End If
    End Sub

    ''' <summary>
    ''' Each listing button opens a new non-modal frmListados, using the button caption as its title
    ''' and passing a fixed query.
    ''' </summary>
    Private Sub cmdHistEnvios_Click(sender As Object, e As EventArgs) Handles cmdHistEnvios.Click
        Dim f = New frmListados(bd, ut, cmdHistEnvios.Text, "SELECT * FROM historial")
        f.Show()
    End Sub

    Private Sub cmdFallidos_Click(sender As Object, e As EventArgs) Handles cmdFallidos.Click
        Dim f = New frmListados(bd, ut, cmdFallidos.Text, "SELECT * FROM Detalle_envio ORDER BY IdDetalleEnvio DESC")
        f.Show()
    End Sub

    Private Sub cmdEnviosXCliente_Click(sender As Object, e As EventArgs) Handles cmdEnviosXCliente.Click
        Dim f = New frmListados(bd, ut, cmdEnviosXCliente.Text, "SELECT * FROM envio_cliente")
        f.Show()
    End Sub

    Private Sub cmdGrafica_Click(sender As Object, e As EventArgs) Handles cmdGrafica.Click
        Dim dialog = New frmSelAño(bd, ut, Me.Location, Me.Size)
        ' Nothing happens unless the year dialog returns OK; its chosen year goes to
        ' GraficoEnvios.
        If dialog.ShowDialog = Windows.Forms.DialogResult.OK Then

            App.DatabaseHelpers.SharedConnection.Open()

            Dim g As New GraficoEnvios(bd.conexion, cmdGrafica.Text, dialog.anyo)
            ' The chart is built off the UI thread. The loop polls IsAlive and pumps messages so
            ' the wait form stays responsive, and it calls Finish in the pass that first sees the
            ' thread dead, just before exiting.
            Dim t As New Thread(AddressOf g.CrearGrafico)
            t.Start()

            Dim posicion As New Point
            posicion.X = Me.Left + cmd_Salir.Left
            posicion.Y = Me.Top + cmd_Salir.Top
            Dim tamaño As Size = cmd_Salir.Size

            Dim z = New frmEspera(bd.conexion, posicion, tamaño, color, rdm, App.DatabaseHelpers.ReportFolder, False)

            z.Show()
            Dim esVivo = True
            Do
                esVivo = t.IsAlive
                Application.DoEvents()
                If esVivo = False Then
                    z.Finish()
                End If
            Loop Until esVivo = False
            ' A second wait form, built without the final False argument, is shown modally before
            ' the chart viewer opens.
            z = New frmEspera(bd.conexion, posicion, tamaño, color, rdm, App.DatabaseHelpers.ReportFolder)
            Dim re = z.ShowDialog

            Dim f = New frmGrafico(bd, ut)
            f.ReportViewer1.LocalReport.ReportEmbeddedResource = "SMS.rptGrafico.rdlc"
            f.Show()
            App.DatabaseHelpers.SharedConnection.Close()
        End If
    End Sub

End Class
