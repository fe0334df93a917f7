Imports System.Data.OleDb

''' <summary>043: the About window (licence type and dates of this machine, edition branding, conditions of use).</summary>
Public Class AcercaDePruebas

    ''' <summary>
    ''' The seeded LICENCIAS row carries the same disk and processor values, D1 and P1, that the
    ''' window is opened with, so it is the row the window reads; TIPO_LICENCIA 2 is expected to
    ''' show as "Antigua REDUCIDA".
    ''' </summary>
    <Fact>
    Public Sub AcercaDeMuestraLaLicenciaDelEquipoYAbreLasCondiciones()
        Using bd As New BaseDatosPrueba()
            bd.Ejecutar("INSERT INTO LICENCIAS (DISCO, PROCESADOR, CLAVE, TIPO_LICENCIA, REGISTRADO, FECHA_INSTALACION, FECHA_CADUCIDAD) VALUES ('D1', 'P1', 'estadoLic', 2, -1, '2024-03-05', '2099-01-02')")
            Using f As AcercaDe.frmPrincipal = AcercaDe.frmPrincipal.Instance(bd.Conexion, "D1", "P1", "")
                f.Show()
                Assert.Equal("Antigua REDUCIDA", Ctl(Of Label)(f, "lblTipoReg").Text)
                ' Both dates are compared through ToShortDateString, so the test holds whatever
                ' date format the machine's culture uses.
                Assert.Equal(New Date(2024, 3, 5).ToShortDateString(), Ctl(Of Label)(f, "lblFechaInst").Text)
                Assert.Equal(New Date(2099, 1, 2).ToShortDateString(), Ctl(Of Label)(f, "lblFechaCad").Text)
                Assert.True(Ctl(Of Panel)(f, "frLogoTPV").Visible)

                ' Single fails if the click opened no conditions window or more than one, and that
                ' window is closed before the exit click.
                Ctl(Of Button)(f, "cmdCondiciones").PerformClick()
                Dim condiciones As Form = Application.OpenForms.OfType(Of CondicionesUso.frmPrincipalTPV)().Single()
                condiciones.Close()

                Ctl(Of Button)(f, "cmd_Salir").PerformClick()
                ' Leaving through cmd_Salir, with no registration done in the window, leaves
                ' HaRegistrado false.
                Assert.False(f.HaRegistrado)
            End Using
        End Using
    End Sub

    ''' <summary>
    ''' The copy is identical to the test database except for its file name, which starts with
    ''' GRATI_; with it, the window shows the Grati panel and label instead of the TPV logo.
    ''' </summary>
    <Fact>
    Public Sub BaseDeFormacionLlevaLaMarcaGrati()
        Using bd As New BaseDatosPrueba()
            Dim ruta As String = IO.Path.Combine(IO.Path.GetTempPath(), "GRATI_" & Guid.NewGuid().ToString("N") & ".accdb")
            IO.File.Copy(bd.Ruta, ruta)
            Try
                Using cn As New OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & ruta)
                    cn.Open()
                    ' The window is built directly with New on the copy's own connection.
                    Using f As New AcercaDe.frmPrincipal(cn, "D1", "P1", "")
                        f.Show()
                        Assert.True(Ctl(Of Panel)(f, "frLogoGrati").Visible)
                        Assert.False(Ctl(Of Panel)(f, "frLogoTPV").Visible)
                        Assert.Equal("GRATI FORMACION RESTAURACION", Ctl(Of Label)(f, "Label3").Text)
                    End Using
                End Using
            Finally
                ' The inner Using blocks have already disposed the window and closed the
                ' connection, so the copy is not held open when it is deleted, even after a failed
                ' assertion.
                IO.File.Delete(ruta)
            End Try
        End Using
    End Sub
End Class
