Imports System.Globalization
Imports System.Threading

''' <summary>
''' 032: la oferta de reactivación (frmReActivacion, como la abren los menús Solver y TalmeLin): su apertura, la solicitud
''' de descuento al servicio de licencias (el sustituto de este equipo no concede nada) y el vale impreso.
''' </summary>
Public Class ReActivacionPruebas

    ''' <summary>
    ''' Counts the msg_Emails rows in TICKETS. The test seeds one, and that row is expected to be
    ''' gone once a request has been sent, so the count tells whether a send was recorded.
    ''' </summary>
    Private Shared Function Pendientes(bd As BaseDatosPrueba) As Long
        Return CLng(bd.Valor("SELECT COUNT(*) FROM TICKETS WHERE TICKET = 'msg_Emails'"))
    End Function

    <Fact>
    Public Sub LaSolicitudSoloSeEnviaConNombreYCorreoYNoDaLicencia()
        Using bd As New BaseDatosPrueba()
            ' Both rows carry the same disk number that is passed to Utilidades1 just below.
            bd.Ejecutar("INSERT INTO TICKETS (TICKET, DISCONUMERO, REFERIDO) VALUES ('TWIT', '1234', '@tienda')")
            bd.Ejecutar("INSERT INTO TICKETS (TICKET, DISCONUMERO, REFERIDO) VALUES ('msg_Emails', '1234', '')")
            Dim ut As New Utilidades.Utilidades1(bd.Conexion, "1234", "P1", "TPV", "")
            Dim conexion As New ConexionBD.ConexionBD(bd.Conexion, 0, 0)
            Dim vistos As New List(Of String)
            ' The service host and the form live inside EnHiloAparte. The dialog texts are copied
            ' into vistos because the assertion about them runs after that block has returned.
            EnHiloAparte(
                Sub()
                    Dim host As ServiceModel.ServiceHost = ServicioLicencias.Servicio.Iniciar("http://localhost:8740/Service1.svc")
                    Try
                        Using dialogos As New CierreDialogos(), f As New Buscar_Actualizaciones.frmReActivacion(30, ut, conexion)
                            Ctl(Of TextBox)(f, "txt_Nombre").Text = "Ana"
                            ' An email with no domain is rejected. The incorrect-email dialog
                            ' appears and the pending msg_Emails row stays.
                            Ctl(Of TextBox)(f, "txt_Email").Text = "ana"
                            CierreDialogos.Pulsar(Ctl(Of Button)(f, "cmdAceptar"))
                            vistos.AddRange(dialogos.Vistos)
                            Assert.Equal(1L, Pendientes(bd))

                            ' Con los datos, el servicio recibe la solicitud y el envío queda anotado.
                            Ctl(Of TextBox)(f, "txt_Email").Text = "ana@tienda.example"
                            CierreDialogos.Pulsar(Ctl(Of Button)(f, "cmdAceptar"))
                            ' The pending row disappears only after the second press, with a name
                            ' and a full address.
                            Assert.Equal(0L, Pendientes(bd))
                        End Using
                    Finally
                        host.Close()
                    End Try
                End Sub)
            Assert.Contains(vistos, Function(v) v.Contains("El Email es incorrecto"))
            ' Even after a sent request, the licence is not complete and its type stays 0, so the
            ' request by itself grants nothing.
            Assert.False(ut.licCompleta)
            Assert.Equal(0, ut.ObtenerTipoLic())
        End Using
    End Sub

    <Fact>
    Public Sub ElValeSeImprimeConSuCodigoFechaYDescuento()
        Dim cultura As CultureInfo = Thread.CurrentThread.CurrentCulture
        ' The form is built while es-ES is the thread culture, so its date and number text follow
        ' that culture. The previous culture is put back in the Finally.
        Thread.CurrentThread.CurrentCulture = New CultureInfo("es-ES")
        Try
            Using bd As New BaseDatosPrueba(), f As New Buscar_Actualizaciones.frmReActivacion(30, New Utilidades.Utilidades1(bd.Conexion, "1234", "P1", "TPV", ""),
                                                                                                New ConexionBD.ConexionBD(bd.Conexion, 0, 0))
                ' Imprimir opens a frmGrafico viewer whose tabla holds exactly one row for the
                ' voucher. The viewer is closed before the checks.
                CierreDialogos.Pulsar(Ctl(Of Button)(f, "cmdImprimir"))
                Dim visor As ImpresionVentas.frmGrafico = Application.OpenForms.OfType(Of ImpresionVentas.frmGrafico).Single()
                Dim vale = visor.tabla.Single()
                visor.Close()
                ' Texto10 must equal the code shown in lblVale, so the printed voucher and the
                ' form share one code. The date and the discount of 5 are expected as fixed
                ' values.
                Assert.Equal(Ctl(Of Label)(f, "lblVale").Text, vale.Texto10)
                Assert.Equal(#2/20/2015#, vale.Fecha1)
                Assert.Equal(5.0, vale.Numerico1)
            End Using
        Finally
            Thread.CurrentThread.CurrentCulture = cultura
        End Try
    End Sub

    <Fact>
    Public Sub LaOfertaAbreConElNombreDelNegocioYLaCaducidadDeLaLicencia()
        Using bd As New BaseDatosPrueba()
            ' LETREROS in datosempresa is expected as the offer's title. The licence row's
            ' FECHA_INSTALACION drives the expiry label.
            bd.Ejecutar("INSERT INTO datosempresa (LETREROS) VALUES ('Bar Central')")
            bd.Ejecutar("INSERT INTO LICENCIAS (DISCO, PROCESADOR, CLAVE, FECHA_INSTALACION) VALUES ('1234', 'P1', 'estadoLic', '2024-03-01')")
            Using f As New Buscar_Actualizaciones.frmReActivacion(30, New Utilidades.Utilidades1(bd.Conexion, "1234", "P1", "TPV", ""),
                                                                  New ConexionBD.ConexionBD(bd.Conexion, 0, 0))
                f.Show()
                Assert.True(f.Visible)
                Assert.Equal("Bar Central", Ctl(Of Label)(f, "lblTitulo").Text)
                ' Los 120 días de la licencia desde la instalación.
                Assert.Equal(CStr(#6/29/2024#), Ctl(Of Label)(f, "lblFechaCad").Text)
                ' Label13 only has to be filled in; its text is not checked.
                Assert.NotEqual("", Ctl(Of Label)(f, "Label13").Text)
            End Using
        End Using
    End Sub
End Class
