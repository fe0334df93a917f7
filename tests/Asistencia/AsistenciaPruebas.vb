Imports System.IO
Imports System.Net

''' <summary>The support screen (009): a query sent to the support service (its stand-in on this machine).</summary>
Public Class AsistenciaPruebas
    ' The address that the setting UrlConsultasAsistencia points at by default.
    Private Const Prefijo As String = "http://localhost:8750/api/"

    ''' <summary>
    ''' Pumps the message loop every 20 ms until the condition holds or 15 seconds pass. The status
    ''' label is not set at once, so events must be processed for it to change. On timeout the
    ''' method returns quietly and the following assertion reports the failure.
    ''' </summary>
    Private Shared Sub Esperar(hasta As Func(Of Boolean))
        Dim limite As Date = Now.AddSeconds(15)
        While Not hasta() AndAlso Now < limite
            Application.DoEvents()
            Threading.Thread.Sleep(20)
        End While
    End Sub

    <Fact>
    Public Sub EnviarRemiteLaConsultaConElEmailYLosDatosDelEquipo()
        ' The running query service writes what it receives to this temp file. The file is read
        ' back after the form closes, and it is deleted in the Finally together with stopping the
        ' listener.
        Dim fichero As String = Path.GetTempFileName()
        Dim servidor As HttpListener = ServicioConsultas.Servidor.Iniciar(Prefijo, fichero)
        Try
            Using bd As New BaseDatosPrueba()
                ' The store name set here appears in the sent line just before the phone number.
                bd.Ejecutar("UPDATE configuracion SET NombreBD = 'Tienda Sol'")
                Dim form = Asistencia.frmPrincipal.Instance(bd.Conexion, "DISCO", "PROC")
                form.Show()
                Try
                    ' Maquetados is handed the controls the send relies on, before any text is
                    ' typed into them.
                    Maquetados(form, "txtEmail", "txtConsulta", "cmdEnviar", "dgvConsultasAzure", "txtRespuestaAzure", "cmd_Salir")
                    Escribir(form, "txtEmail", "ana@tienda.example")
                    Escribir(form, "txtTelefono", "600111222")
                    Escribir(form, "txtConsulta", "No imprime el ticket")
                    Pulsar(form, "cmdEnviar")
                    Dim estado = Ctl(Of Label)(form, "lblEstadoAzure")
                    Esperar(Function() estado.Text.StartsWith("Consulta remitida"))
                    Assert.StartsWith("Consulta remitida", estado.Text)
                    Assert.Equal("", Ctl(Of TextBox)(form, "txtConsulta").Text)
                Finally
                    form.Close()
                End Try
            End Using
            ' The expected line is tab-separated: the email; the store name and phone joined by a
            ' space; the two strings given to Instance joined with no separator; an empty field;
            ' then the query text.
            Assert.Equal("ana@tienda.example" & vbTab & "Tienda Sol 600111222" & vbTab & "DISCOPROC" & vbTab & vbTab & "No imprime el ticket", File.ReadAllLines(fichero).Single())
        Finally
            servidor.Stop()
            File.Delete(fichero)
        End Try
    End Sub

    <Fact>
    Public Sub SinDatosDeLaEmpresaNoSeEnvia()
        Using bd As New BaseDatosPrueba()
            Dim form = Asistencia.frmPrincipal.Instance(bd.Conexion, "DISCO", "PROC")
            form.Show()
            Try
                Escribir(form, "txtEmail", "ana@tienda.example")
                Escribir(form, "txtConsulta", "No imprime el ticket")
                ' The closer's function returns True for every dialog shown while Enviar runs.
                ' With no store name the query is not sent, so its text stays in the box and the
                ' status label stays empty.
                Using New CierreDialogos(Function(d) True)
                    Pulsar(form, "cmdEnviar")
                End Using
                Assert.Equal("No imprime el ticket", Ctl(Of TextBox)(form, "txtConsulta").Text)
                Assert.Equal("", Ctl(Of Label)(form, "lblEstadoAzure").Text)
            Finally
                form.Close()
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub LaHuellaDelEquipoTieneDiezCaracteres()
        Dim valorAzure As String = Nothing
        ' localizarProcesador returns a ten-character value and also fills the variable passed to
        ' it with a non-empty string.
        Dim huella As String = New Asistencia.VariablesIniciales().localizarProcesador(valorAzure)
        Assert.Equal(10, huella.Length)
        Assert.False(String.IsNullOrEmpty(valorAzure))
    End Sub
End Class
